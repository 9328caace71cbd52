Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Changes in both grids and the control states are saved first. The window location is saved
    ''' only in the Normal state, so a maximized or minimized window does not overwrite the stored
    ''' position.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)
        If Me.WindowState = FormWindowState.Normal Then AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Layout and control states are restored before any data is loaded. DoEvents below lets
        ' the messages they queue be processed before the image files are read.
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        AppUtilities.WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()

        ' All button images load inside one Try with an empty Catch. If a file is missing, that
        ' button and every button after it keep their designer image, and the form still opens.
        Try
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & "\Common_AddNewButton")
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & "\Common_EditButton")
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & "\Common_DeleteButton")

            btnFilter.Image = Image.FromFile(Application.StartupPath & "\Common_FilterButton")

            btnPost.Image = Image.FromFile(Application.StartupPath & "\Common_PostButton")
            btnUnPost.Image = Image.FromFile(Application.StartupPath & "\Common_UnPostButton")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\Common_PrintButton")

            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Common_ExportToExcelButton")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\Common_HelpTipButton")
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\Common_ColumnDisplayButton")

        Catch
        End Try

        ' Each month icon is read through a FileStream and copied into a new Bitmap before the
        ' stream is closed. An image from Image.FromStream needs its stream to stay open, but the
        ' copy does not, so each file is released at once. One failure stops the loading, and the
        ' icons after it stay Nothing.
        Try
            '----------------------------
            Dim fs As New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_ListenMe", IO.FileMode.Open)
            _monthIcon01 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_Wait", IO.FileMode.Open)
            _monthIcon02 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_ReadThisPlease", IO.FileMode.Open)
            _monthIcon03 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_NoImportant", IO.FileMode.Open)
            _monthIcon04 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_LITTLEimportant", IO.FileMode.Open)
            _monthIcon05 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_Important", IO.FileMode.Open)
            _monthIcon06 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Path_VeryImportant", IO.FileMode.Open)
            _monthIcon07 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Phone_Call", IO.FileMode.Open)
            _monthIcon08 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Money", IO.FileMode.Open)
            _monthIcon09 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Car", IO.FileMode.Open)
            _monthIcon10 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Hr_Important", IO.FileMode.Open)
            _monthIcon11 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New System.IO.FileStream(Application.StartupPath & "\Data_Column_Image_Shopping_Cart", IO.FileMode.Open)
            _monthIcon12 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            '---------------

        Catch
        End Try


        ' A status record is written to the database log once the images have been handled,
        ' whether or not they loaded.
        Logging.DatabaseHelper.InsertRecord("Loading in process...")


    End Sub
    ''' <summary>
    ''' OleDb matches "?" parameters by position, not by name, so the single AddWithValue binds
    ''' strVoucherID. The grid order comes from the BindingSource sort in BindVoucherGrid, not from
    ''' this ORDER BY.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL As String = "SELECT *" & _
                                  " FROM voucherMain  " & _
                                  " WHERE strStockVoucherID = ?" & _
                                  " ORDER BY dtmVoucherDate DESC "

        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("?", strVoucherID)
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherGrid()
    End Sub
    ''' <summary>
    ''' strWhereCondition is appended after "WHERE 1 = 1", so it must begin with its own connector
    ''' such as " AND ...". An empty string loads every voucherMain row.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        '*****************************************************************
        '----Load dữ liệu A_Xn_Ops (Load dữ liệu kho xuất hay nhập tùy ý)------------
        '*****************************************************************

        Dim strSQL As String = "SELECT *" & _
                                  " FROM voucherMain WHERE 1 = 1" & strWhereCondition & ""

        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherGrid()
    End Sub
    ''' <summary>
    ''' Both load methods end here. It binds mDT_voucherMain to the list grid and then fills or
    ''' clears the detail panel.
    ''' </summary>
    Private Sub BindVoucherGrid()

        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        'ReloadDataGridView_VoucherList -------------------------
        _isEditing = True

        ' While _isEditing is True, HandleRowEnter returns at once. This keeps the RowEnter events
        ' raised during rebinding from loading details before the binding, sort and column
        ' formatting are done.
        _bindingSource.DataSource = mDT_voucherMain
        ' With dtmCreate descending, grid row 0 is the newest voucher. For example, vouchers
        ' created in March, May and January show as May, March, January, and the May one is opened
        ' below.
        _bindingSource.Sort = "dtmCreate DESC"
        dgvVoucherList.DataSource = _bindingSource

        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)

        ' The flag is cleared before the first row is selected, so later row changes by the user
        ' load their details again.
        _isEditing = False
        '---------------------------------

        '******************Load dữ liệu đổ vào dgv bên danh mục------------

        If mDT_voucherMain.Rows.Count > 0 Then
            'Nếu có hóa đơn thì click vào hóa đơn đầu tiên
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("strStockVoucherID")
            ' The detail panel is filled from the ID cell of the first grid row after sorting.
            ' When the table is empty, every field is blanked instead, and the detail grid is left
            ' with columns but no rows.
            ShowVoucherDetail(dgvVoucherList.CurrentCell.Value)
        Else 'Nếu không có hóa đơn thì xóa trống toàn bộ nội dung
            ClearVoucherDetail()

        End If

    End Sub
#Region "------2. LOAD DỮ LIỆU LƯỚI DANH MỤC VÀ LƯỚI CHI TIẾT-------------------"
    ''' <summary>
    ''' Both grids share this handler. A cell value that fails to convert is sent to the activity
    ''' log, and the event is marked cancelled.
    ''' </summary>
    Private Sub HandleGridDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & "->DataGridView_Initialize()", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' At RowEnter time the grid's CurrentRow is still the row being left, so the entered row is
    ''' read through e.RowIndex.
    ''' </summary>
    Private Sub HandleRowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isEditing Then Exit Sub

        ShowVoucherDetail(dgvVoucherList.Rows(e.RowIndex).Cells("strStockVoucherID").Value)
    End Sub
    ''' <summary>
    ''' Pending edits in the detail grid are saved before its contents are replaced.
    ''' </summary>
    Private Sub ShowVoucherDetail(ByVal strVoucherID As String)

        '---- (GET INFOMATION FROM dgvVoucherList)----------------------
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        Try
            ' Single quotes in the ID are doubled, so the value stays inside the DataTable.Select
            ' string literal.
            Dim sr() As DataRow = mDT_voucherMain.Select("strStockVoucherID = '" & Replace(strVoucherID, "'", "''") & "'")
            ' Exit Sub leaves the whole method, not only this Try. If zero or several voucherMain
            ' rows match, the header fields, the detail grid and the button states all keep their
            ' previous values.
            If sr.Length <> 1 Then Exit Sub

            ' ToStringOrEmpty turns DBNull into text so the text boxes can take it. The ID field
            ' on the next line is assigned directly.
            dtmVoucherDate.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("dtmVoucherDate"))

            strStockVoucherID.Text = sr(0)("strStockVoucherID")

            strOutStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strOutStockName"))
            strInStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strInStockName"))

            strRelateEmployee.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strRelateEmployee"))
            strCheckPerson.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strCheckPerson"))
            strRemark.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strRemark"))


            strVoucherMaker.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strVoucherMaker"))
            strVoucherPoster.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(sr(0)("strVoucherPoster"))

            '--------------------------------------------------------------------------
        Catch
        End Try

        '----- LOAD VOUCHER SUB -------------------------------------------------
        Try

            ' The header fields above come from the cached voucherMain table, but the line items
            ' are read from the database on every row change.
            Dim strSSQL As String = "SELECT * FROM voucherSub WHERE " & _
                                    "strStockVoucherID = '" & strVoucherID & "'"

            ' mDT_voucherSub is cleared and refilled in place rather than replaced. The grid keeps
            ' pointing at the same table object, and that table must already exist before the
            ' first call.
            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSSQL, AppInfo.AppConfig.GetConnection())
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub

            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True

            ' The total-row text is built from the grid after it is bound and formatted, so it
            ' reflects the rows just loaded.
            txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
            '--------------------


            btnPrint.Enabled = True
            ' Print and export are enabled only once a voucher's lines have loaded without error.
            btnExportToExcel.Enabled = True
            '----------------------------------


            If (strVoucherPoster.Text.Length) = 0 Then '- Chưa log xong
                '-----Menu Xóa sửa
                btnPost.Enabled = True
                ' An empty poster name enables Post, Edit and Delete and disables UnPost. A filled
                ' poster name gives the reverse, so Post and UnPost are never enabled together.
                btnUnPost.Enabled = False

                '-----Corner button
                btnEditVoucher.Enabled = True
                btnDeleteVoucher.Enabled = True

            Else
                '-----Menu Xóa sửa
                btnPost.Enabled = False
                btnUnPost.Enabled = True

                '-----Corner button
                btnEditVoucher.Enabled = False
                btnDeleteVoucher.Enabled = False

            End If


        Catch
            'Vì lý do nào đó bị lỗi, xin in ra cụ thể.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->ReloadDataGridView_VoucherContent()", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
    ''' <summary>
    ''' Used when the list is empty. It blanks every header field and rebinds the detail grid to a
    ''' query that matches no rows.
    ''' </summary>
    Private Sub ClearVoucherDetail()
        '****************************************************************************************
        '--Hàm xử lý khi trong danh sách hóa đơn không có hóa đơn nào, mà vẫn click vào đc(lỗi)-----
        '****************************************************************************************
        Try
            dtmVoucherDate.Text = ""

            strStockVoucherID.Text = ""

            strOutStockName.Text = ""
            strInStockName.Text = ""

            strRelateEmployee.Text = ""
            strCheckPerson.Text = ""
            strRemark.Text = ""


            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""
            ''================================================================================================================
            Dim strSSQL As String = "SELECT * FROM voucherSub WHERE 1 <> 1 "

            Dim cb As OleDb.OleDbCommandBuilder
            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSSQL, AppInfo.AppConfig.GetConnection())
            cb = New OleDb.OleDbCommandBuilder(mDA_voucherSub)

            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub


            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True
            ' The total-row panel and text box are reset to the form's background color, since no
            ' summary is built when there are no rows.
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})

            '----------------------------------


        Catch
            'Vì lý do nào đó bị lỗi, xin in ra cụ thể.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->ReloadDataGridView_VoucherContent()", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

#End Region

    Private Sub HandleNoOp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
    End Sub

    ''' <summary>
    ''' The detail grid only gets the shared grouped-header painting. The month icons are drawn in
    ''' the list grid alone.
    ''' </summary>
    Private Sub HandleCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting

        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' A column index below zero with a row index of zero or more marks a row-header cell, where an
    ''' icon is drawn for the month of the row's dtmCreate. For example, a voucher created in July
    ''' gets _monthIcon07, drawn 3 pixels from the left and 6 pixels below the top of the cell.
    ''' </summary>
    Private Sub DrawMonthIcon(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting

        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
        ' The empty Catch covers the cases where dtmCreate cannot be read as a date and where the
        ' icon for that month never loaded. In either case that row header is painted without an
        ' icon.
        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                Select Case Month(dgvVoucherList.Rows(e.RowIndex).Cells("dtmCreate").Value)
                    Case 1
                        e.Graphics.DrawImage(_monthIcon01, New Point(3, e.CellBounds.Top + 6))
                    Case 2
                        e.Graphics.DrawImage(_monthIcon02, New Point(3, e.CellBounds.Top + 6))
                    Case 3
                        e.Graphics.DrawImage(_monthIcon03, New Point(3, e.CellBounds.Top + 6))
                    Case 4
                        e.Graphics.DrawImage(_monthIcon04, New Point(3, e.CellBounds.Top + 6))
                    Case 5
                        e.Graphics.DrawImage(_monthIcon05, New Point(3, e.CellBounds.Top + 6))
                    Case 6
                        e.Graphics.DrawImage(_monthIcon06, New Point(3, e.CellBounds.Top + 6))
                    Case 7
                        e.Graphics.DrawImage(_monthIcon07, New Point(3, e.CellBounds.Top + 6))
                    Case 8
                        e.Graphics.DrawImage(_monthIcon08, New Point(3, e.CellBounds.Top + 6))
                    Case 9
                        e.Graphics.DrawImage(_monthIcon09, New Point(3, e.CellBounds.Top + 6))
                    Case 10
                        e.Graphics.DrawImage(_monthIcon10, New Point(3, e.CellBounds.Top + 6))
                    Case 11
                        e.Graphics.DrawImage(_monthIcon11, New Point(3, e.CellBounds.Top + 6))
                    Case 12
                        e.Graphics.DrawImage(_monthIcon12, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Only the displayed value changes. e.Value shows the unit's full description in place of
    ''' strUnitID, while the bound data keeps the ID.
    ''' </summary>
    Private Sub HandleCellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' The new-row placeholder and empty unit IDs are skipped, so those cells keep their
            ' raw value.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "strUnitID" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strUnitID As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("strUnitID").Value)
                If strUnitID = "" Then Exit Sub
                Dim strResult As String = WarehouseData.InventoryData.GetFullDescription(strUnitID)
                ' An ID with no description shows "N/A" rather than an empty cell.
                If strResult.Length = 0 Then strResult = "N/A"
                e.Value = strResult

            End If
        Catch

        End Try

    End Sub
End Class
End Namespace
