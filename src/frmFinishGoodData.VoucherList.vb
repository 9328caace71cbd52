Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports StringResources
Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On close, the layouts of both grids and the control states are stored for OnFormLoad to
    ''' restore.
    ''' </summary>
    Private Sub SaveLayoutOnFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '#Save gird column
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        WarehouseHelpers.SaveControlStates(Me)
        ' The location is saved only in Normal state, so a maximized or minimized window never
        ' overwrites the stored position.
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If

    End Sub

    ''' <summary>
    ''' The stored location and control states are applied before DoEvents handles pending window
    ''' messages and the image files are read.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()
        ' All twelve toolbar images share one Try with an empty Catch. A missing file leaves that
        ' button and every button after it without an image, with no message.
        Try
            '#Toolbar and Menu
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_FileNew)
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_FileCopy)
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_FileEdit)
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_FileDelete)
            btnFilter.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_Filter)
            btnPost.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_Check)
            btnUnPost.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_NotCheck)
            btnPrint.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_Print_1_)
            btnDesignMethod.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToobar_Print)
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & My.Resources.resImageToolbar_Excel)
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & My.Resources.resHelpToLoad)
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & My.Resources.resTableAdd)
        Catch ex As Exception
        End Try
        Try
            ' Each icon is copied into a new Bitmap so its FileStream can be closed. An image from
            ' Image.FromStream needs its stream kept open, but the copy does not. If any file
            ' fails, that icon and all later ones stay Nothing, and the painting code below
            ' silently skips drawing them.
            Dim fsIcon As New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_01, IO.FileMode.Open)
            _buttonIcon1 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_02, IO.FileMode.Open)
            _buttonIcon2 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_03, IO.FileMode.Open)
            _buttonIcon3 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_04, IO.FileMode.Open)
            _buttonIcon4 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_05, IO.FileMode.Open)
            _buttonIcon5 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_06, IO.FileMode.Open)
            _buttonIcon6 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_07, IO.FileMode.Open)
            _buttonIcon7 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_08, IO.FileMode.Open)
            _buttonIcon8 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_09, IO.FileMode.Open)
            _buttonIcon9 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_10, IO.FileMode.Open)
            _buttonIcon10 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_11, IO.FileMode.Open)
            _buttonIcon11 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
            fsIcon = New System.IO.FileStream(Application.StartupPath & My.Resources.resImageMonth_12, IO.FileMode.Open)
            _buttonIcon12 = New Bitmap(Image.FromStream(fsIcon))
            fsIcon.Close()
        Catch ex As Exception
        End Try
        Call DatabaseHelper.InsertRecord(StringTable.GetString(424828))

    End Sub

    Public Sub LoadSpecialVoucher(ByVal strVoucherID As String)
        Dim strSQL As String
        ' InVoucherIndexChar joins "1", the voucher month and the index in brackets. For example,
        ' March with index 7 gives "13[7]". BindVoucherList sorts the list on this text.
        strSQL = "SELECT *,'1' & MONTH(InVoucherDate) & '[' & CAST(InVoucherIndex as nvarchar) & ']' AS InVoucherIndexChar FROM tblStockVoucherMain WHERE StockVoucherID=?"
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        ' OleDb binds "?" parameters by position, so the parameter's name has no effect. A Nothing
        ' key becomes "".
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("@StockVoucherID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)
        BindVoucherList()
    End Sub

    ''' <summary>
    ''' strWhereCondition is appended to the query as it stands, so the caller must supply the whole
    ''' clause, including WHERE, or "" to load every voucher.
    ''' </summary>
    Public Sub LoadParameterVoucher(ByVal strWhereCondition As String)
        Dim strSQL As String
        strSQL = "SELECT *,'1' & MONTH(InVoucherDate) & '[' & CAST(InVoucherIndex as nvarchar) & ']' AS InVoucherIndexChar FROM tblStockVoucherMain " & strWhereCondition & ""
        ' Both loaders replace mDT_voucherMain and its adapter with new objects. BindVoucherList
        ' then points the binding source at the new table.
        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)
        BindVoucherList()
    End Sub

    ''' <summary>
    ''' _isInitialized is True during rebinding, so the RowEnter events raised by binding do not
    ''' load details. Once it is back to False, the first row is loaded explicitly, or the detail
    ''' area is cleared when there are no rows.
    ''' </summary>
    Private Sub BindVoucherList()
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)
        _isInitialized = True
        _bindingSource.DataSource = mDT_voucherMain
        _bindingSource.Sort = "InVoucherIndexChar ASC"
        dgvVoucherList.DataSource = _bindingSource
        WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)
        ' The layout that FormatGridColumns has just applied is saved right away.
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        _isInitialized = False
        If mDT_voucherMain.Rows.Count > 0 Then
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("StockVoucherID")
            LoadVoucherDetail(dgvVoucherList.CurrentCell.Value)
        Else
            ClearVoucherDetail()
        End If
    End Sub

    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog. The error is logged
    ''' instead.
    ''' </summary>
    Private Sub OnVoucherListDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError, dgvVoucherContent.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".dgvStockList_DataError", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    Private Sub OnVoucherListRowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        ' RowEnter is ignored while BindVoucherList is rebinding.
        If _isInitialized = True Then Exit Sub
        LoadVoucherDetail(dgvVoucherList.Rows(e.RowIndex).Cells("StockVoucherID").Value)
    End Sub
    Private Sub LoadVoucherDetail(ByVal strVoucherID As String)
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        '#displaymain
        Try
            Dim drSelected As DataRow()
            ' Doubling single quotes keeps the key from ending the DataTable.Select string
            ' literal.
            drSelected = mDT_voucherMain.Select("StockVoucherID='" & Replace(strVoucherID, "'", "''") & "'")
            ' If the key does not match exactly one row, the whole method returns, and the header
            ' and lines keep their previous contents.
            If drSelected.Length <> 1 Then Exit Sub

            strStockVoucherID.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("StockVoucherID"))
            dtmVoucherDate.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("InVoucherDate"))
            strInStockName.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("InStockName"))
            strInSource.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("InSource"))
            strRelateEmployee.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("StaffName"))
            strCheckPerson.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("ObjectName"))
            strRemark.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("Remark"))
            strVoucherMaker.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("VoucherMaker"))
            strVoucherPoster.Text = ConversionUtilities.ToStringOrEmpty(drSelected(0)("VoucherPoster"))
        Catch ex As Exception
        End Try
        '#displaysub
        Try
            Dim strSQL As String
            strSQL = "SELECT * FROM tblStockVoucherSub WHERE StockVoucherID=?"

            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            mDA_voucherSub.SelectCommand.Parameters.AddWithValue("@StockVoucherID", If(strVoucherID, ""))
            ' The same DataTable stays bound and is only cleared. Without Clear, Fill would add
            ' the new voucher's lines to the old ones.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

            ' Print and export become available once lines have loaded.
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True
            ' An empty VoucherPoster means the voucher is not posted, so post, edit and delete are
            ' enabled and unpost is disabled. A posted voucher gets the opposite.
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
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".LoadSelectedStockData", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the header fields are blank and the detail grid is bound to an empty
    ''' table. On failure it shows the error and returns False, which BindVoucherList ignores.
    ''' </summary>
    Private Function ClearVoucherDetail() As Boolean
        Try
            '#displaymain
            strStockVoucherID.Text = ""
            dtmVoucherDate.Text = ""
            strInStockName.Text = ""
            strInSource.Text = ""
            strRelateEmployee.Text = ""
            strCheckPerson.Text = ""
            strRemark.Text = ""
            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""
            '#displaysub
            Dim strSQL As String
            ' "1<>1" matches no rows but still returns the column schema, so the empty grid keeps
            ' its columns and stored layout.
            strSQL = ("SELECT * FROM tblStockVoucherSub WHERE 1<>1")
            mDA_voucherSub = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            Dim ocb As New System.Data.OleDb.OleDbCommandBuilder(mDA_voucherSub)
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            dgvVoucherContent.AllowUserToOrderColumns = True
            WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, panelTotalRow, txtTotalRow)
            ClearVoucherDetail = True
        Catch
            MsgBox(Err.Description)
            ClearVoucherDetail = False
        End Try
    End Function

    Private Sub OnFilterClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' Using disposes the filter dialog when it closes.
        Using frmFilter As New frmFinishGoodData_filter
            frmFilter.ShowDialog(Me)
        End Using
    End Sub

    Private Sub OnVoucherContentCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Draws the grouped headers, then a month icon in each row header.
    ''' </summary>
    Private Sub OnVoucherListCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
        Try
            ' A ColumnIndex below 0 means a row header cell, and a RowIndex of 0 or more leaves
            ' out the column header row.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                ' The voucher date's month selects the icon, so a March date draws _buttonIcon3 at
                ' x 3, 6 pixels below the row's top. A null date or a missing icon throws, and the
                ' empty Catch skips the drawing.
                Select Case Month(dgvVoucherList.Rows(e.RowIndex).Cells("InVoucherDate").Value)
                    Case 1
                        e.Graphics.DrawImage(_buttonIcon1, New Point(3, e.CellBounds.Top + 6))
                    Case 2
                        e.Graphics.DrawImage(_buttonIcon2, New Point(3, e.CellBounds.Top + 6))
                    Case 3
                        e.Graphics.DrawImage(_buttonIcon3, New Point(3, e.CellBounds.Top + 6))
                    Case 4
                        e.Graphics.DrawImage(_buttonIcon4, New Point(3, e.CellBounds.Top + 6))
                    Case 5
                        e.Graphics.DrawImage(_buttonIcon5, New Point(3, e.CellBounds.Top + 6))
                    Case 6
                        e.Graphics.DrawImage(_buttonIcon6, New Point(3, e.CellBounds.Top + 6))
                    Case 7
                        e.Graphics.DrawImage(_buttonIcon7, New Point(3, e.CellBounds.Top + 6))
                    Case 8
                        e.Graphics.DrawImage(_buttonIcon8, New Point(3, e.CellBounds.Top + 6))
                    Case 9
                        e.Graphics.DrawImage(_buttonIcon9, New Point(3, e.CellBounds.Top + 6))
                    Case 10
                        e.Graphics.DrawImage(_buttonIcon10, New Point(3, e.CellBounds.Top + 6))
                    Case 11
                        e.Graphics.DrawImage(_buttonIcon11, New Point(3, e.CellBounds.Top + 6))
                    Case 12
                        e.Graphics.DrawImage(_buttonIcon12, New Point(3, e.CellBounds.Top + 6))
                End Select
            End If
        Catch
        End Try
    End Sub


End Class
End Namespace
