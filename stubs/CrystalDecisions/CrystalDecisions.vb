' Stand-in for the Crystal Reports runtime: it reads a report's sections and parameter fields
' from the plain-text layout embedded in the report's assembly, and renders nothing.
Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component
    End Class

    Public Class Section
        Public Property Name() As String
    End Class

    Public Class ReportDefinition
        Public Sections As New List(Of Section)
    End Class

    Public Class DataDefinition
        Public ParameterFields As New List(Of [Shared].IParameterField)
    End Class

    ''' <summary>
    ''' The layout is the embedded resource named FullResourceName, one line a part: "Section name"
    ''' or "Parameter name", in layout order. It is read when either definition is first used.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Dim m_ReportDefinition As ReportDefinition
        Dim m_DataDefinition As DataDefinition

        Public Overridable Property ResourceName() As String
        Public Overridable Property NewGenerator() As Boolean
        Public Overridable Property FullResourceName() As String

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                If m_ReportDefinition Is Nothing Then Load()
                Return m_ReportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                If m_DataDefinition Is Nothing Then Load()
                Return m_DataDefinition
            End Get
        End Property

        Private Sub Load()
            Dim line() As String
            m_ReportDefinition = New ReportDefinition
            m_DataDefinition = New DataDefinition
            Using reader As New System.IO.StreamReader(Me.GetType().Assembly.GetManifestResourceStream(FullResourceName))
                Do Until reader.EndOfStream
                    line = reader.ReadLine().Split(" "c)
                    If line(0) = "Section" Then
                        m_ReportDefinition.Sections.Add(New Section With {.Name = line(1)})
                    ElseIf line(0) = "Parameter" Then
                        m_DataDefinition.ParameterFields.Add(New [Shared].ParameterField With {.Name = line(1)})
                    End If
                Loop
            End Using
        End Sub
    End Class

End Namespace

Namespace [Shared]

    Public Interface IParameterField
        ReadOnly Property Name() As String
    End Interface

    Public Class ParameterField
        Implements IParameterField
        Public Property Name() As String Implements IParameterField.Name
    End Class

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace ReportSource

    Public Interface ICachedReport
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        ' The stand-in's own choice of time-out.
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(1)
    End Class

End Namespace
