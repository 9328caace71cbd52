Namespace AppInfo
Module AppConfig
    Public AppTitle As String = "Warehouse Management"
    ''' <summary>The connection string of the user data file in use.</summary>
    Public ConnectionString As String = ""
    ''' <summary>The system database, which lists the user data files.</summary>
    Public SystemDatabasePath As String = IO.Path.Combine(Application.StartupPath, "Data", "System.mdb")

    ''' <summary>An open connection to the user data file in use.</summary>
    Public Function GetConnection() As OleDb.OleDbConnection
        Return OpenConnection(ConnectionString)
    End Function
    ''' <summary>An open connection to the system database.</summary>
    Public Function GetConnectionSQL() As OleDb.OleDbConnection
        Return OpenConnection(SystemDatabasePath)
    End Function
    ''' <summary>An open connection to a scratch database in the temporary folder, made empty when missing.</summary>
    Public Function GetTempConnection() As OleDb.OleDbConnection
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "WarehouseTemp.mdb")
        If Not IO.File.Exists(path) Then IO.File.WriteAllBytes(path, New Byte() {})
        Return OpenConnection(path)
    End Function
    Private Function OpenConnection(ByVal text As String) As OleDb.OleDbConnection
        Dim connection As New OleDb.OleDbConnection(text)
        connection.Open()
        Return connection
    End Function
End Module
End Namespace
