' Runs the toolbar commands of the goods-transfer voucher list: edit, add, delete, post, unpost
' and print preview. Each handler first checks a permission flag through
' Security.FlagTable.ReadFlag. Add, post and unpost also check the license first and exit silently
' if it fails. The commands that act on a voucher take it from the grid's current row by its
' voucher_code cell. Edit and add set the shared mOperation field before the edit dialog opens, so
' it holds "update" or "new" while that dialog runs. Delete, post and unpost change the database
' first, then update the cached mDT_voucherMain rows to match and write a log entry.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posted vouchers, where GetRecordStatus returns the string "True", cannot be edited. The
    ''' Using block disposes the dialog on every exit path, including the early ones.
    ''' </summary>
    Private Sub EditVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        If Security.FlagTable.ReadFlag("fGoodTransferData_edit") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Using v_form As New frmGoodTransferData_edit
        ' With an empty grid CurrentRow is Nothing, so this test must come before any access to
        ' the voucher_code cell.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value)) = "True" Then
            MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & " đã vào sổ. Không thể sửa được!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' mOperation has to be set before ShowDialog, because the dialog runs while this form's
        ' state stays as it is.
        mOperation = "update"
        v_form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub AddVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Exit Sub
        End If
        If Security.FlagTable.ReadFlag("fGoodTransferData_edit") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' ShowDialog does not dispose a modal form when it closes, so Dispose is called explicitly
        ' after it returns.
        Dim v_form As New frmGoodTransferData_edit
        mOperation = "new"
        v_form.ShowDialog(Me)
        v_form.Dispose()
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: permission, a non-empty grid, a status that is not posted, a
    ''' Yes answer, the database delete, and only then the local changes.
    ''' </summary>
    Private Sub DeleteVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        If Security.FlagTable.ReadFlag("fGoodTransferData_edit") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value)) = "True" Then
            MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & " đã vào sổ. Không thể xóa được!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Answering No cancels the delete, so only a Yes answer reaches the database.
        If MessageBox.Show("Bạn có chắc chắn xóa phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & " không?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim v_Cmb As OleDbCommandBuilder
        Dim v_dta As OleDbDataAdapter

        Dim v_sql As String
        Dim v_dt As New DataTable
        Try
            v_sql = "SELECT * FROM [voucherMain] where voucher_code=?"
            ' OleDb binds parameters by position to each ?, so the "@voucher_code" name is just a
            ' label.
            v_dta = New OleDb.OleDbDataAdapter(v_sql, AppInfo.AppConfig.GetConnection())
            v_dta.SelectCommand.Parameters.AddWithValue("@voucher_code", CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value))
            ' The command builder creates the DELETE command that Update uses from this SELECT.
            ' This works only if the voucherMain result has a key column.
            v_Cmb = New OleDb.OleDbCommandBuilder(v_dta)
            v_dta.Fill(v_dt)
            ' The list's header row is deleted; the data file's trigger deletes its lines. With no
            ' match, Rows(0) throws, and the Catch logs it and leaves the grid untouched.
            v_dt.Rows(0).Delete()
            v_dta.Update(v_dt)
        Catch ex As Exception
            ' On failure the cursor is restored and the handler exits, so no log entry is written
            ' and the cached tables stay unchanged.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "/btnDeleteVoucher_Click", MessageBoxIcon.Warning, False)
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End Try
        ' These steps run only after the database delete succeeds. The detail table is cleared
        ' because its lines belonged to the removed voucher.
        Logging.DatabaseHelper.InsertRecord("Xóa phiếu sổ [" & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & "]")
        Me.mDT_voucherSub.Rows.Clear()
        ' Deleting through the bound DataRowView marks the row as Deleted. AcceptChanges then
        ' removes it from mDT_voucherMain for good, so no pending change is left for a later
        ' Update.
        CType(Me.dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
        Me.mDT_voucherMain.AcceptChanges()
        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' A status of "True" or "9" stops the post with a message. Any other status goes on to
    ''' PostVoucher.
    ''' </summary>
    Private Sub ConfirmVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Exit Sub
        End If
        If Security.FlagTable.ReadFlag("fGoodTransferData_post") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        Select Case Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value))
            Case "True"
                MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & _
                " đã vào sổ rồi.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case "9"
                MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & _
                    " đã hủy bỏ.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select
        AppUtilities.WarehouseHelpers.ShowWaitingForm("GoodTransferData")
        If Common.VoucherService.PostVoucher(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value)) Then
            ' Single quotes in the code are doubled for the Select filter. For example, O'1
            ' becomes voucher_code='O''1'.
            Dim v_DR() As DataRow = mDT_voucherMain.Select("voucher_code='" & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value), "'", "''") & "'")
            ' The cached row gets Security.FlagTable.Status in its post column. AcceptChanges
            ' keeps the row unmodified, so the cache matches the database without leaving a
            ' pending edit.
            v_DR(0)("post") = Security.FlagTable.Status
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord("Duyệt phiếu số [" & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & "]")
        End If
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' This mirrors ConfirmVoucher: "False" means the voucher is already unposted and "9" is
    ''' refused. On success the post column is cleared to an empty string.
    ''' </summary>
    Private Sub UnconfirmVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Exit Sub
        End If
        If Security.FlagTable.ReadFlag("fGoodTransferData_post") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        Select Case Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value))
            Case "False"
                MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & _
                " đã bỏ duyệt rồi.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case "9"
                MessageBox.Show("Phiếu số " & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & _
                    " đã hủy bỏ. Không thể bỏ duyệt!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select
        AppUtilities.WarehouseHelpers.ShowWaitingForm("GoodTransferData")
        If Common.VoucherService.UnpostVoucher(CStr(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value)) Then
            Dim v_DR() As DataRow = mDT_voucherMain.Select("voucher_code='" & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value), "'", "''") & "'")
            v_DR(0)("post") = ""
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord("Bỏ duyệt phiếu số [" & Me.dgvVoucherList.CurrentRow.Cells("voucher_code").Value & "]")
        End If
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    Private Sub PreviewVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Security.FlagTable.ReadFlag("fGoodTransferData_print") = False Then
            MessageBox.Show("Bạn không có quyền thực hiện hành động này", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim v_strVoucherList As String = ""
            ' Every selected row adds its code and a comma, so the list keeps a trailing comma.
            ' For example, rows A1 and B2 give "A1,B2,".
            For Each tmpR As DataGridViewRow In Me.dgvVoucherList.SelectedRows
                v_strVoucherList = v_strVoucherList & tmpR.Cells("voucher_code").Value & ","
            Next
            ' The preview opens as an MDI child of the main form and is shown before ShowVoucher
            ' loads the GoodTransferData.frx report with the list.
            Dim frm_ As New frmFRVoucher_preview
            frm_.MdiParent = My.Forms.frmMain
            frm_.Show()
            frm_.ShowVoucher("GoodTransferData.frx", v_strVoucherList)
        Catch ex As Exception
            ' Any error while building the list or opening the preview is logged with the method
            ' name and a message prefix, and the user is not shown a dialog from here.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "Lỗi nạp danh sách phiếu." & Err.Description, Me.Name & "/btnPrint_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub


End Class
End Namespace
