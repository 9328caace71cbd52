' Keeps the material lookup button over the material name cell of the current row, and builds a
' right-click header menu whose check marks show or hide the voucher grid's columns. The menu
' items are rebuilt from the shared settings table, filtered by form and grid name. Toggling an
' item first saves its Display flag through the shared adapter and then changes the column. Other
' handlers add save shortcuts, a help box, the contact and column-select dialogs, and rebuild the
' voucher number when the date text changes.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System

Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The cell rectangle is relative to the grid, so the grid's Top and Left are added to place
    ''' the button in form coordinates. If no row is current, CurrentRow is Nothing, the call
    ''' throws, and the empty Catch leaves the button where it was.
    ''' </summary>
    Private Sub RepositionFindButton(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            ' This right-aligns the button inside the material name cell, 1 px from its edge. For
            ' example, a cell left of 120, a column width of 100 and a button width of 20 give
            ' grid.Left + 199.
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(cstrMaterialName).Width - btnFindMaterialID.Width - 1

            btnFindMaterialID.Refresh()
            dgvMaterialList.Refresh()
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' This uses the same placement as the width handler, but after a column is moved the material
    ''' list is hidden instead of refreshed.
    ''' </summary>
    Private Sub RepositionFindButtonAndHideList(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(cstrMaterialName).Width - btnFindMaterialID.Width - 1

            btnFindMaterialID.Refresh()
            dgvMaterialList.Visible = False
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Shows fixed help text, titled with the application name.
    ''' </summary>
    Private Sub ShowInfoMessage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("- Nhập chi tiết Vật tư bằng cách chọn từ Danh sách Vật tư liệt kê bằng [Click Mouse] ở cột Mã vật tư; hoặc bằng [Nhấn Phím Cách]; hoặc bằng [Nhập Tên/Mã Vật tư]" & vbCrLf & "- Cột [Thành tiền] dùng để tính Thuế nhập khẩu" & vbCrLf & "- Cột [Thuế nhập khẩu] =[Thành tiền] x 100 x [Thuế suất = %]" & vbCrLf, _
        AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub OnKeyDownShortcut(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            SaveVoucher(New Object(), New System.EventArgs())
        ElseIf e.Control And e.KeyCode = Keys.S Then
            SaveVoucher(New Object(), New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' RebuildColumnMenu attaches this handler to every item's CheckedChanged. The item's Tag holds
    ''' the settings row ID, which is appended to a filter prefix from the string table to find that
    ''' row.
    ''' </summary>
    Private Sub OnColumnMenuItemChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mContextMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim drSettings As DataRow() = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(618046) & mContextMenu.Tag)
            ' This expects the filter to match a row; an empty result throws here, and the Catch
            ' shows the message.
            drSettings(0)("Display") = mContextMenu.Checked

            ' The change is saved first, so if Update fails the column's visibility stays as it
            ' was.
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            drSettings(0).AcceptChanges()
            ' The menu item's Name came from Column, so it must match a column name in this grid.
            dgvVoucherContent.Columns(mContextMenu.Name).Visible = mContextMenu.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one check item for each settings row of this form and grid, so the menu matches the
    ''' stored column visibility each time it opens.
    ''' </summary>
    Private Sub RebuildColumnMenu(ByVal strFormName As String, ByVal strdgvName As String)
        Try
            Dim intLoopCounter As Int16
            ' Count is read once when the loop starts, and removing index 0 that many times
            ' empties the menu.
            For intLoopCounter = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim drMenu As DataRow()
            drMenu = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & strFormName & "' And DataGridView='" & strdgvName & "'")
            Dim mContextMenu As ToolStripMenuItem
            Dim i As Int16
            For i = 0 To drMenu.Length - 1
                mContextMenu = New ToolStripMenuItem
                mContextMenu.Name = drMenu(i).Item("Column")
                mContextMenu.CheckOnClick = True
                ' Checked is set before AddHandler, so loading the stored state does not trigger a
                ' save.
                mContextMenu.Checked = drMenu(i).Item("Display")
                mContextMenu.Text = drMenu(i).Item("Caption")
                mContextMenu.Tag = drMenu(i).Item("ID")
                AddHandler mContextMenu.CheckedChanged, AddressOf OnColumnMenuItemChecked
                ContextMenuDGV.Items.Add(mContextMenu)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only right-clicks on a header open the menu. e.Location is relative to the clicked cell, so
    ''' the column's left edge is added: a column at x 150 and a click at x 10 open the menu at 162.
    ''' </summary>
    Private Sub OnGridRightClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _activeGrid = dgvVoucherContent
            Dim columnLeft As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            RebuildColumnMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' Repaints the whole form on every scroll of the grid.
    ''' </summary>
    Private Sub OnRefreshRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll
        Me.Refresh()
    End Sub

    Private Sub OpenContactDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoreInSource.Click
        ' Using disposes the dialog after it closes; the contact tables are then reloaded so edits
        ' made in it appear here.
        Using frm_Info As New frmContact
            frm_Info.ShowDialog(Me)
        End Using
        AppServices.ContactRefresher.ReloadTables()

    End Sub

    Private Sub UpdateVoucherId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' VB's And evaluates both sides, but CDate runs only inside the block, after IsDate has
        ' accepted the text. The number is rebuilt unless the form's operation equals a
        ' string-table value.
        If (IsDate(dtmVoucherDate.Text) And AppUtilities.WarehouseHelpers.OtherInStockDataForm.mOperation <> StringResources.StringTable.GetString(618084)) Then
            strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("StockVoucherID", CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub OpenColumnSelectDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' The selector receives this form and the grid so it can work on the grid's columns.
        Using frm_S As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frm_S.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
