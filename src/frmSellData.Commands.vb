Namespace EasyWareHouseManagement
Partial Public Class frmSellData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler serves only the second print format; the print button and the first format go
    ''' through PreviewVouchersFormat1 and PrintFromList.
    ''' </summary>
    Private Sub PreviewVouchersClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_format2.Click
        ' Checked before the Try, so a denied user gets only the warning and nothing is logged.
        If Global.Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(687618)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(687652), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' This counts all rows, not selected ones, so with nothing selected the preview still
            ' opens with an empty list.
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim i_str_voucherList As String = ""
            ' Only selected rows are joined, in the order SelectedRows returns them, which need
            ' not match their order in the grid.
            For Each dgvRow As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each value is followed by the separator, so the list ends with one; an empty
                ' cell adds only the separator.
                i_str_voucherList = i_str_voucherList & dgvRow.Cells(StringResources.StringTable.GetString(687708)).Value & StringResources.StringTable.GetString(687746)
            Next

            ' The preview becomes an MDI child of frmMain rather than a dialog of this form, and
            ' it is shown before ShowVoucher hands it the format key and the voucher list.
            Dim x_frmFRVoucher_preview As frmFRVoucher_preview = New frmFRVoucher_preview
            x_frmFRVoucher_preview.MdiParent = My.Forms.frmMain
            x_frmFRVoucher_preview.Show()
            x_frmFRVoucher_preview.ShowVoucher(StringResources.StringTable.GetString(687752), i_str_voucherList)

        Catch ex As Exception
            ' Any error is logged and swallowed, so a preview window already opened stays open.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, StringResources.StringTable.GetString(687768) & Err.Description, Me.Name & StringResources.StringTable.GetString(687796), MessageBoxIcon.Error, False)
        End Try
    End Sub

    ' ---- Toolbar: new, copy, edit, delete, post, unpost, print, design, help, columns ----

    Private Sub NewVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        ' The licence is checked before the permission, so when it fails the handler exits without
        ' the permission warning.
        If Global.Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If Global.Security.FlagTable.ReadFlag("fSellData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmSellData_edit
        ' mOperation is the only difference between NewVoucher, CopyVoucher and EditVoucher: each
        ' opens the same frmSellData_edit, with mOperation set before ShowDialog.
        mOperation = csCREATE
        cFrm.ShowDialog(Me)
        ' ShowDialog blocks until the edit form closes; a form shown modally is hidden rather than
        ' disposed on close, so Dispose is called here.
        cFrm.Dispose()
        RefreshVoucherDetail()
    End Sub

    Private Sub CopyVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyVoucher.Click
        ' A copy needs a row to copy, so an empty list exits before the licence check; NewVoucher
        ' has no such check.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If Global.Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If Global.Security.FlagTable.ReadFlag("fSellData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmSellData_edit
        mOperation = csQUICKCLONE
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        RefreshVoucherDetail()
    End Sub

    Private Sub EditVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        ' Editing reads the permission before the row count and has no licence check, unlike new
        ' and copy.
        If Global.Security.FlagTable.ReadFlag("fSellData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' An empty list exits before CurrentRow is read. The posted test that follows looks only
        ' at the current row, so other selected vouchers do not affect it.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        ' GetRecordStatus answers "True" for a posted voucher.
        If Global.Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("Voucher_ID").Value)) = "True" Then
            MessageBox.Show("Voucher [" & Me.dgvVoucherList.CurrentRow.Cells("Voucher_ID").Value & "] has already been posted, prohibit to edit!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmSellData_edit
        mOperation = csUPDATE
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        RefreshVoucherDetail()
    End Sub

    ' After the edit form closes, the lines of the current voucher are shown again.
    Private Sub RefreshVoucherDetail()
        ' Rows can exist with no current row, and reading Cells from Nothing would throw, so both
        ' are tested.
        If Me.dgvVoucherList.RowCount = 0 OrElse Me.dgvVoucherList.CurrentRow Is Nothing Then Exit Sub
        ShowVoucherDetails(CStr(Me.dgvVoucherList.CurrentRow.Cells("Voucher_ID").Value))
    End Sub

    Private Sub DeleteVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        ' Delete, post, unpost and print hand the work to VoucherService with the grid, the tables
        ' and a permission flag name; this form makes no permission check of its own for them.
        Global.Common.VoucherService.DeleteFromList(Me, Me.dgvVoucherList, Me.mDT_voucherMain, Me.mDT_voucherSub, "Stock_Voucher", "Voucher_ID", "fSellData_edit")
    End Sub

    Private Sub PostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        ' Post and unpost share PostFromList and differ only in the last argument, True to post
        ' and False to unpost; both pass fSellData_post, so one flag governs both.
        Global.Common.VoucherService.PostFromList(Me.dgvVoucherList, Me.mDT_voucherMain, "Voucher_ID", "Voucher_Poster", "fSellData_post", True)
    End Sub

    Private Sub UnPostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        Global.Common.VoucherService.PostFromList(Me.dgvVoucherList, Me.mDT_voucherMain, "Voucher_ID", "Voucher_Poster", "fSellData_post", False)
    End Sub

    ' The print button and its first format preview the selected vouchers in the list's own
    ' print format, the one format 2 uses and design opens.
    Private Sub PreviewVouchersFormat1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click, btnPrint_format1.Click
        Global.Common.VoucherService.PrintFromList(Me, Me.dgvVoucherList, "Voucher_ID", "fSellData_print", StringResources.StringTable.GetString(687752))
    End Sub

    Private Sub DesignVoucherFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesignMethod.Click
        Global.Common.VoucherService.DesignFromList(StringResources.StringTable.GetString(687752))
    End Sub

    Private Sub ShowHelpTip(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("F7 : Lưu dữ liệu" & vbCrLf & "Esc : Thoát", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs) Handles dgvVoucherList.Scroll, Splitter1.SplitterMoved, dgvVoucherContent.Scroll
        ' Scrolling either grid or moving the splitter repaints the whole form at once instead of
        ' waiting for the next paint message.
        Me.Refresh()
    End Sub

    ' "Show all columns": every column of both grids is shown.
    Private Sub ShowAllColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC1.Click
        ' Every column is shown, including those the stored layout hides; nothing is saved, so
        ' CompactColumns brings the layout back.
        For Each grid As DataGridView In New DataGridView() {dgvVoucherList, dgvVoucherContent}
            For Each column As DataGridViewColumn In grid.Columns
                column.Visible = True
            Next
        Next
    End Sub

    ' "Compact": both grids go back to their stored layout, which hides the secondary columns.
    Private Sub CompactColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC2.Click
        Global.AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        Global.AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
    End Sub

    ' Builds the column menu of one grid from the grid-settings rows of this form.
    Private Sub BuildContextMenu(ByVal sForm As String, ByVal sDataGridView As String)
        Try
            ' The one ContextMenuDGV serves both grids, so it is cleared and rebuilt on every
            ' right-click.
            ContextMenuDGV.Items.Clear()
            ' The rows for this form and grid come from the shared MainDataTable; each becomes one
            ' item, and no match leaves the menu empty.
            Dim dtTmp() As DataRow = Global.AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & sForm & "' And DataGridView='" & sDataGridView & "'")
            For nCountColumn As Integer = 0 To dtTmp.Length - 1
                Dim oToolStripMenuItem As New ToolStripMenuItem
                ' Name holds the grid column name and Tag the settings row ID; OnColumnToggled
                ' uses the first to find the column and the second to find the row.
                oToolStripMenuItem.Name = dtTmp(nCountColumn).Item("Column")
                oToolStripMenuItem.CheckOnClick = True
                ' Checked is set before AddHandler, so building the menu fires no OnColumnToggled
                ' and writes nothing to the database.
                oToolStripMenuItem.Checked = dtTmp(nCountColumn).Item("Display")
                oToolStripMenuItem.Text = dtTmp(nCountColumn).Item("Caption")
                oToolStripMenuItem.Tag = dtTmp(nCountColumn).Item("ID")
                AddHandler oToolStripMenuItem.CheckedChanged, AddressOf OnColumnToggled
                Me.ContextMenuDGV.Items.Add(oToolStripMenuItem)
            Next
        Catch ex As Exception
            ' A failure shows the message; items added before it stay in the menu.
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' A toggled item hides or shows its column in the grid the menu was opened for, and saves it.
    Private Sub OnColumnToggled(ByVal sender As Object, ByVal e As EventArgs)
        Dim toggledItem As ToolStripMenuItem = sender
        Dim settingRows() As DataRow = Nothing
        Try
            ' The setting is written through MainDataAdapter before the column changes, so a
            ' failed update never reaches the grid.
            settingRows = Global.AppUtilities.WarehouseHelpers.MainDataTable.Select("ID=" & toggledItem.Tag)
            settingRows(0).Item("Display") = toggledItem.Checked
            Global.AppUtilities.WarehouseHelpers.MainDataAdapter.Update(Global.AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            _dataGrid.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            ' UndoColumnToggle gets the item, the rows found (still Nothing if Select threw) and
            ' this handler's address.
            Global.AppUtilities.WarehouseHelpers.UndoColumnToggle(toggledItem, settingRows, AddressOf OnColumnToggled, ex)
        End Try
    End Sub

    Private Sub ShowColumnMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick, dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' _dataGrid records the clicked grid; OnColumnToggled acts on it later, so it is set
            ' before the menu is built and shown.
            _dataGrid = sender
            ' Header click coordinates are relative to the clicked header cell.
            Dim xPos As Integer = _dataGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildContextMenu(Me.Name, _dataGrid.Name)
            ' Adding the column's left edge turns the header-relative point into grid coordinates,
            ' and the extra 2 pixels put the menu just off the pointer; a click at X=10 in a
            ' column starting at 120 opens the menu at X=132.
            ContextMenuDGV.Show(_dataGrid, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ' The material code cell shows the material's full description.
    Private Sub FormatContentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' The new-row placeholder is skipped, and a row with no code keeps its cell as it is.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "Input_Item_Code" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim StringID As String = Global.DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("Input_Item_Code").Value)
                If StringID = "" Then Exit Sub
                ' Only the shown value changes; the code stays in the bound data, and any lookup
                ' error is swallowed so formatting goes on.
                e.Value = Global.WarehouseData.InventoryData.GetFullDescription(StringID)
            End If
        Catch
        End Try
    End Sub

End Class
End Namespace
