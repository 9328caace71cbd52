' Keeps the voucher detail grid's editing aids and column layout in step with the user and the
' stored settings. A find button is moved over the current row's cell when columns are resized or
' reordered. Right-clicking a column header rebuilds a checkable column menu from rows in the
' shared main settings table. Toggling a menu item saves its checked state through the shared
' adapter before showing or hiding the grid column. Other handlers wire keyboard saving, a help
' message, the contact and column-selector dialogs, and voucher numbering from the date.
Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    Private Sub PositionFindButton(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            ' The top comes from the current row's cell rectangle, offset by the grid's own
            ' position on the form.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645368)).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            ' The button's right edge sits one pixel inside the cell's right edge: cell left plus
            ' grid left plus column width, minus button width, minus one.
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645398)).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645428)).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    Private Sub PositionFindButtonAndHideList(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645458)).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645488)).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(645518)).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            ' Unlike the resize handler, a column reorder also hides the material list instead of
            ' just repainting it.
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    Private Sub ShowInfoMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(ResourceStrings.StringTable.GetString(645548), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub HandleShortcutKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F7 and Ctrl+S both run the same save.
        If e.KeyCode = Keys.F7 Then
            SaveVoucher(New Object, New System.EventArgs)
        ElseIf e.Control And e.KeyCode = Keys.S Then
            SaveVoucher(New Object, New System.EventArgs)
        End If
    End Sub

    Private Sub RebuildColumnMenu(ByVal strModuleName As String, ByVal strControlName As String)
        Try
            Dim n As Short
            ' Count is read once when the loop starts and index 0 is removed each pass, so every
            ' existing item is cleared.
            For n = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            ' The filter is built from this module and control name, so only settings rows for
            ' this grid become menu items.
            Dim dataRow() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select(ResourceStrings.StringTable.GetString(645734) & strModuleName & ResourceStrings.StringTable.GetString(645764) & strControlName & ResourceStrings.StringTable.GetString(645812))
            For n = 0 To dataRow.Length - 1
                Dim tsb As New ToolStripMenuItem()
                ' The item name must match a grid column name, since the checked handler uses it
                ' to find the column.
                tsb.Name = CStr(dataRow(n)(ResourceStrings.StringTable.GetString(645870)))
                tsb.CheckOnClick = True
                tsb.Checked = CBool(dataRow(n)(ResourceStrings.StringTable.GetString(645900)))
                tsb.Text = CStr(dataRow(n)(ResourceStrings.StringTable.GetString(645920)))
                ' The Tag keeps the row's key value so the checked handler can find the same
                ' settings row again.
                tsb.Tag = dataRow(n)(ResourceStrings.StringTable.GetString(645952))
                AddHandler tsb.CheckedChanged, AddressOf ColumnMenuItemCheckedChanged
                ContextMenuDGV.Items.Add(tsb)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ColumnMenuItemCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ts As ToolStripMenuItem = sender
        Dim settingRows() As DataRow = Nothing
        Try
            ' Only the first matching row is used. If nothing matches, the error is reported, the
            ' menu item's check state is restored and the column keeps its visibility.
            settingRows = AppUtilities.WarehouseHelpers.MainDataTable.Select(ResourceStrings.StringTable.GetString(645968) & ts.Tag)
            ' The new check state is written to the row, saved through the shared adapter, and
            ' accepted before the column changes. If the save throws, the column's visibility is
            ' left as it was.
            settingRows(0)(ResourceStrings.StringTable.GetString(645986)) = ts.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            Me.dgvVoucherContent.Columns(ts.Name).Visible = ts.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(ts, settingRows, AddressOf ColumnMenuItemCheckedChanged, ex)
        End Try
    End Sub

    Private Sub ShowColumnContextMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            DetailGrid = dgvVoucherContent
            ' e.Location is relative to the clicked header cell, so adding the column's left edge
            ' gives the menu a position in grid coordinates.
            Dim LocationColumn As Long = DetailGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on every right-click, so it reflects the current stored
            ' settings.
            RebuildColumnMenu(Me.Name, DetailGrid.Name)
            ContextMenuDGV.Show(DetailGrid, LocationColumn + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    Private Sub OpenContactDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoreOutTarget.Click
        Using frm As New frmContact()
            frm.ShowDialog(Me)
        End Using
        ' Runs after the dialog closes, so contact edits made there show up in the out-target
        ' data.
        AppServices.ContactRefresher.ReloadOutTargetTable()
    End Sub

    Private Sub UpdateVoucherIdFromDate(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' The date text must parse and the form's operation mode must differ from one specific
        ' value. Only then is the voucher ID regenerated. Both tests run because And does not
        ' short-circuit.
        If IsDate(dtmVoucherDate.Text) And Not AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mOperation = ResourceStrings.StringTable.GetString(646006) Then
            strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber(ResourceStrings.StringTable.GetString(646018), CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub OpenColumnSelector(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' The selector receives both this form and the grid, so it can act on this grid's columns.
        Using frm As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frm.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
