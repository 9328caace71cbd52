Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging

Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData
    Inherits System.Windows.Forms.Form

    Private Sub SaveGridLayoutOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherList)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent)
        Call WarehouseHelpers.SaveControlStates(Me)
        If Me.WindowState = FormWindowState.Normal Then Call WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    ''' <summary>
    ''' Restores the saved position and control states, then loads button images and the twelve
    ''' month bitmaps from files under the startup folder. Each image group sits in an empty Try, so
    ''' one missing or unreadable file silently skips every image after it in that group. Those
    ''' buttons then keep their current image, and those bitmap fields stay unset.
    ''' </summary>
    Private Sub LoadButtonIcons(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Call WarehouseHelpers.RestoreControlStates(Me)

        '---set images
        Application.DoEvents()
        ' Image.FromFile keeps each file open for the life of its image, so the button image files
        ' stay locked while the form holds them.
        Try
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648544))
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648606))
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648670))
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648734))
            btnFilter.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648802))
            btnPost.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648858))
            btnUnPost.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648910))
            btnPrint.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(648964))
            btnDesignMethod.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(649022))
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(649096))
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(649164))
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(649222))
        Catch
        End Try

        '----header
        Try
            ' Image.FromStream needs its stream open for as long as the image lives. Copying it
            ' into a new Bitmap first is what lets each FileStream be closed right after. If a
            ' file is missing, the exception skips the remaining months, and PaintMonthIcon's
            ' Catch then hides the failure when drawing those icons.
            Dim FS As New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649288), FileMode.Open)
            _iconImage1 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649346), FileMode.Open)
            _iconImage2 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649404), FileMode.Open)
            _iconImage3 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649462), FileMode.Open)
            _iconImage4 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649520), FileMode.Open)
            _iconImage5 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649578), FileMode.Open)
            _iconImage6 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649636), FileMode.Open)
            _iconImage7 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649694), FileMode.Open)
            _iconImage8 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649752), FileMode.Open)
            _iconImage9 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649810), FileMode.Open)
            _iconImage10 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649870), FileMode.Open)
            _iconImage11 = New Bitmap(Image.FromStream(FS)) : FS.Close()
            FS = New FileStream(Application.StartupPath & StringResources.StringTable.GetString(649930), FileMode.Open)
            _iconImage12 = New Bitmap(Image.FromStream(FS)) : FS.Close()
        Catch
        End Try

        ' This runs whether or not either image group failed, because both Try blocks swallow
        ' their errors.
        Call DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(649990))

    End Sub
    ''' <summary>
    ''' Fetches one voucher by id. Doubling single quotes keeps an id such as O'Neil inside the SQL
    ''' string literal. A new table and adapter replace the previous ones on each call, so earlier
    ''' results are dropped before BindVoucherList rebinds the grid.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL As String = StringResources.StringTable.GetString(650010) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(650538)
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        Call mDA_voucherMain.Fill(mDT_voucherMain)
        Call BindVoucherList()
    End Sub
    ''' <summary>
    ''' The condition is added to the query unchanged, so the caller must pass a complete, valid
    ''' condition fragment. As in LoadSpecialVoucher, the table and adapter are replaced before
    ''' binding.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strSQL As String = StringResources.StringTable.GetString(650544) & strWhereCondition & ""
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        Call mDA_voucherMain.Fill(mDT_voucherMain)
        Call BindVoucherList()
    End Sub
    ''' <summary>
    ''' The _isLoading flag is held True while the data source and sort change, so any RowEnter
    ''' raised by rebinding returns early instead of querying voucher content. Once the flag is
    ''' cleared, the first row in sorted order is selected explicitly. Its detail is shown from that
    ''' row, or the detail panel is cleared when nothing matched.
    ''' </summary>
    Private Sub BindVoucherList()
        Call WarehouseHelpers.ApplyReadOnlyGridStyle(Me.dgvVoucherList)
        _isLoading = True
        _bindingSource.DataSource = mDT_voucherMain
        _bindingSource.Sort = StringResources.StringTable.GetString(651022)
        Me.dgvVoucherList.DataSource = _bindingSource
        Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherList)

        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherList)
        _isLoading = False
        ' With 5 loaded rows, row 0 is the first row under the binding source's sort order, not
        ' necessarily the first row fetched. With 0 rows, Rows(0) would not exist, so
        ' ClearVoucherDetail runs instead.
        If mDT_voucherMain.Rows.Count > 0 Then
            Me.dgvVoucherList.CurrentCell = Me.dgvVoucherList.Rows(0).Cells(StringResources.StringTable.GetString(651070))
            Call ShowVoucherDetail(CStr(Me.dgvVoucherList.CurrentCell.Value))
        Else
            Call ClearVoucherDetail()
        End If

    End Sub
    ''' <summary>
    ''' Both grids share this handler. The error is logged with the form name attached. Setting
    ''' e.Cancel stops the exception from propagating out of the grid.
    ''' </summary>
    Private Sub VoucherListDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & StringResources.StringTable.GetString(651108), MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' During BindVoucherList this returns at once. Otherwise the voucher id is read from the row
    ''' being entered rather than from CurrentCell, which may still point at the previous row when
    ''' this event fires.
    ''' </summary>
    Private Sub VoucherListRowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        If _isLoading = True Then Exit Sub
        Call ShowVoucherDetail(CStr(Me.dgvVoucherList.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(651162)).Value))
    End Sub

    ''' <summary>
    ''' Works in two stages. First it fills the header fields from the row already held in
    ''' mDT_voucherMain. Then it queries the database again for that voucher's content rows. The
    ''' content grid layout is saved before its data is replaced.
    ''' </summary>
    Private Sub ShowVoucherDetail(ByVal strVoucherID As String)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent)
        Try
            Dim DR() As DataRow = mDT_voucherMain.Select(StringResources.StringTable.GetString(651200) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(651242))
            ' The id must match exactly one loaded row. For zero or several matches, Exit Sub
            ' leaves the whole method, so the content grid and the button states both stay as they
            ' were.
            If DR.Length <> 1 Then Exit Sub
            Me.strStockVoucherID.Text = CStr(DR(0).Item(StringResources.StringTable.GetString(651248))) : Me.dtmVoucherDate.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651286)))
            Me.strInStockName.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651318)))
            Me.strInSource.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651350)))
            Me.strRelateEmployee.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651376)))
            Me.strCheckPerson.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651414)))
            Me.strRemark.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651446)))
            Me.strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651468)))
            Me.strVoucherPoster.Text = ConversionUtilities.ToStringOrEmpty(DR(0).Item(StringResources.StringTable.GetString(651502)))
        Catch
        End Try

        Try
            Dim strSQL As String = StringResources.StringTable.GetString(651538) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(652086)
            ' The same mDT_voucherSub object is cleared and refilled rather than replaced.
            ' Clearing first matters because Fill adds rows, so skipping it would append this
            ' voucher's lines to the last one's.
            mDA_voucherSub = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection()) : mDT_voucherSub.Clear()
            Call mDA_voucherSub.Fill(mDT_voucherSub)
            Me.dgvVoucherContent.DataSource = mDT_voucherSub
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(Me.dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent)
            Me.dgvVoucherContent.AllowUserToOrderColumns = True
            ' The summary is built from the grid after formatting, so it reflects the rows just
            ' loaded. Print and export are enabled once any voucher's content has loaded.
            Me.txtTotalRow.Text = VoucherService.BuildGridSummary(Me.dgvVoucherContent) : Me.btnPrint.Enabled = True : Me.btnExportToExcel.Enabled = True
            ' An empty poster field counts as not yet posted: Post, Edit and Delete are enabled
            ' and UnPost is disabled. Any poster name reverses all four. For example, poster ""
            ' enables Post, while a non-empty poster enables only UnPost of these four.
            If Me.strVoucherPoster.Text.Length = 0 Then
                Me.btnPost.Enabled = True : Me.btnUnPost.Enabled = False : Me.btnEditVoucher.Enabled = True : Me.btnDeleteVoucher.Enabled = True
            Else
                Me.btnPost.Enabled = False : Me.btnUnPost.Enabled = True : Me.btnEditVoucher.Enabled = False : Me.btnDeleteVoucher.Enabled = False
            End If
        Catch
            ' Err carries the exception caught here. The final False argument differs from the
            ' True used in VoucherListDataError.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(652092), MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Empties every header field and refills the content grid from a query that takes no voucher
    ''' id. The grid is then styled and formatted the same way as in ShowVoucherDetail. Returns True
    ''' on success. On any error it shows the message and returns False, but BindVoucherList ignores
    ''' the result.
    ''' </summary>
    Private Function ClearVoucherDetail() As Boolean
        Try
            Me.strStockVoucherID.Text = "" : Me.dtmVoucherDate.Text = "" : Me.strInStockName.Text = "" : Me.strInSource.Text = ""
            Me.strRelateEmployee.Text = "" : Me.strCheckPerson.Text = "" : Me.strRemark.Text = "" : Me.strVoucherMaker.Text = ""
            Me.strVoucherPoster.Text = "" : Dim strSQL As String = StringResources.StringTable.GetString(652134)
            mDA_voucherSub = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            Dim ocmdbTable1 As New OleDbCommandBuilder(mDA_voucherSub)
            mDT_voucherSub.Clear()
            Call mDA_voucherSub.Fill(mDT_voucherSub) : Me.dgvVoucherContent.DataSource = mDT_voucherSub : Call WarehouseHelpers.ApplyReadOnlyGridStyle(Me.dgvVoucherContent)
            Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent) : Me.dgvVoucherContent.AllowUserToOrderColumns = True
            ' The total row panel and text box are reset to the form background colour.
            Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {Me.panelTotalRow, Me.txtTotalRow})
            ClearVoucherDetail = True
        Catch
            MsgBox(Err.Description) : Return False
        End Try
    End Function

    ''' <summary>
    ''' The filter dialog is modal and owned by this form, and Using disposes it once it closes.
    ''' This handler does not reload anything itself afterwards.
    ''' </summary>
    Private Sub OpenFilterDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Using frmF As New frmPurchaseData_filter
            Call frmF.ShowDialog(Me)
        End Using
    End Sub
    ''' <summary>
    ''' The content grid only needs the shared header painting, with no month icons.
    ''' </summary>
    Private Sub PaintVoucherContentCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' The shared header painting runs first, then the month icon is drawn over it. Only row-header
    ''' cells of data rows qualify: ColumnIndex is -1 there and RowIndex is 0 or more. Each icon is
    ''' drawn at x 3, 6 pixels below the cell top. For example, a date in March gives Month 3, which
    ''' draws _iconImage3.
    ''' </summary>
    Private Sub PaintMonthIcon(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            ' The column-header row has RowIndex -1 and is skipped. A null or non-date value makes
            ' CDate throw, and the empty Catch leaves that row without an icon.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                With Me.dgvVoucherList.Rows(e.RowIndex)
                    Select Case Month(CDate(.Cells(StringResources.StringTable.GetString(652698)).Value))
                        Case 1 : e.Graphics.DrawImage(_iconImage1, New Point(3, e.CellBounds.Top + 6))
                        Case 2 : e.Graphics.DrawImage(_iconImage2, New Point(3, e.CellBounds.Top + 6))
                        Case 3 : e.Graphics.DrawImage(_iconImage3, New Point(3, e.CellBounds.Top + 6))
                        Case 4 : e.Graphics.DrawImage(_iconImage4, New Point(3, e.CellBounds.Top + 6))
                        Case 5 : e.Graphics.DrawImage(_iconImage5, New Point(3, e.CellBounds.Top + 6))
                        Case 6 : e.Graphics.DrawImage(_iconImage6, New Point(3, e.CellBounds.Top + 6))
                        Case 7 : e.Graphics.DrawImage(_iconImage7, New Point(3, e.CellBounds.Top + 6))
                        Case 8 : e.Graphics.DrawImage(_iconImage8, New Point(3, e.CellBounds.Top + 6))
                        Case 9 : e.Graphics.DrawImage(_iconImage9, New Point(3, e.CellBounds.Top + 6))
                        Case 10 : e.Graphics.DrawImage(_iconImage10, New Point(3, e.CellBounds.Top + 6))
                        Case 11 : e.Graphics.DrawImage(_iconImage11, New Point(3, e.CellBounds.Top + 6))
                        Case 12 : e.Graphics.DrawImage(_iconImage12, New Point(3, e.CellBounds.Top + 6))
                    End Select
                End With
            End If
        Catch
        End Try
    End Sub
End Class
End Namespace
