Imports System.Data.OleDb
Imports System.IO
Imports AppInfo
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Security
Imports WarehouseData


Namespace EasyWareHouseManagement
Partial Public Class frmInventoryProfitData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form loads. It restores the saved layout and control states, loads the toolbar
    ''' icons and the twelve month bitmaps, and then calls DatabaseHelper.InsertRecord. Both image
    ''' blocks swallow their errors, so InsertRecord is reached even when image files are missing.
    ''' DoEvents lets the restored layout paint before the slower file loading starts.
    ''' </summary>
    Private Sub frmInventoryProfitData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Call WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()

        ' LOAD ẢNH
        Try
            ' All toolbar images are in one Try. The first FromFile that fails skips every later
            ' button, while the buttons before it keep the images they already got. The paths are
            ' Application.StartupPath joined directly to each constant, so each constant must
            ' begin with its own separator.
            btnNewVoucher.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSNEW_VOUCHER_ICON)
            btnEditVoucher.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSEDIT_VOUCHER_ICON)
            btnDeleteVoucher.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSDELETE_VOUCHER_ICON)
            btnFilter.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSFILTER_ICON)
            btnPost.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSPOST_ICON)
            btnUnPost.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSUNPOST_ICON)
            btnPrint.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSPRINT_VOUCHER_ICON)
            btnExportToExcel.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSEXPORT_TO_EXCEL_ICON)
            btnHelpTip.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSHELP_TIP_ICON)
            btnSelectColumn.Image = System.Drawing.Image.FromFile(Application.StartupPath & cnSYSCOLUMN_SELECTION_ICON)
        Catch ex As Exception
        End Try

        'ICON

        Dim file As FileStream

        ' These bitmaps feed dgvVoucherList_CellPainting, which picks one by the month of
        ' ValuedDate. If one file fails, that month and every later month stay unassigned. Drawing
        ' them then raises an error, which the painting handler's catch absorbs, so those rows
        ' show no icon.
        Try
            '' JANUARY
            file = New FileStream(Application.StartupPath & cnJanuary, FileMode.Open)
            ' Image.FromStream needs its stream for as long as the image lives. Copying it into a
            ' new Bitmap first is what lets the file be closed on the next line without breaking
            ' later drawing.
            _image1 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' FEBUARY
            file = New FileStream(Application.StartupPath & cnFebuary, FileMode.Open)
            _image2 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' MARCH
            file = New FileStream(Application.StartupPath & cnMarch, FileMode.Open)
            _image3 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' APRIL
            file = New FileStream(Application.StartupPath & cnApril, FileMode.Open)
            _image4 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' May
            file = New FileStream(Application.StartupPath & cnMay, FileMode.Open)
            _image5 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' JUNE
            file = New FileStream(Application.StartupPath & cnJune, FileMode.Open)
            _image6 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' JULY
            file = New FileStream(Application.StartupPath & cnJuly, FileMode.Open)
            _image7 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' AUGUST
            file = New FileStream(Application.StartupPath & cnAugust, FileMode.Open)
            _image8 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' SEPTEMBER
            file = New FileStream(Application.StartupPath & cnSeptember, FileMode.Open)
            _image9 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' OCTOBER
            file = New FileStream(Application.StartupPath & cnOctober, FileMode.Open)
            _image10 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' NOVEMBER
            file = New FileStream(Application.StartupPath & cnNovember, FileMode.Open)
            _image11 = New Bitmap(Image.FromStream(file))
            file.Close()

            '' DECEMBER
            file = New FileStream(Application.StartupPath & cnDecember, FileMode.Open)
            _image12 = New Bitmap(Image.FromStream(file))
            file.Close()
        Catch ex As Exception
        End Try

        ' The call passes cnChildForm_Voucher_List. The same constant family, with an _Edit
        ' suffix, is what btnEditVoucher_Click checks through FlagTable.
        DatabaseHelper.InsertRecord(cnChildForm_Voucher_List)
    End Sub

    ''' <summary>
    ''' Loads a single voucher by ID into mDT_voucherMain and shows it. The LEFT JOIN keeps vouchers
    ''' that have no sub lines. The RIGHT JOIN keeps vouchers whose RelatedEmployee matches no
    ''' employee. Grouping on the main columns gives one row per voucher even when it has many sub
    ''' lines. Remark and DocumentNo are not grouped, so Max supplies a single value for each of
    ''' them.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL As String
        strSQL = _
        "SELECT TRN_InventoryProfitVoucherMain.ID, TRN_InventoryProfitVoucherMain.ValuedDate, TRN_InventoryProfitVoucherMain.RelatedEmployee, TRN_InventoryProfitVoucherMain.CheckPerson, Max(TRN_InventoryProfitVoucherMain.Remark) AS Remark, TRN_InventoryProfitVoucherMain.VoucherMaker, TRN_InventoryProfitVoucherMain.VoucherPoster, Max(TRN_InventoryProfitVoucherSub.DocumentNo) AS DocumentNo,HRM_Employee.FullName +' ( '+HRM_Employee.EmployeeID +')' as EmployeeName " _
        & " FROM HRM_Employee right JOIN  (TRN_InventoryProfitVoucherMain LEFT JOIN TRN_InventoryProfitVoucherSub ON TRN_InventoryProfitVoucherMain.ID=TRN_InventoryProfitVoucherSub.InventoryProfitVoucherID ) ON HRM_Employee.EmployeeID = TRN_InventoryProfitVoucherMain.RelatedEmployee WHERE TRN_InventoryProfitVoucherMain.ID = ? GROUP BY TRN_InventoryProfitVoucherMain.ID, TRN_InventoryProfitVoucherMain.ValuedDate, TRN_InventoryProfitVoucherMain.RelatedEmployee, TRN_InventoryProfitVoucherMain.CheckPerson, TRN_InventoryProfitVoucherMain.VoucherMaker, TRN_InventoryProfitVoucherMain.VoucherPoster,HRM_Employee.FullName,HRM_Employee.EmployeeID"

        ' A fresh table replaces the previous result, so rows from an earlier query never mix with
        ' this one. LoadMainVoucher then rebinds the grid to the new object.
        mDT_voucherMain = New DataTable

        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        ' OLE DB matches parameters by position, not by name, so "@ID" only labels the single "?".
        ' Passing Nothing becomes "", so the placeholder always receives a value.
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("@ID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)
        LoadMainVoucher()
    End Sub

    ''' <summary>
    ''' Runs the same select as LoadSpecialVoucher, but the caller's text is inserted as it stands
    ''' between WHERE and GROUP BY, and no parameters are added. The caller must therefore pass a
    ''' complete condition over the joined tables' columns. An empty string leaves "WHERE  GROUP
    ''' BY", which the database rejects.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strSQL As String

        strSQL = _
        "SELECT TRN_InventoryProfitVoucherMain.ID, TRN_InventoryProfitVoucherMain.ValuedDate, TRN_InventoryProfitVoucherMain.RelatedEmployee, TRN_InventoryProfitVoucherMain.CheckPerson, Max(TRN_InventoryProfitVoucherMain.Remark) AS Remark, TRN_InventoryProfitVoucherMain.VoucherMaker, TRN_InventoryProfitVoucherMain.VoucherPoster, Max(TRN_InventoryProfitVoucherSub.DocumentNo) AS DocumentNo,HRM_Employee.FullName +' ( '+HRM_Employee.EmployeeID +')' as EmployeeName " _
        & " FROM HRM_Employee right JOIN  (TRN_InventoryProfitVoucherMain LEFT JOIN TRN_InventoryProfitVoucherSub ON TRN_InventoryProfitVoucherMain.ID=TRN_InventoryProfitVoucherSub.InventoryProfitVoucherID ) ON HRM_Employee.EmployeeID = TRN_InventoryProfitVoucherMain.RelatedEmployee WHERE " & strWhereCondition _
        & " GROUP BY TRN_InventoryProfitVoucherMain.ID, TRN_InventoryProfitVoucherMain.ValuedDate, TRN_InventoryProfitVoucherMain.RelatedEmployee, TRN_InventoryProfitVoucherMain.CheckPerson, TRN_InventoryProfitVoucherMain.VoucherMaker, TRN_InventoryProfitVoucherMain.VoucherPoster,HRM_Employee.FullName,HRM_Employee.EmployeeID"


        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)
        LoadMainVoucher()
    End Sub

    ''' <summary>
    ''' Binds mDT_voucherMain to the list grid with the newest ValuedDate first, then shows the
    ''' detail of the top row, or blanks the detail when there are no rows. _isBusy is True while
    ''' the grid is rebound, so dgvVoucherList_RowEnter skips its own load. The detail is then
    ''' loaded explicitly below.
    ''' </summary>
    Private Sub LoadMainVoucher()
        Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        _isBusy = True
        _bindingSource.DataSource = mDT_voucherMain
        ' The sort refers to the ValuedDate column, which both query builders select. A query
        ' without that column would make this line fail.
        _bindingSource.Sort = "ValuedDate Desc"
        dgvVoucherList.DataSource = _bindingSource
        Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        _isBusy = False

        ' After sorting, Rows(0) holds the latest voucher. For example, vouchers dated in March
        ' and May put the May one at row 0, and its ID is passed to LoadContentVoucher.
        If mDT_voucherMain.Rows.Count > 0 Then
            dgvVoucherList.CurrentCell = _
                dgvVoucherList.Rows(0).Cells("ID")
            Call LoadContentVoucher(dgvVoucherList.CurrentCell.Value)
        Else
            Call ClearVoucherDetail()
        End If
    End Sub

    ''' <summary>
    ''' Handles data errors for both grids. It logs the exception's HResult and message under this
    ''' form's name, and then cancels the event.
    ''' </summary>
    Private Sub dgvVoucherList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name, MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Each row the user enters loads that voucher's header and lines, except while LoadMainVoucher
    ''' is rebinding the grid.
    ''' </summary>
    Private Sub dgvVoucherList_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isBusy = True Then
            Exit Sub
        End If
        Call LoadContentVoucher(dgvVoucherList.Rows(e.RowIndex).Cells("ID").Value)
    End Sub

    ''' <summary>
    ''' Fills the header fields from the cached main row with this ID, then re-queries that
    ''' voucher's sub lines into the content grid and sets the button states. SaveGridChanges runs
    ''' on the content grid before its data is replaced.
    ''' </summary>
    Private Sub LoadContentVoucher(ByVal strID As String)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        Dim dtrvoucherMain() As DataRow
        Dim strSQL As String

        ' LOAD MAIN VOUCHER
        Try
            ' The ID is placed in a DataTable filter literal, so each single quote is doubled. For
            ' example, A'1 becomes "ID ='A''1'", which stays one literal and matches exactly that
            ' ID.
            dtrvoucherMain = mDT_voucherMain.Select("ID ='" & Replace(strID, "'", "''") & "'")

            ' Zero or several matches leave the whole method, so the header, the sub grid and the
            ' buttons all keep the previous voucher's values.
            If dtrvoucherMain.Length <> 1 Then
                Exit Sub
            End If


            ' ID is assigned directly because it is a grouping key. The other columns go through
            ' ToStringOrEmpty because they can be null, and EmployeeName is null when no employee
            ' matched.
            strStockVoucherID.Text = dtrvoucherMain(0)("ID")
            dtmVoucherDate.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("ValuedDate"))

            strInStockName.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("EmployeeName"))

            strRelateEmployee.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("RelatedEmployee"))
            strCheckPerson.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("CheckPerson"))
            strRemark.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("Remark"))
            strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("VoucherMaker"))
            strVoucherPoster.Text = ConversionUtilities.ToStringOrEmpty(dtrvoucherMain(0)("VoucherPoster"))
        Catch ex As Exception
        End Try

        Try
            strSQL = _
            "SELECT * FROM TRN_InventoryProfitVoucherSub WHERE InventoryProfitVoucherID = ?"

            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            mDA_voucherSub.SelectCommand.Parameters.AddWithValue("@InventoryProfitVoucherID", If(strID, ""))

            ' mDT_voucherSub is reused rather than replaced. Fill appends rows, so the previous
            ' voucher's lines must be cleared first, or they would remain under the new ones.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            ' The summary is built after the columns are formatted, from the grid as it now
            ' stands.
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True

            ' An empty poster field means the voucher is not posted, so it can be posted, edited
            ' or deleted. Once a poster name is shown, only unposting is offered. For example, any
            ' poster name disables Edit and Delete and enables UnPost.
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
        Catch ex As Exception
            ' Errors here are only logged, with mLoadContentErrorLocation added to the form name.
            ' The user sees no message, and the buttons may stay as the previous voucher set them.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & mLoadContentErrorLocation, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every header field and binds an empty sub table. It returns True on success, or shows
    ''' the error text and returns False. Button states are not touched here, so they keep whatever
    ''' the last loaded voucher set.
    ''' </summary>
    Private Function ClearVoucherDetail() As Boolean
        Dim olecbd As OleDb.OleDbCommandBuilder
        Try
            strStockVoucherID.Text = ""
            dtmVoucherDate.Text = ""
            strInStockName.Text = ""
            strRelateEmployee.Text = ""
            strCheckPerson.Text = ""
            strRemark.Text = ""
            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""

            ' "2=1" never holds, so Fill brings back the table's columns with no rows. That keeps
            ' the grid's columns in place for ApplyReadOnlyGridStyle and FormatGridColumns.
            Dim strSQL As String = "SELECT * FROM TRN_InventoryProfitVoucherSub where 2=1"
            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            olecbd = New OleDb.OleDbCommandBuilder(mDA_voucherSub)

            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)

            dgvVoucherContent.DataSource = mDT_voucherSub
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, panelTotalRow, txtTotalRow)

            Return True
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

    End Sub

    ''' <summary>
    ''' The content grid's header painting is delegated entirely to the shared helper.
    ''' </summary>
    Private Sub dgvVoucherContent_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' After the shared header painting, each row header (ColumnIndex below 0, RowIndex 0 or more)
    ''' gets a month icon at x = 3, 6 pixels below the cell top. For example, a ValuedDate in March
    ''' gives Month = 3, which draws _image3. The column header row and the corner cell are excluded
    ''' because their RowIndex is -1. A ValuedDate that Month cannot read raises an error, which the
    ''' catch absorbs, so that header shows no icon.
    ''' </summary>
    Private Sub dgvVoucherList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)

        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                Select Case Month(dgvVoucherList.Rows(e.RowIndex).Cells("ValuedDate").Value)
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
        Catch ex As Exception
        End Try
    End Sub

    'DOAN CODE HIEN THI TEN HANG
    Private Sub dgvVoucherContent_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try

            ' Only the displayed text changes: e.Value becomes the product's full description,
            ' while the cell keeps its code. For example, a code with no description shows "Not
            ' Found". The new-row placeholder and empty codes are left as they are. The lookup
            ' runs on every formatting pass of a ProductCode cell.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "ProductCode" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strPC As String
                strPC = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("ProductCode").Value)
                If strPC = "" Then
                    Exit Sub
                End If
                Dim strName As String = InventoryData.GetFullDescription(strPC)
                If strName.Length = 0 Then
                    strName = "Not Found"
                End If
                e.Value = strName
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks the edit permission flag first. With permission, it refuses to open the editor for an
    ''' empty grid or a posted voucher. Otherwise it sets mOperation to cnEditMode before showing
    ''' the edit form modally, with this form as owner. Using disposes the edit form on every exit,
    ''' including the early Exit Sub calls.
    ''' </summary>
    Private Sub btnEditVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        If FlagTable.ReadFlag(cnChildForm_Voucher_List_Edit) = False Then
            MessageBox.Show(mAllowMsg, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Using f As New frmInventoryProfitData_edit
            ' With no rows, CurrentRow is Nothing, and the status lookup below would fail on it.
            If dgvVoucherList.RowCount = 0 Then
                Exit Sub
            End If
            ' The status is fetched by ID from VoucherService at click time rather than read from
            ' the detail fields.
            If VoucherService.GetRecordStatus(dgvVoucherList.CurrentRow.Cells("ID").Value) = Str_POSTED Then
                MessageBox.Show("Phiếu số " & dgvVoucherList.CurrentRow.Cells("ID").Value & " đã " & cnPosted & " , Không thể Sửa !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                mOperation = cnEditMode

                f.ShowDialog(Me)
            End If
            End Using
        End If
    End Sub
End Class
End Namespace
