' Shows the stock table held by OleDbLoader in a read-only grid and opens frmStockInfo_edit as a
' modal dialog to create or update entries, passing the mode through the public mOperation field.
' Delete first asks OleDbLoader for referencing records, then asks for confirmation, marks the
' matching rows and sends the change through OleDbLoader.Adapter. Right-clicking a column header
' builds a checkable column menu from WarehouseHelpers.MainDataTable, and each toggle writes the
' column's visibility back through MainDataAdapter. On closing, grid changes are saved, and the
' window location is saved only in the normal state.
Imports AppUtilities
Imports DataAccess
Imports Logging
Imports Security
Imports Diagnostics

Namespace EasyWareHouseManagement
Public Class frmStockInfo
    ''' <summary>
    ''' Set to "c" or "u" just before each ShowDialog and reset to "" once it returns, so it is
    ''' non-empty only while the modal edit form is open.
    ''' </summary>
    Public mOperation As String ' edit form open mode

    ' The code column of the stock table (the grid's column 0), the names that the log and the
    ' export give the list, and the messages.
    Private Const StockNameColumn As String = "StockName"
    Private Const SQLTable_033Stock_info As String = "StockInfo"
    Private Const STR033Stock_info As String = "Stock info"
    Private Const _msgAccessDenial As String = "You do not have permission to do this."
    Private Const _MsgTitleCustomer_Unit_info As String = ".Delete stock info"
    Private Const _MsgHintDeleteOK As String = "Deleted stock info "
    Private Const _cVar_Column_render_data_error As String = ".dgvDBList_DataError"

    ''' <summary>
    ''' Only a normal-state window saves its location, so minimized or maximized bounds never
    ''' overwrite the stored position.
    ''' </summary>
    Private Sub frmStockInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvDBList)
        If Me.WindowState = FormWindowState.Normal Then
            Call WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
    Private Sub frmStockInfo_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                                    Handles Me.Load
        ' Registers this instance in WarehouseHelpers.StockInfoForm.
        WarehouseHelpers.StockInfoForm = Me
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' All four icons share one Try, so a failing file skips the ones after it: if modify.ico
        ' is missing, btnNew keeps its icon and the other three buttons keep their default images.
        Try
            Me.btnNew.Image = Image.FromFile(Application.StartupPath & "\Icons\new.ico")
            Me.btnEdit.Image = Image.FromFile(Application.StartupPath & "\Icons\modify.ico")
            Me.btnDelete.Image = Image.FromFile(Application.StartupPath & "\Icons\delete.ico")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Icons\Excel_image.ico")
        Catch

        End Try


        Call WarehouseHelpers.ApplyReadOnlyGridStyle(Me.dgvDBList)
        Me.dgvDBList.RowTemplate.Height = 24
        Call DatabaseHelper.InsertRecord("Loading: " & SQLTable_033Stock_info)
        Application.DoEvents()

        ' The grid binds straight to the shared table, so rows deleted there and accepted drop out
        ' of the grid without a reload.
        Me.dgvDBList.DataSource = OleDbLoader.Table
        Application.DoEvents()
        Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvDBList)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvDBList)
        ' Depends on the bound table having at least five columns; index 4 is fixed.
        Me.dgvDBList.Columns(4).DefaultCellStyle.WrapMode = DataGridViewTriState.True  ' Allow Wrap
    End Sub

    ''' <summary>
    ''' Uses the same permission flag and update mode as btnEdit.
    ''' </summary>
    Private Sub dgvDBList_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        If FlagTable.ReadFlag("fStockInfo_edit") = False Then
            MessageBox.Show(_msgAccessDenial, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.mOperation = "u"
        Dim oEditForm As New frmStockInfo_edit()
        Call oEditForm.ShowDialog(Me)
        Me.mOperation = ""
    End Sub
    Private Sub dgvDBList_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                                Handles btnNew.Click
        If FlagTable.ReadFlag("fStockInfo_edit") = False Then
            MessageBox.Show(_msgAccessDenial, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.mOperation = "c" ' create row
        Dim oEditForm As New frmStockInfo_edit()
        Call oEditForm.ShowDialog(Me)
        Me.mOperation = ""
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                                Handles btnEdit.Click
        If FlagTable.ReadFlag("fStockInfo_edit") = False Then
            MessageBox.Show(_msgAccessDenial, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' With no rows there is nothing to update, so the edit form is not opened.
        If Me.dgvDBList.RowCount = 0 Then Exit Sub
        Me.mOperation = "u" ' update selected row
        Dim oEditForm As New frmStockInfo_edit()
        Call oEditForm.ShowDialog(Me)
        Me.mOperation = ""
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnDelete.Click

        If FlagTable.ReadFlag("fStockInfo_edit") = False Then
            MessageBox.Show(_msgAccessDenial, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.dgvDBList.RowCount = 0 Then Exit Sub

        ' Column 0 holds the code that is matched against the StockNameColumn column of the
        ' loaded table.
        Dim deletedStockName As String = Me.dgvDBList.CurrentRow.Cells(0).Value
        ' Any non-empty result blocks the delete and is quoted in the warning.
        Dim referencingRecords As String = OleDbLoader.ConcatenateColumnValues(deletedStockName)

        If referencingRecords.Length > 0 Then
            MessageBox.Show("Please delete stock info: [" & deletedStockName & "] from " & referencingRecords, _
                                                AppInfo.AppConfig.AppTitle, _
                                                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If (MessageBox.Show("Are you sure to delete stock_info: [" & deletedStockName & "]", _
                         AppInfo.AppConfig.AppTitle, _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If


        Dim row As DataRow
        Try

            ' Every row whose StockName equals the code is marked, so duplicates are all removed
            ' together.
            For Each row In OleDbLoader.Table.Rows
                If row.Item(StockNameColumn) = deletedStockName Then
                    row.Delete()
                End If
            Next
            ' Sends the marked deletions to the database, then AcceptChanges drops the deleted
            ' rows from the table.
            OleDbLoader.Adapter.Update(OleDbLoader.Table)
            OleDbLoader.Table.AcceptChanges()
        Catch
            ' On failure the error is logged and RejectChanges restores the marked rows, so the
            ' grid shows them again and no success entry is written.
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & _MsgTitleCustomer_Unit_info, MessageBoxIcon.Error, False)
            OleDbLoader.Table.RejectChanges()
            Exit Sub
        End Try

        ' Reached only after the adapter update succeeded.
        Call DatabaseHelper.InsertRecord(_MsgHintDeleteOK & "=> [" & deletedStockName & "]")
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles btnExportToExcel.Click

        Call WarehouseHelpers.ExportGridToExcel(Me.dgvDBList, STR033Stock_info, 1)
    End Sub

    Private Sub CreateColumnMenuItem(ByVal lstrFormName As String, ByVal lstrDgvName As String)  'Bind DataGridView Header to Setting File
        Try
            ' Removing index 0 as many times as the count taken at the start empties the menu
            ' before it is rebuilt.
            For i As Int16 = 0 To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Selects the settings rows for this form and grid; each becomes a checkable item
            ' whose Name is the grid column name and whose Tag is ColumnNo, used later to find the
            ' settings row again.
            Dim drArray() As DataRow = WarehouseHelpers.MainDataTable.Select("FormName='" & lstrFormName & "'" & _
                                                              "and DataGridName='" & lstrDgvName & "'")
            Dim ColMnu As ToolStripMenuItem
            For i As Int16 = 0 To drArray.Length - 1
                ColMnu = New ToolStripMenuItem
                ColMnu.Name = drArray(i)("ColumnName")
                ColMnu.CheckOnClick = True
                ColMnu.Checked = drArray(i)("Visible")
                ColMnu.Text = drArray(i)("ColumnTextName")
                ColMnu.Tag = drArray(i)("ColumnNo")
                AddHandler ColMnu.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                Me.ContextMenuDGV.Items.Add(ColMnu)     ' Assign the toolstrip menu 
            Next i
        Catch
            ' do nothing
        End Try

    End Sub

    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        '       Need change record in setting table
        Try
            Dim ColMnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' Finds the settings row by the ColumnNo kept in Tag; if none matches, drArray(0)
            ' throws, the Catch swallows it and neither the table nor the grid changes.
            Dim drArray() As DataRow = WarehouseHelpers.MainDataTable.Select("FormName='" & Me.Name & "' and DataGridName='" & Me.dgvDBList.Name & "' and ColumnNo=" & ColMnu.Tag)

            ' The new visibility is written to the settings table and saved through the adapter
            ' before the grid column is shown or hidden.
            drArray(0)("Visible") = ColMnu.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            drArray(0).AcceptChanges()

            Me.dgvDBList.Columns(ColMnu.Name).Visible = ColMnu.Checked
        Catch
            ' do nothing
        End Try

    End Sub
    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        '
        ' Bind DataGridView Header to Setting File
        '
        If (e.Button = MouseButtons.Right) Then
            Dim colLeft As Long
            ' e.Location is relative to the header cell, so adding the column's displayed left
            ' edge gives grid coordinates: with the column at 120 and a click at X 15, the menu
            ' opens at X 137.
            colLeft = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            ' Rebuilt on every right-click so the check marks match the current settings rows.
            Call CreateColumnMenuItem(Me.Name, dgvDBList.Name)
            Me.ContextMenuDGV.Show(Me.dgvDBList, colLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ' Trapping Data GridView Error
    Private Sub dgvDBList_DataError(sender As Object, _
                                    e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
                                    Handles dgvDBList.DataError
        ' Logs the failed cell value; setting Cancel stops the grid from raising its default error
        ' dialog.
        Call ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & _cVar_Column_render_data_error, MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Repaints the whole form after each scroll of the grid and after each finished resize.
    ''' </summary>
    Private Sub _Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvDBList.Scroll, Me.ResizeEnd
        'avoid once resize window, system refresh lost datagridview row color.
        Me.Refresh()
    End Sub

End Class
End Namespace
