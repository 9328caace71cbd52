' Lets the user show or hide the voucher grid's columns from a right-click menu on the column
' headers, and saves each choice. A right-click rebuilds the menu from rows of a shared table,
' filtered by form name and grid name. Checking or unchecking an item writes the new state back
' through the shared adapter and then toggles the matching column. The form also opens the contact
' and column-selection dialogs, repaints on scroll, and rebuilds the stock voucher number when the
' date text changes.
Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

    Private Sub PopulateColumnMenu(ByVal formName As String, ByVal gridName As String)
        Try
            Dim i As Short
            Dim item As ToolStripMenuItem
            Dim rows() As DataRow
            ' The item count is read once before the loop, and index 0 is removed that many times,
            ' so the menu is empty before it is rebuilt.
            For i = 0 To CShort(ContextMenuDGV.Items.Count - 1)
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim dt As DataTable = AppUtilities.WarehouseHelpers.MainDataTable
            rows = dt.Select(StringResources.StringTable.GetString(707648) & formName & StringResources.StringTable.GetString(707678) & gridName & StringResources.StringTable.GetString(707726))
            For i = 0 To CShort(rows.Length - 1)
                item = New ToolStripMenuItem
                ' The item name is later used to index dgvVoucherContent.Columns, so it has to
                ' match a grid column name.
                item.Name = CStr(rows(i)(StringResources.StringTable.GetString(707784)))
                item.CheckOnClick = True
                item.Checked = CBool(rows(i)(StringResources.StringTable.GetString(707814)))
                item.Text = CStr(rows(i)(StringResources.StringTable.GetString(707834)))
                ' The Tag value is appended to a filter in ToggleColumnVisibility to find this
                ' same row again.
                item.Tag = rows(i)(StringResources.StringTable.GetString(707866))
                ' The handler is attached after Checked is set, so setting the initial state does
                ' not trigger a save.
                AddHandler item.CheckedChanged, AddressOf ToggleColumnVisibility
                ContextMenuDGV.Items.Add(item)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToggleColumnVisibility(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim rows() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select(CStr(StringResources.StringTable.GetString(707882) & item.Tag))
            rows(0)(StringResources.StringTable.GetString(707900)) = item.Checked
            ' The change goes to the store before AcceptChanges marks the row unchanged.
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            rows(0).AcceptChanges()
            dgvVoucherContent.Columns(item.Name).Visible = item.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub OnColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _currentGrid = dgvVoucherContent
            ' The menu's x-position is the column's left edge plus the click offset within the
            ' header plus 2 pixels.
            Dim columnLeft As Long = _currentGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            PopulateColumnMenu(Me.Name, _currentGrid.Name)
            Me.ContextMenuDGV.Show(_currentGrid, CInt(columnLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    Private Sub OpenContactDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoreOutTarget.Click
        Using m As New frmContact
            m.ShowDialog(Me)
        End Using
        ' The contact tables are reloaded after the dialog closes, so edits made there are picked
        ' up.
        AppServices.ContactRefresher.ReloadTables()
    End Sub

    Private Sub OpenColumnSelectDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        Using m As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            m.ShowDialog(Me)
        End Using
    End Sub

    Private Sub UpdateStockVoucherId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' The voucher number is rebuilt only when the text parses as a date and the form's
        ' operation differs from a fixed string-table value.
        If IsDate(dtmVoucherDate.Text) And AppUtilities.WarehouseHelpers.SellDataForm.mOperation <> StringResources.StringTable.GetString(707920) Then
            strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber(StringResources.StringTable.GetString(707932), CDate(dtmVoucherDate.Text))
        End If
    End Sub
End Class
End Namespace
