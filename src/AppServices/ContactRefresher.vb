Imports System.Data.OleDb

Namespace AppServices
''' <summary>
''' The contacts (table Contact) that frmContact lists and frmContact_edit adds to and edits, and the
''' name lists that the voucher forms offer as in-source (InSourceTable) and out-target
''' (OutTargetTable). ContactTable is edited through ContactAdapter; the lists are reloaded in place,
''' so the combo boxes bound to them show the change.
''' </summary>
Module ContactRefresher
    Public ContactTable As DataTable
    Public ContactAdapter As OleDbDataAdapter
    Public InSourceTable As DataTable
    Public OutTargetTable As DataTable
    Private InSourceAdapter As OleDbDataAdapter
    Private OutTargetAdapter As OleDbDataAdapter

    ''' <summary>The tables and columns in which a voucher keeps a contact's name.</summary>
    Private ReadOnly ChildTables As String(,) = {{"tb_voucherMain", "strInSource"}, {"voucherMain", "strOutTarget"}}

    ''' <summary>Makes the tables and adapters on the data file now in use and loads them.</summary>
    Public Sub ReconnectOrCreate()
        ContactTable = New DataTable
        ContactAdapter = New OleDbDataAdapter("SELECT Contact_ID, ContactName, ContactPersonMethod, Address, ReMark, Receivable, Payable, CreateDate, PastUsedCount FROM Contact ORDER BY Contact_ID", AppInfo.AppConfig.GetConnection())
        Dim builder As New OleDbCommandBuilder(ContactAdapter)
        InSourceTable = New DataTable
        InSourceAdapter = New OleDbDataAdapter("SELECT ContactName AS [_NAME_] FROM Contact ORDER BY PastUsedCount DESC, ContactName", AppInfo.AppConfig.GetConnection())
        OutTargetTable = New DataTable
        OutTargetAdapter = New OleDbDataAdapter("SELECT ContactName AS [_NAME_] FROM Contact ORDER BY PastUsedCount DESC, ContactName", AppInfo.AppConfig.GetConnection())
        ReloadTables()
    End Sub

    ''' <summary>Reloads the contacts and both name lists from the database.</summary>
    Public Sub ReloadTables()
        ContactTable.Clear()
        ContactAdapter.Fill(ContactTable)
        ' A new contact takes the number after the highest one.
        Dim idColumn As DataColumn = ContactTable.Columns("Contact_ID")
        Dim highest As Object = ContactTable.Compute("Max(Contact_ID)", "")
        idColumn.AutoIncrement = True
        idColumn.AutoIncrementSeed = If(IsDBNull(highest), 1, CLng(highest) + 1)
        idColumn.AutoIncrementStep = 1
        InSourceTable.Clear()
        InSourceAdapter.Fill(InSourceTable)
        ReloadOutTargetTable()
    End Sub

    ''' <summary>Reloads the out-target list.</summary>
    Public Sub ReloadOutTargetTable()
        OutTargetTable.Clear()
        OutTargetAdapter.Fill(OutTargetTable)
    End Sub

    ''' <summary>True when a contact of that name is in ContactTable.</summary>
    Public Function ChkIsExist(ByVal contactName As String) As Boolean
        For Each row As DataRow In ContactTable.Rows
            If row.RowState <> DataRowState.Deleted AndAlso CStr(row("ContactName") & "") = contactName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The first table whose vouchers name the contact with this Contact_ID, or "" when none does.
    ''' </summary>
    Public Function GetChildTableName(ByVal contactId As String) As String
        Dim contactName As String = Nothing
        For Each row As DataRow In ContactTable.Rows
            If row.RowState <> DataRowState.Deleted AndAlso CStr(row("Contact_ID") & "") = contactId Then contactName = CStr(row("ContactName") & "")
        Next
        If contactName Is Nothing Then Return ""
        Using connection As OleDbConnection = AppInfo.AppConfig.GetConnection()
            For i As Integer = 0 To ChildTables.GetUpperBound(0)
                Dim command As New OleDbCommand("SELECT COUNT(*) FROM " & ChildTables(i, 0) & " WHERE " & ChildTables(i, 1) & " = ?", connection)
                command.Parameters.AddWithValue("@name", contactName)
                If CInt(command.ExecuteScalar()) > 0 Then Return ChildTables(i, 0)
            Next
        End Using
        Return ""
    End Function
End Module
End Namespace
