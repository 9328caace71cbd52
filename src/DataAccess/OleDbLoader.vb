Imports System.Data.OleDb

Namespace DataAccess
Module OleDbLoader
    Public Adapter As OleDbDataAdapter
    ''' <summary>
    ''' loading holds the handle from LoadDataAsync and stays Nothing until that method is first
    ''' called, so until then Table returns filledTable without waiting.
    ''' </summary>
    Private filledTable As DataTable, loading As IAsyncResult
    ''' <summary>The loaded table; a read while the load runs waits for it to finish.</summary>
    Public ReadOnly Property Table As DataTable
        Get
            If loading IsNot Nothing Then loading.AsyncWaitHandle.WaitOne()
            Return filledTable
        End Get
    End Property

    Private Delegate Sub LoadHandler()
    Public Sub LoadDataAsync()
        Dim loader As New LoadHandler(AddressOf LoadData)
        ' Runs LoadData on a thread-pool thread and keeps its handle for Table to wait on; calling
        ' this again replaces the handle with the new load's.
        loading = loader.BeginInvoke(Nothing, Nothing)
    End Sub
    Private Sub LoadData()
        Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder

        Dim query As String = StringResources.StringTable.GetString(23074)

        filledTable = New DataTable

        Adapter = New OleDbDataAdapter(query, AppInfo.AppConfig.GetConnection())

        ' Attaching the builder to Adapter lets it derive insert, update and delete commands from
        ' the select query.
        builder = New OleDbCommandBuilder(Adapter)

        Adapter.Fill(filledTable)
    End Sub
    Public Function RowExists(ByVal value As String) As Boolean

        ' Reading Table waits for any pending load, and single quotes are doubled so the value
        ' stays a literal in the filter, e.g. O'Brien becomes O''Brien.
        Dim rows As System.Data.DataRow() = Table.Select(StringResources.StringTable.GetString(23336) &
                                                 value.Replace("'", "''") & StringResources.StringTable.GetString(23368))

        If rows.Length > 0 Then Return True

        Return False

    End Function
    Public Function ConcatenateColumnValues(ByVal fieldName As String) As String
        Dim sql As String = ""
        Dim adapter As OleDbDataAdapter
        Dim resultTable As New DataTable
        Dim result As String = ""

        Try

            sql = StringResources.StringTable.GetString(23374) & fieldName &
                StringResources.StringTable.GetString(23618) &
                fieldName & StringResources.StringTable.GetString(23698)

            adapter = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            adapter.Fill(resultTable)

            For Each row As DataRow In resultTable.Rows
                ' Each row adds one column's value plus a separator, so a non-empty result ends
                ' with that separator and no rows give "".
                result = result & row(
                   StringResources.StringTable.GetString(23706)) & StringResources.StringTable.GetString(23744)
            Next
            Return result
        Catch
            ' Any failure while building, filling or reading returns this fixed resource string
            ' instead of throwing.
            Return StringResources.StringTable.GetString(23750)
        End Try
    End Function
End Module
End Namespace
