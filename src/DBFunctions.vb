Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Module DBFunctions
    ' The company database: its provider type ("SQL", "OLEDB" or "ODBC") and connection string.
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""
    Public dsnStupType As String = ""
    Public dsnStupStr As String = ""
    Public sConnFileName As String = ""
    Public sConnDialog As Integer = 0

    ''' <summary>
    ''' Opens the connection that m_type names, fills a table with m_query and closes the
    ''' connection again. Errors reach the caller.
    ''' </summary>
    Public Function Getdata(ByVal m_type As String, ByVal m_connstr As String, ByVal m_query As String) As DataTable
        Dim dt As New DataTable
        Select Case UCase(Trim(m_type))
            Case "SQL"
                Using conn As New SqlConnection(m_connstr)
                    conn.Open()
                    Call New SqlDataAdapter(m_query, conn).Fill(dt)
                End Using
            Case "OLEDB"
                Using conn As New OleDbConnection(m_connstr)
                    conn.Open()
                    Call New OleDbDataAdapter(m_query, conn).Fill(dt)
                End Using
            Case "ODBC"
                Using conn As New OdbcConnection(m_connstr)
                    conn.Open()
                    Call New OdbcDataAdapter(m_query, conn).Fill(dt)
                End Using
            Case Else
                Throw New ArgumentException("Unknown connection type: " & m_type)
        End Select
        Return dt
    End Function
End Module
