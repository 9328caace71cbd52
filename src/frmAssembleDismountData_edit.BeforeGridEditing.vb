' Keeps the material-lookup aids of two voucher grids attached to the cell being worked on. For
' the "after" grid, scroll, column-width and column-order events move the find button onto the
' right edge of the current row's MaterialID cell. For the "before" grid, editing a MaterialID
' cell drops a copy of the stock table under the cell. Each keystroke re-ranks that list by
' similarity, and arrow keys, Enter or a click commit a match. The editing-control, key and cell
' events share the list's visibility as their state, and ending an edit recomputes row and voucher
' totals.
Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scrolling moves the MaterialID cell, so the find button is re-anchored to it; any failure,
    ''' such as there being no current row, is swallowed and leaves the button where it was.
    ''' </summary>
    Private Sub OnVoucherContentScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent_after.Scroll
        Try
            ' Left is the cell's left plus the grid's left plus the column width minus the button
            ' width, which puts the button flush with the cell's right edge; with cell left 80,
            ' grid left 10, width 120 and button 20 it lands at 190.
            btnFindMaterialID_after.Top = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Top + dgvVoucherContent_after.Top
            btnFindMaterialID_after.Left = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Left + dgvVoucherContent_after.Left + dgvVoucherContent_after.Columns("MaterialID").Width - btnFindMaterialID_after.Width
            btnFindMaterialID_after.Refresh()
            ' The button is hidden once it rises above the header band or drops past the grid's
            ' bottom; with grid top 100 and header 25, a button top of 110 is under the header and
            ' is hidden. This handler only hides it and never shows it.
            If btnFindMaterialID_after.Top < dgvVoucherContent_after.Top + dgvVoucherContent_after.ColumnHeadersHeight _
                                    Or btnFindMaterialID_after.Top + btnFindMaterialID_after.Height > dgvVoucherContent_after.Top + dgvVoucherContent_after.Height Then
                btnFindMaterialID_after.Visible = False
            End If
            ' The material list is not repositioned on scroll, so it is hidden instead of being
            ' left away from its cell.
            dgvMaterialList_after.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same placement as on scroll, since a width change shifts the cell's right edge;
    ''' here the list is only repainted, not hidden.
    ''' </summary>
    Private Sub OnVoucherColumnResized(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent_after.ColumnWidthChanged
        Try
            btnFindMaterialID_after.Top = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Top + dgvVoucherContent_after.Top
            btnFindMaterialID_after.Left = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Left + dgvVoucherContent_after.Left + dgvVoucherContent_after.Columns("MaterialID").Width - btnFindMaterialID_after.Width
            btnFindMaterialID_after.Refresh()
            dgvMaterialList_after.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the MaterialID cell, so the button follows it and the list, now out
    ''' of place, is hidden.
    ''' </summary>
    Private Sub OnVoucherColumnDisplayChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent_after.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID_after.Top = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Top + dgvVoucherContent_after.Top
            btnFindMaterialID_after.Left = dgvVoucherContent_after.GetCellDisplayRectangle(dgvVoucherContent_after.Columns("MaterialID").Index, dgvVoucherContent_after.CurrentRow.Index, True).Left + dgvVoucherContent_after.Left + dgvVoucherContent_after.Columns("MaterialID").Width - btnFindMaterialID_after.Width
            btnFindMaterialID_after.Refresh()
            dgvMaterialList_after.Visible = False
        Catch
        End Try
    End Sub

#Region "Code -- dgvVoucherContent"
    'อีเวนท์จะทำงานเมื่อมีการคลิกเลือกเซลแต่ละเซลภายในตาราง datagridview
    Private Sub OnVoucherEditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent_before.EditingControlShowing
        Try
            ' DataGridView reuses one editing control per type, so handlers are removed before
            ' being added again; without that, each new edit would stack another subscription and
            ' run the ranking several times per keystroke. The removal also runs for other
            ' columns, so typing there no longer drives the list.
            If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = sender
                mdgvTextBox_before = New System.Windows.Forms.DataGridViewTextBoxEditingControl
                mdgvTextBox_before = CType(e.Control, DataGridViewTextBoxEditingControl)
                RemoveHandler mdgvTextBox_before.TextChanged, AddressOf OnEditingTextChanged
                RemoveHandler mdgvTextBox_before.KeyDown, AddressOf OnEditingKeyDown
                If dgv.CurrentCell.OwningColumn.Name = "MaterialID" Then
                    AddHandler mdgvTextBox_before.TextChanged, AddressOf OnEditingTextChanged
                    AddHandler mdgvTextBox_before.KeyDown, AddressOf OnEditingKeyDown

                    ' Each MaterialID edit starts from a fresh copy of the stock table, so the
                    ' scores written into nPriorityNumber stay out of the shared table.
                    _materialListBeforeTable = WarehouseData.InventoryData.StockTable.Copy
                    _materialListBeforeSource.DataSource = _materialListBeforeTable
                    dgvMaterialList_before.DataSource = _materialListBeforeSource
                    ' The highest score comes first, and equal scores are ordered by MaterialID,
                    ' so two rows "M02" and "M01" with the same score show M01 first.
                    _materialListBeforeSource.Sort = "nPriorityNumber DESC, MaterialID ASC"
                    dgvMaterialList_before.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    dgvMaterialList_before.Width = 600
                    ' Top is the cell's top plus the grid's top plus the row height, so the list
                    ' sits right under the cell: cell top 40, grid top 100 and row height 22 give
                    ' 162. Visibility is not set here; OnEditingKeyDown shows the list.
                    dgvMaterialList_before.Top = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                    dgvMaterialList_before.Height = 200
                    AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList_before)
                    AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList_before)
                Else
                    dgvMaterialList_before.Visible = False
                End If
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gsSEP & "dgvVoucherContent_before_EditingControlShowing", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Re-scores every stock row against the typed text. The sort set in
    ''' OnVoucherEditingControlShowing then brings the best match to row 0, which is selected so
    ''' that CellEndEdit can take it.
    ''' </summary>
    Private Sub OnEditingTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sSearchString As String
        Dim dr As DataRow
        sSearchString = mdgvTextBox_before.Text
        Try
            ' Nothing is ranked until a key press in OnEditingKeyDown has made the list visible.
            If Not dgvMaterialList_before.Visible Then Exit Sub
            For Each dr In _materialListBeforeTable.Rows
                dr("nPriorityNumber") = Global.Text.StringHelper.ComputeSimilarity(CStr(dr("MaterialID")), sSearchString)
                ' Accepting each row keeps the score writes from leaving the copied rows in a
                ' modified state.
                dr.AcceptChanges()
            Next
            ' With an empty stock table, Rows(0) throws and the error is logged.
            dgvMaterialList_before.Rows(0).Selected = True
            dgvMaterialList_before.CurrentCell = dgvMaterialList_before.Rows(0).Cells("MaterialID")
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gsSEP & "dgvTextBox_before_TextChanged", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the material list when the entered cell is not MaterialID or holds no value, sets the
    ''' input method per column, and shows the find button only for the PictureMaterialID column.
    ''' </summary>
    Private Sub OnVoucherCellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent_before.CellEnter
        Try
            If e.ColumnIndex <> dgvVoucherContent_before.Columns("MaterialID").Index Then
                dgvMaterialList_before.Visible = False
            End If
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent_before.CurrentCell.Value) Then
                dgvMaterialList_before.Visible = False
            End If
            Try
                ' MaterialID, Note and VoucherNo leave the input method to the user, and the other
                ' listed columns disable it. Columns not listed keep whatever mode was set last.
                If e.ColumnIndex = dgvVoucherContent_before.Columns("MaterialID").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("MaterialName").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("MaterialPrice").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("Amount").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("MaterialTotal").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("WarrantyMonths").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("SerialNumber").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("Note").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent_before.Columns("VoucherNo").Index Then
                    dgvVoucherContent_before.ImeMode = Windows.Forms.ImeMode.NoControl
                End If

                If e.ColumnIndex <> dgvVoucherContent_before.Columns("PictureMaterialID").Index Then
                    btnFindMaterialID_before.Visible = False
                    Exit Sub
                End If

                ' The button is placed at the right edge of the MaterialID cell in the entered
                ' row, using the same arithmetic as the "after" grid handlers.
                btnFindMaterialID_before.Top = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns("MaterialID").Index, e.RowIndex, True).Top + dgvVoucherContent_before.Top
                btnFindMaterialID_before.Left = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns("MaterialID").Index, e.RowIndex, True).Left + dgvVoucherContent_before.Left + dgvVoucherContent_before.Columns("MaterialID").Width - btnFindMaterialID_before.Width
                btnFindMaterialID_before.Visible = True

            Catch
                ' A missing column name or a failed cell lookup lands here and just hides the
                ' button.
                btnFindMaterialID_before.Visible = False
            End Try
        Catch
            dgvMaterialList_before.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves the grid while the new row's Amount cell is current, the pending edit is
    ''' committed and the voucher table's rows are marked unchanged.
    ''' </summary>
    Private Sub CommitNewRowEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent_before.Leave
        Try
            If dgvVoucherContent_before.CurrentRow.Index = dgvVoucherContent_before.NewRowIndex AndAlso dgvVoucherContent_before.Columns("Amount").Index = dgvVoucherContent_before.CurrentCell.ColumnIndex Then
                dgvVoucherContent_before.EndEdit()
                _voucherTable.AcceptChanges()
            End If
        Catch
        End Try
    End Sub

    Private Sub OnVoucherCellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent_before.CellEndEdit
        ' The placeholder new row is skipped entirely.
        If e.RowIndex = dgvVoucherContent_before.NewRowIndex Then Exit Sub
        Dim row As DataGridViewRow = dgvVoucherContent_before.Rows(e.RowIndex)
        Try
            ' A keyboard pick is committed here: while the list is open, the MaterialID cell takes
            ' the list's selected MaterialID in place of the typed text. A missing selection is
            ' logged without stopping the later steps.
            If dgvVoucherContent_before.CurrentCell.ColumnIndex = dgvVoucherContent_before.Columns("MaterialID").Index AndAlso dgvMaterialList_before.Visible Then
                dgvVoucherContent_before.CurrentCell.Value = dgvMaterialList_before.SelectedRows(0).Cells("MaterialID").Value
                dgvVoucherContent_before.Refresh()
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gsSEP & "dgvVoucherContent_before_CellEndEdit", MessageBoxIcon.Exclamation, False)
        End Try
        Try
            ' A non-empty serial number is looked up and its description is written to SerialQP;
            ' any failure in conversion or lookup leaves SerialQP empty.
            If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(row.Cells("SerialNumber").Value) And Not row.IsNewRow Then
                Dim description As String
                description = WarehouseData.InventoryData.GetFullDescription(CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(row.Cells("SerialNumber").Value, "")))
                If description.Length = 0 Then
                    description = ""
                End If
                row.Cells("SerialQP").Value = description
            End If
        Catch
            row.Cells("SerialQP").Value = ""
        End Try

        Try
            ' After an Amount edit, lpAmountTF is reset to 0 and the line total becomes Amount
            ' times price rounded to two places: Amount 4 at price 2.499 gives 9.996, stored as
            ' 10.
            If dgvVoucherContent_before.CurrentCell.ColumnIndex = dgvVoucherContent_before.Columns("Amount").Index Then

                row.Cells("Amount").Value = row.Cells("Amount").Value
                row.Cells("lpAmountTF").Value = 0
                row.Cells("MaterialTotal").Value = Math.Round(row.Cells("Amount").Value * DataHelpers.ConversionUtilities.ToDoubleOrZero(row.Cells("MaterialPrice").Value), 2)
            ElseIf dgvVoucherContent_before.CurrentCell.ColumnIndex = dgvVoucherContent_before.Columns("lpAmountTF").Index Then


            End If
        Catch
        End Try
        Try
            ' The edit is committed and validated before RecalculateTotals so the totals read the
            ' value just entered.
            dgvVoucherContent_before.EndEdit()
            Me.Validate()
            btnFindMaterialID_before.Visible = False 'ซ่อนค้นหาวัสดุ
            RecalculateTotals()

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gsSEP & "dgvVoucherContent_before_CellEndEdit", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' A key in the MaterialID editor opens the list and brings it in front of the grid, while
    ''' Right and Escape close it. Because KeyDown fires before TextChanged, the first key opens the
    ''' list and the text change it causes then ranks it.
    ''' </summary>
    Private Sub OnEditingKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If (e.KeyCode = Keys.Right) Then
                dgvMaterialList_before.Visible = False
                Exit Sub
            ElseIf e.KeyCode = Keys.Escape Then
                dgvMaterialList_before.Visible = False
                Exit Sub
            End If

            If dgvVoucherContent_before.CurrentCell.ColumnIndex = dgvVoucherContent_before.Columns("MaterialID").Index Then
                If Not dgvMaterialList_before.Visible Then
                    dgvMaterialList_before.Visible = True
                    dgvMaterialList_before.BringToFront()
                End If
            Else
                dgvMaterialList_before.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' handled reports whether the list took the key: True while the list is visible, False otherwise.
    ''' Moving above the first row throws and is swallowed, so the selection stays put.
    ''' </summary>
    Private Sub MoveMaterialSelectionUp(ByRef handled As Boolean) Handles dgvVoucherContent_before.ArrowUpKeyDown
        Try
            If dgvMaterialList_before.Visible Then
                Try
                    Dim selectedRow As Long = dgvMaterialList_before.SelectedRows(0).Index
                    selectedRow -= 1
                    dgvMaterialList_before.Rows(selectedRow).Selected = True
                    dgvMaterialList_before.CurrentCell = dgvMaterialList_before.Rows(selectedRow).Cells("MaterialID")
                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors MoveMaterialSelectionUp: handled is True while the list is visible, and moving past
    ''' the last row throws and is swallowed, so the selection stays on the last row.
    ''' </summary>
    Private Sub MoveMaterialSelectionDown(ByRef handled As Boolean) Handles dgvVoucherContent_before.ArrowDownKeyDown
        Try
            If dgvMaterialList_before.Visible Then
                Try
                    Dim selectedRow As Long = dgvMaterialList_before.SelectedRows(0).Index
                    selectedRow += 1
                    dgvMaterialList_before.Rows(selectedRow).Selected = True
                    dgvMaterialList_before.CurrentCell = dgvMaterialList_before.Rows(selectedRow).Cells("MaterialID")
                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Escape reaches the grid both as this event and as KeyDown, and either one hides the list.
    ''' </summary>
    Private Sub HideBeforeMaterialList() Handles dgvVoucherContent_before.EscKeyDown
        dgvMaterialList_before.Visible = False
    End Sub

    Private Sub OnVoucherContentBeforeKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent_before.KeyDown
        If e.KeyCode = Keys.Escape Then
            dgvMaterialList_before.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the Amount cell is turned into Tab, so it moves on to the next cell.
    ''' </summary>
    Private Sub TabFromAmountOnEnter() Handles dgvVoucherContent_before.EnterKeyDown
        If (dgvVoucherContent_before.CurrentCell.ColumnIndex = dgvVoucherContent_before.Columns("Amount").Index) Then
            SendKeys.Send("{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' Clicking a stock row fills the current voucher row with its MaterialID and full description,
    ''' closes the list and moves to Amount. A header click has row index -1, so the row lookup
    ''' throws and the error is swallowed.
    ''' </summary>
    Private Sub OnMaterialListCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList_before.CellClick
        Try
            ' NewRowIndex 0 means the grid holds only the placeholder row, so a blank data row is
            ' inserted first to receive the values.
            If dgvVoucherContent_before.NewRowIndex = 0 Then
                _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
            End If
            dgvVoucherContent_before.CurrentCell.Value = dgvMaterialList_before.Rows(e.RowIndex).Cells("MaterialID").Value
            dgvVoucherContent_before.CurrentRow.Cells("MaterialName").Value = WarehouseData.InventoryData.GetFullDescription(CStr(dgvMaterialList_before.Rows(e.RowIndex).Cells("MaterialName").Value))

            dgvMaterialList_before.Rows(e.RowIndex).Selected = True
            dgvMaterialList_before.Visible = False
            ' Moving to Amount and refocusing the grid lets the user type the quantity next.
            dgvVoucherContent_before.CurrentCell = dgvVoucherContent_before.CurrentRow.Cells("Amount")
            dgvVoucherContent_before.Focus()
        Catch
        End Try
    End Sub
#End Region

End Class
End Namespace
