' Handles editing of the sell voucher grid, where a material is chosen either from a drop-down
' material list grid or through a picker button that sits in the MaterialID cell. When a cell edit
' ends, the chosen material's name and description are copied into the row, and the price columns
' are recalculated from SoLuong, DonGia and ThuePhi. Then a summary is rebuilt into txtTotalRow.
' The key handlers share dgvMaterialList.Visible as their state: the arrow keys move its selection
' only while it is shown, and Esc, scrolling and moving columns hide it.
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

    'Biến toàn cục

    Private Sub VoucherCellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' The placeholder new row has no data to complete, so the handler does nothing for it.
        If e.RowIndex = Me.dgvVoucherContent.NewRowIndex Then Exit Sub
        Dim CurrentRow As DataGridViewRow = Me.dgvVoucherContent.Rows.Item(e.RowIndex)

        Try
            ' The column test uses CurrentCell rather than e.ColumnIndex. While the list is shown,
            ' the selected material's TenHang replaces whatever was typed.
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialID").Index Then
                If Me.dgvMaterialList.Visible = True Then
                    Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.SelectedRows.Item(0).Cells("TenHang").Value

                    Try
                        If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex Then Exit Sub

                        ' Any failure in these three InventoryData calls is swallowed by the inner
                        ' Catch, so the grid still refreshes.
                        InventoryData.PrintStockReport(CStr(Me.dgvVoucherContent.CurrentRow.Cells("ReadCellColor").Value))
                        InventoryData.ShowStockRange(CStr(Me.dgvVoucherContent.CurrentRow.Cells("BackCellColor").Value))
                        InventoryData.ShowCostRange(CStr(Me.dgvVoucherContent.CurrentRow.Cells("ForeCellColor").Value))
                    Catch
                    End Try

                    Me.dgvVoucherContent.Refresh()
                End If
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": cọt nhập tên hàng", MessageBoxIcon.Warning, False)
        End Try

        Try
            ' The description lookup runs only when TenHang has a value. Any exception from it
            ' leaves "NA" in MaterialID instead of the previous text.
            If ConversionUtilities.IsNullOrEmptyValue(CurrentRow.Cells("TenHang").Value) = False And CurrentRow.IsNewRow = False Then
                Dim MaVT As String = InventoryData.GetFullDescription(Convert.ToString(CurrentRow.Cells("MaterialName").Value))
                ' An empty description becomes "NA" so the description cell is never left blank.
                If MaVT.Length = 0 Then MaVT = "NA"
                CurrentRow.Cells("MaterialID").Value = MaVT
            End If
        Catch
            CurrentRow.Cells("MaterialID").Value = "NA"
        End Try
        '
        Try

            ' The branch is chosen by the current cell's column. Cell values are Objects, so the
            ' arithmetic is late-bound: a blank or non-numeric cell throws, and the empty Catch
            ' leaves any cells already written in that branch as they are.
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("ThueVAT").Index Then
                ' Example: SoLuong 10 and DonGia 5 give 10 * (5/100 + 1) = 10.5 in CK.
                CurrentRow.Cells("CK").Value = Math.Round(CurrentRow.Cells("SoLuong").Value * (CurrentRow.Cells("DonGia").Value / 100 + 1), 2)

            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("DonGia").Index Then
                ' Exit Try skips all recalculation when the price was cleared, so the old computed
                ' values stay.
                If ConversionUtilities.IsNullOrEmptyValue(Me.dgvVoucherContent.CurrentCell.Value) = True Then Exit Try
                ' Every price edit resets TyGia to the service default, overwriting any rate
                ' entered earlier.
                CurrentRow.Cells("TyGia").Value = VoucherService.DefaultRate
                ' Example: SoLuong 3 and DonGia 2.5 give 7.5.
                CurrentRow.Cells("TienThueVAT").Value = Math.Round(CurrentRow.Cells("SoLuong").Value * CurrentRow.Cells("DonGia").Value, 2)
                ' This value is rounded to 6 places, unlike the 2-place totals. Example: DonGia
                ' 200 and ThuePhi 10 give 200 * 1.1 = 220.
                CurrentRow.Cells("SauThueVAT").Value = Math.Round(CurrentRow.Cells("DonGia").Value * (CurrentRow.Cells("ThuePhi").Value / 100 + 1), 6)
                ' This uses the same formula as CK in the ThueVAT branch.
                CurrentRow.Cells("ThanhTien").Value = Math.Round(CurrentRow.Cells("SoLuong").Value * (CurrentRow.Cells("DonGia").Value / 100 + 1), 2)

            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("BeforeDISCOUNT").Index Then
                ' Here SoLuong * (DonGia/100 + 1) is stored twice: at 6 places in SauThueVAT and
                ' at 2 places in ThanhTien.
                CurrentRow.Cells("SauThueVAT").Value = Math.Round(CurrentRow.Cells("SoLuong").Value * (CurrentRow.Cells("DonGia").Value / 100 + 1), 6)
                CurrentRow.Cells("ThanhTien").Value = Math.Round(CurrentRow.Cells("SoLuong").Value * (CurrentRow.Cells("DonGia").Value / 100 + 1), 2)

            End If
        Catch
        End Try

        Try
            ' The edit is committed and validated before the summary is built, so BuildGridSummary
            ' reads the values just written.
            Me.dgvVoucherContent.EndEdit
            Me.Validate()

            Me.btnFindMaterialID.Visible = False

            Me.txtTotalRow.Text = VoucherService.BuildGridSummary(Me.dgvVoucherContent)
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": Xử lý hình thức thanh toánv", MessageBoxIcon.Warning, True)
        End Try
    End Sub

    ''' <summary>
    ''' Right and Escape hide the list. Any other key in the MaterialID column shows the list on top
    ''' of other controls, and in any other column it hides the list.
    ''' </summary>
    Private Sub VoucherCellKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                Me.dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                Me.dgvMaterialList.Visible = False
            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialID").Index Then
                If Me.dgvMaterialList.Visible = False Then
                    Me.dgvMaterialList.Visible = True
                    Me.dgvMaterialList.BringToFront()
                End If
            Else
                Me.dgvMaterialList.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The ByRef flag tells the grid that raised the event whether the key was used. It is True
    ''' whenever the list is shown, even if the move fails. On the first row the index becomes -1,
    ''' the lookup throws, and the inner Catch keeps the selection where it was.
    ''' </summary>
    Private Sub SelectPreviousMaterial(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If Me.dgvMaterialList.Visible = True Then
                Try
                    Dim RowIndex As Long = Me.dgvMaterialList.SelectedRows.Item(0).Index
                    RowIndex = RowIndex - 1
                    Me.dgvMaterialList.Rows(CInt(RowIndex)).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(CInt(RowIndex)).Cells("TenHang")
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
    ''' This is the mirror of SelectPreviousMaterial. On the last row the index goes past the end,
    ''' the exception is swallowed and the selection stays.
    ''' </summary>
    Private Sub SelectNextMaterial(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If Me.dgvMaterialList.Visible = True Then
                Try
                    Dim RowIndex As Long = Me.dgvMaterialList.SelectedRows.Item(0).Index
                    RowIndex = RowIndex + 1
                    Me.dgvMaterialList.Rows(CInt(RowIndex)).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(CInt(RowIndex)).Cells("TenHang")
                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    Private Sub HideMaterialList() Handles dgvVoucherContent.EscKeyDown
        Me.dgvMaterialList.Visible = False
    End Sub

    Private Sub MaterialListKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.dgvMaterialList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In the MaterialID column, Enter is turned into a Tab key press so the grid moves on to the
    ''' next cell.
    ''' </summary>
    Private Sub TriggerMaterialLookup() Handles dgvVoucherContent.EnterKeyDown
        If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialID").Index Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the end-edit path for a mouse pick: it copies the name, runs the InventoryData
    ''' calls, fills MaterialID, hides the list and moves the cursor to SoLuong.
    ''' </summary>
    Private Sub MaterialListCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' NewRowIndex 0 means the grid shows only its placeholder row. A blank row is first
            ' inserted at the top of _voucherTable so that a row exists to write into.
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                _voucherTable.Rows.InsertAt(_voucherTable.NewRow(), 0)
            End If
            Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.Rows(e.RowIndex).Cells("TenHang").Value

            Try
                If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex Then Exit Sub

                InventoryData.PrintStockReport(CStr(Me.dgvVoucherContent.CurrentRow.Cells("ReadCellColor").Value))
                InventoryData.ShowStockRange(CStr(Me.dgvVoucherContent.CurrentRow.Cells("BackCellColor").Value))
                InventoryData.ShowCostRange(CStr(Me.dgvVoucherContent.CurrentRow.Cells("ForeCellColor").Value))
            Catch
            End Try

            Me.dgvVoucherContent.CurrentRow.Cells("MaterialID").Value = InventoryData.GetFullDescription(CStr(Me.dgvMaterialList.Rows(e.RowIndex).Cells("TenHang").Value))
            Me.dgvMaterialList.Rows(e.RowIndex).Selected = True
            Me.dgvMaterialList.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells("SoLuong")
            Me.dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The picker result goes into MaterialName, not TenHang. An empty code means nothing was
    ''' chosen, and nothing changes.
    ''' </summary>
    Private Sub ApplyMaterialSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If Me.dgvMaterialList.Visible = True Then Me.dgvMaterialList.Visible = False

            Dim MaterialCode As String = InventoryData.ShowMaterialPicker(Me)
            If MaterialCode.Length > 0 Then
                ' With no rows yet, a blank row is inserted at position 0 and filled. Otherwise
                ' the current row is overwritten.
                If Me.dgvVoucherContent.NewRowIndex = 0 Then
                    _voucherTable.Rows.InsertAt(_voucherTable.NewRow(), 0)
                    Me.dgvVoucherContent.Rows(0).Cells("MaterialName").Value = MaterialCode
                    Me.dgvVoucherContent.Rows(0).Cells("MaterialID").Value = InventoryData.GetFullDescription(MaterialCode)
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells("SoLuong")
                Else
                    Me.dgvVoucherContent.CurrentRow.Cells("MaterialName").Value = MaterialCode
                    Me.dgvVoucherContent.CurrentRow.Cells("MaterialID").Value = InventoryData.GetFullDescription(MaterialCode)
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells("SoLuong")
                End If
                Me.dgvVoucherContent.Focus()
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": Tìm mã hàng", MessageBoxIcon.Warning, False)
        End Try
    End Sub

    Private Sub VoucherScrolled(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            ' This pins the button to the right edge of the current row's MaterialID cell, in form
            ' coordinates. Example: cell left 120, grid left 10, column width 150 and button width
            ' 20 give 120 + 10 + 150 - 20 - 1 = 259.
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left _
                + Me.dgvVoucherContent.Columns("MaterialID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            ' The button is hidden when its top is above the header band or its bottom is below
            ' the grid. This handler only hides the button and never shows it again.
            If Me.btnFindMaterialID.Top < Me.dgvVoucherContent.Top + Me.dgvVoucherContent.ColumnHeadersHeight Or _
                        Me.btnFindMaterialID.Top + Me.btnFindMaterialID.Height > Me.dgvVoucherContent.Top + Me.dgvVoucherContent.Height Then
                Me.btnFindMaterialID.Visible = False
            End If

            'Nếu vẫn còn hiện dgv thì ẩn đi
            If Me.dgvMaterialList.Visible = True Then Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A width change moves the cell edge, so the button is placed again with the same formula as
    ''' in VoucherScrolled.
    ''' </summary>
    Private Sub VoucherColumnResized(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left _
                + Me.dgvVoucherContent.Columns("MaterialID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' After a column is moved, the button follows the MaterialID cell and the list is hidden.
    ''' </summary>
    Private Sub VoucherColumnStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left _
                + Me.dgvVoucherContent.Columns("MaterialID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This only shows a fixed key-help message box.
    ''' </summary>
    Private Sub ShowInfoMessage(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("F7 : Lưu dữ liệu" & vbCrLf & _
                         "Esc : Thoát" & vbCrLf & _
                         "ESc: Thoát", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' F7 and Ctrl+S both call SaveVoucher, passing placeholder sender and event arguments.
    ''' </summary>
    Private Sub VoucherKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            Me.SaveVoucher(New Object, New EventArgs)
        ElseIf e.Control = True And e.KeyCode = Keys.S Then
            Me.SaveVoucher(New Object, New EventArgs)
        End If
    End Sub

End Class
End Namespace
