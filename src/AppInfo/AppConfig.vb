Namespace AppInfo
Module AppConfig
    Public AppTitle As String = "Warehouse Management"
    ''' <summary>The connection string of the user data file in use.</summary>
    Public ConnectionString As String = ""

    Public Function GetConnection() As OleDb.OleDbConnection
        Return New OleDb.OleDbConnection(ConnectionString)
    End Function
End Module
End Namespace
