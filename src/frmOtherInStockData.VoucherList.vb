Imports System.IO
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' btnEditVoucher, btnDeleteVoucher and btnUnPost, together with btnPost, are switched on or
    ''' off by ShowVoucher according to whether the shown voucher has poster text; WithEvents lets
    ''' the Handles clauses in this class attach to their events.
    ''' </summary>
    Friend WithEvents btnNewVoucher As ToolStripButton
    Friend WithEvents btnEditVoucher As ToolStripButton
    Friend WithEvents btnDeleteVoucher As ToolStripButton
    Friend WithEvents btnUnPost As ToolStripButton
    ''' <summary>
    ''' These text boxes mirror one voucher header row: ShowVoucher fills them from mDT_voucherMain
    ''' and ClearVoucherDetails empties them.
    ''' </summary>
    Friend WithEvents strVoucherMaker As TextBox
    Friend WithEvents strRemark As TextBox
    Friend WithEvents strVoucherPoster As TextBox
    Friend WithEvents strInStockName As TextBox
    Friend WithEvents strStockVoucherID As TextBox
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnExportToExcel As ToolStripButton
    Friend WithEvents dtmVoucherDate As TextBox
    Friend WithEvents strInSource As TextBox
    Friend WithEvents strRelateEmployee As TextBox
    ''' <summary>
    ''' Shows the detail rows of the current voucher; ShowVoucher and ClearVoucherDetails both point
    ''' its DataSource at mDT_voucherSub and reapply its style and column layout.
    ''' </summary>
    Friend WithEvents dgvVoucherContent As clsDataGridView_ex
    Friend WithEvents btnFilter As ToolStripButton
    Friend WithEvents panelTotalRow As clsPanel_ex
    ''' <summary>
    ''' Receives the summary that ShowVoucher builds from the detail grid after it is filled.
    ''' </summary>
    Friend WithEvents txtTotalRow As TextBox
    Friend WithEvents strCheckPerson As TextBox
    Friend WithEvents btnHelpTip As ToolStripButton
    Friend WithEvents btnCopyVoucher As ToolStripButton
    Friend WithEvents btnSelectColumn As ToolStripSplitButton
    Friend WithEvents btnSC2 As ToolStripMenuItem

    ''' <summary>
    ''' Pending changes of both grids and the control states are saved on every close. The export
    ''' loop reads Me.Visible after DoEvents, so a close during an export also passes through here.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        'Luu vi tri form
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)
        ' Location is saved only for a normal window, so the bounds of a maximized or minimized
        ' window are never stored.
        If Me.WindowState = FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
    ''' <summary>
    ''' Location and control states are restored first, then DoEvents processes pending window
    ''' messages before the image files are read.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        AppUtilities.WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()

        'Init Toolstrip image
        Try
            ' Each toolbar image is read from a path under the startup folder. Because one empty
            ' Catch covers the whole block, the first missing or unreadable file leaves that
            ' button and every button after it without an image.
            btnNewVoucher.Image = Image.FromFile(Application.StartupPath & g_Invoice_Normal)
            btnCopyVoucher.Image = Image.FromFile(Application.StartupPath & g_Invoice_Copy)
            btnEditVoucher.Image = Image.FromFile(Application.StartupPath & g_Invoice_Edit)
            btnDeleteVoucher.Image = Image.FromFile(Application.StartupPath & g_Invoice_Delete)
            btnFilter.Image = Image.FromFile(Application.StartupPath & g_Invoice_Filter)
            btnPost.Image = Image.FromFile(Application.StartupPath & g_Invoice_Post)
            btnUnPost.Image = Image.FromFile(Application.StartupPath & g_Invoice_UnPost)
            btnPrint.Image = Image.FromFile(Application.StartupPath & g_Invoice_Print)
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & g_Invoice_ExporttoExcel)
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & g_Invoice_Help)
            btnSelectColumn.Image = Image.FromFile(Application.StartupPath & g_Invoice_SelectColumn)
        Catch
        End Try

        'Init Image
        Try
            ' Each month icon is read through a FileStream and copied into a new Bitmap, so the
            ' stream can be closed at once; an image taken straight from Image.FromStream needs
            ' its stream to stay open. A failure skips the remaining icons, and CellPainting then
            ' throws on DrawImage for those months and swallows it, drawing no icon.
            Dim fs As New FileStream(
            Application.StartupPath & g_Invoice_MonthIcon1, FileMode.Open
            )
            _monthIcon01 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon2, FileMode.Open)
            _monthIcon02 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon3, FileMode.Open)
            _monthIcon03 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon4, FileMode.Open)
            _monthIcon04 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon5, FileMode.Open)
            _monthIcon05 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon6, FileMode.Open)
            _monthIcon06 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon7, FileMode.Open)
            _monthIcon07 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon8, FileMode.Open)
            _monthIcon08 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon9, FileMode.Open)
            _monthIcon09 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon10, FileMode.Open)
            _monthIcon10 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon11, FileMode.Open)
            _monthIcon11 = New Bitmap(Image.FromStream(fs))
            fs.Close()

            fs = New FileStream(Application.StartupPath & g_Invoice_MonthIcon12, FileMode.Open)
            _monthIcon12 = New Bitmap(Image.FromStream(fs))
            fs.Close()
        Catch
        End Try

        ' Runs after both image blocks, whether or not their files loaded.
        Logging.DatabaseHelper.InsertRecord("FormLoad")

    End Sub

    '======================================
    '--
    '======================================
    Public Sub LoadSpecialVoucher(strVoucherID As String)
        ' Loads only the header row with this VoucherID. OleDb binds the ? placeholder by
        ' position, so the parameter name is only a label. Both mDT_voucherMain and
        ' mDA_voucherMain are replaced before the list is rebound.
        Dim strSQL As String = "select * from BH21_OS_Main where VoucherID=?"

        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        ' Nothing is passed as an empty string.
        mDA_voucherMain.SelectCommand.Parameters.AddWithValue("VoucherID", If(strVoucherID, ""))
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()
    End Sub

    Public Sub LoadParameterVoucher(strWhereCondition As String)
        ' The condition is pasted into the SQL text as is, so the caller must pass a complete
        ' condition in the database's own syntax. The Order by Format only sets the table's row
        ' order; BindVoucherList then sorts the view by VNDID descending, and that is the order
        ' the grid shows.
        Dim strSQL As String = "select * from BH21_OS_Main Where " & strWhereCondition & " Order by Format"

        mDT_voucherMain = New DataTable
        mDA_voucherMain = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        mDA_voucherMain.Fill(mDT_voucherMain)

        BindVoucherList()
    End Sub

    '======================================
    '--Load du lieu form
    '======================================
    Private Sub BindVoucherList()
        ' Called by both loaders after mDT_voucherMain has been replaced.
        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherList)

        ' Set while the data source is swapped, so HandleVoucherListRowEnter ignores any RowEnter
        ' raised by the rebinding; one voucher is shown explicitly below instead.
        IsInitialized = True
        VoucherBindingSource.DataSource = mDT_voucherMain
        ' The view is sorted by VNDID descending, so row 0 below is the row with the largest
        ' VNDID, not the first row of mDT_voucherMain.
        VoucherBindingSource.Sort = "VNDID Desc"

        dgvVoucherList.DataSource = VoucherBindingSource
        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherList)

        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)

        ' Cleared before the first row is selected; from here on, RowEnter shows each voucher the
        ' user moves to.
        IsInitialized = False

        ' With rows, the first sorted row's VoucherID is shown. With none, the header boxes are
        ' emptied and the detail grid is rebuilt from an empty query.
        If mDT_voucherMain.Rows.Count > 0 Then
            'Chon bill dau tien
            dgvVoucherList.CurrentCell = dgvVoucherList.Rows(0).Cells("VoucherID")

            ShowVoucher(CType(dgvVoucherList.CurrentCell.Value, String))
        Else
            Call ClearVoucherDetails()
        End If
    End Sub

    Private Sub dgvVoucherList_DataError(
        sender As Object,
        e As DataGridViewDataErrorEventArgs) Handles dgvVoucherList.DataError,
                dgvVoucherContent.DataError
        ' One handler serves both grids, so its log entry names the same source for either grid;
        ' Cancel is set after logging.
        Diagnostics.ActivityLogger.WriteLogEntry(
            e.Exception.HResult, e.Exception.Message, Me.Name & "->dgvVouchers_DataError", MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub
    Private Sub HandleVoucherListRowEnter(
        sender As Object,
        e As DataGridViewCellEventArgs) Handles dgvVoucherList.RowEnter
        ' Skips while BindVoucherList is rebinding.
        If IsInitialized Then
            Exit Sub
        End If
        ShowVoucher(CType(dgvVoucherList.Rows(e.RowIndex).Cells("VoucherID").Value, String))
    End Sub

    Private Sub ShowVoucher(strVoucherID As String)
        ' Pending detail-grid changes are saved before the detail table is cleared and refilled
        ' below.
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)

        Try
            Dim oRows As DataRow()
            ' Single quotes are doubled to keep the filter valid: the ID A'1 gives
            ' VoucherID='A''1'.
            oRows = mDT_voucherMain.Select("VoucherID='" & Replace(strVoucherID, "'", "''") & "'")
            ' Anything but exactly one match leaves ShowVoucher at once, so the text boxes, detail
            ' grid and buttons all keep the previous voucher's state.
            If oRows.Length <> 1 Then Exit Sub

            ' Only VoucherID is cast directly; the other columns go through ToStringOrEmpty. An
            ' error in this block is swallowed, and the detail load below still runs.
            strStockVoucherID.Text = CType(oRows(0)("VoucherID"), String)
            dtmVoucherDate.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("Format"))
            strInStockName.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("NVID"))
            strInSource.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("TPGN"))
            strRelateEmployee.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("VNDID"))
            strCheckPerson.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("NguoiCHK"))
            strRemark.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("Remark"))

            strVoucherMaker.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("MakerID"))
            ' strVoucherPoster is filled from EnterDate, and its text alone decides the posted
            ' mode further down.
            strVoucherPoster.Text = DataHelpers.ConversionUtilities.ToStringOrEmpty(oRows(0)("EnterDate"))
        Catch
        End Try

        Try
            Dim strSQL As String

            ' The detail rows are queried with the same positional parameter used by
            ' LoadSpecialVoucher.
            strSQL = "Select * from BH21_OS_Sub Where VoucherID=?"
            mDA_voucherSub = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            mDA_voucherSub.SelectCommand.Parameters.AddWithValue("VoucherID", If(strVoucherID, ""))

            ' Fill adds to whatever rows the table already holds, so it is cleared first;
            ' otherwise rows from earlier vouchers would pile up.
            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            ' Built only after the grid is filled and formatted, so it reflects this voucher's
            ' rows.
            txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
            btnPrint.Enabled = True
            btnExportToExcel.Enabled = True


            'Set Voucher Mode: Post or not
            If strVoucherPoster.Text.Length = 0 Then
                ' Empty poster text means not posted: Post, Edit and Delete are enabled and UnPost
                ' disabled. Any text flips all four.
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
            ' The same log source name is used whichever caller reached ShowVoucher.
            Diagnostics.ActivityLogger.WriteLogEntry(
            Err.Number, Err.Description, Me.Name & "->dgvVouchers_RowEnter", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True after resetting everything, or False after showing the error text in a message
    ''' box.
    ''' </summary>
    Private Function ClearVoucherDetails() As Boolean
        Try
            ' Khi moi load form
            strStockVoucherID.Text = ""
            dtmVoucherDate.Text = ""
            strInStockName.Text = ""
            strInSource.Text = ""
            strRelateEmployee.Text = ""
            strCheckPerson.Text = ""
            strRemark.Text = ""

            strVoucherMaker.Text = ""
            strVoucherPoster.Text = ""
            Dim strSQL As String

            ' The false condition returns no rows but still returns the table's columns, so the
            ' grid keeps a column layout for FormatGridColumns.
            strSQL = "Select * from BH21_OS_Sub where false"
            mDA_voucherSub = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            ' The builder generates update commands for mDA_voucherSub from its select text.
            Dim oBuilder_SO_Sub As New OleDbCommandBuilder(mDA_voucherSub)

            mDT_voucherSub.Clear()
            mDA_voucherSub.Fill(mDT_voucherSub)
            dgvVoucherContent.DataSource = mDT_voucherSub
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvVoucherContent)
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            dgvVoucherContent.AllowUserToOrderColumns = True

            ' The summary panel and text box take the form's back colour.
            AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})

            Return True
        Catch
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    Private Sub HandleNoOp(sender As Object, e As EventArgs) Handles btnFilter.Click
    End Sub

    Private Sub HandleCellPaintingBase(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' Header painting for the detail grid is left entirely to the shared helper.
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    '--Highlight thang
    Private Sub HandleCellPaintingWithMonthIcon(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherList.CellPainting
        ' The shared header painting runs first, so the month icon is drawn on top of it.
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)

        Try
            ' A column index below zero with a row index of zero or more is a row header cell; the
            ' column header row, with index -1, gets no icon.
            If e.ColumnIndex < 0 And e.RowIndex >= 0 Then

                ' The icon is chosen by the month of the Format column: a date in March draws
                ' _monthIcon03 at x 3, six pixels below the cell's top. A value that CDate cannot
                ' convert, such as DBNull, throws, and the empty Catch leaves that header without
                ' an icon.
                Select Case Month(CDate(dgvVoucherList.Rows(e.RowIndex).Cells("Format").Value))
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

    Private Sub HandleContentCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            ' In the ProductID column, the value shown is a description looked up from the same
            ' row's CodeNum cell, not from ProductID itself. The new-row placeholder is skipped,
            ' and only e.Value changes, so the bound data stays as it is.
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "ProductID" And e.RowIndex <> dgvVoucherContent.NewRowIndex Then
                Dim strProductID As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("CodeNum").Value)
                ' An empty CodeNum keeps the stored ProductID text.
                If strProductID = "" Then Exit Sub

                Dim strProductIDShort As String
                strProductIDShort = WarehouseData.InventoryData.GetFullDescription(strProductID)
                ' An empty description is shown as [Unknown] instead of a blank cell.
                If strProductIDShort.Length = 0 Then strProductIDShort = "[Unknown]"
                e.Value = strProductIDShort
            End If
        Catch
        End Try
    End Sub

End Class
End Namespace
