Imports System.Data.OleDb
Imports EasyWareHouseManagement.ResourceStrings
Imports AppInfo
Imports Diagnostics
Imports Licensing
Imports Logging
Imports AppUtilities
Imports Security
Imports Common

Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adding a voucher requires a valid license and a granted permission flag; either failure
    ''' stops before the dialog opens.
    ''' </summary>
    Private Sub AddVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        If LicenseValidator.IsLicenseValid() = False Then Exit Sub

        If FlagTable.ReadFlag(StringTable.GetString(596448)) = False Then
            MessageBox.Show(StringTable.GetString(596496), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' mOperation is set before ShowDialog, so the mode is in place for the whole modal
        ' session.
        Dim cFrm As New frmOtherInStockData_edit
        mOperation = StringTable.GetString(596552)
        cFrm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        cFrm.Dispose()
    End Sub

    ''' <summary>
    ''' The permission check and the status check both run before the dialog is shown in edit mode.
    ''' </summary>
    Private Sub OpenSelectedVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        If FlagTable.ReadFlag(StringTable.GetString(596054)) = False Then
            MessageBox.Show(StringTable.GetString(596102), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Using cFrm As New frmOtherInStockData_edit
        ' An empty list exits before CurrentRow is read, and the Using block still disposes the
        ' unused form.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        ' A voucher whose status equals this value cannot be opened for editing, and the message
        ' names the voucher.
        If VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(596158)).Value) = StringTable.GetString(596196) Then
            MessageBox.Show(StringTable.GetString(596206) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(596218)).Value & StringTable.GetString(596256) & StringTable.GetString(596282) & StringTable.GetString(596290), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        mOperation = StringTable.GetString(596320)
        cFrm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The row check comes before the license check, so an empty list exits without any message.
    ''' </summary>
    Private Sub CopyVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyVoucher.Click
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If LicenseValidator.IsLicenseValid() = False Then Exit Sub

        If FlagTable.ReadFlag(StringTable.GetString(596332)) = False Then
            MessageBox.Show(StringTable.GetString(596380), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmOtherInStockData_edit
        mOperation = StringTable.GetString(596436)
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Deletion runs in this order: permission, non-empty list, status check, then a Yes/No
    ''' confirmation; each step can stop it.
    ''' </summary>
    Private Sub DeleteVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        If FlagTable.ReadFlag(StringTable.GetString(596562)) = False Then
            MessageBox.Show(StringTable.GetString(596610), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(596666)).Value) = StringTable.GetString(596704) Then
            MessageBox.Show(StringTable.GetString(596714) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(596726)).Value & StringTable.GetString(596764) & StringTable.GetString(596790) & StringTable.GetString(596798), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show(StringTable.GetString(596828) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(596842)).Value & StringTable.GetString(596880), AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim tmpCmd As OleDbCommandBuilder
        Dim tmpDAMain As OleDbDataAdapter
        Dim tmpDTMain As New DataTable
        Try
            ' The command builder derives the DELETE from this select. Rows(0) throws when no row
            ' matches, which sends control to the Catch.
            Dim tmpSTRMain As String = StringTable.GetString(596890) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597000)).Value & StringTable.GetString(597038)
            tmpDAMain = New OleDbDataAdapter(tmpSTRMain, AppConfig.GetConnection())
            tmpCmd = New OleDbCommandBuilder(tmpDAMain)
            tmpDAMain.Fill(tmpDTMain)
            tmpDTMain.Rows(0).Delete()
            tmpDAMain.Update(tmpDTMain)
        Catch ex As Exception
            ' On failure the cursor is restored and the cached voucher tables are left unchanged.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(597044), MessageBoxIcon.Exclamation, False)
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End Try
        ' The activity entry reads the voucher ID from CurrentRow before the bound row is deleted,
        ' because the grid's current row moves after the deletion.
        DatabaseHelper.InsertRecord(StringTable.GetString(597094) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597108)).Value & StringTable.GetString(597146))
        ' The detail lines shown belong to the deleted voucher, so they are cleared.
        Me.mDT_voucherSub.Rows.Clear()
        CType(Me.dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
        ' AcceptChanges makes the deletion final in the cached table, so it is not left pending as
        ' a change.
        Me.mDT_voucherMain.AcceptChanges()
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub ApproveVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        If LicenseValidator.IsLicenseValid() = False Then Exit Sub

        If FlagTable.ReadFlag(StringTable.GetString(597154)) = False Then
            MessageBox.Show(StringTable.GetString(597202), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub

        ' Two status values block posting: one is reported as information and the other as a stop.
        Select Case VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597258)).Value)
            Case StringTable.GetString(597296)
                MessageBox.Show(StringTable.GetString(597306) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597316)).Value & StringTable.GetString(597354), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case StringTable.GetString(597372)
                MessageBox.Show(StringTable.GetString(597390) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597400)).Value & StringTable.GetString(597438), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
        End Select

        ' The waiting form is hidden in the Finally block, so it closes even if PostVoucher
        ' throws.
        WarehouseHelpers.ShowWaitingForm(StringTable.GetString(597468))
        Try
        If VoucherService.PostVoucher(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597480)).Value) Then
            ' Single quotes are doubled so that an ID containing one does not break the Select
            ' filter; for example, A'1 becomes A''1.
            Dim tmpDataRow() As DataRow = Me.mDT_voucherMain.Select(StringTable.GetString(597518) & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597560)).Value), "'", "''") & StringTable.GetString(597598))
            ' The cached row takes the new status and is accepted, so the grid shows the change
            ' without a reload and the row is not left pending.
            tmpDataRow(0)(StringTable.GetString(597604)) = FlagTable.Status
            Me.mDT_voucherMain.AcceptChanges()
            DatabaseHelper.InsertRecord(StringTable.GetString(597640) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597650)).Value & StringTable.GetString(597688))
        End If
        Finally
            WarehouseHelpers.HideWaitingForm()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ApproveVoucher: the same checks run, and on success the cached status is cleared to
    ''' an empty string.
    ''' </summary>
    Private Sub CancelVoucherApproval(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        If LicenseValidator.IsLicenseValid() = False Then Exit Sub

        If FlagTable.ReadFlag(StringTable.GetString(597700)) = False Then
            MessageBox.Show(StringTable.GetString(597748), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub

        Select Case VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597804)).Value)
            Case StringTable.GetString(597842)
                MessageBox.Show(StringTable.GetString(597850) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597860)).Value & StringTable.GetString(597898), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case StringTable.GetString(597914)
                MessageBox.Show(StringTable.GetString(597932) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(597942)).Value & StringTable.GetString(597980), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
        End Select

        WarehouseHelpers.ShowWaitingForm(StringTable.GetString(598010))
        Try
        If VoucherService.UnpostVoucher(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(598026)).Value) Then
            Dim tmpDataRow() As DataRow = Me.mDT_voucherMain.Select(StringTable.GetString(598064) & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(598106)).Value), "'", "''") & StringTable.GetString(598144))
            tmpDataRow(0)(StringTable.GetString(598150)) = ""
            Me.mDT_voucherMain.AcceptChanges()
            DatabaseHelper.InsertRecord(StringTable.GetString(598186) & Me.dgvVoucherList.CurrentRow.Cells(StringTable.GetString(598196)).Value & StringTable.GetString(598234))
        End If
        Finally
            WarehouseHelpers.HideWaitingForm()
        End Try
    End Sub

    ''' <summary>
    ''' The IDs of all selected rows are joined into one string, each followed by the same
    ''' separator, and passed to the preview.
    ''' </summary>
    Private Sub PreviewVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If FlagTable.ReadFlag(StringTable.GetString(598248)) = False Then
            MessageBox.Show(StringTable.GetString(598298), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim tmpvouchers = ""
            For Each tmpRow As DataGridViewRow In Me.dgvVoucherList.SelectedRows
                tmpvouchers = tmpvouchers & tmpRow.Cells(StringTable.GetString(598354)).Value & StringTable.GetString(598392)
            Next

            Dim cFrm As New frmFRVoucher_preview
            ' The preview is a non-modal MDI child of the main form, so ShowVoucher runs after
            ' Show returns and this method ends without waiting.
            cFrm.MdiParent = My.Forms.frmMain
            cFrm.Show()
            cFrm.ShowVoucher(StringTable.GetString(598398), tmpvouchers)
        Catch ex As Exception
            ' Errors are logged only, with no message shown to the user.
            ActivityLogger.WriteLogEntry(Err.Number, StringTable.GetString(598412) & Err.Description, Me.Name & StringTable.GetString(598440), MessageBoxIcon.Error, False)
        End Try
    End Sub


End Class
End Namespace
