' Edits the lines of a goods-transfer voucher in the dgvVoucherContent grid and offers a material
' lookup list while the user types. MoveRowUp commits pending edits and then swaps field values
' with the row above. RemoveCurrentRow deletes the bound record. The grid's formatting, painting,
' error and new-row events are also handled here. When a text editor opens in the column named by
' a string-table entry, ShowMaterialPicker places dgvMaterialList beside the cell, binds it to a
' private copy of the stock table, and hooks the editor's TextChanged to FilterMaterialList.
' FilterMaterialList then scores each stock row against the typed text.
Imports DataHelpers
Imports WarehouseData
Imports AppUtilities
Imports Text
Imports Diagnostics

Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits Form

    ''' <summary>
    ''' Holds the grid's current text editor so FilterMaterialList can read its text; WithEvents
    ''' allows handlers to be attached to and detached from it at run time.
    ''' </summary>
    Private WithEvents editingTextBox As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Moves the current line up one position by exchanging cell values with the row above, rather
    ''' than reordering the bound rows.
    ''' </summary>
    Private Sub MoveRowUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' Row 0 has no row above it, so the method only beeps and returns.
            If Me.dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            End If
            ' Ends any open edit, validates and accepts changes before the swap, so the values
            ' exchanged are the committed ones and not text still in the editor.
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()
            ' Hides the lookup button and list so the popup is not left pointing at a row whose
            ' contents are about to change.
            Me.btnFindMaterialID.Visible = False
            Me.dgvMaterialList.Visible = False
            Dim iTargetRowIndex As Integer
            Dim iUpTargetRow As Integer
            iTargetRowIndex = Me.dgvVoucherContent.CurrentRow.Index
            iUpTargetRow = iTargetRowIndex - 1
            ' Each of the following blocks uses iValue as a temporary to exchange one named
            ' column. Fifteen columns are exchanged; any column not named stays with its row
            ' position.
            Dim iValue As Object

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialID").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialID").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialID").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialID").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialGroupID").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialGroupID").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialGroupID").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialGroupID").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialName").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("MaterialName").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialName").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialName").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("ResidualQuantity").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("ResidualQuantity").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("ResidualQuantity").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("ResidualQuantity").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("ActualResidualQuantity").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("ActualResidualQuantity").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("ActualResidualQuantity").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("ActualResidualQuantity").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("Quantity").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("Quantity").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("Quantity").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("Quantity").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("Notes").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("Notes").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("Notes").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("Notes").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("StockID").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("StockID").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("StockID").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("StockID").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("RefInvoice").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("RefInvoice").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("RefInvoice").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("RefInvoice").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes1").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes1").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes1").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes1").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes2").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes2").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes2").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes2").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes3").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("InLotNoNotes3").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes3").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("InLotNoNotes3").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("StockVoucherID").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("StockVoucherID").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("StockVoucherID").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("StockVoucherID").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("LotNo").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("LotNo").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("LotNo").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("LotNo").Value = iValue

            iValue = Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("DrillHubCode").Value
            Me.dgvVoucherContent.Rows(iTargetRowIndex).Cells("DrillHubCode").Value = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("DrillHubCode").Value
            Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("DrillHubCode").Value = iValue

            ' Puts the cursor on MaterialID in the row above, so it follows the moved line. For
            ' example, if the current row is 3, the line ends up in row 2 and a second click moves
            ' it on to row 1.
            Try
                ' A failure to reposition the cursor is ignored on purpose, so a move that has
                ' already succeeded is not reported as an error.
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(iUpTargetRow).Cells("MaterialID")
            Catch
            End Try
        Catch ex As Exception
            ' Logs the error with the form name plus a string-table suffix instead of rethrowing,
            ' so a failed move never closes the form.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(477938), MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current line through its bound DataRowView. The grid's placeholder new row has
    ''' no bound record, so it is skipped.
    ''' </summary>
    Private Sub RemoveCurrentRow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If Me.dgvVoucherContent.CurrentRow.Index <> Me.dgvVoucherContent.NewRowIndex Then
                ' Asks for confirmation only when the row holds something: a non-empty MaterialID
                ' or a Quantity other than zero. A fully blank row is deleted without a prompt.
                If ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells("MaterialID").Value) <> "" Or ConversionUtilities.ToDoubleOrZero(Me.dgvVoucherContent.CurrentRow.Cells("Quantity").Value) <> 0 Then
                    ' Answering No leaves the row in place.
                    If MessageBox.Show("Bạn chưa nhập thông tin cho dòng này. Bạn có chắc bỏ dòng này không?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
                CType(Me.dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Changes only what the MaterialName cell displays. The stored value is left unchanged,
    ''' because CellFormatting substitutes e.Value for painting only.
    ''' </summary>
    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' The placeholder new row is skipped so that no lookup runs for an empty line.
            If Me.dgvVoucherContent.Columns(e.ColumnIndex).Name = "MaterialName" And e.RowIndex <> Me.dgvVoucherContent.NewRowIndex Then
                Dim CatmaterialName As String = ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.Rows(e.RowIndex).Cells("MaterialName").Value)
                If CatmaterialName = "" Then Exit Sub
                Dim vitque As String = InventoryData.GetFullDescription(CatmaterialName)
                ' If the lookup returns an empty string, a fixed caption is shown instead of a
                ' blank cell.
                If vitque.Length = 0 Then vitque = "Stock Name"
                e.Value = vitque
            End If
        Catch
        End Try


    End Sub
    ''' <summary>
    ''' Header and cell painting is delegated to a shared helper.
    ''' </summary>
    Private Sub PaintCell(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Shows a conversion or commit failure as the row's error icon and text instead of the grid's
    ''' default error handling. Setting Cancel keeps the bad value from being committed.
    ''' </summary>
    Private Sub ShowDataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears the error text when the user leaves the row, so the icon only marks the row currently
    ''' being corrected.
    ''' </summary>
    Private Sub ClearRowError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    ''' <summary>
    ''' Fills each new line with the voucher ID from the header text box and a fixed StockID, so
    ''' rows added in the grid belong to this voucher.
    ''' </summary>
    Private Sub SetNewRowDefaults(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells("StockVoucherID").Value = strStockVoucherID.Text
            e.Row.Cells("StockID").Value = "TCHV"

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(478210), MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs each time the grid opens an editor. Text editors are shared between cells, so handlers
    ''' are first removed and then added again only for the material column. This prevents
    ''' TextChanged from firing FilterMaterialList more than once per keystroke.
    ''' </summary>
    Private Sub ShowMaterialPicker(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim grid As DataGridView = CType(sender, DataGridView)
                editingTextBox = New DataGridViewTextBoxEditingControl
                editingTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                RemoveHandler editingTextBox.TextChanged, AddressOf FilterMaterialList
                RemoveHandler editingTextBox.KeyDown, AddressOf editingTextBox_KeyDown
                If grid.CurrentCell.OwningColumn.Name = StringResources.StringTable.GetString(478290) Then
                    AddHandler editingTextBox.TextChanged, AddressOf FilterMaterialList
                    AddHandler editingTextBox.KeyDown, AddressOf editingTextBox_KeyDown
                    ' Copying the stock table lets FilterMaterialList write scores into the Match
                    ' column without changing the shared InventoryData.StockTable. The copy is
                    ' refreshed each time editing starts in this column.
                    _materialTable = InventoryData.StockTable.Copy()
                    _materialBindingSource.DataSource = _materialTable
                    dgvMaterialList.DataSource = _materialBindingSource
                    _materialBindingSource.Sort = StringResources.StringTable.GetString(478320)
                    ' Aligns the popup's left edge with the edited cell. The grid's own Left is
                    ' added because the cell rectangle is measured within the grid, while the
                    ' popup is placed in the form's coordinates.
                    dgvMaterialList.Left = grid.GetCellDisplayRectangle(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex, True).Left + grid.Left
                    dgvMaterialList.Width = 600
                    Dim iTop As Integer
                    ' Chooses the side of the cell that has more room. With a grid 500 pixels high
                    ' the threshold is 300: a cell at top 120 gets a 200-pixel list just below it,
                    ' and a cell at top 350 gets a 150-pixel list ending at the cell's top edge.
                    If grid.GetCellDisplayRectangle(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        iTop = grid.GetCellDisplayRectangle(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex, True).Top + grid.Top + grid.CurrentRow.Height
                        dgvMaterialList.Top = iTop
                        dgvMaterialList.Height = 200
                    Else
                        iTop = grid.GetCellDisplayRectangle(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex, True).Top + grid.Top - 150
                        dgvMaterialList.Top = iTop
                        dgvMaterialList.Height = 150
                    End If
                    WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    ' In any other column the lookup list is hidden and the editor has no handlers
                    ' attached, because they were removed above.
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(478376), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Scores every row of the copied stock table against the editor's current text and stores the
    ''' result in its Match column.
    ''' </summary>
    Private Sub FilterMaterialList(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim m_sMaterialID As String = editingTextBox.Text
        Try
            ' Nothing is scored while the list is hidden, so typing in the material column costs
            ' nothing until the list is shown.
            If Not Me.dgvMaterialList.Visible Then Exit Sub
            ' Text with multi-byte characters is compared against the material ID, group ID and
            ' name joined together. Other text is compared against MaterialID alone.
            If StringHelper.HasMultiByteChars(m_sMaterialID) Then
                Dim m_sMaterialAllInfo As String = ""
                For Each dtrMaterial As DataRow In _materialTable.Rows
                    m_sMaterialAllInfo = _
                        ConversionUtilities.ToStringOrEmpty(dtrMaterial.Item("MaterialID")) & ConversionUtilities.ToStringOrEmpty(dtrMaterial.Item("MaterialGroupID")) & ConversionUtilities.ToStringOrEmpty(dtrMaterial.Item("MaterialName"))
                    dtrMaterial.Item("Match") = StringHelper.ComputeSimilarity(m_sMaterialAllInfo, m_sMaterialID)
                    ' AcceptChanges keeps the copied rows unmodified after each score is written,
                    ' so the scores are never treated as pending edits.
                    dtrMaterial.AcceptChanges()
                Next
            Else
                For Each dtrMaterial As DataRow In _materialTable.Rows
                    dtrMaterial.Item("Match") = StringHelper.ComputeSimilarity(CStr(dtrMaterial.Item("MaterialID")), m_sMaterialID)
                    dtrMaterial.AcceptChanges()
                Next
            End If

            ' Highlights and focuses the first row in the binding source's current sort order, so
            ' the top entry is ready to be picked.
            Me.dgvMaterialList.Rows(0).Selected = True
            Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(0).Cells("MaterialID")
        Catch ex As Exception
            ' Errors are logged with a string-table suffix instead of being raised, so a scoring
            ' failure does not break typing in the cell.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(478702), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
End Class
End Namespace
