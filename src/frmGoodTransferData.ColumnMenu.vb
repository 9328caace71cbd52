Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Help text shown by the help-tip button, with the application title as the caption.
    ''' </summary>
    Private Const sHelpTipContent As String = "Nhấp chuột phải vào tiêu đề cột để ẩn hoặc hiện cột đó."

    Private Sub ShowInfoMessage(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(sHelpTipContent, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Repaints the whole form after either grid scrolls or the splitter moves.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs) Handles dgvVoucherList.Scroll, Splitter1.SplitterMoved, dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the menu on every call. Each item is one settings row of MainDataTable matching
    ''' this form and grid. Its Name is the grid column name and its Tag is the settings row ID;
    ''' OnColumnToggled relies on both.
    ''' </summary>
    Private Sub BuildContextMenu(ByVal sForm As String, ByVal sDataGridView As String)
        Try
            ContextMenuDGV.Items.Clear()
            Dim dtTmp() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & sForm & "' And DataGridView='" & sDataGridView & "'")
            Dim oToolStripMenuItem As ToolStripMenuItem
            For nCountColumn As Integer = 0 To dtTmp.Length - 1
                oToolStripMenuItem = New ToolStripMenuItem
                oToolStripMenuItem.Name = dtTmp(nCountColumn).Item("Column")
                oToolStripMenuItem.CheckOnClick = True
                ' Display is converted to Boolean when assigned, so it decides whether the column
                ' starts ticked.
                oToolStripMenuItem.Checked = dtTmp(nCountColumn).Item("Display")
                oToolStripMenuItem.Text = dtTmp(nCountColumn).Item("Caption")
                oToolStripMenuItem.Tag = dtTmp(nCountColumn).Item("ID")
                ' Items are cleared before each rebuild, so each item carries just this one
                ' handler.
                AddHandler oToolStripMenuItem.CheckedChanged, AddressOf OnColumnToggled
                Me.ContextMenuDGV.Items.Add(oToolStripMenuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The saved Display value is written to the database first. The grid column is shown or hidden
    ''' only if that update succeeds. On any failure, UndoColumnToggle receives the item, the
    ''' matched rows (Nothing if Select failed) and this handler.
    ''' </summary>
    Private Sub OnColumnToggled(ByVal sender As Object, ByVal e As EventArgs)
        Dim toggledItem As ToolStripMenuItem = sender
        Dim settingRows() As DataRow = Nothing
        Try
            ' The ID is not quoted, so Tag 7 gives the filter "ID=7".
            settingRows = AppUtilities.WarehouseHelpers.MainDataTable.Select("ID=" & toggledItem.Tag)
            settingRows(0).Item("Display") = toggledItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            ' _gridView is the grid that ShowColumnMenu last opened the menu for.
            _gridView.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(toggledItem, settingRows, AddressOf OnColumnToggled, ex)
        End Try
    End Sub

    Private Sub ShowColumnMenu(ByVal grid As DataGridView, ByVal x As Integer, ByVal y As Integer)
        ' _gridView must be set before the menu is built, because toggles apply to this grid.
        _gridView = grid
        BuildContextMenu(Me.Name, _gridView.Name)
        ContextMenuDGV.Show(_gridView, x, y)
    End Sub

    Private Sub OnGridHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick, dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim grid As DataGridView = sender
            ' The menu opens 2 pixels right of and below the click. For a column whose visible
            ' left edge is 120, a click at X 15 gives x = 137.
            ShowColumnMenu(grid, grid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ' The two drop-down items of btnSelectColumn open the column menu of the voucher list and of
    ' the voucher lines.
    Private Sub SelectListColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC1.Click
        ShowColumnMenu(dgvVoucherList, 2, 2)
    End Sub

    Private Sub SelectContentColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC2.Click
        ShowColumnMenu(dgvVoucherContent, 2, 2)
    End Sub

End Class
End Namespace
