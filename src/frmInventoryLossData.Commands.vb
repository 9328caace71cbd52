' Button handlers on the inventory loss voucher form, acting on the voucher in the current row of
' dgvVoucherList: deleting it, posting it, unposting it, and previewing the selected vouchers.
' Each handler first checks a permission through Security.FlagTable.ReadFlag, and posting and
' unposting also need Licensing.LicenseValidator.IsLicenseValid. Every handler then stops without
' a message if the grid is empty. Delete, post and unpost read the voucher's status through
' Common.VoucherService.GetRecordStatus and refuse some statuses with a message. After a
' successful database change they update the in-memory table mDT_voucherMain and write an entry
' through Logging.DatabaseHelper.InsertRecord.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Partial Public Class frmInventoryLossData
    Inherits System.Windows.Forms.Form

#Region "Button"
    ''' <summary>
    ''' Deletes the current row's voucher from the database, then from the form's tables. The
    ''' database step fills a DataTable from a query for that voucher, marks the first returned row
    ''' deleted, and lets the adapter's Update send the DELETE.
    ''' </summary>
    Private Sub DeleteVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        '------------------------------
        '1.1 check permission
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(512066)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(512116), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Without permission the handler warns and stops before it reads the grid.
            Exit Sub
        End If
        ' CurrentRow is read below, so an empty grid ends the handler here with no message.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        '1.2 check and delete first row in voucher main
        Select Case Common.VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512172)).Value)
            ' A voucher with this status is refused with a warning, and any other status goes on
            ' to confirmation.
            Case ResourceStrings.StringTable.GetString(512210)
                MessageBox.Show(ResourceStrings.StringTable.GetString(512220) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512232)).Value & ResourceStrings.StringTable.GetString(512270) & ResourceStrings.StringTable.GetString(512296) & ResourceStrings.StringTable.GetString(512304), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Case Else
                '1.2.1 confirm user want to delete
                If MessageBox.Show(ResourceStrings.StringTable.GetString(512334) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512348)).Value & ResourceStrings.StringTable.GetString(512386), AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    ' Answering No leaves everything unchanged, and the cursor has not been
                    ' switched yet.
                    Exit Sub
                End If
                '1.2.2 delete voucher user choose in database
                Me.Cursor = Cursors.WaitCursor
                ' The command builder generates the DELETE command that Update needs from the
                ' adapter's select query, which only works if that query returns a key or unique
                ' column.
                Dim cmb As OleDb.OleDbCommandBuilder
                Dim adt As OleDb.OleDbDataAdapter
                Dim dt As New Data.DataTable
                Try
                    ' Single quotes in the voucher value are doubled before it is joined between
                    ' the two query fragments, so a value such as AB'1 is written as AB''1.
                    Dim sqlString As String = ResourceStrings.StringTable.GetString(512396) & Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512506)).Value).Replace("'", "''") & ResourceStrings.StringTable.GetString(512544)
                    adt = New OleDb.OleDbDataAdapter(sqlString, AppInfo.AppConfig.GetConnection())
                    cmb = New OleDb.OleDbCommandBuilder(adt)
                    adt.Fill(dt)
                    ' Only the first returned row is marked deleted.
                    dt.Rows(0).Delete()
                    adt.Update(dt)
                Catch ex As Exception
                    ' Any failure is logged, the cursor is restored and the handler exits before
                    ' the log record and grid removal, so the voucher stays listed.
                    Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(512550), MessageBoxIcon.Exclamation, False)
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End Try
                ' The activity record is written only after Update has succeeded.
                Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(512600) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512614)).Value & ResourceStrings.StringTable.GetString(512652))
                '1.2.3 remove in datagridview and datatable
                Me.mDT_voucherSub.Rows.Clear()
                ' Deleting through the bound DataRowView marks the row deleted in its table, and
                ' AcceptChanges then removes it for good, so a later update cannot send it again.
                CType(Me.dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
                Me.mDT_voucherMain.AcceptChanges()

        End Select
        ' Reached only after a successful delete, because the refusal, No and error paths exit
        ' earlier.
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Posts the current voucher through Common.VoucherService.PostVoucher. When the license check
    ''' fails, this code stops without any message.
    ''' </summary>
    Private Sub ConfirmVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        '------------------------------
        '1.1 check permission
        If Not Licensing.LicenseValidator.IsLicenseValid() Then Exit Sub
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(512660)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(512710), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        '1.2 check and update
        Select Case Common.VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512766)).Value)
            ' Two statuses are refused, one with an information message and one with an error
            ' message. Only other statuses are posted.
            Case ResourceStrings.StringTable.GetString(512804)
                MessageBox.Show(ResourceStrings.StringTable.GetString(512814) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512824)).Value & ResourceStrings.StringTable.GetString(512862), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case ResourceStrings.StringTable.GetString(512880)
                MessageBox.Show(ResourceStrings.StringTable.GetString(512898) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512908)).Value & ResourceStrings.StringTable.GetString(512946), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Case Else
                ' The waiting form stays up during the post call and is hidden afterward, whether
                ' PostVoucher returned True or False.
                AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(512976))
                If Common.VoucherService.PostVoucher(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(512988)).Value) Then
                    Dim RW() As DataRow
                    ' The matching row of mDT_voucherMain is located with a Select filter
                    ' expression. Quotes in the voucher value are doubled because the filter
                    ' encloses it in a single-quoted literal.
                    RW = Me.mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(513026) & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513068)).Value), "'", "''") & ResourceStrings.StringTable.GetString(513106))
                    ' The status is set to Security.FlagTable.Status, and AcceptChanges marks the
                    ' edit as unchanged, so it is not seen as a pending change.
                    RW(0)(ResourceStrings.StringTable.GetString(513112)) = Security.FlagTable.Status
                    Me.mDT_voucherMain.AcceptChanges()
                    ' The log entry is written only when PostVoucher returns True.
                    Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(513148) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513158)).Value & ResourceStrings.StringTable.GetString(513196))
                End If
                AppUtilities.WarehouseHelpers.HideWaitingForm()
        End Select
    End Sub
    ''' <summary>
    ''' Unposts the current voucher through Common.VoucherService.UnpostVoucher. It checks license,
    ''' permission and status in the same order as ConfirmVoucher.
    ''' </summary>
    Private Sub UnconfirmVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        '------------------------------
        '1.1 check permission
        If Not Licensing.LicenseValidator.IsLicenseValid() Then Exit Sub
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(513208)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(513258), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        '1.2 check and update
        Select Case Common.VoucherService.GetRecordStatus(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513314)).Value)
            ' As in ConfirmVoucher, two statuses are refused, one with an information message and
            ' one with an error message.
            Case ResourceStrings.StringTable.GetString(513352)
                MessageBox.Show(ResourceStrings.StringTable.GetString(513360) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513370)).Value & ResourceStrings.StringTable.GetString(513408), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case ResourceStrings.StringTable.GetString(513424)
                MessageBox.Show(ResourceStrings.StringTable.GetString(513442) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513452)).Value & ResourceStrings.StringTable.GetString(513490), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Case Else
                AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(513520))
                If Common.VoucherService.UnpostVoucher(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513532)).Value) Then
                    Dim RW() As DataRow
                    RW = Me.mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(513570) & Replace(Convert.ToString(Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513612)).Value), "'", "''") & ResourceStrings.StringTable.GetString(513650))
                    ' The status column is cleared, rather than set to Security.FlagTable.Status
                    ' as ConfirmVoucher does.
                    RW(0)(ResourceStrings.StringTable.GetString(513656)) = ""
                    Me.mDT_voucherMain.AcceptChanges()
                    Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(513692) & Me.dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(513702)).Value & ResourceStrings.StringTable.GetString(513740))
                End If
                ' The waiting form is hidden whether or not UnpostVoucher returned True.
                AppUtilities.WarehouseHelpers.HideWaitingForm()
        End Select

    End Sub
#End Region

    'PREVIEW VOUCHER
    Private Sub PreviewSelectedVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Previewing has its own permission flag, checked before the grid is read.
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(513754)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(513806), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' An empty grid ends the handler before any preview form is created.
            If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim strListVoucher As String = ""
            ' Each selected row's value is appended followed by a separator string, so three
            ' selected rows give three values each followed by the separator, including after the
            ' last.
            For Each row As DataGridViewRow In Me.dgvVoucherList.SelectedRows
                strListVoucher = strListVoucher & row.Cells(ResourceStrings.StringTable.GetString(513862)).Value & ResourceStrings.StringTable.GetString(513900)

            Next
            ' The preview opens as an MDI child of frmMain and is shown before ShowVoucher fills
            ' it with the voucher list.
            Dim ObjFRVoucher As New frmFRVoucher_preview
            ObjFRVoucher.MdiParent = My.Forms.frmMain
            ObjFRVoucher.Show()
            ''add thong tin vao noi dung phieu
            ObjFRVoucher.ShowVoucher(ResourceStrings.StringTable.GetString(513906), strListVoucher)
        Catch ex As Exception
            ' Any error while building or opening the preview is logged with an Error icon, and
            ' the grid is not changed.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, ResourceStrings.StringTable.GetString(513920) & Err.Description, Me.Name & ResourceStrings.StringTable.GetString(513948), MessageBoxIcon.Error, False)
            Exit Sub
        End Try

    End Sub
End Class
End Namespace
