Imports System.Data
Imports System.Data.Odbc
Module DBFunctions

    ' The company connection that every ICModule function reads through; the caller sets them.
    ' dsnCompType names the provider, dsnCompStr is its connection string and sServerUid the
    ' owner of the database functions.
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""
    Public sServerUid As String = ""

    ''' <summary>
    ''' Runs the query on the given connection and returns its rows. Only ODBC is served.
    ''' </summary>
    Function getdata(ByVal m_type As String, ByVal m_connstr As String, ByVal m_query As String) As DataTable
        Dim daData As New DataTable

        If m_type <> "ODBC" Then
            Throw New NotSupportedException("Connection type " & m_type & " is not served.")
        End If
        Using m_conn As New OdbcConnection(m_connstr)
            m_conn.Open()
            Using m_adapter As New OdbcDataAdapter(m_query, m_conn)
                m_adapter.Fill(daData)
            End Using
        End Using

        getdata = daData
    End Function

End Module
