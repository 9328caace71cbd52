Imports StringResources

Namespace DataAccess2
Module AccessTableLoader
    Public LoadedTable As DataTable
    Public TableAdapter As OleDb.OleDbDataAdapter
    Private Delegate Sub LoadCallback()
    ''' <summary>
    ''' Returns at once and LoadTable runs on a pool thread, so LoadedTable can be Nothing or still
    ''' filling when TableContains is called.
    ''' </summary>
    Public Sub StartLoad()
        Dim loader As New LoadCallback(AddressOf LoadTable)
        loader.BeginInvoke(Nothing, Nothing)
    End Sub
    Private Sub LoadTable()
        Dim builder As New OleDb.OleDbCommandBuilder
        Dim sSQL As String = StringTable.GetString(8490)

        LoadedTable = New DataTable
        TableAdapter = New OleDb.OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnection())
        builder = New OleDb.OleDbCommandBuilder(TableAdapter)
        TableAdapter.Fill(LoadedTable)
    End Sub
    ''' <summary>
    ''' sKey goes into the row filter text exactly as given, between the two resource strings. The
    ''' result is True when at least one row matches.
    ''' </summary>
    Public Function TableContains(ByVal sKey As String) As Boolean
        Dim theDr() As DataRow = LoadedTable.Select(StringTable.GetString(8782) & sKey & StringTable.GetString(8824))

        If theDr.Length > 0 Then Return True
        Return False
    End Function
End Module
End Namespace
