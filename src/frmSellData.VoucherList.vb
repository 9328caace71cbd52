Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataGridView
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging

Namespace EasyWareHouseManagement
Partial Public Class frmSellData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the layout of both grids and the control states on every close. The window position is
    ''' saved only in the Normal state, so the position of a minimized or maximized window is never
    ''' stored.
    ''' </summary>
    Private Sub SaveLayoutOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        Call WarehouseHelpers.SaveControlStates(Me)
        ' For example, closing the form while it is maximized keeps whatever position was saved
        ' last.
        If (Me.WindowState = FormWindowState.Normal) Then
            Call WarehouseHelpers.SaveFormLocation(Me)
        End If

    End Sub

    ''' <summary>
    ''' Restores the saved position and control states first, then loads the toolbar icons and the
    ''' month icons used when painting the voucher list.
    ''' </summary>
    Private Sub InitializeFormResources(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Call WarehouseHelpers.RestoreControlStates(Me)
        ' Lets pending window messages run after the restore and before the icon files are read.
        Application.DoEvents()

        ' The first icon that fails to load ends this block, so that button and every button after
        ' it keep no image. The form still opens.
        Try
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & "\Icons\add.png")
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & "\Icons\copy.png")
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & "\Icons\edit.png")
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & "\Icons\delete.png")
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\Icons\filter.png")
            btnPost.Image = Image.FromFile(Application.StartupPath & "\Icons\post.png")
            btnUnPost.Image = Image.FromFile(Application.StartupPath & "\Icons\unpost.png")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\Icons\print.png")
            btnDesignMethod.Image = Image.FromFile(Application.StartupPath & "\Icons\design_form.png")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Icons\excel.png")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\Icons\tips.png")
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\Icons\select.png")
        Catch

        End Try


        '-------------------------------------------------------------------------------
        'LOAD ICONS FOR DATAGRIDVIEW
        '-------------------------------------------------------------------------------
        Try
            ' Each month icon is read through a FileStream and copied into a new Bitmap before the
            ' stream is closed. An Image made from a stream needs its stream to stay open, but the
            ' copy does not.
            Dim strPathImage As String
            ' _image1 to _image11 are the delete-style icons and _image12 is the add icon.
            ' PaintVoucherMonthStamp picks one by month number, 1 to 12.
            strPathImage = Application.StartupPath & "\Icons\table\green_table_delete.png"
            ' If a file is missing, the stream throws, the rest of the fields stay unset, and the
            ' empty Catch hides the failure.
            Dim MyFileStream As New FileStream(strPathImage, FileMode.Open)
            _image1 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\yellow_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image2 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\blue_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image3 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\red_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image4 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\violet_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image5 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\blue_sky_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image6 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\orange_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image7 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\dark_blue_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image8 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\pink_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image9 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\dark_orange_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image10 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\brown_table_delete.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image11 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

            strPathImage = Application.StartupPath & "\Icons\table\green_table_add.png"
            MyFileStream = New FileStream(strPathImage, FileMode.Open)
            _image12 = New Bitmap(Image.FromStream(MyFileStream))
            MyFileStream.Close()

        Catch

        End Try
        '-------------------------------------------------------------------------------
        'END LOAD ICONS FOR DATAGRIDVIEW
        '-------------------------------------------------------------------------------
        Call DatabaseHelper.InsertRecord("")

    End Sub

    ''' <summary>
    ''' Loads only the voucher with this id, joined to its stock and customer rows, and then rebinds
    ''' the list. Single quotes in the id are doubled so the value stays inside the SQL literal.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL_1 As String
        ' For example, an id like AB'1 is sent as 'AB''1'.
        strSQL_1 = "SELECT * FROM (Stock_Voucher INNER JOIN Stock_Fix ON Stock_Voucher.Voucher_Sell_Target = Stock_Fix. Stock_ID) INNER JOIN Customer_Data ON Stock_Voucher.Voucher_Based_On_Customer = Customer_Data.Customer_ID WHERE Voucher_ID = '" & Replace(strVoucherID, "'", "''") & "';"
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL_1, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()
    End Sub


    ''' <summary>
    ''' The condition is appended directly after the last join with nothing between them. The caller
    ''' must therefore supply the leading space and the WHERE keyword. An empty string loads every
    ''' voucher.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)

        Dim strSQL_1 As String '- Cau lenh truy van SQL nay de lay toan bo du lieu 

        strSQL_1 = "SELECT * FROM (Stock_Voucher INNER JOIN Stock_Fix ON Stock_Voucher.Voucher_Sell_Target = Stock_Fix. Stock_ID) INNER JOIN Customer_Data ON Stock_Voucher.Voucher_Based_On_Customer = Customer_Data.Customer_ID" & strWhereCondition & ";"
        ' A new table and adapter are made on each load, so BindVoucherList always binds a fresh
        ' result.
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL_1, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()

    End Sub

    ''' <summary>
    ''' Binds the loaded vouchers to the list grid, newest date first, then shows the first row's
    ''' details or clears the detail area when there are no rows.
    ''' </summary>
    Private Sub BindVoucherList()

        Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        ' While _isBinding is True, HandleVoucherListRowEnter does nothing. Setting DataSource can
        ' raise RowEnter before the grid is formatted.
        _isBinding = True
        _bindingSource.DataSource = mDT_voucherMain
        ' Because of the descending sort, row 0 is the voucher with the latest Voucher_Date, and
        ' that row is selected below.
        _bindingSource.Sort = "Voucher_Date DESC"
        dgvVoucherList.DataSource = _bindingSource

        Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)

        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)

        ' The flag is cleared before the first row is selected, but ShowVoucherDetails is also
        ' called explicitly. The details are then shown whether or not RowEnter fires.
        _isBinding = False
        If (mDT_voucherMain.Rows.Count > 0) Then
            ' Selecting the Voucher_ID cell makes its value the id passed to ShowVoucherDetails.
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("Voucher_ID")
            Call ShowVoucherDetails(CStr(dgvVoucherList.CurrentCell.Value))
        Else
            Call ClearVoucherDetails()
        End If

    End Sub

    ''' <summary>
    ''' Both grids share this handler. It logs the exception's HResult and message under the form's
    ''' name, then sets Cancel on the event.
    ''' </summary>
    Private Sub HandleVoucherListDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        Call ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & "", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Reloads the details whenever another voucher row is entered, except during binding. The id
    ''' is read from the entered row and not from CurrentCell.
    ''' </summary>
    Private Sub HandleVoucherListRowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isBinding Then Exit Sub

        Call ShowVoucherDetails(CStr(dgvVoucherList.Rows(e.RowIndex).Cells("Voucher_ID").Value))

    End Sub

    ''' <summary>
    ''' Fills the header fields from the in-memory voucher table. It then requeries that voucher's
    ''' item lines into the detail grid and sets the buttons by posted state.
    ''' </summary>
    Private Sub ShowVoucherDetails(ByVal strVoucherID As String)


        ' The detail grid's layout is saved before it is rebound, so changes the user made are
        ' kept across vouchers.
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        Try
            ' Quotes are doubled here as well, because DataTable.Select parses the id inside a
            ' string literal.
            Dim found_rows() As DataRow = mDT_voucherMain.Select("[Voucher_ID] = '" & Replace(strVoucherID, "'", "''") & "'")
            ' Zero or several matching rows end the whole method here. The header fields, detail
            ' grid and buttons then keep their previous values.
            If (found_rows.Length <> 1) Then Exit Sub

            strStockVoucherID.Text = found_rows(0).Item("Voucher_ID")
            dtmVoucherDate.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Date"))
            strOutStockName.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Based_On_Customer"))
            strOutTarget.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Stock_Name"))
            strRelateEmployee.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Relate_Employee_Name"))
            strRemark.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Remark"))
            strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Maker"))
            strVoucherPoster.Text = ConversionUtilities.ToStringOrEmpty(found_rows(0).Item("Voucher_Poster"))
        Catch

        End Try


        Try
            Dim strSqlVoucherSub As String
            ' Lists the item lines of one voucher in Voucher_CTR order. Each detail row is joined
            ' to its item record through the item code.
            strSqlVoucherSub = "SELECT Stock_Voucher_Detail.Voucher_CTR,Stock_Data_Import_Export.Input_Item_Name,Stock_Data_Import_Export.Input_Item_Type,Stock_Data_Import_Export.Input_Item_Unit,Stock_Voucher_Detail.Quantity_Plan,Stock_Voucher_Detail.Quantity_Imported,Stock_Voucher_Detail.Note,Stock_Data_Import_Export.Input_Item_Code FROM Stock_Data_Import_Export INNER JOIN (Stock_Voucher INNER JOIN Stock_Voucher_Detail ON Stock_Voucher.Voucher_ID = Stock_Voucher_Detail.Voucher_ID) ON Stock_Data_Import_Export.Input_Item_Code = Stock_Voucher_Detail.Item_Code WHERE Stock_Voucher.Voucher_ID='" & Replace(strVoucherID, "'", "''") & "' ORDER BY Stock_Voucher_Detail.Voucher_CTR"

            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSqlVoucherSub, AppInfo.AppConfig.GetConnection())
            ' The table is cleared before Fill so that rows from the previously shown voucher do
            ' not stay alongside the new ones.
            mDT_voucherSub.Clear()

            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub

            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True '- Cho phép người dung tự hoán đổi vị trí của các cột

            ' The summary text is built from the grid after it has been bound and formatted.
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True

            ' An empty poster name marks an unposted voucher, which can be posted, edited or
            ' deleted but not unposted. A posted voucher allows only unposting.
            If (strVoucherPoster.Text.Length = 0) Then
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
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try


    End Sub

    ''' <summary>
    ''' Empties the header fields and rebinds the detail grid. It returns True on success; on
    ''' failure it shows the error and returns False.
    ''' </summary>
    Private Function ClearVoucherDetails() As Boolean

        Try
            strStockVoucherID.Text = ""
            dtmVoucherDate.Text = ""
            strOutStockName.Text = ""
            strOutTarget.Text = ""
            strRelateEmployee.Text = ""
            strRemark.Text = ""
            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""


            Dim strSqlVoucherSub As String
            ' Uses the same column list as ShowVoucherDetails but a fixed id instead of a selected
            ' voucher. The grid therefore keeps the same columns and formatting as when a voucher
            ' is shown.
            strSqlVoucherSub = "SELECT Stock_Voucher_Detail.Voucher_CTR,Stock_Data_Import_Export.Input_Item_Name,Stock_Data_Import_Export.Input_Item_Type,Stock_Data_Import_Export.Input_Item_Unit,Stock_Voucher_Detail.Quantity_Plan,Stock_Voucher_Detail.Quantity_Imported,Stock_Voucher_Detail.Note,Stock_Data_Import_Export.Input_Item_Code FROM Stock_Data_Import_Export INNER JOIN (Stock_Voucher INNER JOIN Stock_Voucher_Detail ON Stock_Voucher.Voucher_ID = Stock_Voucher_Detail.Voucher_ID) ON Stock_Data_Import_Export.Input_Item_Code = Stock_Voucher_Detail.Item_Code WHERE Stock_Voucher.Voucher_ID='" & "ABCD" & "' ORDER BY Stock_Voucher_Detail.Voucher_CTR"

            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSqlVoucherSub, AppInfo.AppConfig.GetConnection())

            Dim cmdbResetVoucherContent1 As New OleDb.OleDbCommandBuilder(mDA_voucherSub)

            ' Clearing before Fill drops the lines of the last voucher that was shown.
            mDT_voucherSub.Clear()

            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub


            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True '- Cho phép người dung tự hoán đổi vị trí của các cột


            ' Both the total-row panel and its text box get the form's background color.
            Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
            Return True
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the filter form modally. The Using block disposes it once the dialog closes.
    ''' </summary>
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Using newForm As New frmSellData_filter
            newForm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The detail grid uses only the shared grouped-header painting.
    ''' </summary>
    Private Sub PaintVoucherCell(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' After the shared header painting, each row header in the voucher list gets an icon chosen by
    ''' the month of a date cell in that row.
    ''' </summary>
    Private Sub PaintVoucherMonthStamp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)

        Try
            ' A negative column index with a row index of 0 or more is a row header cell. Column
            ' headers and data cells are skipped.
            If (e.ColumnIndex < 0 And e.RowIndex >= 0) Then
                ' For example, a date in March gives Month = 3, so _image3 is drawn 3 pixels from
                ' the left and 6 pixels below the row's top edge.
                Select Case Month(CDate(dgvVoucherList.Rows(e.RowIndex).Cells("dataGridViewTextBoxColumn2").Value))
                    Case 1
                        ' A value that is not a date, or an icon that never loaded, throws here.
                        ' The empty Catch then leaves that header without an icon.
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

End Class
End Namespace
