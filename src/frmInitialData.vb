Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Licensing
Imports Logging
Imports Security
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The opening-stock vouchers (Kho_phieuNK and its lines Kho_phieuNK_chitiet): a list of the
''' vouchers, the header and lines of the current one, and New, Edit and Delete. frmInitialData_edit
''' enters and edits a voucher; it reads mOperation, the two tables and the header boxes here, and
''' puts the saved header row back into mDT_voucherMain.
''' </summary>
Partial Public Class frmInitialData

    ''' <summary>"NEW" or "EDIT" while frmInitialData_edit is open.</summary>
    Public mOperation As String
    ''' <summary>
    ''' Each LoadParameterVoucher or LoadSpecialVoucher call replaces this adapter and
    ''' mDT_voucherMain together. Code that still holds the old table keeps the rows of the earlier
    ''' load.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter
    Public mDT_voucherMain As DataTable = New DataTable
    ''' <summary>
    ''' ShowVoucher and ClearVoucherDetails rebuild this adapter and table each time. They therefore
    ''' hold the lines of the voucher shown in the boxes, or no rows.
    ''' </summary>
    Public mDA_voucherSub As OleDbDataAdapter
    Public mDT_voucherSub As DataTable = New DataTable
    ''' <summary>
    ''' One binding source serves for the form's whole life, and only its DataSource changes. This
    ''' is why BindVoucherList sets the sort again on each bind.
    ''' </summary>
    Dim VoucherBindingSource As BindingSource = New BindingSource
    ''' <summary>True while the list is being bound, so that RowEnter shows no voucher yet.</summary>
    Dim IsInitialized As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmInitialData_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        ' DoEvents lets the window handle its pending messages, after it is placed at its saved
        ' bounds, before the lines table is queried.
        Application.DoEvents()
        ' The lines table gets its columns now, so that a new voucher can be entered on an empty list.
        ClearVoucherDetails()
    End Sub

    ''' <summary>
    ''' Both grids' layouts are saved. Bounds are saved only in the Normal state, so a form closed
    ''' while maximized or minimized keeps its last normal bounds.
    ''' </summary>
    Private Sub frmInitialData_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    ''' <summary>Lists the vouchers that the WHERE condition selects; an empty condition lists them all.</summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strSQL As String = "SELECT * FROM Kho_phieuNK"
        ' The condition text is appended as it stands. For example, "X = 1" gives "SELECT * FROM
        ' Kho_phieuNK WHERE X = 1".
        If Not String.IsNullOrEmpty(strWhereCondition) Then strSQL &= " WHERE " & strWhereCondition
        ' A new table is needed because Fill adds rows to an existing table. Reusing the table
        ' would mix in the vouchers of the previous load.
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)
        BindVoucherList()
    End Sub

    ''' <summary>Lists the one voucher with this number (VoucherService.OpenVoucherForm).</summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter("SELECT * FROM Kho_phieuNK WHERE StockVoucherID = ?", AppConfig.GetConnection())
        ' OleDb parameters bind by position to the "?", so the name is only a label. A Nothing ID
        ' is sent as an empty string.
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("StockVoucherID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)
        BindVoucherList()
    End Sub

    Private Sub BindVoucherList()
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        ' Setting the DataSource and formatting the grid raise RowEnter. The flag makes those
        ' events do nothing, and the first voucher is shown once, after the flag is cleared.
        IsInitialized = True
        VoucherBindingSource.DataSource = mDT_voucherMain
        ' The list is sorted on the voucher-number column, descending, as text. For example, N01,
        ' N02 and N10 are listed as N10, N02, N01, so row 0 is N10.
        VoucherBindingSource.Sort = strVoucherMain_1 & " DESC"
        dgvVoucherList.DataSource = VoucherBindingSource
        WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        IsInitialized = False

        ' Row 0 of the grid is the first row in the descending sort. An empty result clears the
        ' boxes and the lines instead.
        If mDT_voucherMain.Rows.Count > 0 Then
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells(strVoucherMain_1)
            ShowVoucher(CStr(dgvVoucherList.CurrentCell.Value))
        Else
            ClearVoucherDetails()
        End If
    End Sub

    Private Sub dgvVoucherList_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If IsInitialized Then Exit Sub
        ' RowEnter fires for every move to another row, by mouse or keyboard. A null number
        ' becomes an empty string, which matches no voucher.
        ShowVoucher(ConversionUtilities.ToStringOrEmpty(dgvVoucherList.Rows(e.RowIndex).Cells(strVoucherMain_1).Value))
    End Sub

    ''' <summary>Shows the header of one voucher in the boxes and its lines in the lower grid.</summary>
    Private Sub ShowVoucher(ByVal strVoucherID As String)
        Try
            ' Single quotes are doubled so the number stays inside the filter's string literal.
            ' For example, O'K becomes 'O''K'.
            Dim oRows() As DataRow = mDT_voucherMain.Select(strVoucherMain_1 & " = '" & strVoucherID.Replace("'", "''") & "'")
            ' Exactly one row is needed. With none or with duplicates, the boxes, the lines and
            ' the button states stay as they were.
            If oRows.Length <> 1 Then Exit Sub
            strStockVoucherID.Text = ConversionUtilities.ToStringOrEmpty(oRows(0)(strVoucherMain_1))
            strInStockName.Text = ConversionUtilities.ToStringOrEmpty(oRows(0)(strVoucherMain_5))
            strRemark.Text = ConversionUtilities.ToStringOrEmpty(oRows(0)(strVoucherMain_7))
            strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(oRows(0)(strVoucherMain_6))

            mDA_voucherSub = New OleDbDataAdapter("SELECT * FROM Kho_phieuNK_chitiet WHERE StockVoucherID = ? ORDER BY AutoNumber", AppConfig.GetConnection())
            ' Here the number is bound as a parameter, so it needs no quoting, unlike the Select
            ' filter above.
            mDA_voucherSub.SelectCommand.Parameters.AddWithValue("StockVoucherID", strVoucherID)
            mDT_voucherSub = New DataTable
            mDA_voucherSub.Fill(mDT_voucherSub)
            BindVoucherContent()
            ' Edit and Delete are enabled only once a voucher is shown. ClearVoucherDetails
            ' disables them again.
            btnEditVoucher.Enabled = True
            btnDeleteVoucher.Enabled = True
        Catch ex As Exception
            ' A failure is logged rather than thrown, so a row change or a bind that calls this
            ' method does not stop.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".ShowVoucher", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>Empties the header boxes and leaves the lines table with its columns but no rows.</summary>
    Private Sub ClearVoucherDetails()
        Try
            strStockVoucherID.Text = ""
            strInStockName.Text = ""
            strRemark.Text = ""
            strVoucherMaker.Text = ""
            ' The condition 1=0 returns no rows. Fill still gives the table the columns of
            ' Kho_phieuNK_chitiet, so the edit form has a lines table to fill for a new voucher.
            mDA_voucherSub = New OleDbDataAdapter("SELECT * FROM Kho_phieuNK_chitiet WHERE 1=0", AppConfig.GetConnection())
            mDT_voucherSub = New DataTable
            mDA_voucherSub.Fill(mDT_voucherSub)
            BindVoucherContent()
            btnEditVoucher.Enabled = False
            btnDeleteVoucher.Enabled = False
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".ClearVoucherDetails", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub BindVoucherContent()
        dgvVoucherContent.DataSource = mDT_voucherSub
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
        WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
        ' The summary text is worked out again from the grid after each bind, so it follows the
        ' lines now shown.
        txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
    End Sub

    Private Sub btnNewVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewVoucher.Click
        If LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If FlagTable.ReadFlag("fInitialData_Edit") = False Then
            MessageBox.Show("この操作の権限がありません。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The edit form reads mOperation while it is open. ShowDialog blocks until that form
        ' closes, and the value is then cleared, so it is set only during the dialog.
        mOperation = "NEW"
        Dim cFrm As New frmInitialData_edit
        cFrm.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here.
        cFrm.Dispose()
        mOperation = ""
        ' The lines are read from the database again. The header comes from mDT_voucherMain, which
        ' the edit form has updated.
        ShowCurrentVoucher()
    End Sub

    Private Sub btnEditVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditVoucher.Click
        If dgvVoucherList.CurrentRow Is Nothing Then Exit Sub
        If FlagTable.ReadFlag("fInitialData_Edit") = False Then
            MessageBox.Show("この操作の権限がありません。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        mOperation = "EDIT"
        Dim cFrm As New frmInitialData_edit
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        mOperation = ""
        ShowCurrentVoucher()
    End Sub

    ''' <summary>Shows the current list row again, after the edit form has saved.</summary>
    Private Sub ShowCurrentVoucher()
        If dgvVoucherList.CurrentRow Is Nothing Then
            ClearVoucherDetails()
        Else
            ShowVoucher(ConversionUtilities.ToStringOrEmpty(dgvVoucherList.CurrentRow.Cells(strVoucherMain_1).Value))
        End If
    End Sub

    ''' <summary>Deletes the current voucher; the data file's trigger deletes its lines.</summary>
    Private Sub btnDeleteVoucher_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteVoucher.Click
        If dgvVoucherList.CurrentRow Is Nothing Then Exit Sub
        If FlagTable.ReadFlag("fInitialData_Edit") = False Then
            MessageBox.Show("この操作の権限がありません。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The number is read before the confirmation so it can be shown in the question and used
        ' in the DELETE.
        Dim strVoucherID As String = ConversionUtilities.ToStringOrEmpty(dgvVoucherList.CurrentRow.Cells(strVoucherMain_1).Value)
        If MessageBox.Show("伝票 " & strVoucherID & " を削除します。よろしいですか？", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Try
            ' If the DELETE fails, the error is logged and the method returns before the log
            ' record is written or the list is changed. The list therefore still matches the
            ' database.
            Dim cmd As New OleDbCommand("DELETE FROM Kho_phieuNK WHERE StockVoucherID = ?", AppConfig.GetConnection())
            cmd.Parameters.AddWithValue("StockVoucherID", strVoucherID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Delete", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        DatabaseHelper.InsertRecord("伝票 " & strVoucherID & " を削除しました。")
        ' The row is deleted in memory and AcceptChanges is called, so it leaves the list without
        ' a reload and is not kept as a pending deletion.
        For Each row As DataRow In mDT_voucherMain.Select(strVoucherMain_1 & " = '" & strVoucherID.Replace("'", "''") & "'")
            row.Delete()
        Next
        mDT_voucherMain.AcceptChanges()
        ' After the removal the list's current row has moved. The voucher now current is shown, or
        ' the boxes are cleared if the list is empty.
        ShowCurrentVoucher()
    End Sub

    Private Sub dgvVoucherList_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        ' Handling the event and setting Cancel logs the bad value instead of letting the grid
        ' show its own error dialog.
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".DataError", MessageBoxIcon.Exclamation, False)
        e.Cancel = True
    End Sub

    Private Sub dgvVoucher_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting, dgvVoucherContent.CellPainting
        ' Both grids pass their header painting to the same helper.
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

End Class
End Namespace
