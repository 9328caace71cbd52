' Lists the rows of the Period table, latest end date first, in a read-only grid, and opens the
' stock general ledger for a chosen period. Load restores the window position, sets the button
' images, styles the grid and then calls LoadData. Closing saves grid changes and the window
' location. LoadData adds a computed column, iEncodedDFrom, which CellFormatting reads to relabel
' the iEncodedDFrom, dFrom and dTo cells. The ledger button and a double-click both reuse one
' ledger form held in WarehouseHelpers.StockGeneralLedgerForm.
Imports AppUtilities
Imports AppInfo
Imports DataHelpers
Imports DateUtilities

Namespace EasyWareHouseManagement
Public Class frmPeriodList
    Private Sub frmPeriodList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvPeriodList)
        ' The location is saved only in the Normal state, so minimized or maximized bounds are
        ' never stored.
        If Me.WindowState = FormWindowState.Normal Then WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmPeriodList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        ' Lets pending window messages run before the images and data are loaded.
        System.Windows.Forms.Application.DoEvents()
        ' A missing or unreadable image file is ignored: the buttons simply show no image and
        ' loading continues.
        Try
            btnRefresh.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\refresh.bmp")
            btnOpenStockGL.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\ledger.bmp")
            btnExportToExcel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Images\export-to-excel.bmp")
        Catch
        End Try
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvPeriodList)
        LoadData()
    End Sub

    Private Sub LoadData()
        ' Any failure (connection, query or date conversion) is swallowed, so the grid keeps
        ' whatever it showed before.
        Try
            ' The selected column names are the ones the other handlers look up by name.
            Dim strSQL As String = "SELECT iPeriod_GUID, sPeriodName, dFrom, dTo, bIsActive, iFiscalYear_GUID FROM Period ORDER by dTo DESC"
            Dim da As New System.Data.OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            Dim dt As New DataTable
            da.Fill(dt)
            ' This column is not in the database. It is typed Date so that CellFormatting can
            ' compare it with date values.
            dt.Columns.Add("iEncodedDFrom", GetType(Date))
            For Each r As DataRow In dt.Rows
                ' Holds whatever DateHelper.GetEndOfMonth returns for the row's dFrom. A null
                ' dFrom makes CDate throw, which abandons the whole load.
                r("iEncodedDFrom") = DateHelper.GetEndOfMonth(CDate(r("dFrom")))
            Next
            dgvPeriodList.DataSource = dt
            WarehouseHelpers.FormatGridColumns(Me, dgvPeriodList)
        Catch
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadData()
    End Sub


    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Call WarehouseHelpers.ExportGridToExcel(dgvPeriodList, "Danh sách Kỳ", 1)
    End Sub

    Private Sub btnOpenStockGL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenStockGL.Click
        ' Only users with the fSMSecurityUser flag may open the ledger; others get a warning and
        ' nothing else happens.
        If Global.Security.FlagTable.ReadFlag("fSMSecurityUser") = False Then
            MessageBox.Show("Tính năng này dành cho Quản trị Hệ thống! Bạn không có quyền sử dụng tính năng này!" & ControlChars.CrLf & "Không thực hiện được! Liên hệ Quản trị Hệ thống nếu bạn muốn sử dụng tính năng này!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvPeriodList.RowCount = 0 Then Exit Sub
        With Me.dgvPeriodList.CurrentRow
            ' False means no existing ledger window was activated. A new one is then created as an
            ' MDI child of frmMain, with the waiting form shown while it opens.
            If ConversionUtilities.ActivateChildWindow("frmStockGeneralLedger") = False Then
                WarehouseHelpers.ShowWaitingForm("")
                WarehouseHelpers.StockGeneralLedgerForm = New frmStockGeneralLedger
                WarehouseHelpers.StockGeneralLedgerForm.MdiParent = My.Forms.frmMain
                WarehouseHelpers.StockGeneralLedgerForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If
            ' This compares the displayed text of the fiscal-year cell. When it equals that fixed
            ' label, the ledger is calculated with all-empty arguments instead of the row's period
            ' GUID and name.
            If .Cells("iFiscalYear_GUID").FormattedValue <> "Bộ phận Quản lý" Then
                WarehouseHelpers.StockGeneralLedgerForm.CalcShowResult(CStr(.Cells("iPeriod_GUID").Value), CStr(.Cells("sPeriodName").Value), "", "")
            Else
                WarehouseHelpers.StockGeneralLedgerForm.CalcShowResult("", "", "", "")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same steps as the ledger button, but for the double-clicked row. A RowIndex of -1 is the
    ''' header row and is ignored.
    ''' </summary>
    Private Sub dgvPeriodList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPeriodList.CellDoubleClick
        If Global.Security.FlagTable.ReadFlag("fSMSecurityUser") = False Then
            MessageBox.Show("Tính năng này dành cho Quản trị Hệ thống! Bạn không có quyền sử dụng tính năng này!" & ControlChars.CrLf & "Không thực hiện được! Liên hệ Quản trị Hệ thống nếu bạn muốn sử dụng tính năng này!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.dgvPeriodList.RowCount = 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        With Me.dgvPeriodList.Rows(e.RowIndex)
            If ConversionUtilities.ActivateChildWindow("frmStockGeneralLedger") = False Then
                WarehouseHelpers.ShowWaitingForm("")
                WarehouseHelpers.StockGeneralLedgerForm = New frmStockGeneralLedger
                WarehouseHelpers.StockGeneralLedgerForm.MdiParent = My.Forms.frmMain
                WarehouseHelpers.StockGeneralLedgerForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If
            If .Cells("iFiscalYear_GUID").FormattedValue <> "Bộ phận Quản lý" Then
                WarehouseHelpers.StockGeneralLedgerForm.CalcShowResult(CStr(.Cells("iPeriod_GUID").Value), CStr(.Cells("sPeriodName").Value), "", "")
            Else
                WarehouseHelpers.StockGeneralLedgerForm.CalcShowResult("", "", "", "")
            End If
        End With
    End Sub

    Private Sub dgvPeriodList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPeriodList.CellFormatting
        ' If formatting fails, for example on a DBNull comparison, the cell keeps its unformatted
        ' value.
        Try
            If Me.dgvPeriodList.Columns(e.ColumnIndex).Name = "iEncodedDFrom" Then
                Dim stempResult As String = ""
                ' The first marker date is shown as a text label instead of a date. Every other
                ' value is shown as dd/MM/yyyy.
                If e.Value = CDate("01/01/1900") Then
                    stempResult = "Chưa mở bán hàng"
                Else
                    stempResult = CDate(e.Value).ToString("dd/MM/yyyy")
                End If
                e.Value = stempResult
            ElseIf Me.dgvPeriodList.Columns(e.ColumnIndex).Name = "dTo" Then
                ' Rows whose computed column holds the second marker date get a fixed label in dTo
                ' and a blank dFrom.
                If dgvPeriodList.Rows(e.RowIndex).Cells("iEncodedDFrom").Value = CDate("01/01/2000") Then
                    e.Value = "Kỳ mặc định năm 2000"
                    Exit Sub
                End If
            ElseIf Me.dgvPeriodList.Columns(e.ColumnIndex).Name = "dFrom" Then
                If dgvPeriodList.Rows(e.RowIndex).Cells("iEncodedDFrom").Value = CDate("01/01/2000") Then
                    e.Value = ""
                    Exit Sub
                End If
            End If
        Catch
        End Try
    End Sub


    Private Sub dgvPeriodList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvPeriodList.CellPainting
        ' Header painting is delegated so that grouped column headers are drawn by the shared
        ' helper.
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgvPeriodList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvPeriodList.DataError
        Call Global.Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".dgvPeriodList_DataError", MessageBoxIcon.Exclamation, True)
        ' After logging, Cancel stops the grid from raising its own error dialog.
        e.Cancel = True
    End Sub


    ''' <summary>
    ''' Runs on grid scroll and on the form's ResizeEnd, repainting the whole form so the
    ''' custom-painted headers redraw.
    ''' </summary>
    Private Sub dgvPeriodList_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPeriodList.Scroll, Me.ResizeEnd
        Me.Refresh()
    End Sub
End Class
End Namespace
