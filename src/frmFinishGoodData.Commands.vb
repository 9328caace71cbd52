Imports Microsoft.Office.Interop
Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects the serials of the selected rows into one comma-separated string, then opens
    ''' frmFRVoucher_preview as a child of the main window and passes it the "VoucherID" format with
    ''' that string.
    ''' </summary>
    Private Sub btnPrint_format2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_format2.Click
        ' Users without the print permission get a warning and nothing is printed.
        If Not Global.Security.FlagTable.ReadFlag("fFinishGoodData_print") Then
            Windows.Forms.MessageBox.Show(StringResources.StringTable.GetString(430088), AppInfo.AppConfig.AppTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return
        End If

        ' Any exception from reading the grid cells or opening the preview is caught below and
        ' logged, so the user sees no error box.
        Try
            ' An empty grid returns without opening the preview.
            If dgvVoucherList.RowCount = 0 Then
                Return
            End If

            Dim mValue As String = ""
            For Each row As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each serial gets a trailing comma, so serials 5 and 7 give "5,7,"; a grid with
                ' rows but no selection passes "".
                mValue = mValue & row.Cells("colSerial").Value & ","
            Next

            'Load form preview report voucher
            Dim frm As frmFRVoucher_preview = New frmFRVoucher_preview
            ' Setting MdiParent before Show makes the preview open inside frmMain instead of as a
            ' separate top-level window.
            frm.MdiParent = My.Forms.frmMain
            frm.Show()
            ' The serial string is passed exactly as built, including its trailing comma.
            frm.ShowVoucher("VoucherID", mValue)

        Catch ex As Exception
            ' Err.Number and Err.Description come from the VB Err object, which is filled when the
            ' exception is caught. The source passed to the log is the form name plus a resource
            ' string.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "btnPrint_Click: " & Err.Description, Me.Name & StringResources.StringTable.GetString(430232), Windows.Forms.MessageBoxIcon.Error, False)
        End Try
    End Sub

    ' ---- Toolbar: new, copy, edit, delete, post, unpost, print, design, help, columns ----

    Private Sub NewVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click
        ' A failed license check exits with no message. A failed permission check, by contrast,
        ' shows one.
        If Global.Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If Global.Security.FlagTable.ReadFlag("fFinishGoodData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmFinishGoodData_edit
        ' mOperation is a field of this form. It is set before ShowDialog, so anything that reads
        ' it while the dialog is open sees the value for this operation. The new, copy and edit
        ' handlers differ only in this value and in their guards.
        mOperation = "Add_Voucher"
        ' ShowDialog(Me) blocks until the edit form closes. A form closed this way is hidden, not
        ' disposed, so Dispose is called explicitly.
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        ' Only the detail grid is reloaded. dgvVoucherList and mDT_voucherMain are not refetched
        ' here.
        RefreshVoucherDetail()
    End Sub

    Private Sub CopyVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyVoucher.Click
        ' Copying needs a source row, so an empty list is checked before the license and
        ' permission checks.
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        If Global.Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If Global.Security.FlagTable.ReadFlag("fFinishGoodData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmFinishGoodData_edit
        mOperation = "Duplicate_Voucher"
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        RefreshVoucherDetail()
    End Sub

    ''' <summary>
    ''' The permission check comes before the empty-list check, and this handler has no license
    ''' check.
    ''' </summary>
    Private Sub EditVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        If Global.Security.FlagTable.ReadFlag("fFinishGoodData_edit") = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
        ' GetRecordStatus answers "True" for a posted voucher.
        If Global.Common.VoucherService.GetRecordStatus(CStr(Me.dgvVoucherList.CurrentRow.Cells("StockVoucherID").Value)) = "True" Then
            MessageBox.Show("Voucher [" & Me.dgvVoucherList.CurrentRow.Cells("StockVoucherID").Value & "] has already been posted, prohibit to edit!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim cFrm As New frmFinishGoodData_edit
        mOperation = "Edit_Voucher"
        cFrm.ShowDialog(Me)
        cFrm.Dispose()
        RefreshVoucherDetail()
    End Sub

    ' After the edit form closes, the lines of the current voucher are shown again.
    Private Sub RefreshVoucherDetail()
        ' With no rows or no current row, nothing is reloaded, so LoadVoucherDetail is never
        ' called without a key.
        If Me.dgvVoucherList.RowCount = 0 OrElse Me.dgvVoucherList.CurrentRow Is Nothing Then Exit Sub
        LoadVoucherDetail(CStr(Me.dgvVoucherList.CurrentRow.Cells("StockVoucherID").Value))
    End Sub

    Private Sub DeleteVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteVoucher.Click
        ' The main and sub tables, the table name, the key column and the permission flag are all
        ' handed to the shared service. No permission check runs in this handler.
        Global.Common.VoucherService.DeleteFromList(Me, Me.dgvVoucherList, Me.mDT_voucherMain, Me.mDT_voucherSub, "tblStockVoucherMain", "StockVoucherID", "fFinishGoodData_edit")
    End Sub

    Private Sub PostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        ' True posts, while the unpost handler below passes False with the same flag and the same
        ' "VoucherPoster" column. LoadVoucherDetail enables one of the two buttons, depending on
        ' whether VoucherPoster is empty.
        Global.Common.VoucherService.PostFromList(Me.dgvVoucherList, Me.mDT_voucherMain, "StockVoucherID", "VoucherPoster", "fFinishGoodData_post", True)
    End Sub

    Private Sub UnPostVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnPost.Click
        Global.Common.VoucherService.PostFromList(Me.dgvVoucherList, Me.mDT_voucherMain, "StockVoucherID", "VoucherPoster", "fFinishGoodData_post", False)
    End Sub

    ' The print button and its first format preview the selected vouchers in the list's own
    ' print format, the one format 2 uses and design opens.
    Private Sub PreviewVouchersFormat1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click, btnPrint_format1.Click
        ' The service receives the serial column and the print permission flag, so the selection
        ' and permission handling happen there, not in this form.
        Global.Common.VoucherService.PrintFromList(Me, Me.dgvVoucherList, "colSerial", "fFinishGoodData_print", "VoucherID")
    End Sub

    Private Sub DesignVoucherFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesignMethod.Click
        Global.Common.VoucherService.DesignFromList("VoucherID")
    End Sub

    Private Sub ShowHelpTip(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(My.Resources.strHelpTips, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' A full repaint after a scroll or splitter move redraws the grouped headers and month icons
    ''' that the CellPainting handlers draw.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs) Handles dgvVoucherList.Scroll, Splitter1.SplitterMoved, dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    ' "Show all columns": every column of both grids is shown.
    Private Sub ShowAllColumns(ByVal sender As Object, ByVal e As EventArgs) Handles btnSC1.Click
        ' An inline array lets one loop cover both grids.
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
            ' The menu is emptied on every right-click, so it only ever lists the columns of the
            ' grid that was just clicked.
            ContextMenuDGV.Items.Clear()
            ' ShowColumnMenu passes Me.Name and the clicked grid's Name, which pick this form's
            ' settings rows for that one grid.
            Dim dtTmp() As DataRow = Global.AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & sForm & "' And DataGridView='" & sDataGridView & "'")
            For nCountColumn As Integer = 0 To dtTmp.Length - 1
                Dim oToolStripMenuItem As New ToolStripMenuItem
                ' The item Name holds the grid column name, and OnColumnToggled uses it to find
                ' the column to show or hide.
                oToolStripMenuItem.Name = dtTmp(nCountColumn).Item("Column")
                oToolStripMenuItem.CheckOnClick = True
                ' Checked is set before AddHandler, so setting its starting state does not fire
                ' OnColumnToggled and write the setting back.
                oToolStripMenuItem.Checked = dtTmp(nCountColumn).Item("Display")
                oToolStripMenuItem.Text = dtTmp(nCountColumn).Item("Caption")
                ' Tag keeps the settings row ID, which OnColumnToggled uses to find the same row
                ' again.
                oToolStripMenuItem.Tag = dtTmp(nCountColumn).Item("ID")
                AddHandler oToolStripMenuItem.CheckedChanged, AddressOf OnColumnToggled
                Me.ContextMenuDGV.Items.Add(oToolStripMenuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' A toggled item hides or shows its column in the grid the menu was opened for, and saves it.
    Private Sub OnColumnToggled(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is the clicked menu item. The conversion from Object is implicit.
        Dim toggledItem As ToolStripMenuItem = sender
        ' settingRows starts as Nothing, so if Select itself fails, UndoColumnToggle receives
        ' Nothing for the rows.
        Dim settingRows() As DataRow = Nothing
        Try
            settingRows = Global.AppUtilities.WarehouseHelpers.MainDataTable.Select("ID=" & toggledItem.Tag)
            ' The setting is saved through MainDataAdapter before the column is changed. If the
            ' save throws, the column's visibility stays as it was, and the item, the rows found,
            ' this handler and the exception all go to UndoColumnToggle.
            settingRows(0).Item("Display") = toggledItem.Checked
            Global.AppUtilities.WarehouseHelpers.MainDataAdapter.Update(Global.AppUtilities.WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            ' _dataGridView is the grid that ShowColumnMenu stored on the last right-click.
            _dataGridView.Columns.Item(toggledItem.Name).Visible = toggledItem.Checked
        Catch ex As Exception
            Global.AppUtilities.WarehouseHelpers.UndoColumnToggle(toggledItem, settingRows, AddressOf OnColumnToggled, ex)
        End Try
    End Sub

    Private Sub ShowColumnMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherList.ColumnHeaderMouseClick, dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' This stores the clicked grid in a field that OnColumnToggled shares, because menu
            ' items carry no reference to their grid.
            _dataGridView = sender
            ' Header click coordinates are relative to the clicked header cell.
            Dim xPos As Integer = _dataGridView.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildContextMenu(Me.Name, _dataGridView.Name)
            ' The x position is the column's left edge plus the click offset inside the header,
            ' plus 2. For example, a column at 120 clicked at 15 opens the menu at x 137.
            ContextMenuDGV.Show(_dataGridView, xPos + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ' The material code cell shows the material's full description.
    Private Sub FormatContentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' The new-row placeholder is skipped, and only the strMaterialID column is changed.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "strMaterialID" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim StringID As String = Global.DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("strMaterialID").Value)
                ' An empty or null code leaves the cell showing its stored value.
                If StringID = "" Then Exit Sub
                ' Setting e.Value changes only what is drawn. The cell still holds the code, so
                ' the lookup runs every time the cell is formatted.
                e.Value = Global.WarehouseData.InventoryData.GetFullDescription(StringID)
            End If
        Catch
        End Try
    End Sub

End Class
End Namespace
