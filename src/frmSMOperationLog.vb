' Lists up to 200 operator-log rows in a read-only grid, with Excel export and a permission-gated
' clear that deletes the loaded rows through the data adapter. Load restores the form position,
' styles the grid, fills it through ShowContent and formats its columns. Closing saves grid
' changes, and saves the location only when the window is Normal. The form-level table and adapter
' are shared: ShowContent replaces both, and export and clear use whatever it last loaded.
' Right-clicking a column header rebuilds a visibility menu from the shared MainDataTable, and
' toggling an item saves that field's isvisible value and shows or hides the column.
Imports AppInfo
Imports AppUtilities
Imports Logging
Imports Security

Namespace EasyWareHouseManagement
Public Class frmSMOperationLog
    ''' <summary>
    ''' Rows currently shown. Export and clear read it, and each ShowContent call replaces it.
    ''' </summary>
    Dim oTable As DataTable
    ''' <summary>
    ''' Adapter that clear uses to send row deletions back through the view.
    ''' </summary>
    Dim oAdapter As OleDb.OleDbDataAdapter

    Private Sub frmSMOperationLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, txtRemark.Click, dgvDBList.Click
        Activate()
    End Sub
    Private Sub frmSMOperationLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvDBList)

        If Me.WindowState = FormWindowState.Normal Then WarehouseHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub frmSMOperationLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        WarehouseHelpers.RestoreFormLocation(Me)
        ' Lets the form paint before the slower steps below run.
        Application.DoEvents()
        ' If either image file is missing, the remaining assignments in this block are skipped and
        ' loading carries on.
        Try
            Me.btnExport.Image = Image.FromFile(Application.StartupPath & "/Image/Excel.png")
            Me.btnClear.Image = Image.FromFile(Application.StartupPath & "/Image/Bin.ico")
            txtRemark.Text = "點兩下表頭可設置該欄是否可見"
            txtRemark.BackColor = Me.BackColor
        Catch
        End Try

        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)
        DatabaseHelper.InsertRecord("frmDBField")
        Application.DoEvents()
        ShowContent()
        Application.DoEvents()
        WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub ShowContent()
        Dim sqlStr As String
        Dim mBuilder As New OleDb.OleDbCommandBuilder

        ' TOP 200 with descending UserSN loads only the 200 highest UserSN rows, so one clear
        ' deletes at most those rows.
        sqlStr = "SELECT TOP 200 * FROM View_OperatorLog ORDER BY UserSN DESC"
        oTable = New DataTable
        oAdapter = New OleDb.OleDbDataAdapter(sqlStr, AppConfig.GetConnection())
        ' Attaching the builder lets the adapter generate the DELETE command that oAdapter.Update
        ' needs for rows marked deleted.
        mBuilder = New OleDb.OleDbCommandBuilder(oAdapter)
        oAdapter.Fill(oTable)
        dgvDBList.DataSource = oTable
    End Sub
    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If oTable.Rows.Count() <= 0 Then
            MessageBox.Show("查無資料 !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Call WarehouseHelpers.ExportGridToExcel(dgvDBList, "", 1)
    End Sub

    Private Sub btnClearALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim row As DataRow

        ' Only users with the clear permission of the operation log may clear entries.
        If Not FlagTable.ReadFlag("fSMOperationLog_clear") Then
            MessageBox.Show("", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show("真的要放棄所有已修改(新增/編輯/刪除)資料 ?", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            WarehouseHelpers.ShowWaitingForm("BackupDatabase")

            ' Delete only marks these unchanged rows as Deleted; they stay in Rows, so the For
            ' Each loop is not disturbed.
            For Each row In oTable.Rows
                row.Delete()
            Next

            ' Update sends one DELETE per marked row, and AcceptChanges then drops those rows.
            ' ShowContent reloads afterwards, so any older entries move up into view.
            oAdapter.Update(oTable)
            oTable.AcceptChanges()
            DatabaseHelper.InsertRecord("資料清除成功 !")
            ShowContent()
        Catch
            ' The rows the data file kept are shown again, and the user is told.
            oTable.RejectChanges()
            MessageBox.Show(Err.Description, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' This runs after both success and failure, so the waiting form is always hidden.
        WarehouseHelpers.HideWaitingForm()
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub Add_ToolStripMenuItemDGV(ByVal frmName As String, ByVal dgvName As String)
        Try
            ' Count is read once, and each pass removes the first item. For example, 5 items give
            ' 5 removals and leave the menu empty.
            For i As Short = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next i

            Dim row As DataRow
            ' Each matching field row becomes a check item named by tableField and captioned by
            ' fieldC. The item is tagged with sn so the handler can find that row again.
            For Each row In WarehouseHelpers.MainDataTable.Select("frmName = '" & frmName & "' AND dgvName = '" & dgvName & "'")
                Dim obj As New ToolStripMenuItem
                obj.Name = row("tableField")
                obj.CheckOnClick = True
                obj.Checked = row("isvisible")
                obj.Text = row("fieldC")
                obj.Tag = row("sn")

                ' The handler is attached after Checked is set, so building the menu saves
                ' nothing.
                AddHandler obj.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged

                ContextMenuDGV.Items.Add(obj)
            Next
        Catch
        End Try
    End Sub
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim menu As ToolStripMenuItem = sender

            ' Indexing (0) throws when no row has this sn, and the empty Catch then leaves
            ' visibility unchanged.
            Dim row As DataRow = WarehouseHelpers.MainDataTable.Select("sn=" & menu.Tag)(0)     '表單欄位 SN

            row("isvisible") = menu.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            row.AcceptChanges()

            ' The grid column is found by the item's name, so column names must equal tableField.
            dgvDBList.Columns(menu.Name).Visible = menu.Checked
        Catch
        End Try
    End Sub
    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The click position is relative to the header cell. Adding the column's left edge
            ' converts it to grid coordinates: a left of 120 and X of 30 place the menu at 152.
            Dim columnLeft As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Add_ToolStripMenuItemDGV(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    Private Sub frmSMOperationLog_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        ' Repainting after a resize or scroll redraws the custom-painted headers.
        Me.Refresh()
    End Sub
    Private Sub dgvDBList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ' Handling the event suppresses the grid's default error dialog for values it cannot
        ' display or commit.
        e.Cancel = True
    End Sub
End Class
End Namespace
