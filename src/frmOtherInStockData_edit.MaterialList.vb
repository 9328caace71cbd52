' Drives the voucher grid's material entry. Entering a cell sets the IME mode for that column and
' floats the find button over the material name cell. Key handlers on the grid and its editing
' text box show, hide and step through the floating material list. Clicking a list row or picking
' from the find button writes a material code and its full description into the current row.
' Ending an edit recomputes money, tax rate, VAT and real value, then rebuilds the row summary
' text. Whether dgvMaterialList is visible decides whether the arrow keys move the list or the
' voucher grid.
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports WarehouseData
Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception, including a missing current cell, reaches the outer Catch and hides the
    ''' material list.
    ''' </summary>
    Private Sub HandleVoucherCellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            'hide combobox list when selecting new cell
            If e.ColumnIndex <> dgvVoucherContent.Columns(cstrMaterialName).Index Then dgvMaterialList.Visible = False
            ' Even in the material name column, an empty cell keeps the list hidden until a key is
            ' typed.
            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then dgvMaterialList.Visible = False
            Try
                'change IME mode when selecting new cell
                If e.ColumnIndex = dgvVoucherContent.Columns(cstrLotNumber).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialCode).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialClass).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialUnit).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialType).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialLocation).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrDescribe).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialNumber).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(cstrReceiPerson).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                End If
                ' Both branches exit, so the button is shown only while the material name column
                ' is current.
                If e.ColumnIndex <> dgvVoucherContent.Columns(cstrMaterialName).Index Then
                    btnFindMaterialID.Visible = False
                    Exit Sub
                Else
                    ' Cell rectangles are relative to the grid, so the grid's offset is added.
                    ' Left right-aligns the button inside the cell with a one pixel gap: a cell at
                    ' 200, grid at 10, column width 150 and button width 20 give 200+10+150-20-1 =
                    ' 339.
                    btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                    btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(cstrMaterialName).Width - btnFindMaterialID.Width - 1
                    btnFindMaterialID.Visible = True
                    Exit Sub
                End If
            Catch ex As Exception
                btnFindMaterialID.Visible = False
            End Try
        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Removes the text box handlers when the cell is left. Errors, such as having no editing
    ''' control, are ignored.
    ''' </summary>
    Private Sub DetachEditingControlHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler _gridTextBoxEditor.TextChanged, AddressOf FilterMaterialList
            RemoveHandler _gridTextBoxEditor.KeyDown, AddressOf HandleEditingKeyDown
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Runs when focus leaves the grid. Only on the new row in the material code column is the edit
    ''' committed and the table's changes accepted, which marks every row unchanged.
    ''' </summary>
    Private Sub CommitNewRowEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex AndAlso dgvVoucherContent.Columns(cstrMaterialCode).Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                dgvVoucherContent.EndEdit()
                _voucherTable.AcceptChanges()
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Runs four independent Try blocks in order, so a failure in one step does not skip the later
    ''' ones. The new row is skipped entirely.
    ''' </summary>
    Private Sub OnVoucherCellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then Exit Sub
        Dim dgvRowEdit As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
        ' When selecting material from the combobox list
        Try
            ' A visible list means the user picked from it, so the selected list row's class name
            ' value replaces the typed text. A failure is logged and the remaining steps still
            ' run.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialName).Index AndAlso dgvMaterialList.Visible = True Then
                dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells(cstrMaterialClassName).Value
                dgvVoucherContent.Refresh()
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, False)
        End Try
        Try
            ' The name cell is rebuilt from the class name cell. Any failure here blanks the name.
            If Not ConversionUtilities.IsNullOrEmptyValue(dgvRowEdit.Cells(cstrMaterialClassName).Value) And Not dgvRowEdit.IsNewRow Then
                Dim strBuf As String = InventoryData.GetFullDescription(ConversionUtilities.ToDecimalOrDefault(dgvRowEdit.Cells(cstrMaterialClassName).Value, ""))
                If strBuf.Length = 0 Then strBuf = ""
                dgvRowEdit.Cells(cstrMaterialName).Value = strBuf
            End If
        Catch
            dgvRowEdit.Cells(cstrMaterialName).Value = ""
        End Try
        Try
            'calculate money
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrRealValue).Index Then
                ' Editing real value adds tax: real 100 at rate 10 gives money round(100 × 1.10,
                ' 2) = 110.00.
                dgvRowEdit.Cells(cstrMoney).Value = System.Math.Round((dgvRowEdit.Cells(cstrRealValue).Value * ((dgvRowEdit.Cells(cstrTaxRate).Value / 100) + 1)), 2)
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrMoney).Index Then
                If Not ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                    ' The rate is zeroed before the next lines, so VAT becomes 0 and real value
                    ' equals money. For example, money 12.3456 gives real 12.3456 and money 12.35.
                    dgvRowEdit.Cells(cstrTaxRate).Value = 0 'If this column is modified, tax rate must be 0
                    dgvRowEdit.Cells(cstrVATValue).Value = System.Math.Round((dgvRowEdit.Cells(cstrMoney).Value * dgvRowEdit.Cells(cstrTaxRate).Value), 2)
                    dgvRowEdit.Cells(cstrRealValue).Value = System.Math.Round((dgvRowEdit.Cells(cstrMoney).Value * ((dgvRowEdit.Cells(cstrTaxRate).Value / 100) + 1)), 6)
                    dgvRowEdit.Cells(cstrMoney).Value = System.Math.Round((dgvRowEdit.Cells(cstrRealValue).Value * ((dgvRowEdit.Cells(cstrTaxRate).Value / 100) + 1)), 2)
                End If
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrVATValue).Index Then
                ' Editing VAT back-computes real value from money and rate, and the typed VAT
                ' itself is not used. Money 110 at rate 10 gives real 100 and money 110.00. An
                ' empty or non-numeric cell throws, and the error is ignored.
                dgvRowEdit.Cells(cstrRealValue).Value = System.Math.Round((dgvRowEdit.Cells(cstrMoney).Value / ((dgvRowEdit.Cells(cstrTaxRate).Value / 100) + 1)), 6)
                dgvRowEdit.Cells(cstrMoney).Value = System.Math.Round((dgvRowEdit.Cells(cstrRealValue).Value * ((dgvRowEdit.Cells(cstrTaxRate).Value / 100) + 1)), 2)
            End If
        Catch

        End Try
        Try
            ' Commits and validates the edit, then hides the find button and refreshes the summary
            ' text from the whole grid.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            btnFindMaterialID.Visible = False
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles keys in the editing text box; the CellLeave handler above detaches it. Right and
    ''' Escape close the list. Any other key in the material name column opens the list on top of
    ''' the other controls.
    ''' </summary>
    Private Sub HandleEditingKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                dgvMaterialList.Visible = False
                Exit Sub
            End If
            If e.KeyCode = Keys.Escape Then
                dgvMaterialList.Visible = False
                Exit Sub
            End If
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialName).Index Then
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
    ''' IsHandled tells the grid whether the key was consumed. It is True whenever the list is
    ''' visible, even if the move fails.
    ''' </summary>
    Private Sub MoveSelectionUp(ByRef IsHandled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim SelectIndex As Long = dgvMaterialList.SelectedRows(0).Index
                    SelectIndex = SelectIndex - 1
                    ' At the top row the index becomes -1 and Rows throws. The error is ignored,
                    ' so the selection stays on row 0. Setting CurrentCell scrolls the list to the
                    ' selected row.
                    dgvMaterialList.Rows(SelectIndex).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(SelectIndex).Cells(cstrMaterialClassName)
                Catch

                End Try
                IsHandled = True
            Else
                IsHandled = False
            End If
        Catch

        End Try

    End Sub
    Private Sub MoveSelectionDown(ByRef IsHandled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim SelectIndex As Long = dgvMaterialList.SelectedRows(0).Index
                    SelectIndex = SelectIndex + 1
                    ' Past the last row the index is out of range and the error is ignored, so the
                    ' selection stays put.
                    dgvMaterialList.Rows(SelectIndex).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(SelectIndex).Cells(cstrMaterialClassName)
                Catch

                End Try
                IsHandled = True
            Else
                IsHandled = False
            End If
        Catch

        End Try
    End Sub
    Private Sub HideMaterialList() Handles dgvVoucherContent.EscKeyDown
        dgvMaterialList.Visible = False
    End Sub
    Private Sub HideListOnEscape(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            dgvMaterialList.Visible = False
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Enter in the material name column queues an Escape keystroke, which the Escape handlers
    ''' answer by hiding the list.
    ''' </summary>
    Private Sub SendKeysToVoucher() Handles dgvVoucherContent.EnterKeyDown
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cstrMaterialName).Index Then
            SendKeys.Send("{ESC}")
        End If
    End Sub
    Private Sub ApplySelectedMaterial(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' A NewRowIndex of 0 means the grid holds only the new row. A blank data row is
            ' inserted at position 0 first, so the writes land in a real row.
            If dgvVoucherContent.NewRowIndex = 0 Then
                _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
            End If
            ' The current cell gets the list row's class name value, and the name cell gets that
            ' material's full description.
            dgvVoucherContent.CurrentCell.Value = dgvMaterialList.Rows(e.RowIndex).Cells(cstrMaterialClassName).Value
            dgvVoucherContent.CurrentRow.Cells(cstrMaterialName).Value = InventoryData.GetFullDescription(dgvMaterialList.Rows(e.RowIndex).Cells(cstrMaterialClassName).Value)
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            ' Moving the current cell to the material code column ends the material name editing.
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(cstrMaterialCode)
            dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub
    Private Sub ApplyScannedMaterialId(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then dgvMaterialList.Visible = False
            ' The picker's result is applied only when it is non-empty. Failures are logged
            ' without closing the form.
            Dim strVal As String = InventoryData.ShowMaterialPicker(Me)
            If strVal.Length > 0 Then
                ' On an empty grid a row is inserted first. Either way the code and the
                ' description are set and the name cell is made current.
                If dgvVoucherContent.NewRowIndex = 0 Then
                    _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells(cstrMaterialCode).Value = strVal
                    dgvVoucherContent.Rows(0).Cells(cstrMaterialName).Value = InventoryData.GetFullDescription(strVal)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(cstrMaterialName)
                Else
                    dgvVoucherContent.CurrentRow.Cells(cstrMaterialCode).Value = strVal
                    dgvVoucherContent.CurrentRow.Cells(cstrMaterialName).Value = InventoryData.GetFullDescription(strVal)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(cstrMaterialName)
                End If
                dgvVoucherContent.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the button to follow the current row's material name cell as the grid scrolls.
    ''' </summary>
    Private Sub RepositionFindButton(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            ' While scrolling, the button follows the current row's material name column.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cstrMaterialName).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(cstrMaterialName).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            ' The button is hidden once its top is above the header bottom or its bottom is below
            ' the grid. In this code only HandleVoucherCellEnter shows it again.
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then btnFindMaterialID.Visible = False
            ' The list is closed on every scroll, because its position no longer matches the
            ' edited cell.
            dgvMaterialList.Visible = False
        Catch

        End Try

    End Sub

End Class
End Namespace
