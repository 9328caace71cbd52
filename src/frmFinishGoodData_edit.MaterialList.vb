' Drives the line grid of a finished-goods voucher form, with a pop-up material list and a lookup
' button attached to the item-code column. Entering a cell decides whether the list and button
' show and where the button sits. Typing in the cell editor shows the list. Arrow keys move its
' selection, and Enter, a click or cell end-edit copies the chosen code into the line. Cell
' end-edit also fills the description and quantity columns and refreshes the row summary. Scroll,
' resize and column-move events keep the button pinned to the current item-code cell, and
' form-level shortcuts and a rebuildable context menu complete the editing surface.
Imports AppInfo
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    ' The line columns this part names, joined to the columns of the lines the grid is bound to
    ' (tblStockVoucherSub) and of the material list (InventoryData.StockTable).
    Private colItemCode As New DataGridViewTextBoxColumn With {.Name = "sparePartID"}
    ''' <summary>
    ''' Cells are always looked up by these Name strings, not by the field objects. The two _Ref
    ''' names are read from dgvMaterialList; the rest are read from dgvVoucherContent.
    ''' </summary>
    Private colItemCode_Ref As New DataGridViewTextBoxColumn With {.Name = "strMaterialID"}
    Private colItemNameVi As New DataGridViewTextBoxColumn With {.Name = "strMaterialName"}
    ''' <summary>
    ''' Shares its name with colItemNameVi, which is harmless only because each one is looked up in
    ''' a different grid.
    ''' </summary>
    Private colItemNameVi_Ref As New DataGridViewTextBoxColumn With {.Name = "strMaterialName"}
    Private colItemNameEn As New DataGridViewTextBoxColumn With {.Name = "strDescription"}
    Private colVoucherSerial As New DataGridViewTextBoxColumn With {.Name = "colVoucherSerial"}
    Private colPONumber As New DataGridViewTextBoxColumn With {.Name = "colPONumber"}
    Private colBuffalo As New DataGridViewTextBoxColumn With {.Name = "colBuffalo"}
    Private colBale As New DataGridViewTextBoxColumn With {.Name = "colBale"}
    Private colUnitWeight As New DataGridViewTextBoxColumn With {.Name = "colUnitWeight"}
    Private colBoxCount As New DataGridViewTextBoxColumn With {.Name = "colBoxCount"}
    Private colHopDongSo As New DataGridViewTextBoxColumn With {.Name = "colHopDongSo"}
    Private colSONumber As New DataGridViewTextBoxColumn With {.Name = "colSONumber"}
    Private colQty_Start As New DataGridViewTextBoxColumn With {.Name = "colQty_Start"}
    Private colQty_End As New DataGridViewTextBoxColumn With {.Name = "colQty_End"}
    Private colQty_Stock As New DataGridViewTextBoxColumn With {.Name = "colQty_Stock"}
    Private colQty_Adj As New DataGridViewTextBoxColumn With {.Name = "colQty_Adj"}
    Private colQty_Over As New DataGridViewTextBoxColumn With {.Name = "colQty_Over"}
    Private colUnitPrice_Std As New DataGridViewTextBoxColumn With {.Name = "colUnitPrice_Std"}
    Private colVerify As New DataGridViewTextBoxColumn With {.Name = "colVerify"}

#Region "DGVVoucherContent"

    ''' <summary>
    ''' Runs on every cell entry and decides the state of the pop-up list, the input method and the
    ''' lookup button for that cell. Failures hide the list or the button instead of surfacing.
    ''' </summary>
    Private Sub UpdateLookupPosition(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            ' The list belongs only to the item-code column. It is also hidden when the entered
            ' cell is empty.
            If e.ColumnIndex <> dgvVoucherContent.Columns.Item(colItemCode.Name).Index Then
                dgvMaterialList.Visible = False
            End If
            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then dgvMaterialList.Visible = False
            'kiểm tra việc đánh tiếng Việt vào các ô(Không cho phép)
            Try
                ' Columns not listed here keep whatever ImeMode the previous cell set.
                Select Case e.ColumnIndex
                    Case dgvVoucherContent.Columns.Item(colItemNameEn.Name).Index 'Nhập liệu bằng tiếng anh
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                    Case dgvVoucherContent.Columns.Item(colVoucherSerial.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colPONumber.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colBuffalo.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colBale.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colUnitWeight.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colBoxCount.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable '(Đánh tiếng Việt không được)
                    Case dgvVoucherContent.Columns.Item(colHopDongSo.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                    Case dgvVoucherContent.Columns.Item(colSONumber.Name).Index
                        dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                End Select
                'Kiểm tra có phải cột mã sản phẩm không
                If e.ColumnIndex <> dgvVoucherContent.Columns.Item(colItemCode.Name).Index Then
                    btnFindMaterialID.Visible = False
                Else
                    ' The button is pinned to the right edge of the item-code cell, in form
                    ' coordinates. For example, a cell left of 120, grid left of 10, column width
                    ' of 100 and button width of 20 give 120+10+100-20-1 = 209.
                    btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns.Item(colItemCode.Name).Index, e.RowIndex, True).Top + dgvVoucherContent.Top
                    btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns.Item(colItemCode.Name).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns.Item(colItemCode.Name).Width - btnFindMaterialID.Width - 1
                    btnFindMaterialID.Visible = True
                End If
            Catch
                btnFindMaterialID.Visible = False
            End Try
        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub
    'Bỏ sạch các event auto nhập
    Private Sub dgvVoucherContent_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        ' Detaches the editor handlers so they don't fire while editing the next cell.
        ' RemoveHandler on a handler that isn't attached does nothing, and the Catch covers a
        ' missing editor.
        Try
            RemoveHandler Me.CellEditor.TextChanged, AddressOf FilterMaterials
            RemoveHandler Me.CellEditor.KeyDown, AddressOf HandleEditorKeyDown
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves the grid while the user is on the placeholder row's verify cell, the
    ''' pending edit is committed and every row in _contentTable is marked unchanged.
    ''' </summary>
    Private Sub CommitNewRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex AndAlso Me.dgvVoucherContent.Columns.Item(colVerify.Name).Index = Me.dgvVoucherContent.CurrentCell.ColumnIndex Then
                Me.dgvVoucherContent.EndEdit()
                Me._contentTable.AcceptChanges()
            End If
        Catch
        End Try
    End Sub

    Private Sub HandleCellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' The placeholder row has no bound data row yet, so none of the fills below apply to it.
        If e.RowIndex = Me.dgvVoucherContent.NewRowIndex Then
            Return
        End If
        Dim row As System.Windows.Forms.DataGridViewRow = Me.dgvVoucherContent.Rows(e.RowIndex)
        Try
            ' If the pop-up list is still open when the item-code edit ends, its highlighted row
            ' wins over whatever was typed.
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index AndAlso Me.dgvMaterialList.Visible Then
                Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.SelectedRows(0).Cells.Item(Me.colItemCode_Ref.Name).Value
                Me.dgvVoucherContent.Refresh()
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "._dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, False)
        End Try
        Try
            ' Fills the English description from the looked-up full description of the name
            ' column. A blank result or any lookup error writes "Empty" instead.
            If Not ConversionUtilities.IsNullOrEmptyValue(row.Cells.Item(Me.colItemNameVi.Name).Value) And Not row.IsNewRow Then
                Dim mStrDesc As String = InventoryData.GetFullDescription(CStr(row.Cells.Item(Me.colItemNameVi.Name).Value))
                If mStrDesc.Length = 0 Then
                    mStrDesc = "Empty"
                End If
                row.Cells.Item(Me.colItemNameEn.Name).Value = mStrDesc
            End If
        Catch
            row.Cells.Item(Me.colItemNameEn.Name).Value = "Empty"
        End Try
        Try
            ' Finishing the end quantity resets the stock and adjustment columns. Over is the
            ' adjustment times the standard price, rounded to 2 places. With the adjustment just
            ' set to 0, a price of 12.5 gives 0 × 12.5 = 0.
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns.Item(Me.colQty_End.Name).Index Then

                row.Cells.Item(Me.colQty_Stock.Name).Value = row.Cells.Item(Me.colQty_Start.Name).Value
                row.Cells.Item(Me.colQty_Adj.Name).Value = 0
                row.Cells.Item(Me.colQty_Over.Name).Value = Math.Round(row.Cells.Item(Me.colQty_Adj.Name).Value * row.Cells.Item(Me.colUnitPrice_Std.Name).Value, 2)

            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns.Item(Me.colQty_Adj.Name).Index Then

            End If
        Catch
        End Try
        Try
            ' Commits and validates the row before the summary is rebuilt, so the summary counts
            ' the new values.
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            Me.btnFindMaterialID.Visible = False
            Me.txtTotalRow.Text = VoucherService.BuildGridSummary(Me.dgvVoucherContent)

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "._dgvVoucherContent_CellEndEdit", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub


    ''' <summary>
    ''' Attached to the cell editor's KeyDown. Right and Escape close the list. Any other key shows
    ''' the list only while the item-code column is current.
    ''' </summary>
    Private Sub HandleEditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                Me.dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                Me.dgvMaterialList.Visible = False
            Else
                If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index Then
                    If Not Me.dgvMaterialList.Visible Then
                        Me.dgvMaterialList.Visible = True
                        ' BringToFront keeps the list above the grid it overlaps.
                        Me.dgvMaterialList.BringToFront()
                    End If
                Else
                    Me.dgvMaterialList.Visible = False
                End If
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Moves the list selection up one row and keeps the current cell on the code column. At row 0
    ''' the index becomes -1, the row lookup throws, and the selection stays put.
    ''' </summary>
    Private Sub SelectPreviousMaterial(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If Me.dgvMaterialList.Visible Then
                Try
                    Dim mintIndex As Long = Me.dgvMaterialList.SelectedRows.Item(0).Index
                    mintIndex -= 1
                    Me.dgvMaterialList.Rows.Item(mintIndex).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows.Item(mintIndex).Cells.Item(Me.colItemCode_Ref.Name)
                Catch
                End Try
                ' handled is True whenever the list is visible, even if the move failed at either end.
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the list selection down one row. Past the last row the lookup throws and is swallowed,
    ''' so the selection stays on the last row. handled reports whether the list took the key.
    ''' </summary>
    Private Sub SelectNextMaterial(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If Me.dgvMaterialList.Visible Then
                Try
                    Dim mintIndex As Long = Me.dgvMaterialList.SelectedRows.Item(0).Index
                    mintIndex += 1
                    Me.dgvMaterialList.Rows.Item(mintIndex).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows.Item(mintIndex).Cells.Item(Me.colItemCode_Ref.Name)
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
    ''' Escape arrives both through this custom grid event and through the standard KeyDown below,
    ''' and either one closes the list.
    ''' </summary>
    Private Sub HideMaterialList() Handles dgvVoucherContent.EscKeyDown
        Me.dgvMaterialList.Visible = False
    End Sub

    Private Sub OnVoucherContentKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.dgvMaterialList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the item-code column is turned into a Tab. Leaving the cell raises CellEndEdit,
    ''' which copies the highlighted list row into the cell.
    ''' </summary>
    Private Sub SendLookupKeys() Handles dgvVoucherContent.EnterKeyDown
        If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index Then
            System.Windows.Forms.SendKeys.Send("{tab}")
        End If
    End Sub


#End Region
#Region "dgvMaterialList"
    ''' <summary>
    ''' A click on a list row writes its code and full description into the current voucher line,
    ''' then returns focus to that line's item-code cell.
    ''' </summary>
    Private Sub ApplyMaterialSelection(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' NewRowIndex of 0 means the grid holds only its placeholder row. A blank data row is
            ' inserted at position 0 of _contentTable so there is a real row to write into.
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                Me._contentTable.Rows.InsertAt(Me._contentTable.NewRow, 0)
            End If
            ' Assumes the current cell is the item-code cell, which is the only column where the
            ' list is shown.
            Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.Rows.Item(e.RowIndex).Cells.Item(Me.colItemCode_Ref.Name).Value
            ' Unlike the lookup-button path below, the description goes into the name column here,
            ' not the English column.
            Me.dgvVoucherContent.CurrentRow.Cells.Item(Me.colItemNameVi.Name).Value = InventoryData.GetFullDescription(CStr(Me.dgvMaterialList.Rows.Item(e.RowIndex).Cells.Item(Me.colItemNameVi_Ref.Name).Value))
            Me.dgvMaterialList.Rows.Item(e.RowIndex).Selected = True
            Me.dgvMaterialList.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells.Item(Me.colItemCode.Name)
            Me.dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub
#End Region
#Region "FindMaterial"
    ''' <summary>
    ''' Opens the material picker. An empty returned string means nothing was chosen and the grid is
    ''' left unchanged.
    ''' </summary>
    Private Sub ApplyScannedCode(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If Me.dgvMaterialList.Visible Then
                Me.dgvMaterialList.Visible = False
            End If
            Dim str As String = InventoryData.ShowMaterialPicker(Me)
            If str.Length > 0 Then
                ' With no data rows, a blank row is inserted at index 0 and filled directly.
                ' Otherwise the current row is overwritten.
                If Me.dgvVoucherContent.NewRowIndex = 0 Then
                    Me._contentTable.Rows.InsertAt(Me._contentTable.NewRow, 0)
                    Me.dgvVoucherContent.Rows.Item(0).Cells.Item(Me.colItemCode.Name).Value = str
                    Me.dgvVoucherContent.Rows.Item(0).Cells.Item(Me.colItemNameEn.Name).Value = InventoryData.GetFullDescription(str)
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows.Item(0).Cells.Item(Me.colItemCode.Name)
                Else
                    Me.dgvVoucherContent.CurrentRow.Cells.Item(Me.colItemCode.Name).Value = str
                    Me.dgvVoucherContent.CurrentRow.Cells.Item(Me.colItemNameEn.Name).Value = InventoryData.GetFullDescription(str)
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells.Item(Me.colItemCode.Name)
                End If

                Me.dgvVoucherContent.Focus()
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnTimMaVatTu_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub


#End Region
    ''' <summary>
    ''' Re-pins the lookup button after scrolling, and closes the list, which would otherwise float
    ''' over rows that have moved.
    ''' </summary>
    Private Sub RepositionLookupOnScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try

            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            ' Hides the button once it would sit over the header or below the grid. For example,
            ' with a grid top of 50 and a header height of 25, a button top of 60 is under 75, so
            ' the button is hidden. Here the button is only hidden, never shown again.
            If Me.btnFindMaterialID.Top < Me.dgvVoucherContent.Top + Me.dgvVoucherContent.ColumnHeadersHeight Or Me.btnFindMaterialID.Top + Me.btnFindMaterialID.Height > Me.dgvVoucherContent.Top + Me.dgvVoucherContent.Height Then
                Me.btnFindMaterialID.Visible = False
            End If
            Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same pinning arithmetic as on cell entry, rerun because a width change moves the cell's
    ''' right edge. The list is only repainted here, not hidden.
    ''' </summary>
    Private Sub RepositionLookupOnColumnResize(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the item-code cell, so the button is re-pinned and the list closed.
    ''' </summary>
    Private Sub RepositionLookupOnColumnMove(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns.Item(Me.colItemCode.Name).Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

#Region "HelpTips"
    Private Sub ShowAboutMessage(sender As System.Object, e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(My.Resources.strHelpTips, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region
#Region "Phím tắt thêm dòng và xóa dòng và lưu"
    ''' <summary>
    ''' Both F7 and Ctrl+S save, passing throwaway sender and args. The form's KeyDown sees keys
    ''' typed in child controls only when its KeyPreview is on.
    ''' </summary>
    Private Sub OnSaveShortcut(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            SaveVoucher(New Object, New System.EventArgs)
        ElseIf e.Control = True And e.KeyCode = Keys.S Then
            SaveVoucher(New Object, New System.EventArgs)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Rebuilds the grid's context menu from the rows of WarehouseHelpers.MainDataTable for this
    ''' form and permission. Any error leaves the menu as far as it got.
    ''' </summary>
    Private Sub RebuildContextMenu(ByVal ma_form As String, ByVal ma_quyen As String)
        Try
            Dim i As Int16
            ' The loop bound is read once, so removing index 0 Count times clears every original
            ' item. An empty menu runs zero passes.
            For i = 0 To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim row As DataRow()
            ' The permission code is prefixed with "M", so "3" matches 'M3'. Only rows with
            ' an_hien set are kept, so every item built below starts checked.
            row = WarehouseHelpers.MainDataTable.Select("ma_form='" & ma_form & "' and ma_quyen='M" & ma_quyen & "' and an_hien=yes")
            For i = 0 To row.Length - 1
                Dim btn As New ToolStripMenuItem
                btn.Name = CType(row(i).Item("ma"), String)
                ' Each item's Tag carries the row's ma_dtl value. Toggling an item raises
                ' CheckedChanged, which runs ToggleColumnVisibility.
                btn.CheckOnClick = True
                btn.Checked = CType(row(i).Item("an_hien"), Boolean)
                btn.Text = CType(row(i).Item("ten"), String)
                btn.Tag = row(i).Item("ma_dtl")
                AddHandler btn.CheckedChanged, AddressOf ToggleColumnVisibility
                Me.ContextMenuDGV.Items.Add(btn)
            Next
        Catch
        End Try
    End Sub

End Class
End Namespace
