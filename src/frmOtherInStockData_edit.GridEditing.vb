' Handles row editing in the voucher content grid of this form: moving a row up, deleting with
' confirmation, display text for descriptions, per-row error text and defaults for new rows. When
' a MaterialID cell enters edit mode, a copy of the stock table is bound to the popup grid
' dgvMaterialList and placed next to the cell. Each change to the typed text then rescores every
' row of that copy by similarity, so the best match sorts to the top and is selected. The shared
' field _gridTextBoxEditor links the two steps, so FilterMaterialList relies on
' OnEditingControlShowing having stored the editor first. Most handlers catch their own errors;
' some log them through ActivityLogger and others discard them.
Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the text editing control of the cell being edited, so FilterMaterialList can read the
    ''' typed text from it. It is reassigned each time a text cell enters edit mode.
    ''' </summary>
    Private WithEvents _gridTextBoxEditor As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Moves the current row up by exchanging cell values with the row above it. The rows
    ''' themselves keep their positions in the grid.
    ''' </summary>
    Private Sub MoveRowUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' The first row has nothing above it, so the handler beeps and does nothing. If there
            ' is no current row, this line throws and the outer Catch logs the error.
            If dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            End If
            ' Commits any open cell edit and validates the form before the swap, so a half-typed
            ' value is included in the exchange. AcceptChanges then marks every row of
            ' _voucherTable as unchanged.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()
            ' The material popup belongs to the cell that was being edited, so it is hidden before
            ' the rows change.
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
            Dim intCurrentRow As Integer = dgvVoucherContent.CurrentRow.Index
            Dim intPreviousRow As Integer = intCurrentRow - 1
            ' Each group of three lines exchanges one value through objTemp: keep the current
            ' row's cell, copy the cell from the row above into it, then write the kept value into
            ' the row above.
            Dim objTemp As Object = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(612882)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(612920)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(612958)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(612996)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613034)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613066)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613098)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613130)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613162)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613190)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613218)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613246)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613274)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613304)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613334)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613364)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613394)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613422)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613450)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613478)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613506)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613532)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613558)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613584)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613610)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613650)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613690)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613730)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613770)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613806)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613842)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613878)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613914)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(613938)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613962)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(613986)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614010)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614044)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614078)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614112)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614146)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614176)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614206)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614236)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614266)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614286)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614306)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614326)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614346)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614368)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614390)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614412)).Value = objTemp
            objTemp = dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614434)).Value
            dgvVoucherContent.Rows(intCurrentRow).Cells(StringResources.StringTable.GetString(614450)).Value = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614466)).Value
            dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614482)).Value = objTemp
            ' Moves the focus to the row that now holds the moved values, so pressing the button
            ' again keeps moving the same data up. A failure to set the cell is ignored, and the
            ' swap that has already happened stays in place.
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(intPreviousRow).Cells(StringResources.StringTable.GetString(614498))
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Logs any other failure with the form name appended, so the log entry shows which
            ' form raised it.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(614528), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row through its bound DataRowView. The placeholder row for new entries
    ''' is skipped because it has no bound row to delete.
    ''' </summary>
    Private Sub ConfirmRemoveRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                ' Asks for confirmation only when the row holds data, meaning the first checked
                ' cell is non-empty or the second converts to a non-zero number. For example, a
                ' row with an empty text cell and a value of 0 is deleted without a prompt, and
                ' answering No keeps the row.
                If (DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(614564)).Value) <> "" Or DataHelpers.ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(614594)).Value) <> 0) AndAlso MessageBox.Show(StringResources.StringTable.GetString(614620), AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                ' Deleting through the DataRowView changes the underlying table, and the grid
                ' drops the row through its binding. Any error here is swallowed silently.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the shown value of one column with a description looked up from a key held in
    ''' another cell of the same row. The stored cell value is not changed.
    ''' </summary>
    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' The new-row placeholder is skipped because it has no key yet.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = StringResources.StringTable.GetString(614636) And Not (e.RowIndex = dgvVoucherContent.NewRowIndex) Then
                Dim strKey As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(614670)).Value)
                ' With no key, the cell keeps its own formatted value.
                If strKey = "" Then Exit Sub
                Dim strDisplay As String = WarehouseData.InventoryData.GetFullDescription(strKey)
                ' An empty lookup result is replaced with a fixed fallback text, so a key with no
                ' description never shows as a blank cell.
                If strDisplay.Length = 0 Then
                    strDisplay = StringResources.StringTable.GetString(614700)
                End If
                e.Value = strDisplay
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cell painting, including grouped headers, is handed to a shared helper, which receives the
    ''' original sender and event arguments.
    ''' </summary>
    Private Sub PaintCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Shows a conversion or validation error as the row's error text instead of the grid's default
    ''' error dialog. Setting Cancel keeps the grid from raising that error any further.
    ''' </summary>
    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the error text as soon as the user leaves the row, so the error mark only stays while
    ''' the row is current.
    ''' </summary>
    Private Sub ClearRowError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    ''' <summary>
    ''' Fills a newly started row with the voucher ID from the strStockVoucherID text box and a
    ''' fixed value, so each new line belongs to the voucher being edited.
    ''' </summary>
    Private Sub SetNewRowDefaults(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells(StringResources.StringTable.GetString(614716)).Value = strStockVoucherID.Text
            e.Row.Cells(StringResources.StringTable.GetString(614754)).Value = StringResources.StringTable.GetString(614782)
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(614800), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a cell starts editing. Only text editing controls are handled, and only the
    ''' MaterialID column gets the search popup.
    ''' </summary>
    Private Sub OnEditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            Dim dgvOwner As DataGridView

            If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
                dgvOwner = CType(sender, DataGridView)

                _gridTextBoxEditor = New DataGridViewTextBoxEditingControl
                _gridTextBoxEditor = CType(e.Control, DataGridViewTextBoxEditingControl)
                ' The grid reuses the same editing control for different cells, so handlers are
                ' removed first. Without this, each new edit would attach another copy and
                ' FilterMaterialList would run several times for each key press.
                RemoveHandler _gridTextBoxEditor.TextChanged, AddressOf FilterMaterialList
                RemoveHandler _gridTextBoxEditor.KeyDown, AddressOf HandleEditingKeyDown
                ' Any other column gets no handlers, so typing there never rescores the list, and
                ' the popup is hidden.
                If dgvOwner.CurrentCell.OwningColumn.Name = "MaterialID" Then
                    AddHandler _gridTextBoxEditor.TextChanged, AddressOf FilterMaterialList
                    AddHandler _gridTextBoxEditor.KeyDown, AddressOf HandleEditingKeyDown
                    ' Scoring writes into the SearchField column, so a copy is used and the shared
                    ' stock table is left unchanged.
                    _materialListTable = WarehouseData.InventoryData.StockTable.Copy
                    _materialBindingSource.DataSource = _materialListTable
                    dgvMaterialList.DataSource = _materialBindingSource
                    ' Sorting on SearchField descending puts the highest similarity score first,
                    ' and MaterialName breaks ties alphabetically.
                    _materialBindingSource.Sort = "SearchField Desc, MaterialName Asc"
                    Dim dataGridviewOwner As DataGridView = dgvOwner
                    ' Cell rectangles are relative to the grid, so the grid's own Left and Top are
                    ' added to place the popup in the same coordinates as the grid.
                    dgvMaterialList.Left = dataGridviewOwner.GetCellDisplayRectangle(dgvOwner.CurrentCell.ColumnIndex, dgvOwner.CurrentCell.RowIndex, True).Left + dataGridviewOwner.Left
                    dgvMaterialList.Width = 600
                    ' If the cell's top is in the upper 60% of the grid, the list opens below the
                    ' row with a height of 200; otherwise it opens above it with a height of 150.
                    ' For example, with a grid 500 high the limit is 300: a cell at 120 gets the
                    ' list below, and a cell at 350 gets it above.
                    If dataGridviewOwner.GetCellDisplayRectangle(dgvOwner.CurrentCell.ColumnIndex, dgvOwner.CurrentCell.RowIndex, True).Top < (dgvVoucherContent.Height * 0.6) Then
                        dgvMaterialList.Top = dataGridviewOwner.GetCellDisplayRectangle(dgvOwner.CurrentCell.ColumnIndex, dgvOwner.CurrentCell.RowIndex, True).Top + dataGridviewOwner.Top + dataGridviewOwner.CurrentRow.Height
                        dgvMaterialList.Height = 200
                    Else
                        ' Setting the top 150 above the cell with a height of 150 makes the list
                        ' end exactly at the cell's top edge.
                        dgvMaterialList.Top = dataGridviewOwner.GetCellDisplayRectangle(dgvOwner.CurrentCell.ColumnIndex, dgvOwner.CurrentCell.RowIndex, True).Top + dataGridviewOwner.Top - 150
                        dgvMaterialList.Height = 150
                    End If

                    Call AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(614966), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


    ''' <summary>
    ''' Rescores every material row against the text typed so far, then selects the first row, which
    ''' the descending sort makes the best match.
    ''' </summary>
    Private Sub FilterMaterialList(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rowCurrent As DataRow
        Dim totalField As String
        Dim strSearchKey As String = _gridTextBoxEditor.Text

        Try
            ' Scoring only runs while the popup is shown, so typing with the list hidden costs
            ' nothing.
            If dgvMaterialList.Visible = False Then Exit Sub
            ' Text that contains multibyte characters, as judged by HasMultiByteChars, is compared
            ' against the ID, name and size joined together. Other text is compared against the
            ' MaterialID alone.
            If (Global.Text.StringHelper.HasMultiByteChars(strSearchKey)) Then
                totalField = ""
                For Each rowCurrent In _materialListTable.Rows
                    totalField = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowCurrent("MaterialID")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(rowCurrent("MaterialName")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(rowCurrent("Size"))
                    rowCurrent("SearchField") = Global.Text.StringHelper.ComputeSimilarity(totalField, strSearchKey)
                    ' Accepting each change keeps the copied table free of pending modifications,
                    ' since the scores are only used for sorting.
                    rowCurrent.AcceptChanges()
                Next
            Else
                For Each rowCurrent In _materialListTable.Rows
                    rowCurrent("SearchField") = Global.Text.StringHelper.ComputeSimilarity(CStr(rowCurrent("MaterialID")), strSearchKey)
                    rowCurrent.AcceptChanges()
                Next
            End If
            ' If the table has no rows, this line throws and the error is logged. In that case
            ' nothing is selected.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells("MaterialID")
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(615292), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

End Class
End Namespace
