Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes only the displayed text of one column of the after-grid. That column is named by a
    ''' resource string. The cell shows the full description of the item code held in another cell
    ''' of the same row, and the bound data is left as it is. The new-row placeholder is skipped
    ''' because it holds no item.
    ''' </summary>
    Private Sub DecorateAfterContentCell(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent_after.CellFormatting
        Try
            If dgvVoucherContent_after.Columns(e.ColumnIndex).Name = ResourceStrings.StringTable.GetString(396932) And Not (e.RowIndex = dgvVoucherContent_after.NewRowIndex) Then
                Dim itemCode As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_after.Rows(e.RowIndex).Cells(ResourceStrings.StringTable.GetString(396966)).Value)
                ' With no item code, the cell keeps its own value.
                If itemCode = "" Then
                    Return
                End If
                Dim description As String = WarehouseData.InventoryData.GetFullDescription(itemCode)
                ' When the lookup gives an empty description, a fixed resource text is shown
                ' instead.
                If description.Length = 0 Then
                    description = ResourceStrings.StringTable.GetString(396996)
                End If
                e.Value = description
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors DecorateAfterContentCell for the before-grid, with its own resource ids. If any step
    ''' throws, the catch below leaves e.Value unchanged.
    ''' </summary>
    Private Sub DecorateBeforeContentCell(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent_before.CellFormatting
        Try
            If dgvVoucherContent_before.Columns(e.ColumnIndex).Name = ResourceStrings.StringTable.GetString(397012) And Not (e.RowIndex = dgvVoucherContent_before.NewRowIndex) Then
                Dim itemCode As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_before.Rows(e.RowIndex).Cells(ResourceStrings.StringTable.GetString(397046)).Value)
                If itemCode = "" Then
                    Return
                End If
                Dim description As String = WarehouseData.InventoryData.GetFullDescription(itemCode)
                If description.Length = 0 Then
                    description = ResourceStrings.StringTable.GetString(397076)
                End If
                e.Value = description
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both content grids share one painting routine, so their headers are drawn the same way.
    ''' </summary>
    Private Sub PaintVoucherCell(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent_after.CellPainting, dgvVoucherContent_before.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Checks run in this order: the permission flag, then a non-empty list, then the voucher's
    ''' record status. A status equal to the resource value refuses the edit, and the message names
    ''' the voucher from the current row.
    ''' </summary>
    Private Sub OpenVoucherEditor(sender As Object, e As EventArgs) Handles btnEditVoucher.Click
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(397092)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(397148), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' The form is created before the row checks, and Using disposes it on every early Return
        ' as well as after the dialog.
        Using editForm As New frmAssembleDismountData_edit()
        If dgvVoucherList.RowCount = 0 Then
            Return
        End If
        If Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(397204)).Value)) = ResourceStrings.StringTable.GetString(397242) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(397252) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(397264)).Value & ResourceStrings.StringTable.GetString(397302) & ResourceStrings.StringTable.GetString(397328) & ResourceStrings.StringTable.GetString(397336)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' mOperation is set just before ShowDialog, so it holds this operation while the dialog is
        ' open.
        mOperation = ResourceStrings.StringTable.GetString(397366)
        editForm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The copy checks are a non-empty list, then the license, then the permission flag. There is
    ''' no status check, unlike edit and delete.
    ''' </summary>
    Private Sub CopyVoucher(sender As Object, e As EventArgs) Handles btnCopyVoucher.Click
        If dgvVoucherList.RowCount = 0 Then
            Return
        End If
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Return
        End If
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(397378)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(397434), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' The form is disposed explicitly once ShowDialog returns.
        Dim editForm As New frmAssembleDismountData_edit()
        mOperation = ResourceStrings.StringTable.GetString(397490)
        editForm.ShowDialog(Me)
        editForm.Dispose()
    End Sub

    ''' <summary>
    ''' A new voucher needs no selected row, so only the license and the permission are checked.
    ''' </summary>
    Private Sub NewVoucher(sender As Object, e As EventArgs) Handles btnNewVoucher.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Return
        End If
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(397502)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(397558), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim editForm As New frmAssembleDismountData_edit()
        mOperation = ResourceStrings.StringTable.GetString(397614)
        editForm.ShowDialog(Me)
        editForm.Dispose()
    End Sub

    ''' <summary>
    ''' Checks run in this order: permission, non-empty list, record status, then a Yes/No
    ''' confirmation. Only after all of them is the voucher deleted in the database, and only then
    ''' is local state changed.
    ''' </summary>
    Private Sub DeleteVoucher(sender As Object, e As EventArgs) Handles btnDeleteVoucher.Click
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(397624)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(397680), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If dgvVoucherList.RowCount = 0 Then
            Return
        End If
        If Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(397736)).Value)) = ResourceStrings.StringTable.GetString(397774) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(397784) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(397796)).Value & ResourceStrings.StringTable.GetString(397834) & ResourceStrings.StringTable.GetString(397860) & ResourceStrings.StringTable.GetString(397868)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(397898) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(397912)).Value & ResourceStrings.StringTable.GetString(397950)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim builder As OleDbCommandBuilder
        Dim adapter As OleDbDataAdapter
        Dim voucherTable As New DataTable()
        Try
            ' The query text is two resource strings around the current row's voucher cell value.
            Dim sql As String = CStr(ResourceStrings.StringTable.GetString(397960) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398070)).Value & ResourceStrings.StringTable.GetString(398108))
            adapter = New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            ' The command builder derives the DELETE command that Update runs from this SELECT.
            builder = New OleDbCommandBuilder(adapter)
            adapter.Fill(voucherTable)
            ' Rows(0) needs the query to return at least one row. An empty result throws and goes
            ' to the catch below.
            voucherTable.Rows(0).Delete()
            adapter.Update(voucherTable)
        Catch ex As Exception
            ' On failure the error is logged, the cursor is restored and the method returns before
            ' the log record or the local tables are touched, so the list still shows the voucher.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(398114), MessageBoxIcon.Exclamation, False)
            Me.Cursor = Cursors.Arrow
            Return
        End Try
        ' The log text reads CurrentRow, so it must come before the bound row is deleted below.
        Logging.DatabaseHelper.InsertRecord(CStr(ResourceStrings.StringTable.GetString(398164) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398178)).Value & ResourceStrings.StringTable.GetString(398216)))
        mDT_voucherSub_after.Rows.Clear()
        mDT_voucherSub_before.Rows.Clear()
        ' Deleting through the DataRowView removes the row from mDT_voucherMain. AcceptChanges
        ' then drops the deleted row so it is not left as a pending change.
        CType(dgvVoucherList.CurrentRow.DataBoundItem, DataRowView).Delete()
        mDT_voucherMain.AcceptChanges()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The guards are the license, the permission, a non-empty list and two separate status
    ''' refusals, each with its own message and icon. The waiting form is shown only while
    ''' PostVoucher runs.
    ''' </summary>
    Private Sub AuditVoucher(sender As Object, e As EventArgs) Handles btnPost.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Return
        End If
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(398224)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(398280), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If dgvVoucherList.RowCount = 0 Then
            Return
        End If
        Dim status As String = Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398336)).Value))
        If status = ResourceStrings.StringTable.GetString(398374) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(398384) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398394)).Value & ResourceStrings.StringTable.GetString(398432)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        If status = ResourceStrings.StringTable.GetString(398450) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(398468) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398478)).Value & ResourceStrings.StringTable.GetString(398516)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return
        End If
        AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(398546))
        ' The local row is updated only when PostVoucher reports success. Otherwise the list keeps
        ' its old status.
        If Common.VoucherService.PostVoucher(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398558)).Value)) Then
            ' Single quotes in the voucher id are doubled so the value stays inside the filter's
            ' quoted literal. For example, A'1 becomes A''1. rows(0) assumes the voucher is still
            ' in mDT_voucherMain.
            Dim rows As DataRow() = mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(398596) & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398638)).Value), "'", "''") & ResourceStrings.StringTable.GetString(398676))
            ' The status column takes Security.FlagTable.Status. AcceptChanges keeps this
            ' display-only edit from looking like an unsaved change.
            rows(0)(ResourceStrings.StringTable.GetString(398682)) = Security.FlagTable.Status
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord(CStr(ResourceStrings.StringTable.GetString(398718) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398728)).Value & ResourceStrings.StringTable.GetString(398766)))
        End If
        ' Runs whether or not posting succeeded, so the waiting form is always closed after
        ' PostVoucher returns.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Mirrors AuditVoucher with its own resource ids and the same guard order, but calls
    ''' UnpostVoucher.
    ''' </summary>
    Private Sub UndoVoucherAudit(sender As Object, e As EventArgs) Handles btnUnPost.Click
        If Not Licensing.LicenseValidator.IsLicenseValid() Then
            Return
        End If
        If Not Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(398778)) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(398834), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If dgvVoucherList.RowCount = 0 Then
            Return
        End If
        Dim status As String = Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398890)).Value))
        If status = ResourceStrings.StringTable.GetString(398928) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(398936) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(398946)).Value & ResourceStrings.StringTable.GetString(398984)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If
        If status = ResourceStrings.StringTable.GetString(399000) Then
            MessageBox.Show(CStr(ResourceStrings.StringTable.GetString(399018) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(399028)).Value & ResourceStrings.StringTable.GetString(399066)), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return
        End If
        AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(399096))
        If Common.VoucherService.UnpostVoucher(CStr(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(399112)).Value)) Then
            Dim rows As DataRow() = mDT_voucherMain.Select(ResourceStrings.StringTable.GetString(399150) & Replace(Convert.ToString(dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(399192)).Value), "'", "''") & ResourceStrings.StringTable.GetString(399230))
            ' After a successful unpost, the row's status column is cleared to an empty string.
            rows(0)(ResourceStrings.StringTable.GetString(399236)) = ""
            mDT_voucherMain.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord(CStr(ResourceStrings.StringTable.GetString(399272) & dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(399282)).Value & ResourceStrings.StringTable.GetString(399320)))
        End If
        ' Closes the waiting form whatever UnpostVoucher returned.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

End Class
End Namespace
