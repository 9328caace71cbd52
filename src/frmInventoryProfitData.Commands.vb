' Handles the add, delete, post, unpost and print buttons for the vouchers listed in
' dgvVoucherList. Each handler first checks a permission flag through Security.FlagTable, and add,
' post and unpost also require a valid license. Delete, post and unpost act on the grid's current
' row, identified by its "ID" cell. Delete removes the head record through an OleDb adapter and
' then updates the shared mDT_voucherMain and mDT_voucherSub tables, while post and unpost call
' Common.VoucherService and then patch the VoucherPoster column of the cached row.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmInventoryProfitData
    Inherits System.Windows.Forms.Form

    Private Sub AddVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        'Add new voucher
        If (Licensing.LicenseValidator.IsLicenseValid() = False) Then
            Exit Sub
        End If

        If (Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(538600)) = False) Then
            MessageBox.Show(mActionMessage_noAccessPermission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frm As New frmInventoryProfitData_edit
        ' mOperation is set before ShowDialog so the value is in place for the whole time the
        ' modal edit dialog runs, and the dialog is disposed once it closes.
        mOperation = MODE_ADD_VOUCHER
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub DeleteVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        'Delete voucher

        If (Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(538720)) = False) Then
            MessageBox.Show(mActionMessage_noAccessPermission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With an empty grid there is no current row to read an ID from, so the handler stops
        ' here.
        If (dgvVoucherList.RowCount = 0) Then Exit Sub

        ' The status comes from Common.VoucherService rather than the grid, and a posted voucher
        ' is refused before the user is asked to confirm.
        If Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells("ID").Value)) = Str_POSTED Then 'Status = Posted
            MessageBox.Show("Voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "' is posted, cannot be deleted!",
                            AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show("Delete the voucher No." & dgvVoucherList.CurrentRow.Cells("ID").Value & " ?", AppInfo.AppConfig.AppTitle,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Both exit paths below restore the arrow cursor, so any new early exit must do the same.
        Me.Cursor = Cursors.WaitCursor

        Dim mDT As New DataTable
        Dim mDA As OleDbDataAdapter
        Dim mCommandBuilder As OleDbCommandBuilder
        Try
            ' OleDb binds parameters by position, so the single ? gets the value added next and
            ' the "@vouchernumber" name is only a label.
            Dim mSQL As String = "select * from " & CommonDatabaseTable.V_INV_PROFIT_HEAD_TABLE & " where ID = ?"
            mDA = New OleDbDataAdapter(mSQL, AppInfo.AppConfig.GetConnection())
            mDA.SelectCommand.Parameters.AddWithValue("@vouchernumber", dgvVoucherList.CurrentRow.Cells("ID").Value)
            ' The command builder derives the DELETE statement that mDA.Update runs from this
            ' select.
            mCommandBuilder = New OleDbCommandBuilder(mDA)

            mDA.Fill(mDT)
            ' The first filled row is marked deleted and Update sends the delete. If no row
            ' matched, Rows(0) throws and the Catch path below handles it.
            mDT.Rows(0).Delete()
            mDA.Update(mDT)
        Catch ex As Exception
            ' On failure the error is logged and the method returns before the local tables
            ' change, so the grid keeps showing the voucher.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnDelete_Click", MessageBoxIcon.Exclamation, False)
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End Try

        ' The log entry must be written before the grid row is deleted, because it reads the ID
        ' from CurrentRow.
        Logging.DatabaseHelper.InsertRecord("Delete voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "'")

        ' Clears the detail lines, deletes the bound row from mDT_voucherMain and commits that
        ' locally with AcceptChanges so it is not treated as a pending change.
        mDT_voucherSub.Rows.Clear()
        CType(dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
        mDT_voucherMain.AcceptChanges()

        Me.Cursor = Cursors.Arrow
    End Sub


    Private Sub ConfirmVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        'Post Voucher
        If (Licensing.LicenseValidator.IsLicenseValid() = False) Then
            Exit Sub
        End If

        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(539318)) = False Then
            MessageBox.Show(mActionMessage_noAccessPermission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (dgvVoucherList.RowCount = 0) Then Exit Sub

        ' Only the posted and pending statuses are rejected, and every other status goes on to
        ' posting.
        Select Case Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells("ID").Value)) 'Get voucher status
            Case Str_POSTED 'Posted
                MessageBox.Show("Voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "' is aleady posted!",
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case Str_PENDING 'Pending
                MessageBox.Show("Voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "' is pending, cannot be posted!",
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        ' The waiting form is hidden after the service call whether or not posting succeeded.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(539638))

        ' On success the cached row is found with DataTable.Select, with inner quotes doubled so
        ' an ID of A'1 becomes 'A''1'. Its VoucherPoster is then set from
        ' Security.FlagTable.Status, and AcceptChanges keeps the edit from counting as unsaved.
        If Common.VoucherService.PostVoucher(CStr(dgvVoucherList.CurrentRow.Cells("ID").Value)) = True Then
            'Get the row index in the mDT_voucherMain
            Dim mDR() As DataRow = mDT_voucherMain.Select("ID = '" & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells("ID").Value), "'", "''") & "'")
            mDR(0)("VoucherPoster") = Security.FlagTable.Status

            mDT_voucherMain.AcceptChanges()

            Logging.DatabaseHelper.InsertRecord("Post voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "'")
        End If

        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    Private Sub CancelVoucherConfirmation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        'Unpost Voucher
        If (Licensing.LicenseValidator.IsLicenseValid() = False) Then
            Exit Sub
        End If

        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(539870)) = False Then
            MessageBox.Show(mActionMessage_noAccessPermission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If (dgvVoucherList.RowCount = 0) Then Exit Sub

        ' This mirrors posting: only the unposted and pending statuses are rejected.
        Select Case Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells("ID").Value)) 'Get voucher's status
            Case Str_UNPOSTED 'Unpost
                MessageBox.Show("Voucher No. '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "' is already unpost !",
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case Str_PENDING 'Pending
                MessageBox.Show("Voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "' is pending, cannot be unpost!",
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(540186))

        If Common.VoucherService.UnpostVoucher(CStr(dgvVoucherList.CurrentRow.Cells("ID").Value)) = True Then
            'Get the row index in the mDT_voucherMain
            Dim mDR() As DataRow = mDT_voucherMain.Select("ID = '" & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells("ID").Value), "'", "''") & "'")
            ' Clearing VoucherPoster undoes the value the post handler stores in the cached row.
            mDR(0)("VoucherPoster") = ""

            mDT_voucherMain.AcceptChanges()

            Logging.DatabaseHelper.InsertRecord("Unpost voucher '" & dgvVoucherList.CurrentRow.Cells("ID").Value & "'")
        End If

        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    Private Sub PrintVouchers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If (Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(540424)) = False) Then
            MessageBox.Show(mActionMessage_noAccessPermission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If (dgvVoucherList.RowCount = 0) Then Exit Sub

            ' Unlike the other handlers, printing uses every selected row rather than only the
            ' current row.
            Dim mSelectedVoucherNumber As String = ""
            For Each mDGVR As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Only selected rows are collected, each followed by ",". For example, two rows
                ' give "V001,V002,". With no selection the string stays empty.
                mSelectedVoucherNumber = mSelectedVoucherNumber & mDGVR.Cells("ID").Value & ","
            Next
            Dim mFrm As New frmFRVoucher_preview
            mFrm.MdiParent = My.Forms.frmMain
            mFrm.Show()

            ' The comma-separated list, trailing comma included, is passed unchanged with the head
            ' table name.
            mFrm.ShowVoucher(CommonDatabaseTable.V_INV_PROFIT_HEAD_TABLE, mSelectedVoucherNumber)
        Catch ex As Exception
            ' Report errors are logged and not rethrown, so the preview form may already be open
            ' when an error occurs.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "Fail to present report" & Err.Description, Me.Name & ".btnPrint_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub


End Class
End Namespace
