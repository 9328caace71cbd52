Imports System.Data.OleDb
Imports System.IO

Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the saved position and control states, then loads the button images and the twelve
    ''' month images from files under the startup folder. Both image groups sit in their own empty
    ''' Try, so any missing or unreadable file stops only the rest of that group, and the form still
    ''' opens.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Load
        Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        Call AppUtilities.WarehouseHelpers.RestoreControlStates(Me)
        ' Handles pending window messages so the restored position and control states are
        ' processed before the file reads begin.
        Call Application.DoEvents()
        Try
            ' All eleven button images share one Try, so the first file that fails to load skips
            ' every button after it. Buttons set before the failure keep their images.
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620372))
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620434))
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620498))
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620562))
            btnFilter.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620630))
            btnPost.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620686))
            btnUnPost.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620738))
            btnPrint.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620792))
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620850))
            btnHelpTip.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620918))
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath + ResourceStrings.StringTable.GetString(620976))
        Catch
        End Try
        Try


            ' Each month image is read through a FileStream and copied into a new Bitmap before
            ' the stream closes. An image from Image.FromStream needs its stream to stay open for
            ' the image's lifetime, but the copy does not. If a file fails here, that month and
            ' every later month stay unset. PaintMonthStamp's empty Catch absorbs the error from
            ' drawing an unset image.
            Dim stream As New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621042), FileMode.Open)
            _toolbarImage1 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621100), FileMode.Open)
            _toolbarImage2 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621158), FileMode.Open)
            _toolbarImage3 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621216), FileMode.Open)
            _toolbarImage4 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621274), FileMode.Open)
            _toolbarImage5 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621332), FileMode.Open)
            _toolbarImage6 = New Bitmap(Image.FromStream(stream))
            stream.Close()

            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621390), FileMode.Open)
            _toolbarImage7 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621448), FileMode.Open)
            _toolbarImage8 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621506), FileMode.Open)
            _toolbarImage9 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621564), FileMode.Open)
            _toolbarImage10 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621624), FileMode.Open)
            _toolbarImage11 = New Bitmap(Image.FromStream(stream))
            stream.Close()
            stream = New FileStream(Application.StartupPath + ResourceStrings.StringTable.GetString(621684), FileMode.Open)
            _toolbarImage12 = New Bitmap(Image.FromStream(stream))
            stream.Close()
        Catch
        End Try
        ' Runs on every load, because both image blocks swallow their errors.
        Logging.DatabaseHelper.InsertRecord(ResourceStrings.StringTable.GetString(621744))
    End Sub

    ''' <summary>
    ''' Loads one voucher by its ID into a new main table and rebinds the list. Each apostrophe is
    ''' doubled, so an ID such as O'Neil becomes O''Neil and stays inside the SQL string literal.
    ''' </summary>
    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim mSQL As String = ResourceStrings.StringTable.GetString(621764) + Replace(strVoucherID, "'", "''") + _
        ResourceStrings.StringTable.GetString(622260)
        ' A fresh table replaces the old one, so rows from an earlier load never mix with this
        ' result.
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(mSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)
        Call RefreshVoucherList()
    End Sub

    ''' <summary>
    ''' Same flow as LoadSpecialVoucher, but the caller's condition is placed into the query text
    ''' unchanged, so it must already be valid SQL for that position.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim mSQL As String = ResourceStrings.StringTable.GetString(622266) + _
        strWhereCondition + ResourceStrings.StringTable.GetString(622656)
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(mSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        Call RefreshVoucherList()
    End Sub

    ''' <summary>
    ''' Rebinds the voucher list to mDT_voucherMain, then shows the first voucher or clears the
    ''' detail area. blnBindByCode stays True while binding, so OnVoucherListRowEnter ignores the
    ''' row changes that binding causes and ShowVoucherDetails does not run once for each row.
    ''' </summary>
    Private Sub RefreshVoucherList()
        Call AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        blnBindByCode = True
        _bindingSource.DataSource = mDT_voucherMain
        _bindingSource.Sort = ResourceStrings.StringTable.GetString(622712)
        dgvVoucherList.DataSource = _bindingSource
        Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        Call AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        blnBindByCode = False
        If mDT_voucherMain.Rows.Count > 0 Then
            ' Row 0 is the first row in the sort order set above. Its voucher value is passed on
            ' to load the header fields and item lines.
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells(ResourceStrings.StringTable.GetString(622760))
            Call ShowVoucherDetails(CStr(dgvVoucherList.CurrentCell.Value))
        Else
            ' An empty result leaves no voucher to show, so the header fields and item grid are
            ' reset.
            Call ResetVoucherContent()

        End If
    End Sub


    ''' <summary>
    ''' Shared by both grids. The error is logged, and e.Cancel stops the grid from raising its own
    ''' error for the bad cell.
    ''' </summary>
    Private Sub OnVoucherListDataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        Call Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, _
        Me.Name + ResourceStrings.StringTable.GetString(622798), MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    Private Sub OnVoucherListRowEnter(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        ' Skips the row changes raised while RefreshVoucherList binds the grid. Only rows the user
        ' enters load details here.
        If blnBindByCode = True Then Exit Sub
        Call ShowVoucherDetails( _
        dgvVoucherList.Rows(e.RowIndex).Cells(ResourceStrings.StringTable.GetString(622852)).Value)
    End Sub

    ''' <summary>
    ''' Fills the header fields from the main table already in memory, with no query, then queries
    ''' the item lines for the same voucher and sets the button states. The item grid's layout is
    ''' saved first, before it is rebound.
    ''' </summary>
    Private Sub ShowVoucherDetails(ByVal strVoucherID As String)
        Call AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        Try

            Dim reVoucherMain() As DataRow
            reVoucherMain = mDT_voucherMain.Select( _
            ResourceStrings.StringTable.GetString(622890) + _
            Replace(strVoucherID, "'", "''") + ResourceStrings.StringTable.GetString(622932))
            ' Zero or several matching rows end the whole Sub, not only this Try. The previous
            ' voucher's header, items and button states stay on screen.
            If reVoucherMain.Length <> 1 Then Exit Sub
            strStockVoucherID.Text = reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(622938))
            dtmVoucherDate.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(622976)))
            strOutStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623008)))
            strOutTarget.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623042)))
            strRelateEmployee.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623070)))
            strRemark.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623108)))
            strVoucherMaker.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623130)))
            strVoucherPoster.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
            reVoucherMain(0).Item(ResourceStrings.StringTable.GetString(623164)))
        Catch
        End Try
        ' Header errors are swallowed above, so this part runs even if a header field failed to
        ' fill.
        Try

            Dim mSelect As String = ResourceStrings.StringTable.GetString(623200) + Replace(strVoucherID, "'", "''") + _
            ResourceStrings.StringTable.GetString(623748)
            mDA_voucherSub = New OleDbDataAdapter(mSelect, AppInfo.AppConfig.GetConnection())
            ' The same DataTable is cleared and refilled instead of replaced, so the grid keeps
            ' its existing table object.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            Call AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True
            txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True
            ' The poster field decides the buttons. An empty poster means the voucher is not
            ' posted, so Post, Edit and Delete are enabled and UnPost is disabled. Any poster name
            ' reverses all four.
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
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, _
            Me.Name + ResourceStrings.StringTable.GetString(623754), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every header field back to one table string and reloads the item grid with a fixed
    ''' query, so the grid keeps its columns and formatting even with no voucher shown. Returns True
    ''' when done, or False after showing the error text.
    ''' </summary>
    Private Function ResetVoucherContent() As Boolean
        Try
            strStockVoucherID.Text = ResourceStrings.StringTable.GetString(1102)
            dtmVoucherDate.Text = ResourceStrings.StringTable.GetString(1102)
            strOutStockName.Text = ResourceStrings.StringTable.GetString(1102)
            strOutTarget.Text = ResourceStrings.StringTable.GetString(1102)
            strRelateEmployee.Text = ResourceStrings.StringTable.GetString(1102)
            strRemark.Text = ResourceStrings.StringTable.GetString(1102)
            strVoucherMaker.Text = ResourceStrings.StringTable.GetString(1102)
            strVoucherPoster.Text = ResourceStrings.StringTable.GetString(1102)
            Dim mSQLSub As String = ResourceStrings.StringTable.GetString(623796)
            mDA_voucherSub = New OleDbDataAdapter(mSQLSub, AppInfo.AppConfig.GetConnection())
            Dim mDABD_voucherSubInOut As New OleDbCommandBuilder(mDA_voucherSub)
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            Call AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True

            Call AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, _
            New Control() {panelTotalRow, txtTotalRow})
            ResetVoucherContent = True
        Catch
            Call MsgBox(Err.Description)
            ResetVoucherContent = False
        End Try
    End Function

    ''' <summary>
    ''' This handler has an empty body, so it adds no action to btnFilter clicks.
    ''' </summary>
    Private Sub HandleEmptyEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
    End Sub

    ''' <summary>
    ''' Header painting for the item grid is handed entirely to the shared grouped-header painter.
    ''' </summary>
    Private Sub OnVoucherCellPainting(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' After the shared header painting, a row header cell (ColumnIndex below 0) of a data row
    ''' (RowIndex 0 or more) gets the image for the month of that row's date value. A March date
    ''' draws _toolbarImage3 at x 3, 6 pixels below the cell top. The column header row has RowIndex
    ''' -1 and is skipped. A value that CDate cannot convert throws, and the empty Catch leaves that
    ''' row with no image.
    ''' </summary>
    Private Sub PaintMonthStamp(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting

        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                Select Case Month(CDate(dgvVoucherList.Rows(e.RowIndex). _
                Cells(ResourceStrings.StringTable.GetString(624360)).Value))
                    Case 1
                        e.Graphics.DrawImage(_toolbarImage1, New Point(3, e.CellBounds.Top + 6))
                    Case 2
                        e.Graphics.DrawImage(_toolbarImage2, New Point(3, e.CellBounds.Top + 6))
                    Case 3
                        e.Graphics.DrawImage(_toolbarImage3, New Point(3, e.CellBounds.Top + 6))
                    Case 4
                        e.Graphics.DrawImage(_toolbarImage4, New Point(3, e.CellBounds.Top + 6))
                    Case 5
                        e.Graphics.DrawImage(_toolbarImage5, New Point(3, e.CellBounds.Top + 6))
                    Case 6
                        e.Graphics.DrawImage(_toolbarImage6, New Point(3, e.CellBounds.Top + 6))
                    Case 7
                        e.Graphics.DrawImage(_toolbarImage7, New Point(3, e.CellBounds.Top + 6))
                    Case 8
                        e.Graphics.DrawImage(_toolbarImage8, New Point(3, e.CellBounds.Top + 6))
                    Case 9
                        e.Graphics.DrawImage(_toolbarImage9, New Point(3, e.CellBounds.Top + 6))
                    Case 10
                        e.Graphics.DrawImage(_toolbarImage10, New Point(3, e.CellBounds.Top + 6))
                    Case 11
                        e.Graphics.DrawImage(_toolbarImage11, New Point(3, e.CellBounds.Top + 6))
                    Case 12
                        e.Graphics.DrawImage(_toolbarImage12, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' For the description column, the text shown is replaced with the full description looked up
    ''' from another column of the same row. Only the displayed value changes. The new-row
    ''' placeholder is skipped, and a source value equal to the reset string keeps its default
    ''' display.
    ''' </summary>
    Private Sub FormatVoucherCellValue(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex). _
            Name = ResourceStrings.StringTable.GetString(624392) _
            And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strTemp As String = DataHelpers.ConversionUtilities.ToStringOrEmpty( _
                dgvVoucherContent.Rows(e.RowIndex). _
                Cells(ResourceStrings.StringTable.GetString(624426)).Value)
                If strTemp = ResourceStrings.StringTable.GetString(1102) Then Exit Sub
                Dim strDescription As String = WarehouseData.InventoryData.GetFullDescription( _
                strTemp)
                ' An empty lookup result shows a fallback string instead of a blank cell.
                If strDescription.Length = 0 Then
                    strDescription = ResourceStrings.StringTable.GetString(624456)
                End If
                e.Value = strDescription
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checks the permission flag before creating the editor. Inside the Using block, an empty list
    ''' or a voucher whose status matches the blocking value exits early, and Using still disposes
    ''' the unopened dialog.
    ''' </summary>
    Private Sub OnOpenVoucherEditor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVoucher.Click
        If Security.FlagTable.ReadFlag(ResourceStrings.StringTable.GetString(624472)) = False Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(624522), AppInfo.AppConfig.AppTitle, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Using frmOpen As New frmOtherOutStockData_edit
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        ' The status is looked up from the current row's voucher value. A match shows a message
        ' naming that voucher, and the editor is not opened.
        If Common.VoucherService.GetRecordStatus( _
        dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(624578)).Value) = ResourceStrings.StringTable.GetString(624616) Then
            MessageBox.Show(ResourceStrings.StringTable.GetString(624626) & _
            dgvVoucherList.CurrentRow.Cells(ResourceStrings.StringTable.GetString(624638)).Value & ResourceStrings.StringTable.GetString(624676) & ResourceStrings.StringTable.GetString(624702) & ResourceStrings.StringTable.GetString(624710), AppInfo.AppConfig.AppTitle, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' mOperation is set before the modal editor opens.
        mOperation = ResourceStrings.StringTable.GetString(624740)
        frmOpen.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
