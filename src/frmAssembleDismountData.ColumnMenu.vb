' Lets the user pick which columns of the voucher list and the before and after voucher content
' grids are shown, through a right-click menu on any column header. Each header right-click
' records the clicked grid in _activeGrid, rebuilds ContextMenuDGV from the shared settings table
' rows for this form and that grid, and opens the menu. Checking or unchecking an item saves the
' setting back through the shared data adapter and then shows or hides the matching column on
' _activeGrid. Grid data errors are logged and cancelled.
Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form

    Private Sub ShowInfoMessage(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(sHelpTipContent, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Repaints the whole form whenever any of the three grids scrolls or the splitter moves.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs) Handles dgvVoucherList.Scroll, Splitter1.SplitterMoved, dgvVoucherContent_after.Scroll, dgvVoucherContent_before.Scroll
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Turns each settings row into a checkable menu item: Column becomes the item name, Display
    ''' its checked state, Caption its text and ID its tag. If the filter matches no rows, the menu
    ''' is left empty. Any error is shown in a message box instead of being raised.
    ''' </summary>
    Private Sub BuildContextMenu(ByVal sForm As String, ByVal sDataGridView As String)
        Try
            Dim nItem As Int16
            ' Count is read once, before the loop starts, and index 0 is removed on every pass.
            ' Three items therefore take three passes, which always empties the menu.
            For nItem = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim dtTmp() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & sForm & "' And DataGridView='" & sDataGridView & "'")
            Dim nCountColumn As Int16
            Dim oToolStripMenuItem As ToolStripMenuItem
            For nCountColumn = 0 To dtTmp.Length - 1
                oToolStripMenuItem = New ToolStripMenuItem
                oToolStripMenuItem.Name = dtTmp(nCountColumn).Item("Column")
                oToolStripMenuItem.CheckOnClick = True
                oToolStripMenuItem.Checked = dtTmp(nCountColumn).Item("Display")
                oToolStripMenuItem.Text = dtTmp(nCountColumn).Item("Caption")
                oToolStripMenuItem.Tag = dtTmp(nCountColumn).Item("ID")
                ' The handler is attached only after Checked has been set from the stored value,
                ' so loading the initial state does not trigger a save.
                AddHandler oToolStripMenuItem.CheckedChanged, AddressOf OnColumnToggled
                Me.ContextMenuDGV.Items.Add(oToolStripMenuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the settings row by the ID kept in the item's Tag and stores the new Display value. It
    ''' saves through the adapter, then accepts the row's changes before toggling the column. If any
    ''' step throws, the item, the rows found so far, this handler and the exception are passed to
    ''' UndoColumnToggle.
    ''' </summary>
    Private Sub OnColumnToggled(ByVal sender As Object, ByVal e As EventArgs)
        Dim toggledItem As ToolStripMenuItem = sender
        Dim settingRows() As DataRow = Nothing
        Try
            settingRows = AppUtilities.WarehouseHelpers.MainDataTable.Select("ID=" & toggledItem.Tag)
            settingRows(0).Item("Display") = toggledItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            ' The grid column is looked up by the item's Name, which is the setting's Column
            ' value, on the grid whose header opened the menu.
            _activeGrid.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(toggledItem, settingRows, AddressOf OnColumnToggled, ex)
        End Try
    End Sub

    Private Sub OnVoucherListMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _activeGrid = dgvVoucherList
            Dim xPos As Long
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added to it. For example, a left edge of 120 and a click at X 15 open the menu at X
            ' 137.
            xPos = (_activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left)
            BuildContextMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub OnVoucherContentAfterMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent_after.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _activeGrid = dgvVoucherContent_after
            Dim xPos As Long
            xPos = (_activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left)
            BuildContextMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub OnVoucherContentBeforeMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent_before.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _activeGrid = dgvVoucherContent_before
            Dim xPos As Long
            xPos = (_activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left)
            BuildContextMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub OnGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

    End Sub

    ''' <summary>
    ''' The exception is written to the activity log and the event is cancelled. The log source
    ''' always names dgvVoucherList, even when the error comes from one of the two content grids.
    ''' </summary>
    Private Sub OnDataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent_after.DataError, dgvVoucherContent_before.DataError
        Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ":dgvVoucherList_DataError", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

End Class
End Namespace
