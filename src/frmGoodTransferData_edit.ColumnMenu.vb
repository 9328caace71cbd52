' Provides the column-visibility menu and related handlers for the voucher content grid. A
' right-click on a column header rebuilds the context menu for this form and grid, then shows it
' beside the clicked column. Toggling a menu item writes its checked state to the matching
' settings row in the shared main data table and saves that table through the adapter before
' showing or hiding the column. If any step fails, the row edit is rolled back and the item's
' check mark is flipped back. The file also regenerates the voucher ID when the date text changes,
' repaints on scroll and opens the column selector dialog.
Imports AppUtilities
Imports Common
Imports StringResources

Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits Form

#Region "Set properties for columns in dgvVoucherContent"
    ''' <summary>
    ''' Set only while a failed toggle is being flipped back, so a toggle event raised by that flip
    ''' returns at once instead of saving again.
    ''' </summary>
    Private _isRevertingToggle As Boolean

    Private Sub OnColumnVisibilityToggled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _isRevertingToggle Then Return
        Dim drSettings() As DataRow = Nothing
        Try
            'Get and set the column settings.
            Dim mnuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

            drSettings = WarehouseHelpers.MainDataTable.Select(StringTable.GetString(480970) & mnuItem.Tag)
            ' With no matching settings row, this index throws and the Catch reverts the
            ' toggle.
            drSettings(0).Item(StringTable.GetString(480988)) = mnuItem.Checked
            ' The setting is saved before the grid changes, so the column is shown or hidden only
            ' after the store succeeds; AcceptChanges then marks the row as unchanged.
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            drSettings(0).AcceptChanges()

            Me.dgvVoucherContent.Columns(mnuItem.Name).Visible = mnuItem.Checked
        Catch ex As Exception
            ' Undoes the pending edit so the table again matches the stored setting.
            If drSettings IsNot Nothing AndAlso drSettings.Length > 0 Then drSettings(0).RejectChanges()
            Dim revertItem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
            If revertItem IsNot Nothing Then
                _isRevertingToggle = True
                ' Finally clears the flag even if setting Checked throws.
                Try
                    revertItem.Checked = Not revertItem.Checked
                Finally
                    _isRevertingToggle = False
                End Try
            End If
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub OnVoucherGridHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            _contentGrid = dgvVoucherContent
            Dim colX As Long
            ' The column's left edge is added to the click X, which is relative to the header
            ' cell. For example, a left edge of 120 and a click X of 15 place the menu at X 137.
            colX = _contentGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            RefreshColumnMenu(Me.Name, _contentGrid.Name)
            Me.ContextMenuDGV.Show(_contentGrid, CInt(colX + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        ' Repaints the whole form on every scroll of the grid.
        Me.Refresh()
    End Sub
#End Region

    Private Sub UpdateVoucherId(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' And evaluates both sides. The ID is rebuilt only when the text parses as a date and the
        ' operation differs from that string-table entry.
        If IsDate(dtmVoucherDate.Text) And WarehouseHelpers.GoodTransferDataForm.mOperation <> StringTable.GetString(481008) Then
            strStockVoucherID.Text = VoucherService.BuildDocumentNumber(StringTable.GetString(481020), CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub ShowColumnSelector(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' Using disposes the dialog once its modal display closes.
        Using frmColumnSelect As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frmColumnSelect.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
