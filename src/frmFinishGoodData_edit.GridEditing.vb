' Edits the voucher content grid: it moves rows up, deletes rows, shows material descriptions in
' place of IDs, surfaces data errors and seeds new rows. When a sparePartID cell enters edit mode,
' OnEditingControlShowing copies the stock table into _materialTable, binds it to the
' dgvMaterialList popup through _materialBindingSource, positions that popup next to the cell, and
' attaches FilterMaterials to the editor. On each keystroke FilterMaterials then rescores every
' copied row, and the binding source's sort brings the best match to the top. CellEditor is the
' state these handlers share; it is replaced each time editing starts.
Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the grid's current text editing control so that FilterMaterials can read the typed
    ''' text; it is reassigned at the start of each edit session.
    ''' </summary>
    Private WithEvents CellEditor As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Moves a row by swapping the values of each listed column with the row above, not by moving
    ''' the row itself, so columns left out here (such as strStockVoucherID or boolIsLocked) stay
    ''' where they were. On the top row it only beeps.
    ''' </summary>
    Private Sub MoveRowUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' With no current row this throws, and the outer Catch logs it.
            If dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            End If
            ' Pending cell edits are committed before any values move, and AcceptChanges marks
            ' every row of _contentTable unchanged, so the swap's writes become the only pending
            ' changes.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _contentTable.AcceptChanges()
            Me.btnFindMaterialID.Visible = False
            Me.dgvMaterialList.Visible = False

            ' Example: with the cursor on row 3, pI is 2, and after the swaps row 2 holds the
            ' values that were in row 3.
            Dim crIndex As Integer = dgvVoucherContent.CurrentRow.Index
            Dim pI As Integer = crIndex - 1

            ' Each block is a three-step swap through StoreValue; a new grid column that should
            ' travel with its row needs its own block here.
            Dim StoreValue As Object
            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("sparePartID").Value
            dgvVoucherContent.Rows(crIndex).Cells("sparePartID").Value = dgvVoucherContent.Rows(pI).Cells("sparePartID").Value
            dgvVoucherContent.Rows(pI).Cells("sparePartID").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strMaterialName").Value
            dgvVoucherContent.Rows(crIndex).Cells("strMaterialName").Value = dgvVoucherContent.Rows(pI).Cells("strMaterialName").Value
            dgvVoucherContent.Rows(pI).Cells("strMaterialName").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strClassifyID").Value
            dgvVoucherContent.Rows(crIndex).Cells("strClassifyID").Value = dgvVoucherContent.Rows(pI).Cells("strClassifyID").Value
            dgvVoucherContent.Rows(pI).Cells("strClassifyID").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strUnit").Value
            dgvVoucherContent.Rows(crIndex).Cells("strUnit").Value = dgvVoucherContent.Rows(pI).Cells("strUnit").Value
            dgvVoucherContent.Rows(pI).Cells("strUnit").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strLotID").Value
            dgvVoucherContent.Rows(crIndex).Cells("strLotID").Value = dgvVoucherContent.Rows(pI).Cells("strLotID").Value
            dgvVoucherContent.Rows(pI).Cells("strLotID").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("dtmManufacturingDate").Value
            dgvVoucherContent.Rows(crIndex).Cells("dtmManufacturingDate").Value = dgvVoucherContent.Rows(pI).Cells("dtmManufacturingDate").Value
            dgvVoucherContent.Rows(pI).Cells("dtmManufacturingDate").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strProviderID").Value
            dgvVoucherContent.Rows(crIndex).Cells("strProviderID").Value = dgvVoucherContent.Rows(pI).Cells("strProviderID").Value
            dgvVoucherContent.Rows(pI).Cells("strProviderID").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strShelfID").Value
            dgvVoucherContent.Rows(crIndex).Cells("strShelfID").Value = dgvVoucherContent.Rows(pI).Cells("strShelfID").Value
            dgvVoucherContent.Rows(pI).Cells("strShelfID").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strShelfName").Value
            dgvVoucherContent.Rows(crIndex).Cells("strShelfName").Value = dgvVoucherContent.Rows(pI).Cells("strShelfName").Value
            dgvVoucherContent.Rows(pI).Cells("strShelfName").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strWareHouseID").Value
            dgvVoucherContent.Rows(crIndex).Cells("strWareHouseID").Value = dgvVoucherContent.Rows(pI).Cells("strWareHouseID").Value
            dgvVoucherContent.Rows(pI).Cells("strWareHouseID").Value = StoreValue

            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strWareHouseName").Value
            dgvVoucherContent.Rows(crIndex).Cells("strWareHouseName").Value = dgvVoucherContent.Rows(pI).Cells("strWareHouseName").Value
            dgvVoucherContent.Rows(pI).Cells("strWareHouseName").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("qty").Value
            dgvVoucherContent.Rows(crIndex).Cells("qty").Value = dgvVoucherContent.Rows(pI).Cells("qty").Value
            dgvVoucherContent.Rows(pI).Cells("qty").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("dbConvertedQuantity").Value
            dgvVoucherContent.Rows(crIndex).Cells("dbConvertedQuantity").Value = dgvVoucherContent.Rows(pI).Cells("dbConvertedQuantity").Value
            dgvVoucherContent.Rows(pI).Cells("dbConvertedQuantity").Value = StoreValue


            StoreValue = dgvVoucherContent.Rows(crIndex).Cells("strDescription").Value
            dgvVoucherContent.Rows(crIndex).Cells("strDescription").Value = dgvVoucherContent.Rows(pI).Cells("strDescription").Value
            dgvVoucherContent.Rows(pI).Cells("strDescription").Value = StoreValue

            ' Moves the cursor to the row above so it follows the moved values; a failure here is
            ' ignored and leaves the values swapped.
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(pI).Cells("sparePartID")
            Catch

            End Try

        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Error at 'MoveRowUp'", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' The new-row placeholder is skipped. A row with an empty sparePartID and a zero qty is
    ''' deleted without asking; any other row needs a Yes. Any exception is swallowed without
    ''' logging.
    ''' </summary>
    Private Sub DeleteCurrentRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then GoTo Skip
            ' Because this uses And rather than AndAlso, both cells are read every time.
            If DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells("sparePartID").Value) = "" And DataHelpers.ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells("qty").Value) = 0 Then GoTo RemoveRow

            If MessageBox.Show("Can you identify that you would like to remove this material from the voucher?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
RemoveRow:
            ' Deleting through the bound DataRowView changes _contentTable; the grid row goes away
            ' through the binding.
            CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
Skip:
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Only e.Value is replaced, so a sparePartID cell displays the full description while the
    ''' stored ID stays the same. An empty ID is shown as it is, and an ID with no description shows
    ''' "???". This runs on every repaint of such a cell.
    ''' </summary>
    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "sparePartID" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strMaterialID As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("sparePartID").Value)
                If strMaterialID = "" Then
                    Exit Sub
                Else
                    Dim strMaterialName As String = WarehouseData.InventoryData.GetFullDescription(strMaterialID)
                    If strMaterialName.Length = 0 Then
                        strMaterialName = "???"
                    End If
                    e.Value = strMaterialName
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Every cell paint is passed on to the shared helper, which decides what to draw.
    ''' </summary>
    Private Sub PaintCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog; the exception
    ''' message appears as the row's error text instead.
    ''' </summary>
    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Error text is cleared when the row is left, so it shows only while the row is current.
    ''' </summary>
    Private Sub ClearRowError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub
    ''' <summary>
    ''' Fills each new row with the voucher ID from the form's text box and sets boolIsLocked to the
    ''' string "False".
    ''' </summary>
    Private Sub SetDefaultRowValues(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells("strStockVoucherID").Value = strStockVoucherID.Text
            e.Row.Cells("boolIsLocked").Value = "False"
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Error at 'dgvVoucherContent_DefaultValueNeeded'", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    'Đoạn mã này dùng để bắt sự kiện khi thay đổi văn bản trong data griview view. Tìm kiếm mã hàng hóa
    Private Sub OnEditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            ' Only text editing controls are handled; for other editor types the popup and the
            ' handlers stay as they were.
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = CType(sender, DataGridView)
                CellEditor = New DataGridViewTextBoxEditingControl()
                CellEditor = CType(e.Control, DataGridViewTextBoxEditingControl)
                ' The grid reuses one editing control for many cells, so both handlers are removed
                ' first; otherwise each edit would attach them again and every keystroke would
                ' fire them once per earlier edit. Only the sparePartID column gets them back.
                RemoveHandler CellEditor.TextChanged, AddressOf FilterMaterials
                RemoveHandler CellEditor.KeyDown, AddressOf HandleEditorKeyDown
                If dgv.CurrentCell.OwningColumn.Name = "sparePartID" Then
                    AddHandler CellEditor.TextChanged, AddressOf FilterMaterials
                    AddHandler CellEditor.KeyDown, AddressOf HandleEditorKeyDown
                    ' The popup works on a copy, so the scores written into UnsignedSearchString
                    ' while filtering never reach WarehouseData.InventoryData.StockTable. Its score
                    ' column is numeric, so the best match sorts first.
                    _materialTable = WarehouseData.InventoryData.StockTable.Copy
                    ' Removing and re-adding the column leaves every row's score as DBNull until
                    ' FilterMaterials fills it in.
                    _materialTable.Columns.Remove("UnsignedSearchString")
                    _materialTable.Columns.Add("UnsignedSearchString", GetType(Double))
                    _materialBindingSource.DataSource = _materialTable
                    dgvMaterialList.DataSource = _materialBindingSource
                    ' Rows are sorted by highest score first, with ties ordered by ID. Example:
                    ' scores 0.8, 0.8 and 0.5 list the two 0.8 rows by ascending ID, then the 0.5
                    ' row.
                    _materialBindingSource.Sort = "UnsignedSearchString DESC, strMaterialID ASC"

                    ' The cell's Left is relative to the grid, so the grid's own Left is added to
                    ' place the popup in the grid's container. Its width is fixed at 600.
                    dgvMaterialList.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    dgvMaterialList.Width = 600

                    Dim iTop As Integer
                    ' If the cell's top is in the upper 60% of the grid, the popup opens below the
                    ' cell at 200 high; otherwise it opens above, 150 high, ending at the cell's
                    ' top. Example: for a grid 500 high the limit is 300, so a cell at 120 gets
                    ' the popup below and a cell at 350 gets it above.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        iTop = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                        dgvMaterialList.Top = iTop
                        dgvMaterialList.Height = 200
                    Else
                        iTop = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                        dgvMaterialList.Top = iTop
                        dgvMaterialList.Height = 150
                    End If
                    ' Styling runs after binding, so the popup's columns already exist when they
                    ' are formatted.
                    AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    ' The lookup list belongs only to the sparePartID column, so it is hidden
                    ' for any other column.
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Error at 'DataGridView1_EditingControlShowingInCOMLUMN'", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ' Bắt sự kiện khi văn bản trong TextBox của DataGridView thay đổi
    Private Sub FilterMaterials(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Rescores every row of _materialTable against the editor text, so the sorted binding
        ' source brings the best match to row 0. Nothing happens while the popup is hidden.
        Dim NewString As String = CellEditor.Text
        Dim row As DataRow
        Try
            If Not dgvMaterialList.Visible Then Exit Sub
            ' Text with multi-byte characters is compared against each row's ID, name and classify
            ' joined together. Other text is compared against the stock table's
            ' UnsignedSearchString column.
            If Global.Text.StringHelper.HasMultiByteChars(NewString) = True Then
                Dim SearchString As String = ""
                For Each row In _materialTable.Rows
                    SearchString = DataHelpers.ConversionUtilities.ToStringOrEmpty(row("strMaterialID")) + DataHelpers.ConversionUtilities.ToStringOrEmpty(row("strMaterialName")) + DataHelpers.ConversionUtilities.ToStringOrEmpty(row("strClassify"))
                    row("UnsignedSearchString") = Global.Text.StringHelper.ComputeSimilarity(SearchString, NewString)
                    row.AcceptChanges()
                Next
            Else
                ' The ASCII path pairs rows by index, which relies on _materialTable having the
                ' same row count and order as StockTable. That holds for the copy taken at the
                ' start of the edit; an index past the end, or a DBNull passed to CStr, throws and
                ' the pass is logged.
                Dim sourceRows As DataRowCollection = WarehouseData.InventoryData.StockTable.Rows
                For i As Integer = 0 To _materialTable.Rows.Count - 1
                    row = _materialTable.Rows(i)
                    row("UnsignedSearchString") = Global.Text.StringHelper.ComputeSimilarity(CStr(sourceRows(i)("UnsignedSearchString")), NewString)
                    row.AcceptChanges()
                Next
            End If

            ' After rescoring, the top-scored row is selected and made current as the default
            ' pick. An empty list throws here and is logged.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells("strMaterialID")
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Error at 'mdgvTextBox_TextChanged'", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


End Class
End Namespace
