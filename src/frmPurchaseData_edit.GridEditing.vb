' Handles the purchase-voucher line grid: it deletes lines after confirmation, shows each line's
' material description, reports data errors per row, fills defaults for new lines, and shows a
' pop-up material list for the material text column. When an edit starts in that column,
' EditingControlShowing stores the editing text box in EditingTextBox, copies the stock table into
' _materialTable, binds it to dgvMaterialList through _materialBindingSource, and attaches
' FilterMaterials to the box. Each keystroke then re-scores the copied rows, and the binding
' source's sort brings the best matches to the top. CellLeave detaches the handlers, and CellEnter
' hides the list, sets the IME mode and places the find button.
Imports System.ComponentModel
Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text box of the cell now being edited. It is set only in EditingControlShowing, and
    ''' FilterMaterials and DetachFilterHandlers read it, so those methods rely on an edit having
    ''' started first.
    ''' </summary>
    Dim WithEvents EditingTextBox As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Deletes the current line unless it is the new-row placeholder. Any exception, such as having
    ''' no current row, is ignored.
    ''' </summary>
    Private Sub DeleteRowClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                ' A line with an empty material ID and a zero quantity is deleted without a
                ' prompt. For example, ID "" with quantity 0 is deleted at once, while ID "" with
                ' quantity 5 asks first.
                If DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Value) = "" And DataHelpers.ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(my_dgvPurchaseData_Edit_ColumnIndex.dblMnyMaterialNum).Value) = 0 Then
                Else
                    If MessageBox.Show("Bạn thật sự muốn xóa?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If

                ' Deleting through the DataRowView marks the underlying DataRow as deleted in the
                ' bound table.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the displayed text of the material text column to the full description looked
    ''' up by material ID. The stored cell value is not changed, and the new row and rows with an
    ''' empty ID keep their normal display.
    ''' </summary>
    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = my_dgvPurchaseData_Edit_ColumnIndex.strMaterialText And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strMaterialID As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Value)
                If strMaterialID = "" Then
                    Exit Sub
                Else
                    Dim strMaterialName As String = WarehouseData.InventoryData.GetFullDescription(strMaterialID)
                    ' An empty lookup result shows a placeholder, so a line whose ID has no
                    ' description is still visibly marked.
                    If strMaterialName.Length = 0 Then
                        strMaterialName = "< null >"
                    End If
                    e.Value = strMaterialName
                End If
            End If

        Catch
        End Try
    End Sub

    Private Sub PaintCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' The exception message becomes the row's error text. Setting Cancel to True cancels the
    ''' failed data operation instead of letting the grid raise its default error.
    ''' </summary>
    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows.Item(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    Private Sub ClearRowError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        ' Error text set by HandleDataError lasts only until the user leaves that row.
        dgvVoucherContent.Rows.Item(e.RowIndex).ErrorText = ""
    End Sub

    Private Sub InitializeNewRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            ' Each new line takes the voucher ID from the header text box, so it belongs to the
            ' voucher being edited. It also gets the initial timestamp constant.
            e.Row.Cells(my_dgvPurchaseData_Edit_ColumnIndex.strStockVoucherID).Value = strStockVoucherID.Text
            e.Row.Cells(my_dgvPurchaseData_Edit_ColumnIndex.strInputTimeStamp).Value = NATIVE_INITIAL_TIMESTAMP

        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " DefaultValuesNeeded", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up or hides the material pop-up each time a cell editor appears. The grid reuses its
    ''' editing control between cells, which is why handlers must be managed here.
    ''' </summary>
    Private Sub EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = CType(sender, DataGridView)
                EditingTextBox = New DataGridViewTextBoxEditingControl
                EditingTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)

                ' Removing before adding keeps a reused editing box from collecting duplicate
                ' subscriptions, which would make each keystroke run the filter more than once.
                RemoveHandler EditingTextBox.TextChanged, AddressOf FilterMaterials
                RemoveHandler EditingTextBox.KeyDown, AddressOf VoucherContentKeyDown

                If dgv.CurrentCell.OwningColumn.Name = my_dgvPurchaseData_Edit_ColumnIndex.strMaterialText Then
                    AddHandler EditingTextBox.TextChanged, AddressOf FilterMaterials
                    AddHandler EditingTextBox.KeyDown, AddressOf VoucherContentKeyDown
                    ' The scores written by FilterMaterials go into this copy, not into the shared
                    ' stock table.
                    _materialTable = WarehouseData.InventoryData.StockTable.Copy

                    _materialBindingSource.DataSource = _materialTable
                    dgvMaterialList.DataSource = _materialBindingSource
                    ' With ResultIndex descending first and the name as the tie-breaker, row 0 is
                    ' always the best match. FilterMaterials depends on this order.
                    _materialBindingSource.Sort = "ResultIndex DESC, strMaterialName"

                    ' Cell rectangles are relative to the grid, so adding the grid's Left converts
                    ' them to form coordinates.
                    dgvMaterialList.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    dgvMaterialList.Width = 600

                    ' If the grid is 500 pixels high, the threshold is 300. A cell with top 120
                    ' puts a 200-pixel list below the row, while a cell with top 350 puts a
                    ' 150-pixel list ending at the cell's top.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                        dgvMaterialList.Height = 200
                    Else
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                        dgvMaterialList.Height = 150
                    End If

                    AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)


                Else
                    ' Text cells in any other column hide the pop-up.
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " EditingControlShowing", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Scores each row of the copied table against the typed text and stores the score in
    ''' ResultIndex, so the sorted binding source reorders the list. It does nothing while the list
    ''' is hidden.
    ''' </summary>
    Private Sub FilterMaterials(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strFind As String
        strFind = EditingTextBox.Text

        Dim item As DataRow
        Try
            If dgvMaterialList.Visible = False Then
                Exit Sub
            Else
                ' Text with multibyte characters is compared against the ID, name and search word
                ' joined together. Other text is compared only against the search word.
                If Global.Text.StringHelper.HasMultiByteChars(strFind) = True Then
                    Dim strName As String = ""
                    For Each item In _materialTable.Rows
                        strName = DataHelpers.ConversionUtilities.ToStringOrEmpty(item.Item("strMaterialID")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(item.Item("strMaterialName")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(item.Item("strMaterialName_SearchWord"))
                        item.Item("ResultIndex") = Global.Text.StringHelper.ComputeSimilarity(strName, strFind)
                        ' AcceptChanges keeps each scored row in the Unchanged state, so the copy
                        ' never holds pending edits.
                        item.AcceptChanges()
                    Next
                Else
                    For Each item In _materialTable.Rows
                        item.Item("ResultIndex") = Global.Text.StringHelper.ComputeSimilarity(CStr(item.Item("strMaterialName_SearchWord")), strFind)
                        item.AcceptChanges()
                    Next
                End If
                ' After the re-sort, row 0 holds the highest score. An empty list throws here, and
                ' the catch logs it.
                dgvMaterialList.Rows(0).Selected = True
                dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells("strMaterialID")
            End If
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " filter", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every cell entry. It hides the pop-up outside the material text column or on an
    ''' empty cell, then sets the IME mode by column: NoControl for text columns and Disable for
    ''' numeric ones.
    ''' </summary>
    Private Sub UpdateButtonPosition(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            If e.ColumnIndex <> dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialText).Index Then dgvMaterialList.Visible = False
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                dgvMaterialList.Visible = False
            End If

            Try
                If e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialText).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblMaterialPrice).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblMnyMaterialNum).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblTaxPercent).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblMnyMaterialNum_Deduct).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblMaterialPrice_Deduct).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.dblMaterialPriceChangeReason).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strStockVoucherID).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialNote).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl

                End If

                If e.ColumnIndex = dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Index Then
                    btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                    ' Right-aligns the button inside the material ID cell: cell left plus grid
                    ' left plus column width, minus the button width and one pixel.
                    btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Width - btnFindMaterialID.Width - 1
                    btnFindMaterialID.Visible = True
                Else
                    btnFindMaterialID.Visible = False
                End If

            Catch
                ' If positioning fails, the button is hidden rather than left in the wrong place.
                ' The outer catch hides the list in the same way.
                btnFindMaterialID.Visible = False
            End Try

        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Stops filtering once the user leaves the cell, so typing in other columns never re-scores
    ''' the list. Exceptions from these removals are ignored.
    ''' </summary>
    Private Sub DetachFilterHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler EditingTextBox.TextChanged, AddressOf FilterMaterials
            RemoveHandler EditingTextBox.KeyDown, AddressOf VoucherContentKeyDown
        Catch
        End Try
    End Sub

    Private Sub CommitNewRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            ' Applies only when focus leaves the grid from the new row's material ID cell. EndEdit
            ' commits the pending value, and AcceptChanges then marks every row of
            ' _voucherLineTable as Unchanged.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex AndAlso dgvVoucherContent.Columns(my_dgvPurchaseData_Edit_ColumnIndex.strMaterialID).Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                dgvVoucherContent.EndEdit()
                _voucherLineTable.AcceptChanges()
            End If
        Catch
        End Try
    End Sub
End Class
End Namespace
