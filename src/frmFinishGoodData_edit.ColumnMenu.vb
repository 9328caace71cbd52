' Manages the voucher grid's columns and keeps the voucher number in step with the voucher date.
' Checking or unchecking a column's menu item writes that choice into a row of the shared settings
' table, saves it through the shared adapter, and then shows or hides the grid column named after
' the item. A right-click on a header stores the grid in _activeGrid, calls RebuildContextMenu
' with the form and grid names, and then shows ContextMenuDGV.
Imports AppUtilities
Imports Common

Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    Private Sub ToggleColumnVisibility(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim thisToolStripMenuItem As ToolStripMenuItem = Nothing
        Dim settingRows() As DataRow = Nothing
        Try
            thisToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' The item's Tag is appended to a resource filter string, so each item's Tag must
            ' select its own settings row.
            settingRows = WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(449014) & thisToolStripMenuItem.Tag)

            ' The settings row is saved to the database before the grid changes, so if the save
            ' throws, the column keeps its old visibility. If no row matches the Tag filter, settingRows(0)
            ' throws; on any error the row change is rejected, the menu check restored and the error shown.
            settingRows(0)(StringResources.StringTable.GetString(449032)) = thisToolStripMenuItem.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            dgvVoucherContent.Columns(thisToolStripMenuItem.Name).Visible = thisToolStripMenuItem.Checked
        Catch ex As Exception
            If settingRows IsNot Nothing AndAlso settingRows.Length > 0 Then settingRows(0).RejectChanges()
            If thisToolStripMenuItem IsNot Nothing Then
                ' The handler is detached while Checked is flipped back, so the reset does not
                ' re-enter this method and save again.
                RemoveHandler thisToolStripMenuItem.CheckedChanged, AddressOf ToggleColumnVisibility
                thisToolStripMenuItem.Checked = Not thisToolStripMenuItem.Checked
                AddHandler thisToolStripMenuItem.CheckedChanged, AddressOf ToggleColumnVisibility
            End If
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    Private Sub OnGridColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            _activeGrid = dgvVoucherContent
            ' The column's left edge plus the click offset within the header gives a grid
            ' position: with a left edge of 120 and a click at X 30, the menu opens at 152.
            Dim x As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call RebuildContextMenu(Me.Name, _activeGrid.Name)
            Me.ContextMenuDGV.Show(_activeGrid, x + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' The whole form is repainted on every grid scroll.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    Private Sub UpdateStockVoucherId(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' The voucher number is only rebuilt when the text parses as a date and the operation
        ' differs from the resource value.
        If IsDate(Me.dtmVoucherDate.Text) And WarehouseHelpers.FinishGoodDataForm.mOperation <> StringResources.StringTable.GetString(449052) Then
            Me.strStockVoucherID.Text = VoucherService.BuildDocumentNumber(StringResources.StringTable.GetString(449064), CDate(Me.dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub ShowColumnSelector(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' Using disposes the selector once its modal dialog closes.
        Using frm As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frm.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
