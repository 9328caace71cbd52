Imports AppUtilities
Imports Common
Imports StringResources

Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits Form

#Region "Set properties for columns in dgvVoucherContent"
    Private Sub OnColumnVisibilityToggled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'Get and set the column settings.
            Dim mnuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim drSettings() As DataRow

            drSettings = WarehouseHelpers.MainDataTable.Select(StringTable.GetString(480970) & mnuItem.Tag)
            ' With no matching settings row, this index throws and the empty Catch ignores the
            ' toggle.
            drSettings(0).Item(StringTable.GetString(480988)) = mnuItem.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            drSettings(0).AcceptChanges()

            ' The grid changes only after the settings row is saved, so a failed save leaves the
            ' column as it was.
            Me.dgvVoucherContent.Columns(mnuItem.Name).Visible = mnuItem.Checked
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnVoucherGridHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            _contentGrid = dgvVoucherContent
            Dim colX As Long
            ' The click location is relative to the header cell, so the column's left edge is
            ' added to place the menu in grid coordinates. For example, a left edge of 150 and a
            ' click at 30 shows the menu at 182.
            colX = _contentGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            RefreshColumnMenu(Me.Name, _contentGrid.Name)
            Me.ContextMenuDGV.Show(_contentGrid, CInt(colX + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub
#End Region

    Private Sub UpdateVoucherId(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' Any text that parses as a date replaces the voucher ID, including one typed by hand.
        If IsDate(dtmVoucherDate.Text) And WarehouseHelpers.GoodTransferDataForm.mOperation <> StringTable.GetString(481008) Then
            strStockVoucherID.Text = VoucherService.BuildDocumentNumber(StringTable.GetString(481020), CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub ShowColumnSelector(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        Dim frmColumnSelect As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
        frmColumnSelect.ShowDialog(Me)
    End Sub

End Class
End Namespace
