' Exports the vouchers selected in dgvVoucherList to a new Excel workbook, one sheet row per line
' of the inventory-loss view. The click handler runs three guarded phases in a fixed order: build
' an IN list from the selected voucher IDs and fill a DataTable, start Excel, then write a title,
' a header row and the data rows while a waiting form is shown. A last phase sets column widths,
' borders, alignment and frozen panes over the rows written. startRowIndex carries the next free
' row from the data loop into the formatting phase, so the borders and alignment cover exactly the
' rows filled.
Imports Microsoft.Office.Interop.Excel

Namespace EasyWareHouseManagement
Partial Public Class frmInventoryLossData
    Inherits System.Windows.Forms.Form

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' Row 1 holds the title and row 3 the headers, and data starts at row 4. After the loop
        ' this holds one past the last data row, and the formatting ranges end at startRowIndex -
        ' 1.
        Dim startRowIndex As Long
        Dim xlApp As Microsoft.Office.Interop.Excel.Application

        ' Filled in the first Try and read by the row loop, so the first phase must succeed before
        ' Excel is touched.
        Dim dtb As New System.Data.DataTable
        Dim xBaSql As String
        Dim xDGVRow As DataGridViewRow
        Try
            ' An empty grid exits with no message, while a grid that has rows but no selection
            ' gets the warning below.
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim strCon As String

            strCon = ""
            For Each xDGVRow In dgvVoucherList.SelectedRows
                ' Each selected voucher ID becomes a quoted literal followed by a comma, with any
                ' single quote doubled. For IDs A1 and B'2 this builds 'A1','B''2', with a
                ' trailing comma.
                strCon = strCon & "'" & Convert.ToString(xDGVRow.Cells(StringResources.StringTable.GetString(513988)).Value).Replace("'", "''") & "',"
            Next
            If strCon.Length = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(514034), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' TakeLeft is given one character fewer than the string, which is the trailing comma
            ' left by the loop, so the example becomes 'A1','B''2'.
            strCon = Global.Text.StringHelper.TakeLeft(strCon, strCon.Length - 1)
            xBaSql = ""
            xBaSql = "select * from view_inventoryLossData where VoucherId IN (" & strCon & ")"
            ' The IN list is spliced straight into the SQL text rather than passed as parameters.
            Dim adp As New OleDb.OleDbDataAdapter(xBaSql, AppInfo.AppConfig.GetConnection())
            adp.Fill(dtb)
            ' A selection that matches no view rows stops here, before Excel is started.
            If dtb.Rows.Count = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(515520), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            ' After logging, the user is warned and the export stops before the Excel step.
            Call Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(515548), MessageBoxIcon.Warning, False)
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        Try
            ' If Excel cannot be created, the user is warned and the handler returns. The waiting
            ' form has not been shown yet, so there is nothing to hide.
            xlApp = New Microsoft.Office.Interop.Excel.Application()
        Catch ex As Exception
            MessageBox.Show(StringResources.StringTable.GetString(515608), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' Shown only once Excel exists. Later exits either hide it where they leave or reach the
        ' hide call at the end.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(515780))
        Try
            Dim n As Long
            xlApp.Workbooks.Add()
            ' Excel is made visible before filling, so the user sees rows appear as they are
            ' written.
            xlApp.Visible = True
            ' Excel sheet names are limited to 31 characters, so the form caption is cut to fit
            ' before it is used as the sheet name.
            xlApp.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Me.Text, 31)
            xlApp.ActiveSheet.Cells(1, 1) = Me.Text
            xlApp.ActiveSheet.Cells(1, 1).Font.Bold = True
            startRowIndex = 3
            ' These fourteen header cells line up with the fourteen columns written for each data
            ' row below.
            xlApp.ActiveSheet.Cells(startRowIndex, 1) = StringResources.StringTable.GetString(515882)
            xlApp.ActiveSheet.Cells(startRowIndex, 2) = StringResources.StringTable.GetString(515908)
            xlApp.ActiveSheet.Cells(startRowIndex, 3) = StringResources.StringTable.GetString(515934)
            xlApp.ActiveSheet.Cells(startRowIndex, 4) = StringResources.StringTable.GetString(515960)
            xlApp.ActiveSheet.Cells(startRowIndex, 5) = StringResources.StringTable.GetString(515984)
            xlApp.ActiveSheet.Cells(startRowIndex, 6) = StringResources.StringTable.GetString(516006)
            xlApp.ActiveSheet.Cells(startRowIndex, 7) = StringResources.StringTable.GetString(516028)
            xlApp.ActiveSheet.Cells(startRowIndex, 8) = StringResources.StringTable.GetString(516050)
            xlApp.ActiveSheet.Cells(startRowIndex, 9) = StringResources.StringTable.GetString(516072)
            xlApp.ActiveSheet.Cells(startRowIndex, 10) = StringResources.StringTable.GetString(516098)
            xlApp.ActiveSheet.Cells(startRowIndex, 11) = StringResources.StringTable.GetString(516120)
            xlApp.ActiveSheet.Cells(startRowIndex, 12) = StringResources.StringTable.GetString(516142)
            xlApp.ActiveSheet.Cells(startRowIndex, 13) = StringResources.StringTable.GetString(516164)
            xlApp.ActiveSheet.Cells(startRowIndex, 14) = StringResources.StringTable.GetString(516186)
            startRowIndex = 4
            ' Each table row is written to one sheet row, starting at row 4. With five rows the
            ' data fills rows 4 to 8 and startRowIndex ends at 9.
            For n = 0 To dtb.Rows.Count - 1
                xlApp.ActiveSheet.Cells(startRowIndex, 1) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516212))
                xlApp.ActiveSheet.Cells(startRowIndex, 2) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516264))
                xlApp.ActiveSheet.Cells(startRowIndex, 3) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516310))
                xlApp.ActiveSheet.Cells(startRowIndex, 4) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516358))
                xlApp.ActiveSheet.Cells(startRowIndex, 5) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516410))
                xlApp.ActiveSheet.Cells(startRowIndex, 6) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516456))
                xlApp.ActiveSheet.Cells(startRowIndex, 7) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516492))
                xlApp.ActiveSheet.Cells(startRowIndex, 8) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516540))
                ' Column 9 joins a column value, a separator string and the full description
                ' looked up from another column of the same row.
                xlApp.ActiveSheet.Cells(startRowIndex, 9) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516590)) & StringResources.StringTable.GetString(516620) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(dtb.Rows(n).Item(StringResources.StringTable.GetString(516626))))
                xlApp.ActiveSheet.Cells(startRowIndex, 10) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516670))
                xlApp.ActiveSheet.Cells(startRowIndex, 11) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516710))
                xlApp.ActiveSheet.Cells(startRowIndex, 12) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516764))
                xlApp.ActiveSheet.Cells(startRowIndex, 13) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516814))
                xlApp.ActiveSheet.Cells(startRowIndex, 14) = dtb.Rows(n).Item(StringResources.StringTable.GetString(516848))
                ' Activating the current cell keeps the newest row in view while Excel is visible.
                xlApp.ActiveSheet.Cells(startRowIndex, 1).Activate()
                ' DoEvents lets the form handle input during the loop, including being closed,
                ' which the check below detects.
                System.Windows.Forms.Application.DoEvents()
                ' If the form was closed mid-export, a note is written two rows below the last
                ' data row and the handler returns. The formatting phase is skipped, and the
                ' workbook stays open in Excel.
                If Not Me.Visible Then
                    xlApp.ActiveSheet.Cells(startRowIndex + 2, 1) = StringResources.StringTable.GetString(516932)
                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                    Exit Sub
                End If
                startRowIndex = startRowIndex + 1
            Next
        Catch ex As Exception
            ' The waiting form is hidden first so that no branch below leaves it on screen.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            ' These error numbers show a warning and end the export without formatting.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(StringResources.StringTable.GetString(516972), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Every other error falls through to the formatting phase after either showing this
            ' warning or logging. The sheet is then formatted up to whatever row was reached.
            If Err.Number = 50290 Then
                MessageBox.Show(StringResources.StringTable.GetString(517008), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Call Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(517096), MessageBoxIcon.Warning, False)
            End If
        End Try
        Try
            ' Column widths are set in the same order as the fourteen header columns.
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517164)).ColumnWidth = 15
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517218)).ColumnWidth = 12
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517272)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517326)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517380)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517434)).ColumnWidth = 20
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517488)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517542)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517596)).ColumnWidth = 30
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517650)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517704)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517758)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517812)).ColumnWidth = 10
            xlApp.ActiveSheet.Columns(StringResources.StringTable.GetString(517866)).ColumnWidth = 15
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(517916)).Merge()
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(517958)).Font.Size = 20
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518010)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            ' Each of these ranges ends at the last data row, found as startRowIndex - 1. The
            ' outer edges and the inner grid lines together draw a full grid over the header and
            ' data.
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518080) & (startRowIndex - 1)).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518146) & (startRowIndex - 1)).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518212) & (startRowIndex - 1)).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518278) & (startRowIndex - 1)).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518344) & (startRowIndex - 1)).Borders(XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518410) & (startRowIndex - 1)).Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlContinuous
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518476) & (startRowIndex - 1)).VerticalAlignment = XlVAlign.xlVAlignTop
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518540) & (startRowIndex - 1)).WrapText = True
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518586) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518654) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518722) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518790) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518858) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518926) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(518994) & (startRowIndex - 1)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(519062)).HorizontalAlignment = XlHAlign.xlHAlignCenter
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(519132)).Font.Bold = True
            ' A fixed fill colour index is applied to a range taken from the string table.
            xlApp.ActiveSheet.Range(StringResources.StringTable.GetString(519184)).Interior.ColorIndex = 36
            xlApp.ActiveSheet.Cells(1, 1).Activate()
            ' Splitting after row 3 and freezing keeps the title and header rows on screen while
            ' the data scrolls.
            xlApp.ActiveWindow.SplitRow = 3
            xlApp.ActiveWindow.FreezePanes = True
            ' Only the reference is dropped. Excel is not closed, so the workbook stays open for
            ' the user.
            xlApp = Nothing
        Catch ex As Exception
            ' Formatting errors are logged without a message, and the data already written stays
            ' in the sheet.
            Call Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(519276), MessageBoxIcon.Warning, False)
        End Try
        ' Hides the waiting form for the paths that reach the formatting phase, including those
        ' coming from the data-loop catch.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

End Class
End Namespace
