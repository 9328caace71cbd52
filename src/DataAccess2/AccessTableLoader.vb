Imports StringResources

Namespace DataAccess2
Module AccessTableLoader
    Private filledTable As DataTable, loading As IAsyncResult
    ''' <summary>The loaded table; a read while the load runs waits for it to finish.</summary>
    Public ReadOnly Property LoadedTable As DataTable
        Get
            If loading IsNot Nothing Then loading.AsyncWaitHandle.WaitOne()
            Return filledTable
        End Get
    End Property
    Public TableAdapter As OleDb.OleDbDataAdapter
    Private Delegate Sub LoadCallback()
    ''' <summary>
    ''' Returns at once and LoadTable runs on a pool thread; LoadedTable waits until it has finished.
    ''' </summary>
    Public Sub StartLoad()
        Dim loader As New LoadCallback(AddressOf LoadTable)
        loading = loader.BeginInvoke(Nothing, Nothing)
    End Sub
    Private Sub LoadTable()
        Dim builder As New OleDb.OleDbCommandBuilder
        Dim sSQL As String = StringTable.GetString(8490)

        filledTable = New DataTable
        TableAdapter = New OleDb.OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnection())
        builder = New OleDb.OleDbCommandBuilder(TableAdapter)
        TableAdapter.Fill(filledTable)
    End Sub
    ''' <summary>
    ''' sKey goes into the row filter text, each apostrophe doubled, between the two resource
    ''' strings. The result is True when at least one row matches.
    ''' </summary>
    Public Function TableContains(ByVal sKey As String) As Boolean
        Dim theDr() As DataRow = LoadedTable.Select(StringTable.GetString(8782) & sKey.Replace("'", "''") & StringTable.GetString(8824))

        If theDr.Length > 0 Then Return True
        Return False
    End Function
End Module
End Namespace
