' Drives material entry in the voucher line grid. A floating suggestion list (dgvMaterialList) and
' a find button sit over the MaterialName cell and feed the chosen material's name and ID into the
' current row. Cell enter and scroll events place the find button and set the IME mode. Arrow,
' Enter and Esc events from the grid move through, confirm or hide the list. CellEndEdit turns the
' row's MaterialID into a full description, recalculates the amount columns that depend on the
' edited rate, and refreshes txtTotalRow. Rows are inserted into the shared _voucherTable when a
' material is chosen while the grid holds only its new row.
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports WarehouseData
Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on CellEnter. The suggestion list is hidden unless the entered column is MaterialID and
    ''' the current cell has a value. Free-text columns get NoControl, and rate, unit, quantity and
    ''' price columns get Disable; any other column keeps the ImeMode left by the previous cell.
    ''' </summary>
    Private Sub UpdateFindButtonLayout(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            If e.ColumnIndex <> dgvVoucherContent.Columns(clsColumnName.MaterialID).Index Then dgvMaterialList.Visible = False
            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                dgvMaterialList.Visible = False
            End If
            Try
                If e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.Remark).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.TradeDiscountRate).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.UnitName).Index Then 'UnitName
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.Quantity).Index Then ' Quantity
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.UnitPrice).Index Then 'UnitPrice
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.VATRate).Index Then 'VAT.Rate
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.DiscountRate).Index Then '  DiscountRate
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.Note).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl '' Note
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.Comment).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl '' Comment
                End If
                ' The find button is shown only in the MaterialName column; every other column
                ' hides it and returns here.
                If e.ColumnIndex <> dgvVoucherContent.Columns(clsColumnName.MaterialName).Index Then
                    btnFindMaterialID.Visible = False
                    Exit Sub
                End If
                btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clsColumnName.MaterialName).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                ' Puts the button's right edge 1 pixel inside the cell's right edge. For example,
                ' cell left 200, grid left 10, column width 150 and button width 20 give 200 + 10
                ' + 150 - 20 - 1 = 339.
                btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clsColumnName.MaterialName).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clsColumnName.MaterialName).Width - btnFindMaterialID.Width - 1
                btnFindMaterialID.Visible = True
            Catch
                btnFindMaterialID.Visible = False
            End Try
        Catch ex As Exception
            dgvMaterialList.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' On CellLeave, takes the filtering and key handlers off EditingTextBox2, so typing in a later
    ''' cell does not drive the material list; any exception here is ignored.
    ''' </summary>
    Private Sub DetachEditorHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler EditingTextBox2.TextChanged, AddressOf FilterMaterials
            RemoveHandler EditingTextBox2.KeyDown, AddressOf Me.HandleEditorKeyDown
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On leaving the grid, acts only when the current cell is the MaterialName cell of the new
    ''' row. It ends the edit and calls AcceptChanges on _voucherTable, which marks every table row
    ''' unchanged. Errors, such as having no current row, are swallowed.
    ''' </summary>
    Private Sub CommitNewRowEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                Exit Sub
            End If
            If dgvVoucherContent.CurrentCell.ColumnIndex <> dgvVoucherContent.Columns(clsColumnName.MaterialName).Index Then
            Else
                dgvVoucherContent.EndEdit()
                _voucherTable.AcceptChanges()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each cell edit, except on the new row. It works in independent Try blocks, so a
    ''' failure in one step still lets the later steps run.
    ''' </summary>
    Private Sub HandleCellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then Exit Sub

        Dim r As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
        Try
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.MaterialName).Index Then
                ' If the list was still open when the MaterialName edit ended, its selected row's
                ' name is taken as the cell value.
                If dgvMaterialList.Visible = True Then
                    dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells(clsColumnName.MaterialName).Value
                    dgvVoucherContent.Refresh()
                End If
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' Once a MaterialID is present, the name is always rebuilt from that ID, overwriting
            ' what the step above wrote. An empty description gets the fixed placeholder, and a
            ' failed lookup blanks the name.
            If Not ConversionUtilities.IsNullOrEmptyValue(r.Cells(clsColumnName.MaterialID).Value) And Not r.IsNewRow Then
                Dim value As String = InventoryData.GetFullDescription(Convert.ToString(r.Cells(clsColumnName.MaterialID).Value))
                If value.Length = 0 Then value = "CHUA DAT TEN"
                r.Cells(clsColumnName.MaterialName).Value = value
            End If
        Catch
            r.Cells(clsColumnName.MaterialName).Value = ""
        End Try
        Try


            ' Only the column that was just edited decides which totals are recalculated. The
            ' arithmetic is late-bound on the cell values, and if any of it fails, the cells set
            ' so far keep their values.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.TradeDiscountRate).Index Then
                ' The new value is quantity × unit price multiplied by (rate / 100 + 1),
                ' rounded to 2 places. For example, 4 × 50 with rate 5 gives 210.00.
                r.Cells(clsColumnName.AfterTradeDiscount).Value = Math.Round(r.Cells(clsColumnName.Quantity).Value * r.Cells(clsColumnName.UnitPrice).Value * (r.Cells(clsColumnName.TradeDiscountRate).Value / 100 + 1), 2)
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.VATRate).Index Then

                ' An empty VAT rate leaves all the amount cells as they were.
                If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then Exit Try
                ' VATAmount is zeroed first, so if the next line fails, zero remains rather than a
                ' stale amount.
                r.Cells(clsColumnName.VATAmount).Value = 0
                ' Example: AfterTradeDiscount 210 and VAT rate 10 give VATAmount 21.00 and
                ' AfterVAT 231. An empty DiscountRate counts as 0, giving AmountDiscount 231.00,
                ' while DiscountRate 5 gives 242.55.
                r.Cells(clsColumnName.VATAmount).Value = Math.Round(r.Cells(clsColumnName.AfterTradeDiscount).Value * r.Cells(clsColumnName.VATRate).Value / 100, 2)
                r.Cells(clsColumnName.AfterVAT).Value = Math.Round(r.Cells(clsColumnName.AfterTradeDiscount).Value * (r.Cells(clsColumnName.VATRate).Value / 100 + 1), 6)
                r.Cells(clsColumnName.AmountDiscount).Value = Math.Round(r.Cells(clsColumnName.AfterVAT).Value * (If(ConversionUtilities.IsNullOrEmptyValue(r.Cells(clsColumnName.DiscountRate).Value), 0, r.Cells(clsColumnName.DiscountRate).Value) / 100 + 1), 2)
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.DiscountRate).Index Then
                ' Editing DiscountRate recomputes AfterVAT, counting an empty VAT rate as 0, and
                ' then AmountDiscount; VATAmount is not touched.
                r.Cells(clsColumnName.AfterVAT).Value = Math.Round(r.Cells(clsColumnName.AfterTradeDiscount).Value * (If(ConversionUtilities.IsNullOrEmptyValue(r.Cells(clsColumnName.VATRate).Value), 0, r.Cells(clsColumnName.VATRate).Value) / 100 + 1), 6)
                r.Cells(clsColumnName.AmountDiscount).Value = Math.Round(r.Cells(clsColumnName.AfterVAT).Value * (If(ConversionUtilities.IsNullOrEmptyValue(r.Cells(clsColumnName.DiscountRate).Value), 0, r.Cells(clsColumnName.DiscountRate).Value) / 100 + 1), 2)
            End If

        Catch
        End Try
        ' Commits the edit, validates the form, hides the find button and rebuilds the summary
        ' text from the whole grid.
        Try
            dgvVoucherContent.EndEdit()
            Me.Validate()
            btnFindMaterialID.Visible = False
            txtTotalRow.Text = VoucherService.BuildGridSummary(Me.dgvVoucherContent)

        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Key handler for the cell editor. Right and Esc close the list; any other key in the
    ''' MaterialName column opens it above the other controls; keys in other columns keep it hidden.
    ''' </summary>
    Private Sub HandleEditorKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                dgvMaterialList.Visible = False
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.MaterialName).Index Then
                If dgvMaterialList.Visible = False Then
                    dgvMaterialList.Visible = True
                    dgvMaterialList.BringToFront()
                End If
            Else
                dgvMaterialList.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles the grid's custom ArrowUp event. While the list is open, the selection moves one row
    ''' up and mHandled is True, so the grid itself does not move. At the first row the index
    ''' becomes -1, the error is swallowed and the selection stays put. With the list hidden,
    ''' mHandled is False and the grid handles the key normally.
    ''' </summary>
    Private Sub SelectPreviousMaterial(ByRef mHandled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            ''*xử lý nơi khai báo Semi MaterialName
            Dim mRow As Long
            If dgvMaterialList.Visible Then
                Try
                    mRow = dgvMaterialList.SelectedRows(0).Index
                    mRow = mRow - 1
                    dgvMaterialList.Rows(mRow).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(mRow).Cells(clsColumnName.MaterialName)
                Catch
                End Try
                mHandled = True
            Else
                mHandled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SelectPreviousMaterial for ArrowDown. At the last list row, the out-of-range index
    ''' is swallowed, and the key still counts as handled.
    ''' </summary>
    Private Sub SelectNextMaterial(ByRef mHandled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            ''* xử lý nơi khai báo Semi MaterialName
            Dim mRow As Long
            If dgvMaterialList.Visible Then
                Try
                    mRow = dgvMaterialList.SelectedRows(0).Index
                    mRow = mRow + 1
                    dgvMaterialList.Rows(mRow).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(mRow).Cells(clsColumnName.MaterialName)
                Catch
                End Try
                mHandled = True
            Else
                mHandled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Handles the grid's custom Esc event; HandleListKeyDown below also hides the list on Escape
    ''' from the plain KeyDown event.
    ''' </summary>
    Private Sub HideMaterialList() Handles dgvVoucherContent.EscKeyDown
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HandleListKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            dgvMaterialList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In the MaterialName column, Enter is turned into a Tab, so the edit ends and the current
    ''' cell moves on instead of only moving down.
    ''' </summary>
    Private Sub SendLookupKeys() Handles dgvVoucherContent.EnterKeyDown
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clsColumnName.MaterialName).Index Then
            SendKeys.Send(vbTab)
        End If
    End Sub


    ''' <summary>
    ''' Clicking a list row copies that material into the current row. When NewRowIndex is 0, the
    ''' grid has only its new row, so an empty DataRow is first inserted at position 0 of
    ''' _voucherTable to receive the values. Afterwards the list is hidden and focus goes to the
    ''' row's UnitName cell; any error is ignored.
    ''' </summary>
    Private Sub SelectMaterialFromList(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            If dgvVoucherContent.NewRowIndex = 0 Then _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
            dgvVoucherContent.CurrentCell.Value = dgvMaterialList.Rows(e.RowIndex).Cells(clsColumnName.MaterialName).Value
            ' The MaterialID cell receives the ID of the clicked list row.
            dgvVoucherContent.CurrentRow.Cells(clsColumnName.MaterialID).Value = dgvMaterialList.Rows(e.RowIndex).Cells(clsColumnName.MaterialID).Value
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(clsColumnName.UnitName)
            dgvVoucherContent.Focus()
        Catch
        End Try

    End Sub

    Private Sub ApplyPendingSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then dgvMaterialList.Visible = False
            ' An empty returned ID means nothing was picked, and the row is left unchanged.
            Dim strMatID As String = InventoryData.ShowMaterialPicker(Me)
            If strMatID.Length > 0 Then
                If dgvVoucherContent.NewRowIndex = 0 Then
                    ' The same empty-grid case as a list click. The name and ID are set as in the
                    ' branch below, and focus moves to the unit cell of the inserted row.
                    _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells(clsColumnName.MaterialName).Value = InventoryData.GetFullDescription(strMatID)
                    dgvVoucherContent.Rows(0).Cells(clsColumnName.MaterialID).Value = strMatID
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(clsColumnName.UnitName)
                Else
                    dgvVoucherContent.CurrentRow.Cells(clsColumnName.MaterialName).Value = InventoryData.GetFullDescription(strMatID)
                    dgvVoucherContent.CurrentRow.Cells(clsColumnName.MaterialID).Value = strMatID
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(clsColumnName.UnitName)
                End If
                dgvVoucherContent.Focus()
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the find button with the current row's MaterialName cell, using the same arithmetic as
    ''' on cell enter. It hides the button when its top would sit above the bottom of the column
    ''' headers or its bottom below the grid, and it never shows it again here. The list is closed
    ''' on every successful scroll.
    ''' </summary>
    Private Sub HandleGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clsColumnName.MaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clsColumnName.MaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clsColumnName.MaterialName).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch
        End Try

    End Sub
End Class
End Namespace
