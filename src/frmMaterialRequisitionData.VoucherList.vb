Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form

#Region "CÁC THAO TÁC TRÊN FORM"
    ''' <summary>
    ''' Saves the list grid's layout first, then the content grid's layout, then the control states.
    ''' </summary>
    Private Sub SaveGridLayoutOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Luu vi tri, kich thuoc, trang thai form
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        WarehouseHelpers.SaveControlStates(Me)
        ' Location and size are saved only in the Normal state, so the bounds of a maximized or
        ' minimized window are never stored.
        If Me.WindowState = FormWindowState.Normal Then WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub InitializeIcons(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        WarehouseHelpers.RestoreControlStates(Me)
        ' Lets pending window messages run, such as the repaint after the location is restored,
        ' before the icon files are read.
        Application.DoEvents()
        Try
            Me.btnNewVoucher.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "New.png")
            Me.btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Copy.png")
            Me.btnEditVoucher.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Edit.png")
            Me.btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Delete.png")
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Filter.png")
            Me.btnPost.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Copy_32.png")
            Me.btnUnPost.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "EndRecord.png")
            Me.btnPrint.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "Print.png")
            Me.btnDesignMethod.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "DesignItem.png")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "ExportToExcel.png")
            Me.btnHelpTip.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "faq.png")
            Me.btnSelectColumn.Image = Image.FromFile(Application.StartupPath & gDefaultPathIcon & "SelectColumnToShow.png")
        Catch : End Try

        'Tải hình cờ
        Try
            ' Each flag is read through a stream and then copied into a new Bitmap, so the stream
            ' can be closed at once. If one file fails, the Catch skips every later month, and
            ' those icons stay Nothing.
            Dim FS As New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "01.png", IO.FileMode.Open)
            _monthIcon01 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "02.png", IO.FileMode.Open)
            _monthIcon02 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "03.png", IO.FileMode.Open)
            _monthIcon03 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "04.png", IO.FileMode.Open)
            _monthIcon04 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "05.png", IO.FileMode.Open)
            _monthIcon05 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "06.png", IO.FileMode.Open)
            _monthIcon06 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "07.png", IO.FileMode.Open)
            _monthIcon07 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "08.png", IO.FileMode.Open)
            _monthIcon08 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "09.png", IO.FileMode.Open)
            _monthIcon09 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "10.png", IO.FileMode.Open)
            _monthIcon10 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "11.png", IO.FileMode.Open)
            _monthIcon11 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New IO.FileStream(Application.StartupPath & gDefaultPathFlag & "12.png", IO.FileMode.Open)
            _monthIcon12 = New Bitmap(Image.FromStream(FS)) : FS.Close()
        Catch : End Try

        DatabaseHelper.InsertRecord("frmMaterialRequisitionData")
    End Sub
#End Region

#Region "HIEN THI DU LIEU PHIEU XUAT KHO"
    'Load du lieu de xem danh sach phieu xuat kho theo phieu yeu cau
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        ' The LIKE match takes the ID as a pattern, so any wildcard the provider recognises widens
        ' the match. A Nothing ID is sent as an empty string, which matches only rows whose
        ' requisition ID is empty.
        Dim sSQL As String
        sSQL = "SELECT * FROM StockVoucher_13_VAT_OutStock_Main WHERE MaterialRequisitionReceiptVoucherID LIKE ? ORDER BY VoucherDate ASC, LastEditDate ASC, VoucherID ASC"

        ' A fresh table replaces the previous list on each load, and BindVoucherList rebinds the
        ' grid to it.
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(sSQL, AppConfig.GetConnection())
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("@VoucherID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)
        Call BindVoucherList()
    End Sub
    'load du lieu de lay ra phieu xuat kho can sua/xoa
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim sSQL As String
        ' The condition is appended as given, so it must start with its own WHERE (or ORDER BY)
        ' keyword. An empty string loads the whole table.
        sSQL = "SELECT * FROM StockVoucher_13_VAT_OutStock_Main " & strWhereCondition & ""

        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(sSQL, AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)
        Call BindVoucherList()
    End Sub
    'Hien thi du lieu vao luoi du lieu
    Private Sub BindVoucherList()
        ' _isBusy stays True while the grid is rebound, so the RowEnter events raised during
        ' binding do not load details row by row.
        Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList) : _isBusy = True
        _voucherBindingSource.DataSource = mDT_voucherMain
        ' The view is sorted the same way as the SQL in LoadSpecialVoucher, so the list order does
        ' not depend on which loader filled the table.
        _voucherBindingSource.Sort = "VoucherDate ASC, LastEditDate ASC, VoucherID ASC"
        dgvVoucherList.DataSource = _voucherBindingSource
        WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        _isBusy = False

        ' Row 0 is the first voucher in the sorted view, that is the earliest by date. An empty
        ' list clears the header fields and the content grid instead.
        If mDT_voucherMain.Rows.Count > 0 Then
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("VoucherID")
            ShowVoucherDetails(dgvVoucherList.CurrentCell.Value)
        Else : ResetVoucherContent()
        End If
    End Sub

    'Bao loi del lap
    Private Sub HandleGridDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError
        ' The grid's data error is logged under this grid's name, and Cancel is set so the failing
        ' operation is abandoned.
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".dgvVoucherList_DataError", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' RowEnter fires for keyboard moves as well as clicks. It is ignored while BindVoucherList is
    ''' rebinding.
    ''' </summary>
    Private Sub HandleVoucherRowClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isBusy = True Then Exit Sub
        ShowVoucherDetails(dgvVoucherList.Rows(e.RowIndex).Cells("VoucherID").Value)
    End Sub
    'Xem chi tiet phieu xuat kho (xem noi dung)
    Private Sub ShowVoucherDetails(ByVal strVoucherID As String)
        ' The content grid's current column layout is saved before its data is replaced below, so
        ' the user's column changes survive the reload.
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        'Truoc tien hieu thi phan phieu xuat kho
        Try
            Dim mRowVoucherMain As DataRow()
            ' Apostrophes are doubled so the filter expression stays valid. For example, O'1
            ' becomes 'O''1'.
            mRowVoucherMain = mDT_voucherMain.Select("VoucherID = '" & Replace(strVoucherID, "'", "''") & "'")
            ' With zero or several matches, Exit Sub leaves the whole method. The detail query and
            ' the button states are then skipped, and the previous voucher stays shown.
            If mRowVoucherMain.Length <> 1 Then Exit Sub
            ' A failure in any assignment here jumps to the Catch, which leaves the later header
            ' fields unchanged but still loads the detail rows below.
            strStockVoucherID.Text = mRowVoucherMain(0)("VoucherID")
            dtmVoucherDate.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("VoucherDate"))
            strOutStockName.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("OutStockName"))
            strOutTarget.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("OutTarget"))
            strRelateEmployee.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("EmployeeID"))
            strRemark.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("Remark"))
            strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("LastEditUser"))
            strVoucherPoster.Text = ConversionUtilities.ToStringOrEmpty(mRowVoucherMain(0)("VoucherPoster"))
        Catch : End Try

        'Sau do hien thi phan dang chi tiet phieu xuat kho
        Dim sSQL As String
        Try
            ' Detail lines are listed in AutoNumber order for the selected voucher ID.
            sSQL = "SELECT * FROM StockVoucher_14_VAT_OutStock_Sub WHERE VoucherID LIKE ? ORDER BY AutoNumber ASC"
            mDA_voucherSub = New OleDbDataAdapter(sSQL, AppConfig.GetConnection())
            mDA_voucherSub.SelectCommand.Parameters.AddWithValue("@VoucherID", If(strVoucherID, ""))
            ' The same detail table is reused. Clear removes its rows and Fill adds the new ones,
            ' so the grid stays bound to one table object.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

            'Xử lý nút sửa/xóa/bỏ ghi sổ/ghi sổ
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True

            ' An empty poster name means the voucher is not posted, so Post, Edit and Delete are
            ' allowed. Once a poster is shown, only UnPost is allowed. Print and Export stay
            ' enabled either way.
            If strVoucherPoster.Text.Length = 0 Then
                btnPost.Enabled = True
                btnUnPost.Enabled = False
                btnEditVoucher.Enabled = True
                btnDeleteVoucher.Enabled = True
            Else
                btnPost.Enabled = False
                btnUnPost.Enabled = True
                btnEditVoucher.Enabled = False
                btnDeleteVoucher.Enabled = False
            End If
        Catch
            ' On failure the error is logged, and the buttons keep whatever state the previous
            ' voucher left them in.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".DisplayVoucherContent", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
    End Sub
    'Xóa nội dung cũ nếu như danh sách phiếu nhập = 0
    Private Function ResetVoucherContent() As Boolean
        ' Returns True once everything is cleared. BindVoucherList ignores this result.
        Try

            'Lấy bảng nội dung nhập kho
            strStockVoucherID.Text = "" : dtmVoucherDate.Text = ""
            strOutStockName.Text = "" : strOutTarget.Text = ""
            strRelateEmployee.Text = "" : strRemark.Text = ""
            strVoucherMaker.Text = "" : strVoucherPoster.Text = ""

            Dim sSQL As String
            ' The query matches only an empty VoucherID. It keeps the content grid's columns in
            ' place while the header fields are blank.
            sSQL = "SELECT * FROM StockVoucher_14_VAT_OutStock_Sub WHERE VoucherID LIKE ''"
            mDA_voucherSub = New OleDbDataAdapter(sSQL, AppConfig.GetConnection())
            Dim mCommandBuilder As New OleDbCommandBuilder(mDA_voucherSub)
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True

            ' Resets the total-row panel and its text box to the form's background colour.
            Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
            Return True
        Catch
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    'Lọc phiếu nhập kho
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The filter form opens modally with this form as owner. Using disposes it as soon as
        ' ShowDialog returns.
        Using mFilter As New frmMaterialRequisitionData_filter
            mFilter.ShowDialog(Me)
        End Using
    End Sub
#End Region

#Region "MỞ PHIẾU XUẤT KHO ĐỂ SỬA/XÓA"

    Private Sub RepaintCellBase(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' The content grid shares the same header painter as the voucher list.
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub DrawMonthMarkers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            ' A negative column index is the row header, and a non-negative row index excludes the
            ' column header row. So only row headers get a month marker.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                ' The month of the voucher date picks the flag. For example, a March date gives 3
                ' and draws _monthIcon03 at x 3, 6 pixels below the row top. A null or non-date
                ' value, or an icon that never loaded, throws, and the Catch leaves that row
                ' without a marker.
                Select Case Month(dgvVoucherList.Rows(e.RowIndex).Cells("VoucherDate").Value)
                    Case 1 : e.Graphics.DrawImage(_monthIcon01, New Point(3, e.CellBounds.Top + 6))
                    Case 2 : e.Graphics.DrawImage(_monthIcon02, New Point(3, e.CellBounds.Top + 6))
                    Case 3 : e.Graphics.DrawImage(_monthIcon03, New Point(3, e.CellBounds.Top + 6))
                    Case 4 : e.Graphics.DrawImage(_monthIcon04, New Point(3, e.CellBounds.Top + 6))
                    Case 5 : e.Graphics.DrawImage(_monthIcon05, New Point(3, e.CellBounds.Top + 6))
                    Case 6 : e.Graphics.DrawImage(_monthIcon06, New Point(3, e.CellBounds.Top + 6))
                    Case 7 : e.Graphics.DrawImage(_monthIcon07, New Point(3, e.CellBounds.Top + 6))
                    Case 8 : e.Graphics.DrawImage(_monthIcon08, New Point(3, e.CellBounds.Top + 6))
                    Case 9 : e.Graphics.DrawImage(_monthIcon09, New Point(3, e.CellBounds.Top + 6))
                    Case 10 : e.Graphics.DrawImage(_monthIcon10, New Point(3, e.CellBounds.Top + 6))
                    Case 11 : e.Graphics.DrawImage(_monthIcon11, New Point(3, e.CellBounds.Top + 6))
                    Case 12 : e.Graphics.DrawImage(_monthIcon12, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If
        Catch
        End Try
    End Sub

    Private Sub FormatContentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' Only MaterialID cells are changed, and the new-row placeholder is skipped.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "MaterialID" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim StringID As String = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("MaterialID").Value)
                ' An empty ID keeps its raw value. Otherwise e.Value changes only the displayed
                ' text to the full description, and the bound cell still holds the ID.
                If StringID = "" Then Exit Sub
                Dim StringTam As String = InventoryData.GetFullDescription(StringID)
                If StringTam.Length = 0 Then StringTam = "" 'Đây là mã lạ
                e.Value = StringTam
            End If
        Catch
        End Try
    End Sub
#End Region

End Class
End Namespace
