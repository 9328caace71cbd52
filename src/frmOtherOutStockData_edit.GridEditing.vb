' Handles the line grid of the voucher edit form: moving a line up, deleting a line, showing notes
' text, showing row errors, filling in new rows, and a material lookup list that appears while the
' MaterialID cell is edited. ShowMaterialPicker stores the grid's text editor in EditingTextBox2.
' While a MaterialID cell is being edited, it attaches FilterMaterials to that editor and binds
' dgvMaterialList to a copy of the stock table, sorted by InputByNoSign in descending order. On
' each keystroke, FilterMaterials writes a similarity score into InputByNoSign for every material
' row, so the best matches sort to the top. MaterialTable, MaterialBindingSource and
' dgvMaterialList are the state these two methods share.
Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the editing control of the cell being edited, reassigned each time
    ''' EditingControlShowing fires. The grid reuses one editing control across cells, so its
    ''' handlers must be removed before they are added again.
    ''' </summary>
    Private WithEvents EditingTextBox2 As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Moves a line up by exchanging its values with the line above, then makes the upper line
    ''' current. Each click therefore moves the same line one step further. For example, with row 3
    ''' selected, rows 3 and 2 exchange values and row 2 becomes current.
    ''' </summary>
    Private Sub MoveRowUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            Dim intSelectedRowIndex As Integer
            Dim intPreviousrowIndex As Integer

            ' Row 0 has no line above it. If there is no current row, this line throws and the
            ' outer Catch logs the error.
            If dgvVoucherContent.CurrentRow.Index = 0 Then     'Top Rows so exit it
                Beep()
                Exit Sub
            End If

            ' Commits any value still in the cell editor and validates the form before the swap,
            ' so the value being typed moves with its line. AcceptChanges then marks every row in
            ' _voucherTable as unchanged before the cells are rewritten.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()

            ' Hides the lookup list and its button so they do not stay over a cell whose line has
            ' just moved.
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
            intSelectedRowIndex = dgvVoucherContent.CurrentRow.Index
            intPreviousrowIndex = intSelectedRowIndex - 1

            ' Lines move by swapping cell values column by column, not by moving the row. Columns
            ' not listed here, such as StockVoucherID and vat, stay at their position. A
            ' new column that should travel with the line needs its own swap.
            Dim strTemp As Object
            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("MaterialID").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("MaterialID").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("MaterialID").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("MaterialID").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("M_ID").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("M_ID").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("M_ID").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("M_ID").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("M_Desc").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("M_Desc").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("M_Desc").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("M_Desc").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("UnitID").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("UnitID").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("UnitID").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("UnitID").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Unit_Name").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Unit_Name").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Unit_Name").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Unit_Name").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Unit_Exchange").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Unit_Exchange").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Unit_Exchange").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Unit_Exchange").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Dkl1").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Dkl1").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Dkl1").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Dkl1").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Tt").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Tt").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Tt").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Tt").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Dml").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("QT_Dml").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Dml").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("QT_Dml").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_import").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_import").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_import").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_import").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_input").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_input").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_input").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_input").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("ImportPrice").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("ImportPrice").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("ImportPrice").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("ImportPrice").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_export").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Cur_export").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_export").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Cur_export").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("ExportPrice").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("ExportPrice").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("ExportPrice").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("ExportPrice").Value = strTemp

            strTemp = dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Notes").Value
            dgvVoucherContent.Rows(intSelectedRowIndex).Cells("Notes").Value = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Notes").Value
            dgvVoucherContent.Rows(intPreviousrowIndex).Cells("Notes").Value = strTemp


            ' If making the upper line current fails, the error is ignored, so a swap that already
            ' finished is not logged as a failure.
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(intPreviousrowIndex).Cells("MaterialID")
            Catch
            End Try

        Catch
            ' Any other error is logged together with the form name and a message from the string
            ' table.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(642448), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current line. The grid's placeholder new row is skipped because it has no bound
    ''' DataRowView behind it.
    ''' </summary>
    Private Sub DeleteCurrentRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                ' Asks for confirmation only when the line has a MaterialID or a nonzero QT_Dml. A
                ' line with an empty MaterialID and a QT_Dml of 0 is deleted without asking.
                If (DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells("MaterialID").Value) <> "" Or DataHelpers.ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells("QT_Dml").Value) <> 0) Then

                    If MessageBox.Show("Dữ liệu tại dòng chọn xóa chưa đủ. Vẫn muốn xóa dòng này ?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
                ' Deletes through the DataRowView so that the change reaches the underlying
                ' DataRow in the bound table. Errors in this method are ignored without logging.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The NotesShow column displays text that GetFullDescription derives from the Notes cell of
    ''' the same row. Only the displayed value changes; the Notes value itself is never modified.
    ''' </summary>
    Private Sub FormatCellValue(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If (dgvVoucherContent.Columns(e.ColumnIndex).Name = "NotesShow") And (e.RowIndex <> dgvVoucherContent.NewRowIndex) Then
                Dim strNotes As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("Notes").Value)
                ' When Notes is empty, the cell keeps its own value. When a non-empty note yields
                ' an empty description, the cell shows "...".
                If strNotes = "" Then Exit Sub
                Dim strDescription As String = WarehouseData.InventoryData.GetFullDescription(strNotes)
                If strDescription.Length = 0 Then strDescription = "..."
                e.Value = strDescription
            End If
        Catch
        End Try
    End Sub

    Private Sub PaintCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' Header and cell painting is delegated entirely to the shared helper.
        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub


    ''' <summary>
    ''' Shows the exception message as an error on the row instead of raising the exception, and
    ''' sets Cancel on the failed operation.
    ''' </summary>
    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    Private Sub ClearRowError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        ' Clears the error when the user leaves the row, so the message shows only until the user
        ' moves to another line.
        dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub


    ''' <summary>
    ''' Fills each new line with the voucher ID from strStockVoucherID and an empty vat, so every
    ''' new line belongs to the voucher being edited.
    ''' </summary>
    Private Sub SetDefaultRowValues(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells("StockVoucherID").Value = strStockVoucherID.Text
            e.Row.Cells("vat").Value = ""
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(642722), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


    Private Sub ShowMaterialPicker(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            ' Only text editors are handled. Editors of any other type are left unchanged.
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = CType(sender, DataGridView)

                EditingTextBox2 = New DataGridViewTextBoxEditingControl
                EditingTextBox2 = CType(e.Control, DataGridViewTextBoxEditingControl)
                ' Removes the previous handlers before deciding. Without this, handlers would pile
                ' up on the reused editor and keep filtering while other columns are edited.
                RemoveHandler EditingTextBox2.TextChanged, AddressOf FilterMaterials
                RemoveHandler EditingTextBox2.KeyDown, AddressOf HandleEditorKeyDown

                If dgv.CurrentCell.OwningColumn.Name = "MaterialID" Then
                    AddHandler EditingTextBox2.TextChanged, AddressOf FilterMaterials
                    AddHandler EditingTextBox2.KeyDown, AddressOf HandleEditorKeyDown
                    ' Works on a copy of the stock table, so the scores written into InputByNoSign
                    ' do not change the shared table.
                    MaterialTable = WarehouseData.InventoryData.StockTable.Copy

                    MaterialBindingSource.DataSource = MaterialTable
                    dgvMaterialList.DataSource = MaterialBindingSource
                    ' Sorts by score in descending order so the closest match comes first. Ties
                    ' are ordered by MaterialID.
                    MaterialBindingSource.Sort = "InputByNoSign Desc, MaterialID Asc"

                    'Set up MaterialID Find
                    dgvMaterialList.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left


                    dgvMaterialList.Width = 600
                    ' Places the list below the cell, 200 pixels tall, when the cell's top is in
                    ' the upper 60% of the grid. Otherwise the list is placed 150 pixels tall and
                    ' ends at the cell's top. For example, with a grid height of 400 the threshold
                    ' is 240: a cell top of 100 puts the list below the row, while a cell top of
                    ' 300 puts its top at 300 + dgv.Top - 150.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                        dgvMaterialList.Height = 200
                    Else
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                        dgvMaterialList.Height = 150
                    End If

                    Call AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    ' Editing any column other than MaterialID hides the lookup list.
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(642888), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rescores every material row against the editor's text. The sorted binding source then
    ''' reorders the list so the best score comes first.
    ''' </summary>
    Private Sub FilterMaterials(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strTextInput As String = EditingTextBox2.Text
        Try
            ' Nothing is scored while the list is hidden.
            If dgvMaterialList.Visible = False Then
                Exit Sub
            End If

            ' Text containing multibyte characters is compared against MaterialID, M_Desc and
            ' MaterialGroupID joined together. Other text is compared against MaterialID alone.
            If Global.Text.StringHelper.HasMultiByteChars(strTextInput) = True Then
                Dim strCompare As String = ""
                For Each row As DataRow In MaterialTable.Rows
                    strCompare = DataHelpers.ConversionUtilities.ToStringOrEmpty(row("MaterialID")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(row("M_Desc")) & DataHelpers.ConversionUtilities.ToStringOrEmpty(row("MaterialGroupID"))
                    row("InputByNoSign") = Global.Text.StringHelper.ComputeSimilarity(strCompare, strTextInput)
                    ' Accepts each score change at once so that scoring does not leave rows marked
                    ' as modified in MaterialTable.
                    row.AcceptChanges()
                Next
            Else
                For Each row As DataRow In MaterialTable.Rows
                    row("InputByNoSign") = Global.Text.StringHelper.ComputeSimilarity(CStr(row("MaterialID")), strTextInput)
                    row.AcceptChanges()
                Next
            End If

            ' Selects the first row, which now holds the best match. If the list is empty, Rows(0)
            ' throws and the Catch logs the error.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells("M_ID")
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(643214), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
End Class
End Namespace
