' Supports the edit form for assemble/dismount vouchers, which has a "before" and an "after"
' voucher grid: it puts picked material IDs into the before grid, keeps a picker button aligned
' with its current row, totals both grids, and rebuilds the voucher number when the date changes.
' A column-header right-click menu, built from saved settings rows in a shared table, lets the
' user show or hide columns. The right-click handler must set _activeGrid before the menu opens,
' because the check handler uses that grid to change column visibility after saving the setting
' through the shared data adapter.
Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits Form

#Region "Declare"
#End Region

    ''' <summary>
    ''' Opens the material picker and writes the returned ID into the before grid, then moves the
    ''' current cell to the name column. An empty result leaves the grid untouched; a Nothing result
    ''' throws on Length, and the catch logs it.
    ''' </summary>
    Private Sub HandleMaterialPicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindMaterialID_before.Click
        Try
            If dgvMaterialList_before.Visible = True Then dgvMaterialList_before.Visible = False
            Dim rsValue As String
            rsValue = WarehouseData.InventoryData.ShowMaterialPicker(Me)
            If rsValue.Length > 0 Then
                ' When the new-row placeholder is at index 0, the grid has no data row yet, so a
                ' row is first inserted at the top of _voucherTable before row 0 receives the ID.
                If dgvVoucherContent_before.NewRowIndex = 0 Then
                    _voucherTable.Rows.InsertAt(_voucherTable.NewRow, 0)
                    dgvVoucherContent_before.Rows(0).Cells(colMaterialID_before).Value = rsValue
                    dgvVoucherContent_before.CurrentCell = dgvVoucherContent_before.Rows(0).Cells(colMaterialName_before)
                Else
                    dgvVoucherContent_before.CurrentRow.Cells(colMaterialID_before).Value = rsValue
                    dgvVoucherContent_before.CurrentCell = dgvVoucherContent_before.CurrentRow.Cells(colMaterialName_before)
                End If
                dgvVoucherContent_before.Focus()
            End If
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFindMaterialID_before_Click()", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub OnVoucherGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent_before.Scroll
        Try
            ' Places the picker button over the current row, with its right edge on the right edge
            ' of the material ID cell. For example, a cell left of 200, grid left of 10, column
            ' width of 150 and button width of 20 give a left of 340.
            btnFindMaterialID_before.Top = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialName_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Top + dgvVoucherContent_before.Top
            btnFindMaterialID_before.Left = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialID_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Left + dgvVoucherContent_before.Left + dgvVoucherContent_before.Columns(colMaterialID_before).Width - btnFindMaterialID_before.Width
            btnFindMaterialID_before.Refresh()
            ' Hides the button if it would cover the column headers or hang below the grid. For
            ' example, with a grid top of 10 and a header height of 25, a button top of 20 is
            ' hidden but 40 is not.
            If btnFindMaterialID_before.Top < dgvVoucherContent_before.Top + dgvVoucherContent_before.ColumnHeadersHeight Or btnFindMaterialID_before.Top + btnFindMaterialID_before.Height > dgvVoucherContent_before.Top + dgvVoucherContent_before.Height Then
                btnFindMaterialID_before.Visible = False
            End If
            dgvMaterialList_before.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the button placement, since the button's Left depends on the material ID column's
    ''' width.
    ''' </summary>
    Private Sub OnColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent_before.ColumnWidthChanged
        Try
            btnFindMaterialID_before.Top = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialName_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Top + dgvVoucherContent_before.Top
            btnFindMaterialID_before.Left = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialID_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Left + dgvVoucherContent_before.Left + dgvVoucherContent_before.Columns(colMaterialID_before).Width - btnFindMaterialID_before.Width
            btnFindMaterialID_before.Refresh()
            dgvMaterialList_before.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the placement after the user reorders columns, because the ID column's screen
    ''' position changes with its display index.
    ''' </summary>
    Private Sub dgvVoucherContent_before_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent_before.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID_before.Top = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialName_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Top + dgvVoucherContent_before.Top
            btnFindMaterialID_before.Left = dgvVoucherContent_before.GetCellDisplayRectangle(dgvVoucherContent_before.Columns(colMaterialID_before).Index, dgvVoucherContent_before.CurrentRow.Index, True).Left + dgvVoucherContent_before.Left + dgvVoucherContent_before.Columns(colMaterialID_before).Width - btnFindMaterialID_before.Width
            btnFindMaterialID_before.Refresh()
            dgvMaterialList_before.Visible = False
        Catch ex As Exception

        End Try
    End Sub


    Private Sub RecalculateTotals()
        Dim quantitySum As Double
        Dim moneySum As Double
        quantitySum = 0 : moneySum = 0
        txtTotalRow_before.Text = "" : txtTotalRow_after.Text = ""
        'tinh tong tien trong dgv tmpStockVoucherData_before
        Try
            For Each item As DataGridViewRow In dgvVoucherContent_before.Rows
                quantitySum += DataHelpers.ConversionUtilities.ToDoubleOrZero(item.Cells(colMetTotal_before).Value)
                moneySum += DataHelpers.ConversionUtilities.ToDoubleOrZero(item.Cells(colBankTotal_before).Value)


            Next
            ' This is set only after the loop finishes, so if a row throws, _totalBefore keeps its
            ' earlier value and the box shows just the label.
            _totalBefore = moneySum
            txtTotalRow_before.Text = "Tồng cộng"
            ' The custom format writes money 3500.5 as "3,500.5", but a total of 0 becomes an
            ' empty string because the format has only optional digits. The quantity uses the
            ' default Double-to-string conversion.
            txtTotalRow_before.Text = txtTotalRow_before.Text & "(" & quantitySum & "), " & moneySum.ToString("###,###.###")

        Catch ex As Exception
            txtTotalRow_before.Text = "Tồng cộng"
        End Try


        'tinh tong tien trong dgv tmpStockVoucherData_after
        quantitySum = 0 : moneySum = 0

        Try
            For Each item As DataGridViewRow In dgvVoucherContent_after.Rows
                quantitySum += DataHelpers.ConversionUtilities.ToDoubleOrZero(item.Cells(ColMetTotal_before).Value)
                moneySum += DataHelpers.ConversionUtilities.ToDoubleOrZero(item.Cells(colBankTotal_before).Value)

            Next
            ' Same steps as the before grid, storing the after grid's money total in _totalAfter.
            _totalAfter = moneySum
            txtTotalRow_after.Text = "Tồng cộng"
            txtTotalRow_after.Text = txtTotalRow_after.Text & "(" & quantitySum & "), " & moneySum.ToString("###,###.###")

        Catch ex As Exception
            txtTotalRow_after.Text = "Tồng cộng"
        End Try


    End Sub

#Region "Context Menu of Dgv"
    ''' <summary>
    ''' Replaces the context menu's items with one checkable item per settings row that matches this
    ''' form and grid name. Each item keeps the column name in Name and the row ID in Tag so that
    ''' the check handler can find both.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal FrmName As String, ByVal DGVName As String)
        Try

            Dim i As Int16
            ' The upper bound is read once when the loop starts, so removing index 0 that many
            ' times empties the menu.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next i
            Dim newTS As ToolStripMenuItem
            Dim rsList() As DataRow
            rsList = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName='" & FrmName & "' And DataGridView='" & DGVName & "'")
            For i = 0 To rsList.Length - 1

                newTS = New ToolStripMenuItem
                newTS.Name = rsList(i).Item("Column")
                newTS.CheckOnClick = True
                ' Display holds the saved visible state of the column.
                newTS.Checked = rsList(i).Item("Display")
                newTS.Text = rsList(i).Item("Caption")
                newTS.Tag = rsList(i).Item("ID")
                AddHandler newTS.CheckedChanged, AddressOf OnColumnMenuItemChecked
                ContextMenuDGV.Items.Add(newTS)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the new checked state to the settings row with the item's ID and pushes it through the
    ''' shared adapter. Only after that does it show or hide the column, so a failed save leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Sub OnColumnMenuItemChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ts As ToolStripMenuItem = sender
        Dim rsList() As DataRow = Nothing
        Try
            rsList = AppUtilities.WarehouseHelpers.MainDataTable.Select("ID =" & ts.Tag)
            rsList(0).Item("Display") = ts.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            rsList(0).AcceptChanges()
            ' The item's Name holds the Column value, used as the column name in
            ' whichever grid was last right-clicked.
            _activeGrid.Columns(ts.Name).Visible = ts.Checked
        Catch ex As Exception
            ' Hands the item, the rows found (still Nothing if Select failed) and this handler's
            ' address to UndoColumnToggle.
            AppUtilities.WarehouseHelpers.UndoColumnToggle(ts, rsList, AddressOf OnColumnMenuItemChecked, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets _activeGrid before the menu is built and shown; the check handler depends on it.
    ''' </summary>
    Private Sub OnAfterGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent_after.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            _activeGrid = dgvVoucherContent_after
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added. A column left of 120 and a click X of 15 put the menu at 137.
            Dim columnLeft As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    Private Sub OnBeforeGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent_before.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            _activeGrid = dgvVoucherContent_before
            Dim columnLeft As Long = _activeGrid.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnMenu(Me.Name, _activeGrid.Name)
            ContextMenuDGV.Show(_activeGrid, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub


#End Region
    ''' <summary>
    ''' Repaints the whole form when either grid scrolls, so the repositioned picker button draws
    ''' cleanly.
    ''' </summary>
    Private Sub OnRefreshRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent_after.Scroll, dgvVoucherContent_before.Scroll
        Me.Refresh()
    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(HelpString, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub OnVoucherDateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' Regenerates the voucher number from the "VCX" prefix and the date, but only when the
        ' text parses as a date and the form is not in View mode.
        If (IsDate(dtmVoucherDate.Text) And AppUtilities.WarehouseHelpers.AssembleDismountDataForm.mOperation <> eOperation.View) Then strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("VCX", CDate(dtmVoucherDate.Text))
    End Sub
End Class
End Namespace
