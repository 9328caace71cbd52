' Provides a grid editor for an employee list held in the shared table
' EmployeeData.EmployeeNotifier.dt. On load, the form binds that table to dgvDBList, so every edit
' changes the table directly. Cell validation puts error text on the first column. Save then
' refuses to write while any first-column error remains, and only after that pushes the changes
' through the shared adapter and accepts them. Undo discards all pending changes, and closing the
' form saves grid changes.
Imports AppUtilities
Imports Diagnostics
Imports Logging
Imports DataHelpers

Namespace EasyWareHouseManagement
Public Class frmEmployee

#Region " Control declaration "

    Private Sub frmEmployee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Grid changes are saved on every close, but the location is saved only in the Normal
        ' state, so minimized or maximized bounds are not kept.
        WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        If WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

#End Region

#Region " Control "
    Private Sub frmEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load 'Chạy sub khi frm được load
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' A missing or unreadable image file is ignored, which leaves that button without an image
        ' while the form still loads.
        Try
            btnDelete.Image = Image.FromFile(Application.StartupPath & "\Resource\delete.Bmp")
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Resource\Cool_Save.bmp")
            btnUndo.Image = Image.FromFile(Application.StartupPath & "\Resource\Undo2.bmp")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Resource\Icons-excel-icon32.ico")
        Catch ex As Exception
        End Try
        WarehouseHelpers.ApplyEditableGridStyle(dgvDBList)
        ' Binding the shared table directly means Save and Undo act on exactly the rows shown
        ' here.
        dgvDBList.DataSource = EmployeeData.EmployeeNotifier.dt
        Application.DoEvents()
        WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        DatabaseHelper.InsertRecord("Danh mục nhân viên")
    End Sub

#Region " dgv Handler "

    Private Sub dgvDBList_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDBList.CellValidating
        Try
            ' Only the first column of existing rows is checked, and the new-row placeholder is
            ' skipped.
            If dgvDBList.Rows(e.RowIndex).IsNewRow Then Exit Sub
            If e.ColumnIndex <> 0 Then Exit Sub

            Dim strNewValue As String = Trim(CStr(e.FormattedValue))

            If strNewValue.Length = 0 Then
                dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = "Thông tin bắt buộc nhập"
                Exit Sub
            Else : dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = ""
            End If

            ' Length is measured after trimming, so an entry of 31 characters fails here and one
            ' of 30 passes.
            If strNewValue.Length > 30 Then
                dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = "Phải nhỏ hơn hoặc bằng 30"
                Exit Sub
            Else : dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = ""
            End If

            ' Each other row's stored value is compared with the trimmed entry. If the match is at
            ' index 2, the message names row 3, because the number shown counts from one.
            For Each row As DataGridViewRow In dgvDBList.Rows
                If Not row.IsNewRow Then
                    If ConversionUtilities.ToStringOrEmpty(row.Cells(0).Value) = strNewValue And Not (row.Index = e.RowIndex) Then
                        dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = "Đã tồn tại giá trị ở dòng thứ " & CStr(row.Index + 1) & "."
                        Exit Sub
                    Else
                        dgvDBList.Rows(e.RowIndex).Cells(0).ErrorText = ""
                    End If
                End If
            Next
        Catch
            ' Any exception is logged under this method's name and is not passed on to the grid.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".dgvDBList_CellValidating", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

#End Region

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' If there is no current row, this line throws, and the empty Catch ignores the click.
            If dgvDBList.CurrentRow.Index <> dgvDBList.NewRowIndex Then
                ' The cell is left first, so no edit of it goes on in the next row and no current cell stays on the deleted row.
                Dim deletedRow As DataRowView = CType(dgvDBList.CurrentRow.DataBoundItem, DataRowView)
                dgvDBList.CurrentCell = Nothing
                deletedRow.Delete()
            End If
        Catch
        End Try
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        ' This restores every row to its last accepted state, including rows that were deleted,
        ' because Delete only marks them.
        EmployeeData.EmployeeNotifier.dt.RejectChanges()
        dgvDBList.Refresh()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' EndEdit commits the open cell first, so its validation error is present before the scan
        ' below.
        dgvDBList.EndEdit()
        Me.Validate()

        Dim row As DataGridViewRow
        For Each row In dgvDBList.Rows
            ' Only first-column errors block a save, and the first faulty row is selected.
            If row.Cells(0).ErrorText.Length > 0 Then
                row.Selected = True
                MessageBox.Show("Phát hiện dữ liệu nhập sai", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        Try
            ' Update writes the added, modified and deleted rows. AcceptChanges then clears their
            ' states, so Undo cannot go back past this save. If Update fails, the changes stay
            ' pending and the error is logged.
            EmployeeData.EmployeeNotifier.da.Update(EmployeeData.EmployeeNotifier.dt)
            EmployeeData.EmployeeNotifier.dt.AcceptChanges()
            dgvDBList.Refresh()
            DatabaseHelper.InsertRecord("Danh mục nhân viên - Lưu lại")
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Both resizing and scrolling repaint the form, so the custom header painting is redrawn.
    ''' </summary>
    Private Sub frmEmployee_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd, dgvDBList.Scroll
        Refresh()
    End Sub

    Private Sub dgvDBList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".dgvDBList_DataError", MessageBoxIcon.Exclamation, True)
        ' Setting Cancel after logging keeps the rejected value from being committed to the bound
        ' table.
        e.Cancel = True
    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WarehouseHelpers.ExportGridToExcel(dgvDBList, "Danh mục nhân viên", 1)
    End Sub

End Class
End Namespace
