Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form

#Region " Form Ribbon Event"
    ''' <summary>
    ''' Keeps a voucher list in step with a detail view of the selected voucher. On load, the form
    ''' restores its saved layout, loads button icons, and loads twelve bitmaps that are later drawn
    ''' as month markers. LoadSpecialVoucher or LoadParameterVoucher fills mDT_voucherMain.
    ''' BindVoucherList then binds that table to the list grid and shows its first row through
    ''' ShowVoucher, which fills the header text boxes and the two content grids and sets which
    ''' buttons are enabled. _isLoading stops the RowEnter handler from calling ShowVoucher while
    ''' the list is being rebound. On closing, the form saves the layout of the three grids, its
    ''' control states and its location.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent_after)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent_before)
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)

        ' Location is saved only in the Normal state, so the bounds of a minimized or maximized
        ' window never replace the stored position.
        If Me.WindowState = FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        AppUtilities.WarehouseHelpers.RestoreControlStates(Me)
        ' DoEvents processes pending window messages, so the restored layout can be painted before
        ' the image files are read.
        System.Windows.Forms.Application.DoEvents()
        '___________________________Begin loading system images
        Try
            ' Each icon path is the startup folder plus a string from the table. A missing or
            ' unreadable file jumps to the empty Catch, so that button and every button after it
            ' in this list keep whatever image they already had.
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392260))
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392322))
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392386))
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392450))
            btnFilter.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392518))
            btnPost.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392574))
            btnUnPost.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392626))
            btnPrint.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392680))
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392738))
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(392806))
        Catch
        End Try

        Try
            ' Each bitmap is copied with New Bitmap before its stream is closed, because an image
            ' made by Image.FromStream needs its stream to stay open. A failure here leaves this
            ' field and every later _image field unset, and PaintMonthMarker's Catch then absorbs
            ' the drawing error for those months.
            Dim oFileStream As New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(392864), System.IO.FileMode.Open)
            _image1 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()
            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(392922), System.IO.FileMode.Open)
            _image2 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(392980), System.IO.FileMode.Open)
            _image3 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393038), System.IO.FileMode.Open)
            _image4 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393096), System.IO.FileMode.Open)
            _image5 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393154), System.IO.FileMode.Open)
            _image6 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393212), System.IO.FileMode.Open)
            _image7 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393270), System.IO.FileMode.Open)
            _image8 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393328), System.IO.FileMode.Open)
            _image9 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393386), System.IO.FileMode.Open)
            _image10 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393446), System.IO.FileMode.Open)
            _image11 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

            oFileStream = New System.IO.FileStream(Application.StartupPath & StringResources.StringTable.GetString(393506), System.IO.FileMode.Open)
            _image12 = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(oFileStream))

            oFileStream.Close()

        Catch
        End Try
        '________________________ End loading system images
        Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(393566))
    End Sub

#End Region

#Region "Private Methods for voucher control button"

    ''' <summary>
    ''' Loads the vouchers for one ID into a new table and adapter, replacing the previous list, and
    ''' then rebinds. Single quotes in the ID are doubled so the value stays inside its SQL literal.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strQuery As String = StringResources.StringTable.GetString(393586) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(394114)
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()

    End Sub

    ''' <summary>
    ''' The condition is appended to the query text unchanged, so the caller must pass valid SQL
    ''' with any quotes already escaped. Like LoadSpecialVoucher, it replaces mDT_voucherMain and
    ''' rebinds through BindVoucherList.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strQuery As String = StringResources.StringTable.GetString(394120) & strWhereCondition & ""
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()

    End Sub
#End Region

#Region "Public Methods to Show voucher detail"


    ''' <summary>
    ''' Binds mDT_voucherMain to the list grid, formats the grid, and then either shows the first
    ''' voucher or clears the detail area when the table is empty.
    ''' </summary>
    Private Sub BindVoucherList()
        '========================================
        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        ' While _isLoading is True, HandleVoucherListRowEnter ignores the RowEnter events raised
        ' by changing the data source and columns. The first voucher is shown explicitly further
        ' down instead.
        _isLoading = True

        With mBindingSource_voucherMain
            .DataSource = mDT_voucherMain
            ' The sort is set on the binding source, so the grid order follows this sort and not
            ' the query order, and Rows(0) below is the first row after sorting.
            .Sort = StringResources.StringTable.GetString(394598)
        End With
        dgvVoucherList.DataSource = mBindingSource_voucherMain

        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        _isLoading = False

        ' An empty result goes to ClearVoucherDetails, which blanks the text boxes and reloads
        ' both content grids without a voucher ID.
        If mDT_voucherMain.Rows.Count > 0 Then
            ' The current cell is placed on the first sorted row, and that cell's value is the ID
            ' passed to ShowVoucher.
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells(StringResources.StringTable.GetString(394646))
            ShowVoucher(CStr(dgvVoucherList.CurrentCell.Value))
        Else
            '+++++++++++++++++++++++++++++ Clear all text
            ClearVoucherDetails()
        End If

    End Sub

    Private Sub HandleVoucherListRowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        ' During BindVoucherList the grid raises RowEnter as rows appear, and this guard keeps
        ' those events from loading details row by row.
        If _isLoading Then Exit Sub
        'Show detail of current row
        ShowVoucher(CStr(dgvVoucherList.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(394684)).Value))

    End Sub

    ''' <summary>
    ''' Shows one voucher. The header fields come from the already loaded list table, and the two
    ''' content grids are filled by their own queries. The layouts of both content grids are saved
    ''' first, before their data is replaced.
    ''' </summary>
    Private Sub ShowVoucher(ByVal strVoucherID As String)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent_before)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent_after)

        Try

            ' The voucher must match exactly one row. With zero or several matches, Exit Sub
            ' leaves the whole method, so the text boxes, grids and buttons all keep the previous
            ' voucher's state. For example, two rows with the same ID leave the old details on
            ' screen.
            Dim rowArray() As DataRow = mDT_voucherMain.Select(StringResources.StringTable.GetString(394722) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(394764))
            If rowArray.Length <> 1 Then Exit Sub

            strStockVoucherID.Text = CStr(rowArray(0).Item(StringResources.StringTable.GetString(394770)))
            dtmVoucherDate.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394808)))
            strStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394840)))
            strRelateEmployee.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394872)))
            strCheckPerson.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394910)))
            strRemark.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394942)))
            strVoucherMaker.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394964)))
            strVoucherPoster.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(rowArray(0).Item(StringResources.StringTable.GetString(394998)))

        Catch
        End Try
        ' The grids are loaded in a separate Try, so an error in the header fields above does not
        ' stop them from loading.
        Try

            Dim strQuery As String = StringResources.StringTable.GetString(395034) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(395584)
            mDA_voucherSub_after = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
            ' Clear comes before Fill because Fill adds to the rows already in the table. The same
            ' DataTable object is reused, and DataSource is set again afterwards.
            mDT_voucherSub_after.Clear()
            mDA_voucherSub_after.Fill(mDT_voucherSub_after)
            dgvVoucherContent_after.DataSource = mDT_voucherSub_after

            ' The second grid follows the same steps with its own query, adapter and table, and
            ' the same escaped ID.
            strQuery = StringResources.StringTable.GetString(395644) & Replace(strVoucherID, "'", "''") & StringResources.StringTable.GetString(396194)
            mDA_voucherSub_before = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
            mDT_voucherSub_before.Clear()
            mDA_voucherSub_before.Fill(mDT_voucherSub_before)
            dgvVoucherContent_before.DataSource = mDT_voucherSub_before

            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent_after)
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent_before)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent_after)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent_before)

            dgvVoucherContent_after.AllowUserToOrderColumns = True
            dgvVoucherContent_before.AllowUserToOrderColumns = True
            '-------------------- Show number of rows 
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New System.Windows.Forms.Control() {panelTotalRow_after, txtTotalRow_after})
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New System.Windows.Forms.Control() {panelTotalRow_before, txtTotalRow_before})
            ' Each summary is built from its grid after binding and formatting, so it reflects the
            ' rows just loaded.
            txtTotalRow_before.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent_before)
            txtTotalRow_after.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent_after)

            '-------------------- Control Button
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True
            ' An empty poster field means the voucher is not posted, so Post, Edit and Delete are
            ' enabled and UnPost is disabled. Any other value reverses all four. If the header
            ' step failed, the poster text left from the previous voucher decides.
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
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(396256), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every header text box and reloads both content grids with a query that takes no
    ''' voucher ID. Returns True when all steps succeed. Returns False after logging when any step
    ''' throws, and the steps before the failure stay applied.
    ''' </summary>
    Private Function ClearVoucherDetails() As Boolean
        '-------------------------- Clear all text
        Try
            strStockVoucherID.Text = "" : dtmVoucherDate.Text = "" : strStockName.Text = "" : strRelateEmployee.Text = ""
            strCheckPerson.Text = "" : strRemark.Text = "" : strVoucherMaker.Text = "" : strVoucherPoster.Text = ""

            '-------------------- Reload DataGrid
            Dim strQuery As String = StringResources.StringTable.GetString(396298)
            ' A new adapter replaces the one ShowVoucher last created, and Clear before Fill keeps
            ' Fill from adding to old rows.
            mDA_voucherSub_after = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
            Dim cb As New OleDbCommandBuilder(mDA_voucherSub_after)

            mDT_voucherSub_after.Clear()
            mDA_voucherSub_after.Fill(mDT_voucherSub_after)
            dgvVoucherContent_after.DataSource = mDT_voucherSub_after
            ' The second grid gets a copy with the same columns and rows, as a separate table.
            ' ShowVoucher later clears and fills each table on its own without touching the other.
            mDT_voucherSub_before = mDT_voucherSub_after.Copy
            dgvVoucherContent_before.DataSource = mDT_voucherSub_before

            ' Styling, column order and background colors are set the same way as in ShowVoucher,
            ' so an empty view looks like a loaded one. The summary text boxes are not updated
            ' here.
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent_after)
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent_before)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent_after)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent_before)

            dgvVoucherContent_after.AllowUserToOrderColumns = True
            dgvVoucherContent_before.AllowUserToOrderColumns = True
            '-------------------- Show number of rows 
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New System.Windows.Forms.Control() {panelTotalRow_after, txtTotalRow_after})
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New System.Windows.Forms.Control() {panelTotalRow_before, txtTotalRow_before})

            ClearVoucherDetails = True
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(396862), MessageBoxIcon.Exclamation, False)
            ClearVoucherDetails = False
        End Try

    End Function

#End Region

#Region "Private Methods to Calculate"
    Private Sub HandleEmptyEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
    End Sub

    ''' <summary>
    ''' PaintGroupedHeader runs for every painted cell. After that, only row header cells (column
    ''' index below zero, row index zero or more) get a month marker.
    ''' </summary>
    Private Sub PaintMonthMarker(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                ' The month of the row's date picks the bitmap. For example, a date in March gives
                ' Month = 3 and draws _image3 at x = 3, 6 pixels below the row's top. A value that
                ' CDate cannot convert throws, and the empty Catch leaves that row header without
                ' a marker.
                Select Case Month(CDate(dgvVoucherList.Rows(e.RowIndex).Cells(StringResources.StringTable.GetString(396900)).Value))
                    Case 1 : e.Graphics.DrawImage(_image1, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 2 : e.Graphics.DrawImage(_image2, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 3 : e.Graphics.DrawImage(_image3, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 4 : e.Graphics.DrawImage(_image4, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 5 : e.Graphics.DrawImage(_image5, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 6 : e.Graphics.DrawImage(_image6, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 7 : e.Graphics.DrawImage(_image7, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 8 : e.Graphics.DrawImage(_image8, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 9 : e.Graphics.DrawImage(_image9, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 10 : e.Graphics.DrawImage(_image10, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 11 : e.Graphics.DrawImage(_image11, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                    Case 12 : e.Graphics.DrawImage(_image12, New System.Drawing.Point(3, e.CellBounds.Top + 6))
                End Select
            End If
        Catch
        End Try
    End Sub

#End Region

End Class
End Namespace
