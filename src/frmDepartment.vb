' A department list window that shows the shared loaded table in a grid. From it the user can add
' or edit departments through a modal edit dialog, delete departments by name, export the grid,
' and show or hide columns. Loading registers the instance in WarehouseHelpers.DepartmentForm,
' binds the grid and formats it. Closing saves grid changes and, when the form is in the Normal
' state, its location. Column visibility is kept in WarehouseHelpers.MainDataTable, and a header
' right-click rebuilds a context menu from that table.
Imports AppInfo
Imports AppUtilities
Imports DataAccess2
Imports Diagnostics
Imports Logging
Imports Security

Namespace EasyWareHouseManagement
Public Class frmDepartment
    ''' <summary>
    ''' Public, set just before ShowDialog and reset to an empty string when the dialog returns, so
    ''' it is empty whenever no edit dialog is open.
    ''' </summary>
    Public mOperation As String                        '= ADD, EDIT

    Private Sub frmDepartment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        ' Only a Normal window saves its location, so maximized or minimized bounds are never
        ' stored.
        If Me.WindowState = FormWindowState.Normal Then WarehouseHelpers.SaveFormLocation(Me)

    End Sub

    Private Sub frmDepartment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers this instance so btnDelete_Click can refresh the grid through
        ' WarehouseHelpers.DepartmentForm.
        WarehouseHelpers.DepartmentForm = Me
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' Each path is the startup folder with a resource string appended; the empty Catch
            ' lets a missing image file leave the remaining buttons without icons instead of
            ' stopping the load.
            btnNew.Image = Image.FromFile(Application.StartupPath & My.Resources.Language.add_new)
            btnEdit.Image = Image.FromFile(Application.StartupPath & My.Resources.Language.Icon_Sua)
            btnDelete.Image = Image.FromFile(Application.StartupPath & My.Resources.Language.Icon_Xoa)
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & My.Resources.Language.Export)
        Catch : End Try
        Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)
        dgvDBList.RowTemplate.Height = 24


        Call DatabaseHelper.InsertRecord(My.Resources.Language.Message_Loading_data_from_CSDL)
        Application.DoEvents()
        ' The grid binds directly to the shared loaded table, so rows deleted from that table
        ' disappear from this grid.
        dgvDBList.DataSource = AccessTableLoader.LoadedTable
        Application.DoEvents()

        Call WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvDBList)

        ' Assumes the bound table gives at least five columns; index 4 is the fifth column.
        dgvDBList.Columns(4).DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' The permission is checked before mOperation changes, so a denied user gets only a
        ' warning.
        If Not FlagTable.ReadFlag("fDepartment_edit") Then
            MessageBox.Show(My.Resources.Language.Message_You_do_not_allow_to_edit, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        mOperation = "EDIT"
        Dim obj As New frmDepartment_edit
        obj.ShowDialog(Me)
        mOperation = ""

    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub


    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Add, edit and delete all take the department edit permission.
        If Not FlagTable.ReadFlag("fDepartment_edit") Then
            MessageBox.Show(My.Resources.Language.Message_You_do_not_allow_to_add, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        mOperation = "ADD"
        Dim obj As New frmDepartment_edit
        obj.ShowDialog(Me)
        mOperation = ""

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not FlagTable.ReadFlag("fDepartment_edit") Then
            MessageBox.Show(My.Resources.Language.Message_You_do_not_allow_to_edit, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The permission check runs first, so a denied user is warned even when the grid is empty;
        ' with zero rows there is nothing to edit.
        If dgvDBList.RowCount = 0 Then Exit Sub
        mOperation = "EDIT"
        Dim obj As New frmDepartment_edit
        obj.ShowDialog(Me)
        mOperation = ""

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not FlagTable.ReadFlag("fDepartment_edit") Then
            MessageBox.Show(My.Resources.Language.Message_You_do_not_allow_to_delete, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If dgvDBList.RowCount = 0 Then Exit Sub
        Dim row As DataRow

        ' The first cell of the current row is the key matched against the Variable_Name column
        ' below; for example, a current row showing "D01" marks every row whose name is "D01".
        Dim sParentVariableName As String = CStr(dgvDBList.CurrentRow.Cells(0).Value)
        If MessageBox.Show(My.Resources.Language.Message_Do_you_want_to_remove_the_item & sParentVariableName & My.Resources.Language.Message_Are_you_sure_, AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
        ' Every matching row is marked deleted, so duplicate names are all removed together.
        For Each row In AccessTableLoader.LoadedTable.Rows
            If row(My.Resources.Language.Variable_Name) = sParentVariableName Then
                row.Delete()

            End If
        Next
        ' Update sends the deletions to the database before AcceptChanges commits them locally; on
        ' any error the Catch logs it and calls RejectChanges to restore the marked rows, and it
        ' exits before the removal message.
        AccessTableLoader.TableAdapter.Update(AccessTableLoader.LoadedTable)
        AccessTableLoader.LoadedTable.AcceptChanges()
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnDelete_Click", MessageBoxIcon.Error, False)
            AccessTableLoader.LoadedTable.RejectChanges()
            Exit Sub
        End Try
        WarehouseHelpers.DepartmentForm.dgvDBList.Refresh()
        DatabaseHelper.InsertRecord(My.Resources.Language.Message_The_item & sParentVariableName & My.Resources.Language.Message_has_been_removed_)
    End Sub

    Private Sub Export_to_Excel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WarehouseHelpers.ExportGridToExcel(dgvDBList, My.Resources.Language.Department_report, 1)
    End Sub

    Private Sub CreateColumnShowHideContextMenu(ByVal FormName As String, ByVal DataGridViewName As String)
        Try
            Dim i As Int16
            ' Count is read once when the loop starts, and removing index 0 that many times
            ' empties the menu before it is rebuilt.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            '' tao menu
            Dim sFilter As String = "Form_Name = '" & FormName & "' and DataGridView_Name = '" & DataGridViewName & "'"
            ' One row per configured column of this form's grid; each row becomes one menu item
            ' whose check state comes from IsVisible.
            Dim mTable As DataRow() = WarehouseHelpers.MainDataTable.Select(sFilter)
            Dim item As ToolStripMenuItem

            For i = 0 To mTable.Length - 1
                item = New ToolStripMenuItem
                item.Name = mTable(i).Item(My.Resources.Language.Column_Name)
                item.CheckOnClick = True
                item.Checked = mTable(i).Item(My.Resources.Language.IsVisible)
                item.Text = mTable(i).Item(My.Resources.Language.Column_Title)
                ' Tag save column_name
                item.Tag = mTable(i).Item(My.Resources.Language.Column_Name)
                ' Old items are removed before new ones are added, so each rebuild leaves the menu
                ' with only its new items, each with one handler.
                AddHandler item.CheckedChanged, AddressOf mnu_CheckedChanged
                ContextMenuDGV.Items.Add(item)
            Next
        Catch
        End Try
    End Sub

    ' Hien thi theo modulegrid

    Private Sub mnu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'Hide Show Column lÆ°u vÃ o table modulegrid
        Try
            Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' Only the first matching row is updated; with no match, mRow(0) throws, the empty
            ' Catch swallows it, and neither the table nor the grid changes.
            Dim mRow As DataRow() = WarehouseHelpers.MainDataTable.Select(My.Resources.Language.BasedColumn & mnu.Tag)
            mRow(0).Item(My.Resources.Language.IsVisible) = mnu.Checked
            ' The setting is saved before the grid column changes, so a failed save leaves the
            ' column's visibility as it was.
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            mRow(0).AcceptChanges()
            ' Hide Show grid
            dgvDBList.Columns(mnu.Name).Visible = mnu.Checked
        Catch ex As Exception
        End Try
    End Sub

    ' Show menu Show Hide Column  .

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim columnLeft As Long
            ' The menu appears 2 pixels beyond the cursor: e.Location is relative to the clicked
            ' header cell, so adding the column's left edge gives grid coordinates, e.g. a left
            ' edge of 150 and an X of 30 put the menu at 182.
            columnLeft = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            ' Rebuilt on every right-click, so the menu shows the visibility currently stored in
            ' MainDataTable.
            Call CreateColumnShowHideContextMenu(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDBList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ": dgvDBList_DataError", MessageBoxIcon.Exclamation, True)
        ' Cancel stops the grid from raising its default error dialog once the error is logged.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Repaints the whole form after a resize or any grid scroll, which redraws the cells painted
    ''' through PaintGroupedHeader.
    ''' </summary>
    Private Sub frmDepartment_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDBList.Scroll
        Me.Refresh()
    End Sub
End Class
End Namespace
