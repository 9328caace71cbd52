' Lists every row of the money in/out table in a read-only grid, sorted by document date. From the
' grid the user can open receive or pay dialogs, delete the selected transaction, export to Excel,
' and show or hide columns from a header context menu. Load registers the form with the shared
' helpers, restores its position, loads button images, styles the grid, fills it through
' RefreshData and then formats the columns. Each action that changes data ends with RefreshData,
' so the grid reloads from the database. Column visibility lives in the helpers' shared main table
' and is written back through its shared adapter.
Namespace EasyWareHouseManagement
Public Class frmMoneyInOutList
    ''' <summary>Shown when the user's permissions do not include the button pressed.</summary>
    Private Const str_NoRight As String = "Bạn không có quyền thực hiện chức năng này."
    Private Sub frmMoneyInOutList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        ' Location is saved only in the Normal state, so a minimized or maximized window does not
        ' overwrite the remembered bounds.
        If Me.WindowState = FormWindowState.Normal Then Call AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub frmMoneyInOutList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stores this instance in the helpers' shared MoneyInOutListForm member before any loading
        ' runs.
        AppUtilities.WarehouseHelpers.MoneyInOutListForm = Me

        Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        ' Processes pending window messages so the restored position shows before images and data
        ' load.
        Application.DoEvents()

        ' If any image file under the nor folder is missing, the Catch swallows the error, and
        ' that button and the ones after it keep no image.
        Try
            btnMoneyPay_new.Image = Image.FromFile(Application.StartupPath & "\nor\MoneyPay.bmp")
            btnMoneyReceive_new.Image = Image.FromFile(Application.StartupPath & "\nor\MoneyReceive.bmp")
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\nor\Delete.bmp")
            btnExport.Image = Image.FromFile(Application.StartupPath & "\nor\WordExcel.bmp")
        Catch

        End Try


        Call AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)

        Logging.DatabaseHelper.InsertRecord("Start RefreshData()")

        ' The grid's columns come from the bound table, so formatting has to wait until
        ' RefreshData has bound it.
        RefreshData()

        Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
    End Sub
    ''' <summary>
    ''' Builds and binds a new DataTable on each call, so the grid's previous rows and selection are
    ''' replaced, with rows ascending by DocDate.
    ''' </summary>
    Public Sub RefreshData()
        Dim tb As New DataTable
        Dim Sql As String

        Sql = "SELECT *  from tblMoneyInOut   order by DocDate asc "


        Dim da As New OleDb.OleDbDataAdapter(Sql, AppInfo.AppConfig.GetConnection())

        da.Fill(tb)
        Me.dgvDataList.DataSource = tb

    End Sub
    ''' <summary>
    ''' Opens the dialog modally and reloads after it closes, whatever its result, so a cancelled
    ''' dialog still triggers a reload.
    ''' </summary>
    Public Sub Money_Receive_new()
        Dim Frm As New frmMoney_Receive
        Frm.ShowDialog()
        RefreshData()
    End Sub

    Private Sub btnMoneyReceive_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoneyReceive_new.Click
        ' New, pay and delete all take the money edit permission.
        If (Global.Security.FlagTable.ReadFlag("fMoneyInOut_edit")) = False Then
            MessageBox.Show(str_NoRight, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Call Money_Receive_new()
    End Sub
    ''' <summary>
    ''' Same pattern as the receive dialog, but for a payment.
    ''' </summary>
    Public Sub Money_Pay_new()
        Dim Frm As New frmMoney_Pay
        Frm.ShowDialog()
        RefreshData()
    End Sub

    Private Sub btnMoneyPay_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoneyPay_new.Click
        If (Global.Security.FlagTable.ReadFlag("fMoneyInOut_edit")) = False Then
            MessageBox.Show(str_NoRight, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Call Money_Pay_new()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If (Global.Security.FlagTable.ReadFlag("fMoneyInOut_edit")) = False Then
            MessageBox.Show(str_NoRight, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Exactly one selected row is required; zero or several rows only show a message.
        If Me.dgvDataList.SelectedRows.Count <> 1 Then
            MessageBox.Show("Bạn phải chọn 1 giao dịch để xóa", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If MessageBox.Show("Bạn có chắc chắn muốn xóa giao dịch này không? ", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                Dim Sql As String
                ' Deletes by the current row's RecordID; for example, RecordID 15 gives "DELETE
                ' from tblMoneyInOut where RecordID=15".
                Sql = "DELETE from tblMoneyInOut where RecordID=" & Me.dgvDataList.CurrentRow.Cells("RecordID").Value
                ' The result of TryExecuteCommand is not checked, and the grid reloads either way.
                OleDbUtilities.OleDbHelper.TryExecuteCommand(Sql, AppInfo.AppConfig.GetConnection())
                RefreshData()
            End If
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Call AppUtilities.WarehouseHelpers.ExportGridToExcel(dgvDataList, "Danh sách xuất, nhập", 1)
    End Sub

    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            ' Changes only the displayed text: a stored InvoiceType of "0" shows the receive label
            ' and "1" shows the pay label, while other values pass through unchanged and any error
            ' is swallowed so painting continues.
            If Me.dgvDataList.Columns(e.ColumnIndex).Name = "InvoiceType" Then
                If e.Value = "0" Then
                    e.Value = "Thu tiền"
                ElseIf e.Value = "1" Then
                    e.Value = "Chi tiền"
                End If
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the menu from the main-table rows matching this form and grid name: each item's
    ''' Name holds the column index, its Tag the column name, and Checked the saved visibility.
    ''' </summary>
    Private Sub ContextMenuDGVCreate(ByVal argFromForm As String, ByVal argDataGridView As String)
        Try
            Dim Cols As Int16, i As Int16

            ' Always removes index 0, once per original item, so the menu ends empty whatever its
            ' count.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim dr() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("[DataGridViewName] = '" & argFromForm & "' and [ObjectName] = '" & argDataGridView & "'")
            For Cols = 0 To dr.Length - 1
                Dim MnuItem As New System.Windows.Forms.ToolStripMenuItem

                MnuItem.Name = dr(Cols).Item("ColumnIndex")
                MnuItem.CheckOnClick = True
                MnuItem.Checked = dr(Cols).Item("Visible")
                MnuItem.Text = dr(Cols).Item("ColumnHeaderText")
                MnuItem.Tag = dr(Cols).Item("ColumnName")
                ' The handler is attached after Checked is set, so building the menu does not save
                ' anything.
                AddHandler MnuItem.CheckedChanged, AddressOf mnuItem_CheckedChanged
                Me.ContextMenuDGV.Items.Add(MnuItem)
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Updates only the first settings row whose ColumnName matches the item's Tag, saves the table
    ''' through the shared adapter, then shows or hides the column at the index held in Name. If no
    ''' row matches, dr(0) throws and the Catch leaves the column as it was.
    ''' </summary>
    Private Sub mnuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Mnu As System.Windows.Forms.ToolStripMenuItem = sender
            Dim dr() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("[ColumnName] = '" & Mnu.Tag & "'")
            dr(0).Item("Visible") = Mnu.Checked

            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            dr(0).AcceptChanges()
            Me.dgvDataList.Columns(CInt(Mnu.Name)).Visible = Mnu.Checked
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Opens the menu at the column's displayed left edge plus the click offset inside the
            ' header plus 2 pixels; for example, left 120 and click X 30 give 152.
            Dim columnLeft As Long = Me.dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call ContextMenuDGVCreate(Me.Name, Me.dgvDataList.Name)
            Me.ContextMenuDGV.Show(Me.dgvDataList, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        Call Global.Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & " -> dgvDataList DataError", MessageBoxIcon.Exclamation, True)
        ' Setting Cancel after logging stops the grid's default error dialog for this error.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Repaints the whole form after a resize or a grid scroll, so the header painting done by
    ''' PaintGroupedHeader is redrawn.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, dgvDataList.Scroll
        Me.Refresh()
    End Sub
End Class
End Namespace
