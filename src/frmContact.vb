' Shows contacts in a grid bound to ContactRefresher.ContactTable and lets the user add, edit,
' delete and export them. New, Edit and double-click each check the "fContact_edit" flag, set
' mOperation and open frmContact_edit as a modal dialog. Because Load stores this instance in
' WarehouseHelpers.ContactForm, mOperation can be read from outside while the dialog is open.
' Delete writes the removal through ContactAdapter and rolls back on failure. Right-clicking a
' column header builds a menu from WarehouseHelpers.MainDataTable that toggles column visibility
' and saves it, and closing the form saves grid layout and position.
Imports AppInfo
Imports AppServices
Imports AppUtilities
Imports Diagnostics
Imports Logging
Imports Security

Namespace EasyWareHouseManagement
Public Class frmContact
    ''' <summary>
    ''' Holds "New" or "Edit" only while frmContact_edit is open. It is reset to an empty string
    ''' when the dialog closes and is Nothing before the first dialog.
    ''' </summary>
    Public mOperation As String

    Private Sub frmContact_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Save layout for DGV 
        WarehouseHelpers.SaveGridChanges(Me, dgvDBList)

        ' Save layout and Location of form
        If Me.WindowState = FormWindowState.Normal Then
            ' Only the normal state is saved, so minimized or maximized bounds are never stored as
            ' the restore position.
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmContact_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.ContactForm = Me

        WarehouseHelpers.RestoreFormLocation(Me)

        Application.DoEvents()

        ' load image 
        Try
            ' All four images share one Try. If a file is missing, the buttons after it get no
            ' image and the error is silently ignored.
            btnNew.Image = Image.FromFile(Application.StartupPath & "\Resources\new.gif")
            btnEdit.Image = Image.FromFile(Application.StartupPath & "\Resources\edit.gif")
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\Resources\delete.gif")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Resources\excel.gif")
        Catch
        End Try

        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)
        dgvDBList.RowTemplate.Height = 24

        DatabaseHelper.InsertRecord("Contact")

        Application.DoEvents()

        dgvDBList.DataSource = ContactRefresher.ContactTable
        Application.DoEvents()

        ' format this Table
        WarehouseHelpers.FormatGridColumns(Me, dgvDBList)

        ' Layout is saved right after formatting, so the stored settings match the freshly
        ' formatted grid.
        WarehouseHelpers.SaveGridChanges(Me, dgvDBList)

    End Sub

    Private Sub dgvDBList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        ' The same "fContact_edit" flag guards double-click, New, Edit and Delete.
        If Not FlagTable.ReadFlag("fContact_edit") Then
            Call MessageBox.Show("You do not have permission for this operation.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        mOperation = "Edit"
        Dim frm As New frmContact_edit
        ' ShowDialog blocks until the editor closes. mOperation is cleared afterwards whatever
        ' result the dialog returns.
        frm.ShowDialog(Me)
        mOperation = ""
    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WarehouseHelpers.ExportGridToExcel(dgvDBList, Me.Text, 1)
    End Sub

    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
        If Not FlagTable.ReadFlag("fContact_edit") Then
            Call MessageBox.Show("You do not have permission for this operation.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        mOperation = "New"
        Dim frm As New frmContact_edit
        frm.ShowDialog(Me)
        mOperation = ""
    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        If Not FlagTable.ReadFlag("fContact_edit") Then
            Call MessageBox.Show("You do not have permission for this operation.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' With no rows there is nothing to edit, so no dialog opens.
        If dgvDBList.RowCount = 0 Then
            Return
        End If

        mOperation = "Edit"
        Dim frm As New frmContact_edit
        frm.ShowDialog(Me)
        mOperation = ""
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As System.EventArgs) Handles btnDelete.Click
        If Not FlagTable.ReadFlag("fContact_edit") Then
            Call MessageBox.Show("You do not have permission for this operation.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If dgvDBList.RowCount = 0 Then
            Return
        End If

        ' The first cell of the current row is taken as the contact's ID.
        Dim Contact_ID As String = dgvDBList.CurrentRow.Cells(0).Value

        Dim ChildTableName As String = ContactRefresher.GetChildTableName(Contact_ID)
        ' A non-empty child table name switches to the prompt that warns about related records.
        ' Either "No" answer leaves the data untouched.
        If ChildTableName.Length > 0 Then
            If MessageBox.Show("Contact " + Contact_ID + " has relation with " + ChildTableName + ". Do you want delete it?", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Return
            End If

        Else
            If MessageBox.Show("Do you want delete contact " + Contact_ID + "?", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Return
            End If
        End If

        Try
            ' Each matching row is marked deleted. Update then sends the deletions to the
            ' database, and AcceptChanges commits them locally.
            For Each row As DataRow In ContactRefresher.ContactTable.Rows
                If row("Contact_ID") = Contact_ID Then
                    row.Delete()
                End If
            Next

            ContactRefresher.ContactAdapter.Update(ContactRefresher.ContactTable)
            ContactRefresher.ContactTable.AcceptChanges()
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnDelete_Click:", MessageBoxIcon.Error, False)
            ' If the update throws, RejectChanges restores every pending change in the table, so
            ' the grid shows the rows again and nothing is recorded as deleted.
            ContactRefresher.ContactTable.RejectChanges()
            Return
        End Try

        ' Written only after the delete reached the database.
        DatabaseHelper.InsertRecord("Contact " + Contact_ID + " Deleted!")
    End Sub

    ' Add Right Click menu to my Grid
    '----------------------------------

    ' Populate right click menu with header column name
    Private Sub PopulateRightClickMenu(formName As String, gridName As String)
        Try
            ' Clear all menus
            For i As Short = 0 To ContextMenuDGV.Items.Count - 1
                ' Count is read once when the loop starts, and removing index 0 that many times
                ' empties the menu.
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Settings rows are matched by form name and grid name. Each match becomes a checkable
            ' item: FieldOnForm names the grid column, and AutoID in Tag finds the row again
            ' later.
            Dim dr() As DataRow = WarehouseHelpers.MainDataTable.Select("TableName='" + formName + "' and ColumnName='" + gridName + "'")

            For i As Short = 0 To dr.Length - 1
                Dim tooll As New ToolStripMenuItem
                tooll.Name = dr(i).Item("FieldOnForm")
                tooll.CheckOnClick = True
                tooll.Checked = dr(i).Item("Visible")
                tooll.Text = dr(i).Item("HeaderText")
                tooll.Tag = dr(i).Item("AutoID")
                AddHandler tooll.CheckedChanged, AddressOf SetVisibleDGV

                ContextMenuDGV.Items.Add(tooll)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ' Set visible gridview and menu
    Private Sub SetVisibleDGV(sender As Object, e As EventArgs)
        Try
            Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
            ' The settings row is found by the AutoID stored in Tag, saved through
            ' MainDataAdapter, and then the column is shown or hidden. Any failure, such as no
            ' matching row, is swallowed and leaves the column unchanged.
            Dim dr() As DataRow = WarehouseHelpers.MainDataTable.Select("AutoID=" & item.Tag)
            dr(0).Item("Visible") = item.Checked

            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            dr(0).AcceptChanges()

            dgvDBList.Columns(item.Name).Visible = item.Checked
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added. For example, left 150 plus click X 30 plus 2 places the menu at X 182 in grid
            ' coordinates.
            Dim xLocation As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            PopulateRightClickMenu(Me.Name, dgvDBList.Name)

            ContextMenuDGV.Show(dgvDBList, xLocation + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDBList_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".dgvDBList_DataError:", MessageBoxIcon.Exclamation, True)
        ' The error is logged, and Cancel stops the grid from raising its default error dialog.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles both grid scrolling and the end of a form resize. Refreshing repaints the whole form
    ''' so the grouped headers drawn in CellPainting are redrawn.
    ''' </summary>
    Private Sub dgvDBList_Scroll(sender As Object, e As System.EventArgs) Handles dgvDBList.Scroll, MyBase.ResizeEnd
        Me.Refresh()
    End Sub

End Class
End Namespace
