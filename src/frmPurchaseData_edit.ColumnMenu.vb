' Lets the user show or hide voucher grid columns through a right-click header menu built from
' rows of a shared settings table, filtered by form and grid name. Toggling an item writes the new
' state to its row and saves it through the shared data adapter. Only after that does the grid
' column change. Other handlers open the contact and column-selection dialogs, repaint on scroll,
' and rebuild the voucher number when the date changes.
Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

    Private Sub BuildContextMenu(ByVal strFormName As String, ByVal strDgvName As String)
        Try
            ' The upper bound is evaluated once, so removing index 0 that many times empties the
            ' menu before the rebuild.
            For i As Short = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim drFilters() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(675716) + strFormName _
                                                           + StringResources.StringTable.GetString(675746) + strDgvName + StringResources.StringTable.GetString(675794))
            For i As Short = 0 To drFilters.Length - 1
                Dim cxms As New ToolStripMenuItem
                ' Name must match a grid column name, because the toggle handler looks the column
                ' up by it.
                cxms.Name = drFilters(i).Item(StringResources.StringTable.GetString(675852))
                cxms.CheckOnClick = True
                cxms.Checked = drFilters(i).Item(StringResources.StringTable.GetString(675882))
                cxms.Text = drFilters(i).Item(StringResources.StringTable.GetString(675902))
                ' Tag holds the row's key, which the toggle handler uses to find the row again.
                cxms.Tag = drFilters(i).Item(StringResources.StringTable.GetString(675934))
                AddHandler cxms.CheckedChanged, AddressOf OnContextMenuItemChecked
                ContextMenuDGV.Items.Add(cxms)

            Next
        Catch ex As Exception
            ' A failed lookup is reported in a message box, leaving the menu partly built or
            ' empty.
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub OnContextMenuItemChecked(ByVal sender As Object, ByVal e As EventArgs)
        Dim cxms As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim drFilter() As DataRow = Nothing
        Try
            ' If no row matches the tag, drFilter(0) throws; the Catch restores the menu check and
            ' reports the error, so the column stays unchanged.
            drFilter = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(675950) & cxms.Tag)
            drFilter(0).Item(StringResources.StringTable.GetString(675968)) = cxms.Checked
            ' The saved state is accepted and the column is shown or hidden only after the adapter
            ' update succeeds, so a failed save never changes the grid.
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            drFilter(0).AcceptChanges()
            Me.dgvVoucherContent.Columns(cxms.Name).Visible = cxms.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(cxms, drFilter, AddressOf OnContextMenuItemChecked, ex)
        End Try
    End Sub

    Private Sub OnColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            _activeGrid = CType(dgvVoucherContent, DataGridView)
            ' e.Location is relative to the clicked cell, so adding the column's left edge gives
            ' grid coordinates. For example, a left edge of 120 and a click at X 15 place the menu
            ' at 137.
            Dim x As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            ' The menu is rebuilt on every right-click, so it always reflects the saved rows.
            Call BuildContextMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, x + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub OnFormRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    Private Sub OnContactsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoreInsource.Click
        Using frm As New frmContact
            frm.ShowDialog(Me)
        End Using
        ' Contact tables are reloaded after the dialog closes, so edits made there show up here.
        AppServices.ContactRefresher.ReloadTables()
    End Sub

    Private Sub OnColumnSelectClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        Using frm As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub OnVoucherDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' VB's And evaluates both sides; the number is regenerated only for a valid date when the
        ' operation differs from the given value.
        If IsDate(dtmVoucherDate.Text) And AppUtilities.WarehouseHelpers.PurchaseDataForm.mOperation <> StringResources.StringTable.GetString(675988) Then
            strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber(StringResources.StringTable.GetString(676000), CDate(dtmVoucherDate.Text))
        End If
    End Sub

End Class
End Namespace
