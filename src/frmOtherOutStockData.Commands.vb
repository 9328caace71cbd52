' Handles the toolbar buttons on the voucher list for other outbound stock: copy, new, delete,
' post, unpost and print preview. Each handler first checks a permission flag through
' Security.FlagTable.ReadFlag and shows a warning when it is denied, and most also check the
' license. Copy and New set the shared mOperation field and then open frmOtherOutStockData_edit
' modally. Delete removes the voucher through an OleDb adapter and then mirrors that in
' mDT_voucherMain and mDT_voucherSub, while post and unpost go through Common.VoucherService and
' change the local status column only when the service reports success. Preview joins the codes of
' the selected rows and passes them to frmFRVoucher_preview.
Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData
    Inherits System.Windows.Forms.Form

    Private Sub OnCopyClick(sender As Object, e As System.EventArgs) Handles btnCopyVoucher.Click
        ' Copy needs a current row, so it returns quietly on an empty grid before any license or
        ' permission prompt can appear.
        If dgvVoucherList.RowCount = 0 Then Return

        If Licensing.LicenseValidator.IsLicenseValid() = False Then Return

        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(624752)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(624802), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmOtherOutStockData_edit
        ' mOperation is assigned before ShowDialog, so it already holds the copy value while the
        ' modal edit form runs.
        mOperation = ResourceStrings.StringTable.GetString(624858)
        frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike Copy, New does not look at the grid, so it works even when the list is empty.
    ''' </summary>
    Private Sub OnNewClick(sender As Object, e As System.EventArgs) Handles btnNewVoucher.Click
        If Licensing.LicenseValidator.IsLicenseValid() = False Then Return

        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(624870)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(624920), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim frm As New frmOtherOutStockData_edit
        mOperation = ResourceStrings.StringTable.GetString(624976)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub OnDeleteClick(sender As Object, e As System.EventArgs) Handles btnDeleteVoucher.Click

        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(624986)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(625036), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If dgvVoucherList.RowCount = 0 Then Return

        ' The voucher's status is looked up from the current row's key. If it equals the blocking
        ' status, the delete is refused with a message that names the voucher, and nothing is
        ' changed.
        If Common.VoucherService.GetRecordStatus(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625092)).Value) = ResourceStrings.StringTable.GetString(625130) Then
            MessageBox.Show(
                ResourceStrings.StringTable.GetString(625140) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625152)).Value & ResourceStrings.StringTable.GetString(625190) & ResourceStrings.StringTable.GetString(625216) & ResourceStrings.StringTable.GetString(625224),
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Answering No ends the handler before the cursor changes or any database work starts.
        If MessageBox.Show(ResourceStrings.StringTable.GetString(625254) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625268)).Value & ResourceStrings.StringTable.GetString(625306),
                        AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If

        ' The cursor is set back to Arrow on both the failure path and the success path.
        Me.Cursor = Cursors.WaitCursor

        'Delete voucher:
        Dim cmd As OleDb.OleDbCommandBuilder
        Dim dap As OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        Try
            ' Single quotes in the voucher code are doubled so the value stays one SQL literal.
            ' For example, O'12 becomes O''12.
            Dim sql As String = ResourceStrings.StringTable.GetString(625316) & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625426)).Value), "'", "''") & ResourceStrings.StringTable.GetString(625464)
            dap = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            ' Constructing the builder attaches it to dap, so that Update can generate the DELETE
            ' statement from the select query.
            cmd = New OleDb.OleDbCommandBuilder(dap)
            dap.Fill(dt)
            ' If the query returned no rows, Rows(0) throws. The catch below then logs the error
            ' and returns, leaving the grid untouched.
            dt.Rows(0).Delete()
            dap.Update(dt)

        Catch ex As Exception
            ' Because the catch returns, the local tables are changed only after the database
            ' delete has succeeded.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(625470), MessageBoxIcon.Exclamation, False)
            Me.Cursor = Cursors.Arrow
            Return
        End Try

        ' The log text reads the voucher code from CurrentRow, so it must run before the bound row
        ' is deleted below.
        Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(625520) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625534)).Value & ResourceStrings.StringTable.GetString(625572))
        mDT_voucherSub.Rows.Clear()
        ' Deleting through the DataRowView marks the bound row Deleted. AcceptChanges then removes
        ' it from mDT_voucherMain, so the grid no longer shows it.
        CType(dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
        mDT_voucherMain.AcceptChanges()

        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub OnAuditClick(sender As Object, e As System.EventArgs) Handles btnPost.Click
        If Licensing.LicenseValidator.IsLicenseValid() = False Then Return

        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(625580)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(625630), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If dgvVoucherList.RowCount = 0 Then Return

        ' The status is fetched once and tested against two values. Each match shows its own
        ' message (Information or Error) and stops the post.
        Dim status As String = Common.VoucherService.GetRecordStatus(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625686)).Value)
        If status = ResourceStrings.StringTable.GetString(625724) Then
            MessageBox.Show(
                ResourceStrings.StringTable.GetString(625734) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625744)).Value & ResourceStrings.StringTable.GetString(625782),
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If status = ResourceStrings.StringTable.GetString(625800) Then
            MessageBox.Show(
                ResourceStrings.StringTable.GetString(625818) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625828)).Value & ResourceStrings.StringTable.GetString(625866),
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The Finally block hides the waiting form even when PostVoucher throws.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(625896))
        Try
        ' Local changes happen only when PostVoucher returns True. On False the handler just hides
        ' the waiting form.
        If Common.VoucherService.PostVoucher(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625908)).Value) Then
            ' The row is found by its quoted voucher code, and rows(0) expects that row to be
            ' present in mDT_voucherMain.
            Dim rows() As DataRow = mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(625946) & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(625988)).Value), "'", "''") & ResourceStrings.StringTable.GetString(626026))
            rows(0)(ResourceStrings.StringTable.GetString(626032)) = Security.FlagTable.Status
            ' AcceptChanges commits the status edit locally, so the row is not left marked as
            ' modified.
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(626068) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626078)).Value & ResourceStrings.StringTable.GetString(626116))
        End If
        Finally
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors OnAuditClick, but calls UnpostVoucher and writes an empty string into the status
    ''' column instead of Security.FlagTable.Status.
    ''' </summary>
    Private Sub OnUnauditClick(sender As Object, e As System.EventArgs) Handles btnUnPost.Click
        If Licensing.LicenseValidator.IsLicenseValid() = False Then Return

        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(626128)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(626178), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If dgvVoucherList.RowCount = 0 Then Return

        ' As in posting, two status values each block the action with their own message before the
        ' service is called.
        Dim status As String = Common.VoucherService.GetRecordStatus(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626234)).Value)
        If status = ResourceStrings.StringTable.GetString(626272) Then
            MessageBox.Show(
                ResourceStrings.StringTable.GetString(626280) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626290)).Value & ResourceStrings.StringTable.GetString(626328),
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If status = ResourceStrings.StringTable.GetString(626344) Then
            MessageBox.Show(
                ResourceStrings.StringTable.GetString(626362) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626372)).Value & ResourceStrings.StringTable.GetString(626410),
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(626440))
        Try
        If Common.VoucherService.UnpostVoucher(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626456)).Value) Then
            Dim rows() As DataRow = mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(626494) & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626536)).Value), "'", "''") & ResourceStrings.StringTable.GetString(626574))
            ' Clearing the column to an empty string is the local result of a successful unpost,
            ' and AcceptChanges then commits it.
            rows(0)(ResourceStrings.StringTable.GetString(626580)) = ""
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(626616) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(626626)).Value & ResourceStrings.StringTable.GetString(626664))
        End If
        Finally
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End Try
    End Sub

    Private Sub OnPreviewClick(sender As Object, e As System.EventArgs) Handles btnPrint.Click
        ' Preview checks only the permission flag; it makes no license call.
        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(626678)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(626730), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            If dgvVoucherList.RowCount = 0 Then Return
            Dim sl As String = ""
            Dim rws As DataGridViewRow
            ' Each selected row's code is appended followed by a separator string. Two rows A and
            ' B give A + separator + B + separator, so the list ends with a separator.
            For Each rws In dgvVoucherList.SelectedRows
                sl = sl & rws.Cells(ResourceStrings.StringTable.GetString(626786)).Value & ResourceStrings.StringTable.GetString(626824)
            Next

            Dim frm As New frmFRVoucher_preview
            ' The preview opens non-modally as an MDI child of frmMain, and it is shown before
            ' ShowVoucher loads the report into it.
            frm.MdiParent = My.Forms.frmMain
            frm.Show()

            'ShowVoucher need these parameter to process:
            '1.name of report file
            '2.records list (voucher code)
            frm.ShowVoucher(ResourceStrings.StringTable.GetString(626830), sl)
        Catch ex As Exception
            ' Any error, including one from the preview form, is logged with a prefixed
            ' description; the user gets no other feedback here.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, ResourceStrings.StringTable.GetString(626844) & Err.Description, Me.Name & ResourceStrings.StringTable.GetString(626872), MessageBoxIcon.Error, False)
        End Try
    End Sub
End Class
End Namespace
