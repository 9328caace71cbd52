' Drives in-place editing of the after voucher grid with a popup material list. When a
' VouCherContentMaterialID cell starts editing, OnEditingControlShowing hooks the editing text
' box, rebuilds the list from InventoryData.StockTable and places it above the cell.
' OnTextBoxKeyDown shows the list, FilterMaterialList rescores it on each text change, and the
' arrow-key handlers move its selection. A click on the list, the list's selected row at end of
' edit, or the material picker button writes an ID back into the grid. HandleVoucherCellChanged
' then fills the description, computes the row total and calls RecalculateTotals, with
' mdgvTextBox_after, _materialListAfterTable, _materialListAfterSource and _afterContentTable
' shared between the handlers.
Imports AppUtilities
Imports DataHelpers
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits Form

    ''' <summary>
    ''' Routes the error by _activeGridName rather than by sender: "dgvVoucherContent_before" marks
    ''' the before grid and "dgvVoucherContent_after" the after grid. Any other value leaves both
    ''' rows untouched. Cancel keeps the cell in edit mode.
    ''' </summary>
    Private Sub OnVoucherDataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvVoucherContent_after.DataError, dgvVoucherContent_before.DataError
        ' Any exception here, for instance from an out-of-range row index, is swallowed by the
        ' empty Catch before e.Cancel is set, leaving the event arguments as the grid supplied
        ' them.
        Try
            Select Case _activeGridName
                Case "dgvVoucherContent_before"
                    dgvVoucherContent_before.Rows(e.RowIndex).ErrorText = e.Exception.Message
                    e.Cancel = True
                Case "dgvVoucherContent_after"
                    dgvVoucherContent_after.Rows(e.RowIndex).ErrorText = e.Exception.Message
                    e.Cancel = True
            End Select
        Catch
        End Try
    End Sub

    Private Sub ClearCellErrorText(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent_after.RowLeave, dgvVoucherContent_before.RowLeave
        ' A row leave raised by the grid without the focus (for example while its lines are
        ' cleared) carries that grid's row index, so it is not routed to the other grid.
        If CType(sender, DataGridView).Name <> _activeGridName Then Exit Sub
        ' Clearing ErrorText on row leave undoes the marking made by OnVoucherDataError, so a
        ' row's error text lasts only until the focus moves to another row of the same grid.
        Select Case _activeGridName
            Case "dgvVoucherContent_before"
                dgvVoucherContent_before.Rows(e.RowIndex).ErrorText = String.Empty
            Case "dgvVoucherContent_after"
                dgvVoucherContent_after.Rows(e.RowIndex).ErrorText = String.Empty
        End Select

    End Sub

    Private Sub HandleVoucherRowEvent(sender As Object, e As DataGridViewRowEventArgs) Handles dgvVoucherContent_after.DefaultValuesNeeded, dgvVoucherContent_before.DefaultValuesNeeded

    End Sub
    ''' <summary>
    ''' Runs each time a cell of the after grid enters edit mode. The grid can reuse one editing
    ''' control, so both handlers are removed before being added again; this keeps
    ''' FilterMaterialList and OnTextBoxKeyDown to one call per event, and they stay detached in
    ''' every column except VouCherContentMaterialID.
    ''' </summary>
    Private Sub OnEditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent_after.EditingControlShowing
        Try
            If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = sender

                mdgvTextBox_after = New DataGridViewTextBoxEditingControl
                mdgvTextBox_after = CType(e.Control, DataGridViewTextBoxEditingControl)
                RemoveHandler mdgvTextBox_after.TextChanged, AddressOf FilterMaterialList
                RemoveHandler mdgvTextBox_after.KeyDown, AddressOf OnTextBoxKeyDown
                If dgv.CurrentCell.OwningColumn.Name = "VouCherContentMaterialID" Then
                    AddHandler mdgvTextBox_after.TextChanged, AddressOf FilterMaterialList
                    AddHandler mdgvTextBox_after.KeyDown, AddressOf OnTextBoxKeyDown
                    _materialListAfterTable = InventoryData.StockTable.Copy
                    _materialListAfterSource.DataSource = _materialListAfterTable
                    Me.dgvMaterialList_after.DataSource = _materialListAfterSource
                    ' The DESC sort on MaterialIDSearch puts the highest similarity score first,
                    ' with MaterialID breaking ties, so after FilterMaterialList the top row is
                    ' the best match.
                    _materialListAfterSource.Sort = "MaterialIDSearch DESC, MaterialID ASC"

                    ' The cell rectangle is relative to the grid, so the grid's Left and Top are
                    ' added to get form coordinates. The list's top is 150 above the cell and its
                    ' height is 150, so it ends at the cell's top edge: a cell at Top 40 in a grid
                    ' at Top 300 gives a list from 190 to 340. The list is not made visible here.
                    dgvMaterialList_after.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left

                    dgvMaterialList_after.Width = 600
                    dgvMaterialList_after.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                    dgvMaterialList_after.Height = 150
                    WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList_after)
                    WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList_after)
                Else
                    ' In any other column the list is hidden, and the text box handlers stay
                    ' detached because they were removed above.
                    dgvMaterialList_after.Visible = False
                End If
            End If

        Catch Ex As Exception
            ' Err.Number and Err.Description carry the caught exception's details, since Visual
            ' Basic fills the Err object when a Catch block runs.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->dgvVoucherContent_EditingControlShowing", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    Private Sub FilterMaterialList(sender As Object, e As EventArgs)
        Dim text As String = mdgvTextBox_after.Text
        Try
            Dim lRow As DataRow
            ' Nothing is scored while the list is hidden; because KeyDown comes before
            ' TextChanged, the keystroke that makes OnTextBoxKeyDown show the list is already
            ' scored.
            If dgvMaterialList_after.Visible = False Then Exit Try
            For Each lRow In _materialListAfterTable.Rows
                ' Each row's MaterialIDSearch gets the similarity of its MaterialID to the typed
                ' text, and AcceptChanges commits the row at once so no row is left in a modified
                ' state.
                lRow.Item("MaterialIDSearch") = Global.Text.StringHelper.ComputeSimilarity(CStr(lRow.Item("MaterialID")), text)
                lRow.AcceptChanges()
            Next
            ' Selecting row 0 after the reorder makes the top match the row that
            ' HandleVoucherCellChanged and the arrow-key handlers read through SelectedRows(0); an
            ' empty list throws here and the error is logged.
            dgvMaterialList_after.Rows(0).Selected = True
            dgvMaterialList_after.CurrentCell = dgvMaterialList_after.Rows(0).Cells("MaterialID")
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->dgvVoucherContent_after_TextChanged", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    Private Sub UpdateCellEditorState(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent_after.CellEnter
        Try
            ' The popup is hidden on entering any other column or an empty cell, and it only
            ' reappears through OnTextBoxKeyDown.
            If e.ColumnIndex <> dgvVoucherContent_after.Columns("VouCherContentMaterialID").Index Then
                dgvMaterialList_after.Visible = False
            End If
            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent_after.CurrentCell.Value) Then
                dgvMaterialList_after.Visible = False
            End If

            ' A missing column name makes Columns(...) return Nothing and .Index throw; this inner
            ' Catch then hides only the find button, while failures in the lines above reach the
            ' outer Catch, which hides the list.
            Try
                ' NoControl leaves the input method to the user in these columns and Disable turns
                ' it off in the others listed; any column not listed keeps whatever ImeMode was
                ' set last.
                If e.ColumnIndex = dgvVoucherContent_after.Columns("MaterialIDEx").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentInvoiceNoInSeriNo").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentSerialLotNO").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentStorage").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentNote").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentDiameterLength").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentLengths").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentWidths").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentHeights").Index Then
                    dgvVoucherContent_after.ImeMode = ImeMode.NoControl

                End If
                If e.ColumnIndex = dgvVoucherContent_after.Columns("btnFindMaterialID").Index Then

                    ' The find button is right-aligned inside the btnFindMaterialID cell: its left
                    ' edge is the cell's left plus the column width minus the button width, all in
                    ' form coordinates. A cell at left 200 in a grid at left 10, with a column
                    ' width of 80 and a button width of 24, puts the button at 266.
                    btnFindMaterialID_after.Top = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("btnFindMaterialID").Index, e.RowIndex, True).Top + dgvVoucherContent_after.Top
                    btnFindMaterialID_after.Left = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("btnFindMaterialID").Index, e.RowIndex, True).Left + dgvVoucherContent_after.Left + dgvVoucherContent_after.Columns("btnFindMaterialID").Width - btnFindMaterialID_after.Width

                    btnFindMaterialID_after.Visible = True
                Else
                    btnFindMaterialID_after.Visible = False
                End If
            Catch ex As Exception
                btnFindMaterialID_after.Visible = False
            End Try
        Catch ex As Exception
            dgvMaterialList_after.Visible = False
        End Try

    End Sub
    Private Sub CommitAfterNewRowEdit(sender As Object, e As EventArgs) Handles dgvVoucherContent_after.Leave
        Try
            ' Only when focus leaves the grid from the new row's VouCherContentMaterialIndex cell
            ' is the edit ended. AcceptChanges then marks every row of _afterContentTable as
            ' unchanged, clearing their Added and Modified states. A Nothing CurrentRow throws
            ' here and is ignored.
            If dgvVoucherContent_after.CurrentRow.Index = dgvVoucherContent_after.NewRowIndex Then
                If dgvVoucherContent_after.Columns("VouCherContentMaterialIndex").Index = dgvVoucherContent_after.CurrentCell.ColumnIndex Then
                    dgvVoucherContent_after.EndEdit()
                    _afterContentTable.AcceptChanges()
                End If
            End If
        Catch
        End Try
    End Sub

    '===============================================================================================
    Private Sub HandleVoucherCellChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent_after.CellEndEdit

        ' The placeholder new row is skipped, so values typed there are handled only once the row
        ' exists in the table.
        If e.RowIndex = dgvVoucherContent_after.NewRowIndex Then
            Exit Sub
        End If
        Dim row As DataGridViewRow = dgvVoucherContent_after.Rows(e.RowIndex)

        Try
            ' If the edit ends in the material ID column while the popup is open, the highlighted
            ' list row replaces whatever text was typed.
            If dgvVoucherContent_after.CurrentCell.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentMaterialID").Index Then
                If dgvMaterialList_after.Visible = True Then
                    dgvVoucherContent_after.CurrentCell.Value = dgvMaterialList_after.SelectedRows(0).Cells("MaterialID").Value
                    dgvVoucherContent_after.Refresh()
                End If
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->dgvVoucherContent_after_CellEndEdit", MessageBoxIcon.Exclamation, False)
        End Try
        Try
            ' The description is looked up from VoucherContentMaterialIDEx and written into
            ' VoucherContentMaterialID; an empty result or any failure in the lookup writes the
            ' marker <?undefine?> instead.
            If ConversionUtilities.IsNullOrEmptyValue(row.Cells("VoucherContentMaterialIDEx").Value) = False And row.IsNewRow = False Then

                Dim description As String = InventoryData.GetFullDescription(Convert.ToString(row.Cells("VoucherContentMaterialIDEx").Value))
                If description.Length = 0 Then
                    description = "<?undefine?>"
                End If
                row.Cells("VoucherContentMaterialID").Value = description
            End If

        Catch
            row.Cells("VoucherContentMaterialID").Value = "<?undefine?>"
        End Try

        'caculate
        Try
            ' Only the plus quantity column triggers the calculation. The plus quantity becomes
            ' the calculator value, the minus quantity is zeroed, and the total is price ×
            ' quantity rounded to 2 places (an empty price counts as 0). For example, 12.50 × 3 = 37.50.
            If dgvVoucherContent_after.CurrentCell.ColumnIndex = dgvVoucherContent_after.Columns("VoucherContentMaterialQuantityPlus").Index Then
                row.Cells("VoucherContentCaculatorValue").Value = row.Cells("VoucherContentMaterialQuantityPlus").Value
                row.Cells("VoucherContentMaterialQuantityMinus").Value = 0
                row.Cells("VoucherContentMaterialQuantityTotal").Value = Math.Round(ConversionUtilities.ToDoubleOrZero(row.Cells("VoucherContentUnitPrice").Value) * row.Cells("VoucherContentCaculatorValue").Value, 2)
            ElseIf dgvVoucherContent_after.CurrentCell.ColumnIndex = dgvVoucherContent_after.Columns("VoucherContentCaculatorValue").Index Then
            End If
        Catch

        End Try
        Try
            ' EndEdit and Validate run before RecalculateTotals, so the edit is finished before
            ' the totals are computed.
            dgvVoucherContent_after.EndEdit()
            Me.Validate()
            btnFindMaterialID_after.Visible = False

            RecalculateTotals()
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->dgvVoucherContent_after_CellEndEdit", MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    Private Sub OnTextBoxKeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' Right and Escape close the popup. Any other key typed in the material ID column
            ' shows it and brings it above the grid, and a key in another column hides it.
            If e.KeyCode = Keys.Right Then
                dgvMaterialList_after.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                dgvMaterialList_after.Visible = False
            Else
                If dgvVoucherContent_after.CurrentCell.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentMaterialID").Index Then
                    If dgvMaterialList_after.Visible = False Then
                        dgvMaterialList_after.Visible = True
                        dgvMaterialList_after.BringToFront()
                    End If
                Else
                    dgvMaterialList_after.Visible = False
                End If
            End If
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' handled is set only when the outer Try does not fail: True while the list is shown, False
    ''' otherwise. Moving above the first row throws inside the inner Try, which is swallowed, so
    ''' the selection stays where it was.
    ''' </summary>
    Private Sub SelectPreviousMaterial(ByRef handled As Boolean) Handles dgvVoucherContent_after.ArrowUpKeyDown
        Try
            If dgvMaterialList_after.Visible = True Then
                Try

                    Dim id As Long = dgvMaterialList_after.SelectedRows(0).Index
                    id = id - 1
                    dgvMaterialList_after.Rows(CInt(id)).Selected = True
                    dgvMaterialList_after.CurrentCell = dgvMaterialList_after.Rows(CInt(id)).Cells("materialid")
                Catch
                End Try

                handled = True
            Else
                handled = False
            End If
        Catch
        End Try

    End Sub
    Private Sub SelectNextMaterial(ByRef handled As Boolean) Handles dgvVoucherContent_after.ArrowDownKeyDown
        Try
            If dgvMaterialList_after.Visible = True Then
                Try
                    ' Mirrors SelectPreviousMaterial: moving past the last row throws inside the
                    ' inner Try, so the selection stays where it was. handled becomes True while
                    ' the list is shown and False otherwise.
                    Dim id As Long = dgvMaterialList_after.SelectedRows(0).Index
                    id = id + 1
                    dgvMaterialList_after.Rows(CInt(id)).Selected = True
                    dgvMaterialList_after.CurrentCell = dgvMaterialList_after.Rows(CInt(id)).Cells("materialid")

                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    Private Sub HideMaterialList() Handles dgvVoucherContent_after.EscKeyDown
        dgvMaterialList_after.Visible = False

    End Sub

    Private Sub OnVoucherContentAfterKeyDown(sender As Object, e As KeyEventArgs) Handles dgvVoucherContent_after.KeyDown
        ' Escape hides the list here, in HideMaterialList and in OnTextBoxKeyDown while editing;
        ' each only hides it, so it does not matter which of them runs.
        If e.KeyCode = Keys.Escape Then dgvMaterialList_after.Visible = False
    End Sub
    Private Sub TabFromDescriptionOnEnter() Handles dgvVoucherContent_after.EnterKeyDown
        ' Enter in the description column is turned into a Tab keystroke for the active control,
        ' while Enter in any other column is left to the grid.
        If dgvVoucherContent_after.CurrentCell.ColumnIndex = dgvVoucherContent_after.Columns("VouCherContentDescription").Index Then

            SendKeys.Send("{tab}")
        End If

    End Sub


    Private Sub ApplyMaterialSelection(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMaterialList_after.CellClick
        Try

            ' NewRowIndex 0 means the grid holds only its placeholder row, so a blank row is
            ' inserted at index 0 of _afterContentTable before the value is written.
            If dgvVoucherContent_after.NewRowIndex = 0 Then
                _afterContentTable.Rows.InsertAt(_afterContentTable.NewRow(), 0)
            End If

            dgvVoucherContent_after.CurrentCell.Value = dgvMaterialList_after.Rows(e.RowIndex).Cells("MaterialID").Value

            ' The list row's MaterialName is passed to the description lookup and the result goes
            ' into VouCherContentMaterialIDEx, while the ID itself goes into the current cell.
            dgvVoucherContent_after.CurrentRow.Cells("VouCherContentMaterialIDEx").Value = InventoryData.GetFullDescription(CStr(dgvMaterialList_after.Rows(e.RowIndex).Cells("MaterialName").Value))

            dgvMaterialList_after.Rows(e.RowIndex).Selected = True
            dgvMaterialList_after.Visible = False

            ' Moving to the plus quantity cell leads the user to the column whose end of edit
            ' computes the row total in HandleVoucherCellChanged.
            dgvVoucherContent_after.CurrentCell = dgvVoucherContent_after.CurrentRow.Cells("VouCherContentMaterialQuantityPlus")
            dgvVoucherContent_after.Focus()
        Catch
        End Try
    End Sub

    Private Sub FillFromSelectedValue(sender As Object, e As EventArgs) Handles btnFindMaterialID_after.Click
        Try
            If dgvMaterialList_after.Visible = True Then dgvMaterialList_after.Visible = False
            Dim tmp As String = InventoryData.ShowMaterialPicker(Me)
            ' An empty picker result changes nothing. For an empty grid a row is inserted at index
            ' 0 and gets the ID directly; otherwise the current row is updated, and in both cases
            ' focus lands on the plus quantity cell.
            If tmp.Length > 0 Then
                If dgvVoucherContent_after.NewRowIndex = 0 Then
                    _afterContentTable.Rows.InsertAt(_afterContentTable.NewRow(), 0)
                    dgvVoucherContent_after.Rows(0).Cells("VouCherContentMaterialID").Value = tmp
                    dgvVoucherContent_after.CurrentCell = dgvVoucherContent_after.Rows(0).Cells("VouCherContentMaterialQuantityPlus")
                Else
                    dgvVoucherContent_after.CurrentRow.Cells("VouCherContentMaterialID").Value = tmp
                    dgvVoucherContent_after.CurrentCell = dgvVoucherContent_after.CurrentRow.Cells("VouCherContentMaterialQuantityPlus")
                End If
                dgvVoucherContent_after.Focus()
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->btnFindMaterialID_after_Click", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
End Class
End Namespace
