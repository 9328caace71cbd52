Namespace EasyWareHouseManagement
Partial Public Class frmInventoryProfitData
    Inherits System.Windows.Forms.Form

    ' Tool button images, under the program folder (the sibling voucher lists load the same files).
    Private Const cnSYSNEW_VOUCHER_ICON As String = "\resources\images\new60.png"
    Private Const cnSYSEDIT_VOUCHER_ICON As String = "\resources\images\open60.png"
    Private Const cnSYSDELETE_VOUCHER_ICON As String = "\resources\images\Trash.png"
    Private Const cnSYSFILTER_ICON As String = "\resources\images\filter16.png"
    Private Const cnSYSPOST_ICON As String = "\resources\images\timing16.png"
    Private Const cnSYSUNPOST_ICON As String = "\resources\images\cancel16.png"
    Private Const cnSYSPRINT_VOUCHER_ICON As String = "\resources\images\print60.png"
    Private Const cnSYSEXPORT_TO_EXCEL_ICON As String = "\resources\images\excel16.png"
    Private Const cnSYSHELP_TIP_ICON As String = "\resources\images\tips.png"
    Private Const cnSYSCOLUMN_SELECTION_ICON As String = "\resources\images\SelectColumn.png"
    ' The month icons drawn in the list's row headers.
    Private Const cnJanuary As String = "\resources\images\1.jpg"
    Private Const cnFebuary As String = "\resources\images\2.jpg"
    Private Const cnMarch As String = "\resources\images\3.jpg"
    Private Const cnApril As String = "\resources\images\4.jpg"
    Private Const cnMay As String = "\resources\images\5.jpg"
    Private Const cnJune As String = "\resources\images\6.jpg"
    Private Const cnJuly As String = "\resources\images\7.jpg"
    Private Const cnAugust As String = "\resources\images\8.jpg"
    Private Const cnSeptember As String = "\resources\images\9.jpg"
    Private Const cnOctober As String = "\resources\images\10.jpg"
    Private Const cnNovember As String = "\resources\images\11.jpg"
    Private Const cnDecember As String = "\resources\images\12.jpg"

    ' The list's child-form id (written to the operation log as it opens) and the permission
    ' that editing a voucher asks for.
    Private Const cnChildForm_Voucher_List As String = "INVENTORYPROFIT.F05"
    Private Const cnChildForm_Voucher_List_Edit As String = "fInventoryProfitData_edit"

    Private Const mAllowMsg As String = "Bạn không có quyền thực hiện hành động này"
    ''' <summary>
    ''' Shown when the new, delete, post, unpost or print handler reads its permission flag as
    ''' False.
    ''' </summary>
    Private Const mActionMessage_noAccessPermission As String = "No permission to this action, please consult head of accounting department."
    Private Const cnPosted As String = "vào sổ"
    Private Const mLoadContentErrorLocation As String = ".LoadContentVoucher"

    ' The modes the edit form compares mOperation with.
    Private Const MODE_ADD_VOUCHER As String = "add"
    Private Const cnEditMode As String = "edit"

    ' What Common.VoucherService.GetRecordStatus answers.
    Private Const Str_POSTED As String = "True"
    ''' <summary>
    ''' GetRecordStatus answers with text, so the delete, post and unpost handlers compare its
    ''' result with these strings, either by = or by Select Case.
    ''' </summary>
    Private Const Str_UNPOSTED As String = "False"
    ''' <summary>
    ''' A pending voucher is refused by both the post and the unpost handlers.
    ''' </summary>
    Private Const Str_PENDING As String = "9"

    Private Const sHelpTipContent As String = "Nhấp chuột phải vào tiêu đề cột để ẩn hoặc hiện cột đó."

    ''' <summary>
    ''' Shown by the help button. The tip describes the right-click header menu that
    ''' OnGridHeaderMouseClick opens.
    ''' </summary>
    Private Sub ShowInfoMessage(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(sHelpTipContent, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Repaints the whole form, not only the grid that moved, after either grid scrolls or the
    ''' splitter is moved.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs) Handles dgvVoucherList.Scroll, Splitter1.SplitterMoved, dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the header menu from the shared settings table each time it opens. Each settings
    ''' row for this form and grid becomes one checkable item, and its ID goes into Tag for
    ''' OnColumnToggled to look up.
    ''' </summary>
    Private Sub BuildContextMenu(ByVal sForm As String, ByVal sDataGridView As String)
        Try
            ' Clearing first keeps items from an earlier opening, possibly for the other grid,
            ' from piling up.
            ContextMenuDGV.Items.Clear()
            ' The filter matches rows by form name and grid name. When none match, the loop adds
            ' nothing and the menu shows empty.
            Dim dtTmp() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & sForm & "' And DataGridView='" & sDataGridView & "'")
            Dim oToolStripMenuItem As ToolStripMenuItem
            For nCountColumn As Integer = 0 To dtTmp.Length - 1
                oToolStripMenuItem = New ToolStripMenuItem
                oToolStripMenuItem.Name = dtTmp(nCountColumn).Item("Column")
                oToolStripMenuItem.CheckOnClick = True
                ' Display must convert to Boolean. A failure on any row lands in the Catch, and
                ' the items added before it stay in the menu.
                oToolStripMenuItem.Checked = dtTmp(nCountColumn).Item("Display")
                oToolStripMenuItem.Text = dtTmp(nCountColumn).Item("Caption")
                oToolStripMenuItem.Tag = dtTmp(nCountColumn).Item("ID")
                ' CheckOnClick flips Checked on each click. That raises CheckedChanged, which
                ' saves the change in OnColumnToggled.
                AddHandler oToolStripMenuItem.CheckedChanged, AddressOf OnColumnToggled
                Me.ContextMenuDGV.Items.Add(oToolStripMenuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the new Display value to the settings row named by the item's Tag, then shows or hides
    ''' that column in _gridView, the grid last right-clicked.
    ''' </summary>
    Private Sub OnColumnToggled(ByVal sender As Object, ByVal e As EventArgs)
        Dim toggledItem As ToolStripMenuItem = sender
        Dim settingRows() As DataRow = Nothing
        Try
            ' Tag is appended without quotes, so ID is matched as a number. When no row matches,
            ' settingRows(0) throws into the Catch.
            settingRows = AppUtilities.WarehouseHelpers.MainDataTable.Select("ID=" & toggledItem.Tag)
            settingRows(0).Item("Display") = toggledItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            ' The column changes only after the save, so a failed save leaves the grid as it was.
            _gridView.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            ' On failure, the item, the rows found (Nothing if Select itself threw) and this
            ' handler are passed to UndoColumnToggle.
            AppUtilities.WarehouseHelpers.UndoColumnToggle(toggledItem, settingRows, AddressOf OnColumnToggled, ex)
        End Try
    End Sub

    Private Sub OnGridHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick, dgvVoucherContent.ColumnHeaderMouseClick
        ' Only a right click opens the menu. _gridView records which grid was clicked, and
        ' OnColumnToggled relies on it later.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _gridView = sender
            ' The position is relative to the grid: the column's displayed left edge, plus the
            ' click's offset inside the header cell, plus 2. For example, a column starting at 120
            ' clicked 30 pixels in opens the menu at x = 152.
            Dim xPos As Integer = _gridView.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildContextMenu(Me.Name, _gridView.Name)
            ContextMenuDGV.Show(_gridView, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ' The two drop-down items of btnSelectColumn ("Đơn vị, giá hạch toán") show or hide the unit
    ' and accounting price columns of the voucher lines.
    Private Sub ToggleUnitPriceColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC1.Click, btnSC2.Click
        Try
            ' Both columns follow the current visibility of units, so either item flips the pair
            ' together. A missing column throws, and the empty Catch discards the error.
            Dim bShow As Boolean = Not dgvVoucherContent.Columns("units").Visible
            dgvVoucherContent.Columns("units").Visible = bShow
            dgvVoucherContent.Columns("stockCardPrice").Visible = bShow
            ' The new layout is stored at once, not only when the form closes.
            AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
