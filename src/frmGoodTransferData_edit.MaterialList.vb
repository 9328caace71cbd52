' Keeps a floating material list and a material-find button in step with the voucher-content grid,
' and fills material descriptions into its rows. Entering a cell sets the grid's IME mode for that
' column, hides the list when it does not apply, and lays btnFindMaterialID over the right edge of
' the current cell in one column. Scrolling, column resizing and column reordering lay the button
' out again with the same formula. A KeyDown on the editing text box opens the list, the grid's
' custom arrow-key events move its selection, and ending an edit, clicking a list row or using the
' picker writes a code back and looks up its description with GetFullDescription. Most handlers
' wrap their steps in Try blocks that either swallow errors or log them through ActivityLogger, so
' a failing step leaves the controls as they were.
Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits System.Windows.Forms.Form


#Region "Display Material stock when Edit voucher"
    ' The grid's editing text box is editingTextBox, declared in the GridEditing part.
#End Region


#Region "dgvVoucherContent Events"

    ''' <summary>
    ''' Runs on each cell entry. It hides the material list outside one column, sets the IME mode,
    ''' then either hides the find button or moves it onto the entered row. Columns are found by
    ''' name on every call, so a missing name throws and falls into one of the two catch blocks.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            '---Hide dgvMaterialList
            If e.ColumnIndex <> dgvVoucherContent.Columns(StringResources.StringTable.GetString(478754)).Index Then dgvMaterialList.Visible = False
            ' Even in the list's column, an empty current cell hides the list. The list therefore
            ' stays up only when the cell already holds a value.
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) = True Then dgvMaterialList.Visible = False
            '---
            Try
                '---Allow IME for a Column & then if not allow
                If e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478784)).Index Then
                    ' NoControl leaves the IME state to the user in this column, and the Disable
                    ' branches turn IME off. A column not named in this chain keeps whatever mode
                    ' the previous cell set, because ImeMode belongs to the whole grid.
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478814)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478844)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478880)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478914)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478954)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(478980)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.Disable

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479004)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl

                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479024)).Index Then
                    dgvVoucherContent.ImeMode = System.Windows.Forms.ImeMode.NoControl
                End If
                '---Hiển thị nút tìm vật tư
                If e.ColumnIndex <> dgvVoucherContent.Columns(StringResources.StringTable.GetString(479046)).Index Then btnFindMaterialID.Visible = False : Exit Sub
                ' The cell rectangle is relative to the grid, so adding the grid's Top moves it
                ' into the coordinates of the grid's container.
                btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle _
                    (dgvVoucherContent.Columns(StringResources.StringTable.GetString(479076)).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                ' Left is the cell's left edge plus the grid's Left plus the named column's width,
                ' minus the button width and 1, which right-aligns the button inside the cell.
                ' Example: cell Left 200, grid Left 10, width 120, button 20 gives 200+10+120-20-1
                ' = 309.
                btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle _
                    (dgvVoucherContent.Columns(StringResources.StringTable.GetString(479106)).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + _
                     dgvVoucherContent.Columns(StringResources.StringTable.GetString(479136)).Width - btnFindMaterialID.Width - 1
                btnFindMaterialID.Visible = True
            Catch
                ' If placing the button fails, it is hidden rather than left at a stale position.
                btnFindMaterialID.Visible = False
            End Try
            '---
        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the filtering and key handlers from the editing text box when the cell is left.
    ''' Without this, text typed in later cells would still filter or open the material list.
    ''' </summary>
    Private Sub dgvVoucherContent_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            ' Detaching a handler that was not attached does nothing. The Try also covers
            ' editingTextBox being Nothing, where RemoveHandler throws.
            RemoveHandler editingTextBox.TextChanged, AddressOf FilterMaterialList
            RemoveHandler editingTextBox.KeyDown, AddressOf editingTextBox_KeyDown
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Commits the edit only when focus leaves the grid from the new row and one particular column.
    ''' AcceptChanges then marks every row of _voucherTable as unchanged, so row states no longer
    ''' show pending edits.
    ''' </summary>
    Private Sub dgvVoucherContent_Leave(sender As Object, e As EventArgs) Handles dgvVoucherContent.Leave
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then Exit Sub
            If dgvVoucherContent.Columns(StringResources.StringTable.GetString(479166)).Index <> dgvVoucherContent.CurrentCell.ColumnIndex Then Exit Sub
            dgvVoucherContent.EndEdit()
            _voucherTable.AcceptChanges()
        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' Edits on the placeholder new row are ignored entirely, so none of the fill-ins below run
        ' for it.
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then Exit Sub

        Dim row1 As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)

        Try
            ' When the edit ends in this column while the list is open, the list's selected row
            ' overrides whatever was typed.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479196)).Index Then
                If dgvMaterialList.Visible = True Then
                    ' SelectedRows(0) throws when no list row is selected. The catch logs that,
                    ' and the steps below still run.
                    dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells(StringResources.StringTable.GetString(479226)).Value
                    dgvVoucherContent.Refresh()
                End If
            End If
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(479256), MessageBoxIcon.Exclamation, False)
        End Try

        '---Cat khoang trong trong MaterialCode
        Try
            ' When the row's code cell has a value, its description cell is refilled. An empty
            ' description is replaced by one string-table text, and a failed lookup writes a
            ' different one.
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(row1.Cells(StringResources.StringTable.GetString(479320)).Value) = False And row1.IsNewRow = False Then
                ' The code is trimmed of surrounding spaces before the lookup; leading zeros are kept.
                Dim s1 = WarehouseData.InventoryData.GetFullDescription(Trim(CStr(row1.Cells(StringResources.StringTable.GetString(479354)).Value)))
                If s1.Length = 0 Then s1 = StringResources.StringTable.GetString(479384)
                row1.Cells(StringResources.StringTable.GetString(479400)).Value = s1
            End If
        Catch
            row1.Cells(StringResources.StringTable.GetString(479434)).Value = StringResources.StringTable.GetString(479468)
        End Try
        '---
        Try
            ' Editing this column copies one cell into another, zeroes a third and sets a fourth
            ' to the product of two cells rounded to 2 decimals. Example: 3 × 1.234 = 3.702
            ' becomes 3.70. Cell values are multiplied as they stand, so a blank or non-numeric
            ' cell throws and the whole block is skipped silently.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479474)).Index Then
                row1.Cells(StringResources.StringTable.GetString(479514)).Value = row1.Cells(StringResources.StringTable.GetString(479548)).Value
                row1.Cells(StringResources.StringTable.GetString(479588)).Value = 0
                row1.Cells(StringResources.StringTable.GetString(479612)).Value = Math.Round(row1.Cells(StringResources.StringTable.GetString(479662)).Value * row1.Cells(StringResources.StringTable.GetString(479688)).Value, 2)
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479728)).Index Then

            End If

        Catch
        End Try
        ''---Cập nhật số dòng

        Try
            ' EndEdit and Validate run first so that BuildGridSummary counts the committed values
            ' rather than the text still being edited.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            btnFindMaterialID.Visible = False
            txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(479764), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Right arrow and Escape close the list. In one column, any other key opens the list and
    ''' brings it to the front. In other columns the list is hidden. A key in that column while the
    ''' list is already showing changes nothing here.
    ''' </summary>
    Private Sub editingTextBox_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Right Then dgvMaterialList.Visible = False : Exit Sub
            If e.KeyCode = System.Windows.Forms.Keys.Escape Then dgvMaterialList.Visible = False : Exit Sub
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479828)).Index Then
                If dgvMaterialList.Visible = False Then
                    dgvMaterialList.Visible = True
                    dgvMaterialList.BringToFront()
                    Exit Sub
                End If
            Else
                dgvMaterialList.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' While the list is shown, the grid's up arrow moves the list selection instead of the grid.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowUpKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        '---
        Try
            If dgvMaterialList.Visible = True Then
                Try
                    ' The move starts from the first selected list row. Setting CurrentCell as
                    ' well keeps the list scrolled to the row that SelectedRows(0) will return in
                    ' CellEndEdit.
                    Dim i1 As Long = dgvMaterialList.SelectedRows(0).Index
                    i1 = i1 - 1
                    dgvMaterialList.Rows(i1).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(i1).Cells(StringResources.StringTable.GetString(479858))
                Catch
                End Try
                ' True tells the grid the key was used to move through the material list, so the
                ' grid's own row does not move. At the first or last list row, Rows(-1) or
                ' Rows(Count) throws and is swallowed, but handled still stays True.
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the up-arrow handler one row down. At the last list row, Rows(Count) throws and is
    ''' swallowed, but handled still becomes True.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowDownKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        '---
        Try
            If dgvMaterialList.Visible = True Then
                Try
                    Dim i1 As Long = dgvMaterialList.SelectedRows(0).Index
                    i1 = i1 + 1
                    dgvMaterialList.Rows(i1).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(i1).Cells(StringResources.StringTable.GetString(479888))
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
    ''' Escape closes the list through the grid's custom event as well as through the KeyDown
    ''' handler below, so either route closes it.
    ''' </summary>
    Private Sub dgvVoucherContent_EscKeyDown() Handles dgvVoucherContent.EscKeyDown
        dgvMaterialList.Visible = False
    End Sub

    Private Sub dgvVoucherContent_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' On Enter in one column, a string-table key sequence is sent with SendKeys to whichever
    ''' control has focus at that moment.
    ''' </summary>
    Private Sub dgvVoucherContent_EnterKeyDown() Handles dgvVoucherContent.EnterKeyDown
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(StringResources.StringTable.GetString(479918)).Index Then
            SendKeys.Send(StringResources.StringTable.GetString(479948))
        End If
    End Sub
#End Region

#Region "dgvMaterialList Events"
    ''' <summary>
    ''' Picking a list row with the mouse writes its code into the current cell and its description
    ''' into the current row. The list then closes, and focus returns to another cell of the same
    ''' row.
    ''' </summary>
    Private Sub dgvMaterialList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' NewRowIndex 0 means the grid shows only its placeholder row. A blank row is inserted
            ' into _voucherTable at position 0 so that there is a real current row to write to.
            If dgvVoucherContent.NewRowIndex = 0 Then _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
            dgvVoucherContent.CurrentCell.Value = dgvMaterialList.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(479962)).Value
            dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(479992)).Value = WarehouseData.InventoryData.GetFullDescription(CStr(dgvMaterialList.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(480026)).Value))
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(480056))
            dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the material picker and writes its result into the grid. The list is closed first so
    ''' that it does not overlap the picker.
    ''' </summary>
    Private Sub btnFindMaterialID_Click(sender As Object, e As EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible = True Then dgvMaterialList.Visible = False
            Dim s As String = WarehouseData.InventoryData.ShowMaterialPicker(Me)
            ' An empty result means nothing was chosen, and the grid is left untouched. A Nothing
            ' result throws on Length and is logged by the catch.
            If s.Length <= 0 Then Exit Sub
            ' In the empty-grid branch the code and description cells of the inserted row are filled.
            If dgvVoucherContent.NewRowIndex = 0 Then
                _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
                dgvVoucherContent.Rows(0).Cells(StringResources.StringTable.GetString(480082)).Value = s
                dgvVoucherContent.Rows(0).Cells(StringResources.StringTable.GetString(480168)).Value = WarehouseData.InventoryData.GetFullDescription(s)
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(StringResources.StringTable.GetString(480112))
            Else
                dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(480138)).Value = s
                dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(480168)).Value = WarehouseData.InventoryData.GetFullDescription(s)
                dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(StringResources.StringTable.GetString(480202))
            End If
            dgvVoucherContent.Focus()
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(480228), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
#Region "dgvVoucherContent ColumnWidthChanged"
    ''' <summary>
    ''' After scrolling, the button is laid out on the current row and hidden when it would sit over
    ''' the header band or below the grid. Example: grid Top 50 and header height 25 hide a button
    ''' whose Top is 60. Nothing here shows the button again; only CellEnter does.
    ''' </summary>
    Private Sub dgvVoucherContent_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480280)).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480310)).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                 dgvVoucherContent.Columns(StringResources.StringTable.GetString(480340)).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            ' Or evaluates both comparisons, which is harmless here because neither side has side
            ' effects.
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or _
                btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same placement formula after a width change, so the button keeps hugging the cell's
    ''' right edge. The list is repainted rather than hidden.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480370)).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480400)).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                 dgvVoucherContent.Columns(StringResources.StringTable.GetString(480430)).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reordering columns moves the current cell on screen, so the button is laid out again and the
    ''' list is hidden.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnDisplayIndexChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480460)).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle _
                (dgvVoucherContent.Columns(StringResources.StringTable.GetString(480490)).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                 dgvVoucherContent.Columns(StringResources.StringTable.GetString(480520)).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows a string-table help text under the application title.
    ''' </summary>
    Private Sub btnHelpTip_Click(sender As Object, e As EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(StringResources.StringTable.GetString(480550), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
#Region "General"
    ''' <summary>
    ''' F7 and Ctrl+S both call SaveVoucher with a fresh sender and EventArgs, so SaveVoucher must
    ''' not depend on either argument.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F7 Then
            SaveVoucher(New System.Object, New System.EventArgs)
        ElseIf e.Control And e.KeyCode = System.Windows.Forms.Keys.S Then
            SaveVoucher(New System.Object, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ContextMenuDGV from the rows of MainDataTable that match formName and gridName.
    ''' Each row supplies one item's Name, checked state, Text and Tag.
    ''' </summary>
    Private Sub RefreshColumnMenu(formName As String, gridName As String)
        Try
            Dim i As Int16
            ' The loop bound is computed once before the loop starts, so removing index 0 Count
            ' times empties the menu even as it shrinks.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            ' The filter expression is built from string-table fragments around formName and gridName,
            ' and each matching row becomes one menu item.
            Dim dRows As DataRow() = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(480736) & formName & StringResources.StringTable.GetString(480766) & gridName & StringResources.StringTable.GetString(480814))
            For i = 0 To dRows.Length - 1
                Dim mTool As New ToolStripMenuItem
                mTool.Name = dRows(i).Item(StringResources.StringTable.GetString(480872))
                mTool.CheckOnClick = True
                ' Fields are converted implicitly, so a DBNull here throws. The catch then ends
                ' the loop and leaves only the items added so far.
                mTool.Checked = dRows(i).Item(StringResources.StringTable.GetString(480902))
                mTool.Text = dRows(i).Item(StringResources.StringTable.GetString(480922))
                mTool.Tag = dRows(i).Item(StringResources.StringTable.GetString(480954))
                ' The handler is attached after Checked is set, so loading the saved state does
                ' not fire OnColumnVisibilityToggled.
                AddHandler mTool.CheckedChanged, AddressOf OnColumnVisibilityToggled
                ContextMenuDGV.Items.Add(mTool)
            Next
        Catch
        End Try
    End Sub
#End Region
End Class
End Namespace
