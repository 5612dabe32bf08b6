Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports Xunit

Public Class ReportTests

    <Theory>
    <InlineData(GetType(ICPrntRET))>
    <InlineData(GetType(ICPrntRETAA))>
    Public Sub SectionAndParameterPropertiesGiveTheirOwnNames(ByVal m_type As Type)
        ' Activator.CreateInstance returns Object; the assignment converts it late to ReportClass.
        Dim m_report As ReportClass = Activator.CreateInstance(m_type)
        Dim m_sections As Integer = 0
        Dim m_parameters As Integer = 0

        ' Every public property typed Section must return a section carrying its own name, and
        ' every property named "Parameter_…" a field named by the rest of that name.
        For Each m_property In m_type.GetProperties()
            If m_property.PropertyType Is GetType(Section) Then
                Assert.Equal(m_property.Name, m_property.GetValue(m_report).Name)
                m_sections += 1
            ElseIf m_property.Name.StartsWith("Parameter_") Then
                ' Substring(10) drops the ten characters of "Parameter_".
                Assert.Equal(m_property.Name.Substring(10), m_property.GetValue(m_report).Name)
                m_parameters += 1
            End If
        Next
        ' The section count must match the loaded layout, and both report classes must expose
        ' exactly three parameter properties.
        Assert.Equal(m_report.ReportDefinition.Sections.Count, m_sections)
        Assert.Equal(3, m_parameters)
    End Sub

    <Theory>
    <InlineData(GetType(CachedICPrntRET), GetType(ICPrntRET))>
    <InlineData(GetType(CachedICPrntRETAA), GetType(ICPrntRETAA))>
    Public Sub CachedReportCreatesANewSitedReportOfItsClass(ByVal m_type As Type, ByVal m_reportType As Type)
        Dim m_component As System.ComponentModel.Component = Activator.CreateInstance(m_type)
        Dim m_cached As ICachedReport = m_component
        Dim m_container As New System.ComponentModel.Container
        ' Adding the component to a Container gives it a Site, which CreateReport must pass on to
        ' the report it builds.
        m_container.Add(m_component)

        Dim m_report = m_cached.CreateReport()
        Assert.IsType(m_reportType, m_report)
        Assert.Same(m_component.Site, m_report.Site)
        ' A second call must build a separate instance rather than return the first.
        Assert.NotSame(m_report, m_cached.CreateReport())
        Assert.True(m_cached.IsCacheable)
        Assert.False(m_cached.ShareDBLogonInfo)
        Assert.Equal(CachedReportConstants.DEFAULT_TIMEOUT, m_cached.CacheTimeOut)
    End Sub

End Class
