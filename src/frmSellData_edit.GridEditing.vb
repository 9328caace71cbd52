' Runs the voucher-content grid on the sell-data edit form. It confirms row deletes, shows a
' looked-up description in one column, fills defaults for new rows and shows data errors on the
' row, and drives a pop-up material list while one particular column is being edited. When the
' grid shows its text editing control for that column, the form hooks the control's TextChanged
' and KeyDown to Searching and VoucherCellKeyDown, binds dgvMaterialList to a private copy of the
' stock table and places the list next to the cell. Each text change then scores every copied row
' against the typed text. CellLeave unhooks the handlers, and CellEnter hides the list and lookup
' button elsewhere and sets the IME mode per column; the field mdgvTextBox ties these handlers
' together.
Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

    '==============================Variable Zone===================================

    Private WithEvents mdgvTextBox As DataGridViewTextBoxEditingControl

    '======================::END Variable Zone::====================================

    Private Sub ConfirmRowDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            ' The new-row placeholder has no bound DataRowView, so it is skipped. A prompt appears
            ' only if the row has non-empty text in one cell or a nonzero number in another; a row
            ' with "" and 0 is deleted without asking.
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                If (DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells(ResourceStrings.StringTable.GetString(704220)).Value) <> "" Or DataHelpers.ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(ResourceStrings.StringTable.GetString(704250)).Value) <> 0) AndAlso MessageBox.Show(ResourceStrings.StringTable.GetString(704276), AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                ' Deleting through the DataRowView marks the underlying DataRow as deleted, or
                ' drops it outright if it was added and never accepted; the grid row disappears
                ' through data binding.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FormatCellValue(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' Only the display value is replaced, and only for the description column outside the
            ' new row; the cell's bound value stays as it was.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = ResourceStrings.StringTable.GetString(704292) And Not (e.RowIndex = dgvVoucherContent.NewRowIndex) Then
                Dim fstrCode As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells(ResourceStrings.StringTable.GetString(704326)).Value)
                ' A blank code leaves the cell showing its own value instead of the fallback text.
                If fstrCode = "" Then Exit Sub
                Dim fstrDescription As String = WarehouseData.InventoryData.GetFullDescription(fstrCode)
                ' An empty lookup result is replaced by a fixed resource string, so a code that is
                ' not found still shows visible text.
                If fstrDescription.Length = 0 Then
                    fstrDescription = ResourceStrings.StringTable.GetString(704356)
                End If
                e.Value = fstrDescription
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PaintVoucherCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' All cell painting, including the grouped header, is delegated to the shared helper.
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub HandleDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            ' Cancel stops the grid's default error dialog. The exception text stays on the row
            ' header until ClearRowError runs on RowLeave.
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearRowError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        ' Clears the message left by HandleDataError once the user moves off the row.
        dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    Private Sub SetNewRowDefaults(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            ' Each new row starts with the text of strStockVoucherID in one column and a fixed
            ' resource value in another, before the user types anything.
            e.Row.Cells(ResourceStrings.StringTable.GetString(704372)).Value = strStockVoucherID.Text
            e.Row.Cells(ResourceStrings.StringTable.GetString(704410)).Value = ResourceStrings.StringTable.GetString(704438)
        Catch ex As Exception
            ' The log source is the form name plus a resource suffix, so entries can be traced to
            ' this handler.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(704456), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    Private Sub OnEditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            ' Only text editing controls take part; other editor types leave the handlers and the
            ' list as they are.
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = DirectCast(sender, DataGridView)

                mdgvTextBox = New DataGridViewTextBoxEditingControl
                mdgvTextBox = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
                ' The grid reuses its editing control across cells. Removing both handlers first
                ' keeps them from piling up, which would run Searching several times per
                ' keystroke.
                RemoveHandler mdgvTextBox.TextChanged, AddressOf Searching
                RemoveHandler mdgvTextBox.KeyDown, AddressOf VoucherCellKeyDown
                If dgv.CurrentCell.OwningColumn.Name = ResourceStrings.StringTable.GetString(704536) Then
                    AddHandler mdgvTextBox.TextChanged, AddressOf Searching
                    AddHandler mdgvTextBox.KeyDown, AddressOf VoucherCellKeyDown

                    ' Copy gives this form its own table, so the scores written and accepted in
                    ' Searching never touch the shared stock table.
                    _materialTable = WarehouseData.InventoryData.StockTable.Copy

                    _materialBindingSource.DataSource = _materialTable
                    dgvMaterialList.DataSource = _materialBindingSource
                    _materialBindingSource.Sort = ResourceStrings.StringTable.GetString(704566)
                    ' The list is aligned with the cell's left edge by adding the grid's own Left
                    ' offset to the cell rectangle.
                    dgvMaterialList.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    dgvMaterialList.Width = 600

                    ' A cell in the upper 60% of the grid gets the list below its row (200 high);
                    ' otherwise the list is placed 150 above the cell top (150 high). With a grid
                    ' height of 500 the threshold is 300: a cell top of 120 drops the list below,
                    ' and a cell top of 350 puts its top at 350 + grid Top − 150.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                        dgvMaterialList.Height = 200
                    Else
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                        dgvMaterialList.Height = 150

                    End If

                    AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    ' Text editors in other columns hide the list, though their handlers were
                    ' already removed above.
                    dgvMaterialList.Visible = False
                End If

            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(704622), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    Private Sub Searching(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The editor's text is read once, and every row is scored against that same value.
        Dim fstrText As String = mdgvTextBox.Text
        Try
            ' Rows are not rescored while the list is hidden.
            If dgvMaterialList.Visible = False Then Exit Sub
            ' With multi-byte input, three columns are joined and scored as one string; otherwise
            ' a single column is scored. Either way the score goes into one column per row.
            If Global.Text.StringHelper.HasMultiByteChars(fstrText) = True Then
                Dim fstrCode As String = ""

                For Each r As DataRow In _materialTable.Rows
                    fstrCode = DataHelpers.ConversionUtilities.ToStringOrEmpty(r.Item(ResourceStrings.StringTable.GetString(704706))) + DataHelpers.ConversionUtilities.ToStringOrEmpty(r.Item(ResourceStrings.StringTable.GetString(704740))) + DataHelpers.ConversionUtilities.ToStringOrEmpty(r.Item(ResourceStrings.StringTable.GetString(704776)))
                    r.Item(ResourceStrings.StringTable.GetString(704796)) = Global.Text.StringHelper.ComputeSimilarity(fstrCode, fstrText)
                    ' AcceptChanges after each write keeps the copied rows from holding pending
                    ' modifications.
                    r.AcceptChanges()
                Next
            Else
                For Each r As DataRow In _materialTable.Rows
                    r.Item(ResourceStrings.StringTable.GetString(704842)) = Global.Text.StringHelper.ComputeSimilarity(CStr(r.Item(ResourceStrings.StringTable.GetString(704888))), fstrText)
                    r.AcceptChanges()
                Next

            End If
            ' After rescoring, the first displayed row is selected and made current.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells(ResourceStrings.StringTable.GetString(704918))
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(704948), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


    Private Sub UpdateLookupButton(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter


        Try

            ' Entering any other column, or any empty cell, hides the material list.
            If e.ColumnIndex <> dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705000)).Index Then
                dgvMaterialList.Visible = False
            End If
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then dgvMaterialList.Visible = False

            Try

                ' Text columns leave the IME as the user set it (NoControl), while the other
                ' listed columns turn it off (Disable); columns not named here keep the last mode
                ' set.
                If e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705030)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705060)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705090)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705126)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705160)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705200)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705226)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.Disable


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705250)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.NoControl


                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705270)).Index Then
                    dgvVoucherContent.ImeMode = ImeMode.NoControl
                End If

                ' The lookup button shows only in its own column, flush with the cell's right
                ' edge. With a cell left of 200, grid Left of 10, column width of 120 and button
                ' width of 20, Left = 200 + 10 + 120 − 20 − 1 = 309.
                If e.ColumnIndex <> dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705292)).Index Then
                    btnFindMaterialID.Visible = False

                Else

                    btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705322)).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                    btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705352)).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705382)).Width - btnFindMaterialID.Width - 1
                    btnFindMaterialID.Visible = True

                End If

            Catch ex As Exception
                ' If placing the button fails, it is hidden rather than left at a stale position.
                btnFindMaterialID.Visible = False

            End Try
        Catch ex As Exception
            ' An error in the outer block hides the material list.
            dgvMaterialList.Visible = False
        End Try


    End Sub


    Private Sub DetachEditHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try

            ' Leaving any cell unhooks the search and key handlers, so typing in the next cell
            ' does not rescore the list until OnEditingControlShowing hooks them again.
            RemoveHandler mdgvTextBox.TextChanged, AddressOf Searching
            RemoveHandler mdgvTextBox.KeyDown, AddressOf VoucherCellKeyDown

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CommitNewRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try

            ' This applies only when the grid loses focus while the current cell is in the new row
            ' and in one particular column.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                If dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(705412)).Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                    ' EndEdit pushes the pending cell value into the bound row. AcceptChanges on
                    ' _voucherTable then marks every row in that table unchanged.
                    dgvVoucherContent.EndEdit()
                    _voucherTable.AcceptChanges()

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
End Namespace
