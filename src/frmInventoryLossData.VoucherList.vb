Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO

Namespace EasyWareHouseManagement
Partial Public Class frmInventoryLossData
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        AppUtilities.WarehouseHelpers.RestoreControlStates(Me)

        ' Lets pending window messages run after the saved layout is restored and before the
        ' images are read from disk.
        Application.DoEvents()

        Try

            ' Each button image is read from a file under the startup folder. The empty Catch
            ' means the first missing or unreadable file stops this block, so that button and
            ' every button after it keep their current image.
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & "\resources\images\new60.png")
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & "\resources\images\open60.png")
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & "\resources\images\Trash.png")
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\resources\images\filter16.png")
            btnPost.Image = Image.FromFile(Application.StartupPath & "\resources\images\timing16.png")
            btnUnPost.Image = Image.FromFile(Application.StartupPath & "\resources\images\cancel16.png")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\resources\images\print60.png")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\resources\images\excel16.png")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\resources\images\tips.png")
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\resources\images\SelectColumn.png")
        Catch
        End Try

        Try
            ' Each month picture is read through a stream and then copied into a new Bitmap. An
            ' image from Image.FromStream needs its stream to stay open, and the copy removes that
            ' need, so each stream can be closed at once. If one file fails, that field and all
            ' later ones are not loaded here, and PaintMonthIcon's Catch absorbs the failed draw.
            Dim fs As New FileStream(Application.StartupPath & "\resources\images\1.jpg", FileMode.Open)
            _image1 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\2.jpg", FileMode.Open)
            _image2 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\3.jpg", FileMode.Open)
            _image3 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\4.jpg", FileMode.Open)
            _image4 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\5.jpg", FileMode.Open)
            _image5 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\6.jpg", FileMode.Open)
            _image6 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\7.jpg", FileMode.Open)
            _image7 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\8.jpg", FileMode.Open)
            _image8 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\9.jpg", FileMode.Open)
            _image9 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\10.jpg", FileMode.Open)
            _image10 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\11.jpg", FileMode.Open)
            _image11 = New Bitmap(Image.FromStream(fs))
            fs.Close()
            fs = New FileStream(Application.StartupPath & "\resources\images\12.jpg", FileMode.Open)
            _image12 = New Bitmap(Image.FromStream(fs))
            fs.Close()
        Catch
        End Try


        Logging.DatabaseHelper.InsertRecord("MDI")

    End Sub


    '显示单一单据
    Sub LoadSpecialVoucher(ByVal strVoucherID As String)

        ' Quotes in the id are doubled so it stays one SQL literal. Ordering by StockVoucherID
        ' then DetailID means one voucher can span several rows.
        Dim strQuery As String = "SELECT * FROM " & VoucherTable & " WHERE StockVoucherID = '" & strVoucherID.Replace("'", "''") & "' ORDER BY StockVoucherID,DetailID ASC"

        ' A new table and adapter replace the old ones, so rows from any earlier load are dropped
        ' before binding.
        mDT_voucherMain = New DataTable

        mDA_voucherMain = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())

        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherGrid()

    End Sub
    '按查询条件显示多个单据
    Sub LoadParameterVoucher(ByVal strWhereCondition As String)

        ' The condition goes into the SQL text unchanged, with no quoting or escaping. The caller
        ' must pass a valid condition against VoucherTable.
        Dim strQuery As String = "SELECT * FROM " & VoucherTable & " WHERE " & strWhereCondition & " ORDER BY StockVoucherID,DetailID ASC"

        mDT_voucherMain = New DataTable

        mDA_voucherMain = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())

        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherGrid()

    End Sub


    Private Sub BindVoucherGrid()

        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)

        ' HandleVoucherListRowEnter returns while _isBusy is True. Binding can raise RowEnter for
        ' rows passing through, and this keeps ShowVoucherDetail from loading detail for each of
        ' them.
        _isBusy = True

        _bindingSource.DataSource = mDT_voucherMain
        ' The sort is set on the binding source, so only the grid's order changes. mDT_voucherMain
        ' keeps its filled order, and DataTable.Select calls elsewhere still work on it.
        _bindingSource.Sort = " StockVoucherID ASC,DetailID ASC"

        dgvVoucherList.DataSource = _bindingSource

        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)

        _isBusy = False

        ' With rows present, the first row's voucher is made current and its detail loaded. With
        ' an empty table, ResetVoucherContent clears the header fields and leaves an empty detail
        ' grid.
        If mDT_voucherMain.Rows.Count > 0 Then
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("StockVoucherID")
            ShowVoucherDetail(CStr(dgvVoucherList.CurrentCell.Value))
        Else
            ResetVoucherContent()
        End If

    End Sub

    Private Sub HandleVoucherListDataError(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        ' Both grids share this handler. The error is logged through ActivityLogger rather than
        ' left to the grid, and Cancel is set on the event.
        Diagnostics.ActivityLogger.WriteLogEntry(eventArgs.Exception.HResult, eventArgs.Exception.Message, Me.Name & ".DataError", MessageBoxIcon.Exclamation, True)
        eventArgs.Cancel = True
    End Sub

    Private Sub HandleVoucherListRowEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isBusy Then Exit Sub
        ' The id comes from the row index in the event rather than CurrentRow, because during
        ' RowEnter CurrentRow can still be the row being left.
        ShowVoucherDetail(CStr(dgvVoucherList.Rows(eventArgs.RowIndex).Cells("StockVoucherID").Value))
    End Sub

    Private Sub ShowVoucherDetail(ByVal strVoucherID As String)

        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        Try
            Dim drc As DataRow()

            ' The header fields are read from the cached main table, not from the database.
            drc = mDT_voucherMain.Select("StockVoucherID = '" & strVoucherID.Replace("'", "''") & "'")

            ' If zero rows or more than one row in the cache has this id, the method returns. The
            ' header, the detail grid and the button states then all keep showing the previous
            ' voucher.
            If drc.Length <> 1 Then Exit Sub

            strStockVoucherID.Text = drc(0).Item("StockVoucherID")
            dtmVoucherDate.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("StockVoucherDate"))

            strOutStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("LossWarehouse"))
            strRelateEmployee.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("RelateEmployee"))
            strRemark.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("Remark"))
            strVoucherMaker.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("VoucherMaker"))
            strVoucherPoster.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(drc(0).Item("VoucherPoster"))

        Catch
        End Try

        Try

            Dim strQuery As String = "SELECT * FROM view_inventoryLossData WHERE StockVoucherID = '" & strVoucherID.Replace("'", "''") & "' ORDER BY StockVoucherID,DetailID ASC"

            mDA_voucherSub = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())

            ' The same mDT_voucherSub instance is cleared and refilled rather than replaced.
            ' DeleteVoucher clears this same instance.
            mDT_voucherSub.Clear()

            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub

            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            ' The summary is built after the grid is formatted, from the rows now bound to
            ' dgvVoucherContent.
            txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)


            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True


            ' An empty poster field means the voucher is not posted, so post, edit and delete are
            ' allowed. Any poster name allows only unpost. The buttons follow the text box, so
            ' they change only when this method runs again.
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
            ' On failure, the header fields may already show the new voucher while the detail grid
            ' and buttons still reflect the old one.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".ShowVoucherDetail", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Function ResetVoucherContent() As Boolean

        Try

            strStockVoucherID.Text = ""
            dtmVoucherDate.Text = ""

            strOutStockName.Text = ""
            strRelateEmployee.Text = ""
            strRemark.Text = ""
            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""

            ' The condition True=False returns no rows, but the Fill still brings the view's
            ' columns. The detail grid therefore shows its headers over an empty body.
            Dim strQuery As String = "SELECT * FROM view_inventoryLossData WHERE True=False"

            mDA_voucherSub = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())

            Dim cb As New OleDbCommandBuilder(mDA_voucherSub)

            mDT_voucherSub.Clear()

            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub

            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, panelTotalRow, txtTotalRow)

            ' Returns True when the panel was cleared. On failure it shows the error text and
            ' returns False. BindVoucherGrid calls it without reading the result.
            Return True
        Catch
            MsgBox(Err.Description)
            Return False
        End Try

    End Function
    Private Sub HandleNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

    End Sub
    Private Sub HandleVoucherContentCellPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub PaintMonthIcon(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            ' ColumnIndex below zero with a data row index means the row header cell. The month of
            ' StockVoucherDate picks one of the twelve loaded images. A date in March gives Month
            ' 3, so _image3 is drawn at x 3 and 6 pixels below the cell's top. An empty date makes
            ' Month fail, and the Catch skips drawing.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then

                Select Case Month(dgvVoucherList.Rows(e.RowIndex).Cells("StockVoucherDate").Value)
                    Case 1
                        e.Graphics.DrawImage(_image1, New Point(3, e.CellBounds.Top + 6))
                    Case 2
                        e.Graphics.DrawImage(_image2, New Point(3, e.CellBounds.Top + 6))
                    Case 3
                        e.Graphics.DrawImage(_image3, New Point(3, e.CellBounds.Top + 6))
                    Case 4
                        e.Graphics.DrawImage(_image4, New Point(3, e.CellBounds.Top + 6))
                    Case 5
                        e.Graphics.DrawImage(_image5, New Point(3, e.CellBounds.Top + 6))
                    Case 6
                        e.Graphics.DrawImage(_image6, New Point(3, e.CellBounds.Top + 6))
                    Case 7
                        e.Graphics.DrawImage(_image7, New Point(3, e.CellBounds.Top + 6))
                    Case 8
                        e.Graphics.DrawImage(_image8, New Point(3, e.CellBounds.Top + 6))
                    Case 9
                        e.Graphics.DrawImage(_image9, New Point(3, e.CellBounds.Top + 6))
                    Case 10
                        e.Graphics.DrawImage(_image10, New Point(3, e.CellBounds.Top + 6))
                    Case 11
                        e.Graphics.DrawImage(_image11, New Point(3, e.CellBounds.Top + 6))
                    Case 12
                        e.Graphics.DrawImage(_image12, New Point(3, e.CellBounds.Top + 6))
                End Select

            End If
        Catch
        End Try
    End Sub

    '有几个列要个性化显示
    Private Sub FormatVoucherContentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' Only ProductUOM cells in real rows are handled, and the new-row placeholder is
            ' skipped. Only e.Value, the displayed text, changes; the cell keeps its stored code.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "ProductUOM" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then

                Dim strUOMCode As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("ProductUOM").Value)

                ' An empty code is left as is. A code whose lookup returns an empty description is
                ' shown as *ERROR*.
                If strUOMCode = "" Then Exit Sub

                Dim strUOMDesc As String = WarehouseData.InventoryData.GetFullDescription(strUOMCode)

                If strUOMDesc.Length = 0 Then strUOMDesc = "*ERROR*"

                e.Value = strUOMDesc

            End If
        Catch
        End Try
    End Sub

    Private Sub HandleEditVoucherClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click

        If Security.FlagTable.ReadFlag("fInventoryLossData_edit") = False Then

            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The Using block disposes the dialog on every exit, including the early Exit Subs below.
        ' Those checks run after the form is constructed.
        Using frm As New frmInventoryLossData_edit
        'no data to display
        If dgvVoucherList.RowCount = 0 Then Exit Sub

        ' The status is compared as the string "True". A posted voucher cannot be edited.
        If Common.VoucherService.GetRecordStatus(CStr(dgvVoucherList.CurrentRow.Cells("StockVoucherID").Value)) = "True" Then
            MessageBox.Show("Voucher [" & dgvVoucherList.CurrentRow.Cells("StockVoucherID").Value & "] has already been posted" & ", " & "prohibit to edit!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Set before the modal dialog opens. The edit path and the new path in
        ' HandleNewVoucherClick set different values.
        mOperation = "修改"
        frm.ShowDialog(Me)
        End Using

    End Sub

    Private Sub HandleNewVoucherClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVoucher.Click

        ' Creating a voucher checks the license and then the permission flag. Editing checks only
        ' the permission flag.
        If Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub

        If Security.FlagTable.ReadFlag("fInventoryLossData_edit") = False Then

            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frm As New frmInventoryLossData_edit
        mOperation = "新增"
        frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        frm.Dispose()

    End Sub

End Class
End Namespace
