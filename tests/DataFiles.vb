''' <summary>
''' Test helper: a fresh copy of the template user data file per test, made the data file in use.
''' </summary>
Public Module DataFiles
    Public Function UseFreshDataFile() As String
        Dim template As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "UserData.mdb")
        ' Each call makes a new GUID-named copy in the temp folder, so no test sees another test's
        ' writes; the copy is left in place and its path is returned.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        IO.File.Copy(template, path)
        AppInfo.AppConfig.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path
        Return path
    End Function
    Public Sub Execute(ByVal sql As String, Optional ByVal onSystemDatabase As Boolean = False)
        Using connection = If(onSystemDatabase, AppInfo.AppConfig.GetConnectionSQL(), AppInfo.AppConfig.GetConnection())
            Dim command = connection.CreateCommand()
            command.CommandText = sql
            command.ExecuteNonQuery()
        End Using
    End Sub
    Public Function Query(ByVal sql As String, Optional ByVal onSystemDatabase As Boolean = False) As DataTable
        Dim table As New DataTable
        Using connection = If(onSystemDatabase, AppInfo.AppConfig.GetConnectionSQL(), AppInfo.AppConfig.GetConnection())
            Dim command = connection.CreateCommand()
            command.CommandText = sql
            ' Load reads every row before the Using block disposes the connection, so the returned
            ' table stays filled afterwards.
            table.Load(command.ExecuteReader())
        End Using
        Return table
    End Function
End Module
