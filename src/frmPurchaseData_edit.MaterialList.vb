' Drives the purchase voucher line grid (dgvVoucherContent) together with a floating material list
' grid (dgvMaterialList) that works as a drop-down for the material code column, plus a small find
' button (btnFindMaterialID) kept on that column's cell. Key handlers show the list while the user
' is in the material code column and hide it on Right, Escape or any other column. While the list
' is visible, the voucher grid's arrow-key events move the list's selection instead. Ending an
' edit or clicking a list row writes the chosen code into the current cell, recalculates the row's
' amounts and rebuilds the summary text. The handlers share both grids, the button and
' _voucherLineTable, into which a blank first row is inserted when the grid holds only its new-row
' placeholder.
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs four independent Try blocks in order, so a failure in one step does not stop the later
    ''' ones. The placeholder new row is skipped entirely.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        If Not e.RowIndex = dgvVoucherContent.NewRowIndex Then
            Dim drv As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
            Try
                ' Reads the column from CurrentCell rather than e.ColumnIndex. When the list is
                ' open, the code in column 0 of its selected row replaces whatever was typed.
                If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index Then
                    If dgvMaterialList.Visible = True Then
                        dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells(0).Value
                        Try
                            ' Errors from the three InventoryData calls are swallowed here so that
                            ' the grid refresh below still runs.
                            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                                Exit Sub
                            End If
                            InventoryData.PrintStockReport(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialID).Value))
                            InventoryData.ShowStockRange(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialName).Value))
                            InventoryData.ShowCostRange(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_UnitName_Tiny).Value))
                        Catch ex As Exception

                        End Try

                        dgvVoucherContent.Refresh()
                    End If
                End If
            Catch ex As Exception
                ' Any outer failure, including an empty SelectedRows collection, is logged with
                ' the last argument False.
                ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, False)
            End Try
            Try
                ' Looks up a description for the tiny-unit value, converted to a decimal and then
                ' a string. An empty result falls back to the TableVal_UnitID_Tiny constant, and
                ' any exception writes two spaces instead.
                If ConversionUtilities.IsNullOrEmptyValue(drv.Cells(cls.clsCONST.TableCol_Name_UnitName_Tiny)) = False And drv.IsNewRow = False Then
                    Dim sUnitName As String = InventoryData.GetFullDescription(CStr(ConversionUtilities.ToDecimalOrDefault(drv.Cells(cls.clsCONST.TableCol_Name_UnitName_Tiny).Value, "")))
                    If sUnitName.Length = 0 Then
                        sUnitName = cls.clsCONST.TableVal_UnitID_Tiny
                    End If
                    drv.Cells(cls.clsCONST.TableCol_Name_UnitID_Tiny).Value = sUnitName
                End If
            Catch ex As Exception
                drv.Cells(cls.clsCONST.TableCol_Name_UnitID_Tiny).Value = "  "
            End Try
            Try
                ' Cell values are Objects combined with late-bound arithmetic. An empty or
                ' non-numeric cell throws, and the bare Catch silently drops the rest of that
                ' branch's assignments.
                If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_Dis).Index Then
                    ' Editing Dis sets MoneyAmount to Rate × (1 + Dis/100), rounded to 2 places.
                    ' For example, Rate 200 with Dis 10 gives 200 × 1.1 = 220.00.
                    drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_Rate).Value * ((drv.Cells(cls.clsCONST.TableCol_Name_Dis).Value / 100) + 1), 2)
                ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MoneyAmount).Index Then
                    If Not ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                        ' Editing MoneyAmount resets Dis to VoucherService.DefaultRate and sets
                        ' Rate to MoneyAmount × UnitCap. For example, 12.5 × 24 = 300.00.
                        drv.Cells(cls.clsCONST.TableCol_Name_Dis).Value = VoucherService.DefaultRate
                        drv.Cells(cls.clsCONST.TableCol_Name_Rate).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value * drv.Cells(cls.clsCONST.TableCol_Name_UnitCap).Value, 2)
                        ' Both VAT columns hold MoneyAmount × (1 + VAT/100) and differ only in
                        ' rounding. For example, 12.345678 at VAT 10 gives 13.5802458, stored as
                        ' 13.580246 here and as 13.58 on the next line.
                        drv.Cells(cls.clsCONST.TableCol_Name_VAT_InList).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value * (drv.Cells(cls.clsCONST.TableCol_Name_VAT).Value / 100 + 1), 6)
                        drv.Cells(cls.clsCONST.TableCol_Name_VATMoney_InList).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value * (drv.Cells(cls.clsCONST.TableCol_Name_VAT).Value / 100 + 1), 2)
                    End If
                ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_VAT).Index Then
                    ' Editing VAT recomputes only the two VAT columns; Rate and Dis keep their
                    ' values.
                    drv.Cells(cls.clsCONST.TableCol_Name_VATMoney_InList).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value * (drv.Cells(cls.clsCONST.TableCol_Name_VAT).Value / 100 + 1), 2)
                    drv.Cells(cls.clsCONST.TableCol_Name_VAT_InList).Value = System.Math.Round(drv.Cells(cls.clsCONST.TableCol_Name_MoneyAmount).Value * (drv.Cells(cls.clsCONST.TableCol_Name_VAT).Value / 100 + 1), 6)
                End If
            Catch
            End Try
            Try
                ' Commits the edit and validates the form before rebuilding txtTotalRow from the
                ' grid, so the summary sees the committed values. Failures here are logged with
                ' the last argument True.
                dgvVoucherContent.EndEdit()
                Me.Validate()
                btnFindMaterialID.Visible = False
                txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
            Catch
                ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Right and Escape always hide the list. Any other key shows it and brings it in front while
    ''' the current cell is in the material code column, and hides it in other columns. Exceptions,
    ''' such as having no current cell, are ignored.
    ''' </summary>
    Private Sub VoucherContentKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                dgvMaterialList.Visible = False
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index Then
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
    ''' Receives a ByRef Handled flag from the voucher grid's ArrowUpKeyDown event. It returns True
    ''' while the list is visible, so the key moves the list, and False otherwise, so the grid
    ''' handles it.
    ''' </summary>
    Private Sub MoveSelectionUp(ByRef Handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim RowIndex As Long = dgvMaterialList.SelectedRows(0).Index
                    ' At the first row this computes index -1. Rows(-1) throws, the inner Catch
                    ' keeps the old selection, and Handled is still set to True.
                    RowIndex = RowIndex - 1
                    dgvMaterialList.Rows(RowIndex).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(RowIndex).Cells(0)
                Catch
                End Try
                Handled = True
            Else
                Handled = False
            End If
        Catch
        End Try
    End Sub

    Private Sub MoveSelectionDown(ByRef Handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim RowIndex As Long = dgvMaterialList.SelectedRows(0).Index
                    ' Past the last row the index lookup throws, the selection stays where it was,
                    ' and Handled is still True.
                    RowIndex = RowIndex + 1
                    dgvMaterialList.Rows(RowIndex).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(RowIndex).Cells(0)
                Catch
                End Try
                Handled = True
            Else
                Handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Escape reaches this method through the custom EscKeyDown event, and MaterialListKeyDown
    ''' covers the standard KeyDown path, so both routes hide the list.
    ''' </summary>
    Private Sub HideMaterialList() Handles dgvVoucherContent.EscKeyDown
        dgvMaterialList.Visible = False
    End Sub

    Private Sub MaterialListKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            dgvMaterialList.Visible = False
        End If
    End Sub

    Private Sub SendNavigationKeys() Handles dgvVoucherContent.EnterKeyDown
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index Then
            ' Enter in the material code column sends a Right arrow so focus moves on to the next
            ' cell. VoucherContentKeyDown hides the material list on Right.
            SendKeys.Send("{right}")
        End If
    End Sub

    Private Sub MaterialListCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' NewRowIndex 0 means the only grid row is the new-row placeholder. A blank row is
            ' inserted at the top of _voucherLineTable before a code is written into the current
            ' cell.
            If dgvVoucherContent.NewRowIndex = 0 Then
                _voucherLineTable.Rows.InsertAt(_voucherLineTable.NewRow, 0)
            End If
            ' Copies the code from column 0 of the clicked list row into whatever cell is current,
            ' not only the material code cell.
            dgvVoucherContent.CurrentCell.Value = dgvMaterialList.Rows(e.RowIndex).Cells(0).Value
            Try
                ' If the current row is still the placeholder, the method exits after writing the
                ' code. The name fill, list hiding and refocus below are all skipped.
                If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                    Exit Sub
                End If
                InventoryData.PrintStockReport(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialID).Value))
                InventoryData.ShowStockRange(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialName).Value))
                InventoryData.ShowCostRange(CStr(dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_UnitName_Tiny).Value))
            Catch
            End Try
            ' Fills the material name from the clicked code, hides the list and returns the caret
            ' to column 0 of the row so keyboard entry continues in the voucher grid.
            dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialName).Value = InventoryData.GetFullDescription(CStr(dgvMaterialList.Rows(e.RowIndex).Cells(0).Value))
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(0)
            dgvVoucherContent.Focus()
        Catch
        End Try

    End Sub

    Private Sub AppendPickedMaterial(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then
                dgvMaterialList.Visible = False
            End If
            ' An empty string from the picker means nothing was chosen, and the grid is left
            ' untouched.
            Dim aMaterialID As String = InventoryData.ShowMaterialPicker(Me)
            If aMaterialID.Length > 0 Then
                ' With only the placeholder row present, a blank row is inserted at position 0 of
                ' _voucherLineTable and filled through Rows(0). Otherwise the current row is
                ' filled.
                If dgvVoucherContent.NewRowIndex = 0 Then
                    _voucherLineTable.Rows.InsertAt(_voucherLineTable.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells(cls.clsCONST.TableCol_Name_MaterialID).Value = aMaterialID
                    dgvVoucherContent.Rows(0).Cells(cls.clsCONST.TableCol_Name_MaterialName).Value = InventoryData.GetFullDescription(aMaterialID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(0)
                Else
                    dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialID).Value = aMaterialID
                    dgvVoucherContent.CurrentRow.Cells(cls.clsCONST.TableCol_Name_MaterialName).Value = InventoryData.GetFullDescription(aMaterialID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(0)
                End If
                dgvVoucherContent.Focus()
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub RepositionButtonOnScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            ' Adds the grid's Top and Left to the cell rectangle to place the button in the grid's
            ' parent coordinates. Left = cell Left + grid Left + column width − button width − 1,
            ' so the button sits 1 pixel inside the cell's right edge. For example, 120 + 10 + 100
            ' − 20 − 1 = 209.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + _
                dgvVoucherContent.Left + dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            ' Hides the button when its top lies above the bottom of the header row or its bottom
            ' passes the grid's bottom. This handler never makes the button visible again.
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then
                btnFindMaterialID.Visible = False
            End If
            ' Scrolling always closes the material list.
            dgvMaterialList.Visible = False
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same placement formula after a width change. This handler refreshes the list but
    ''' leaves it open.
    ''' </summary>
    Private Sub RepositionButtonOnColumnResize(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + _
                dgvVoucherContent.Left + dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the material code cell, so the button is re-placed and the list is
    ''' closed.
    ''' </summary>
    Private Sub RepositionButtonOnColumnChange(ByVal sender As System.Object, ByVal e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + _
                dgvVoucherContent.Left + dgvVoucherContent.Columns(cls.clsCONST.TableCol_Name_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    Private Sub ShowInfoMessage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        ' Lists the two key combinations that HandleShortcutKeys maps to OnSaveOrCloseClick, with
        ' the application title as the message box caption.
        Dim sHelpTip As String = "F7 = Lưu lại" + vbCrLf + _
            "Ctrl + S = Lưu lại"
        MessageBox.Show(sHelpTip, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub HandleShortcutKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F7 and Ctrl+S both call OnSaveOrCloseClick with a fresh placeholder sender and empty
        ' EventArgs. The = comparison binds tighter than And, so Ctrl must be held together with
        ' S.
        If e.KeyCode = Keys.F7 Then
            OnSaveOrCloseClick(New Object(), New EventArgs)
        ElseIf e.Control And e.KeyCode = Keys.S Then
            OnSaveOrCloseClick(New Object(), New EventArgs)
        End If
    End Sub

End Class
End Namespace
