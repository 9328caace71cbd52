' Exports the voucher rows selected in dgvVoucherList to a new Excel workbook through COM interop.
' The click handler collects a key from each selected grid row into a list, builds a query around
' it and fills a DataTable through OleDb before Excel is started, so a query failure or an empty
' result stops early without opening Excel. It then writes a title in row 1, eighteen headers in
' row 3 and one sheet row per table row from row 4, pumping window messages after each row so the
' user can stop the export by closing the form. Finally it sizes the columns, draws borders and
' sets alignment across the written block, and freezes the top three rows, while a waiting form is
' shown during the Excel work.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData
    Inherits System.Windows.Forms.Form

#Region "excel"

    Private Sub ExportSelectedVouchersToExcel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' An empty grid returns silently, while a grid with rows but none selected is caught by
        ' the list check below.
        If dgvVoucherList.RowCount = 0 Then Exit Sub
        Dim i As Long
        Dim tb As New DataTable()
        Dim strSql As String
        Dim strSql1 As String
        Dim xlapp As Excel.Application
        Dim da As OleDbDataAdapter
        Try
            Dim row2 As DataGridViewRow
            strSql1 = ""
            ' Each selected row adds a comma, the value of the looked-up key column and a
            ' looked-up suffix, so two selected rows with keys A and B give ",A" + suffix + ",B" +
            ' suffix.
            For Each row2 In dgvVoucherList.SelectedRows()
                strSql1 = strSql1 & "," & row2.Cells(StringResources.StringTable.GetString(655402)).Value & StringResources.StringTable.GetString(655440)
            Next
            If strSql1.Length = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(655448), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Only the final character of the list is removed and the leading comma stays in
            ' place; the list is then placed between two looked-up query fragments.
            strSql1 = Global.Text.StringHelper.TakeLeft(strSql1, strSql1.Length - 1)
            strSql = ""
            strSql = StringResources.StringTable.GetString(655484) & strSql1 & StringResources.StringTable.GetString(656806)
            ' The query runs on the connection from AppInfo.AppConfig.GetConnection; if none of
            ' the selected vouchers is found, the table stays empty, which is reported and ends
            ' the export.
            da = New OleDb.OleDbDataAdapter(strSql, AppInfo.AppConfig.GetConnection())
            da.Fill(tb)
            If tb.Rows.Count = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(656934), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Catch ex As Exception
            ' A failure here is logged and shown, and the export stops before Excel is started.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number(), Err.Description(), Me.Name & StringResources.StringTable.GetString(656962), MessageBoxIcon.Warning, True)
            Exit Sub
        End Try

        ' Creating the Excel COM object fails when Excel cannot be started; the user is told, a
        ' looked-up web page is opened and nothing else happens.
        Try
            xlapp = New Excel.ApplicationClass
        Catch
            MessageBox.Show(StringResources.StringTable.GetString(657022), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            AppUtilities.WarehouseHelpers.OpenWebPage(StringResources.StringTable.GetString(657194))
            Exit Sub
        End Try
        ' The waiting form is hidden on every later path: the early return inside the row loop,
        ' the row-loop error handler and the end of the With block after formatting.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(657360))
        With xlapp
            Try
                .Workbooks.Add()
                ' Excel is made visible before writing, so the user can watch rows arrive;
                ' together with the Activate call on each row, the visible sheet follows the
                ' newest row.
                xlapp.Visible = True
                ' Excel limits sheet names to 31 characters, so the form caption is cut to that
                ' length, while the full caption goes into A1 as the title.
                xlapp.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Me.Text, 31)
                xlapp.ActiveSheet.Cells(1, 1) = Me.Text
                xlapp.ActiveSheet.Cells(1, 1).Font.Bold = True

                ' Row 1 holds the title, row 2 stays blank and row 3 holds the eighteen headers,
                ' whose order must match the value columns written in the loop below.
                i = 3
                xlapp.ActiveSheet.Cells(i, 1) = StringResources.StringTable.GetString(657462)
                xlapp.ActiveSheet.Cells(i, 2) = StringResources.StringTable.GetString(657488)
                xlapp.ActiveSheet.Cells(i, 3) = StringResources.StringTable.GetString(657514)
                xlapp.ActiveSheet.Cells(i, 4) = StringResources.StringTable.GetString(657540)
                xlapp.ActiveSheet.Cells(i, 5) = "DVT"
                xlapp.ActiveSheet.Cells(i, 6) = StringResources.StringTable.GetString(657588)
                xlapp.ActiveSheet.Cells(i, 7) = StringResources.StringTable.GetString(657610)
                xlapp.ActiveSheet.Cells(i, 8) = StringResources.StringTable.GetString(657632)
                xlapp.ActiveSheet.Cells(i, 9) = StringResources.StringTable.GetString(657654)
                xlapp.ActiveSheet.Cells(i, 10) = StringResources.StringTable.GetString(657676)
                xlapp.ActiveSheet.Cells(i, 11) = StringResources.StringTable.GetString(657702)
                xlapp.ActiveSheet.Cells(i, 12) = StringResources.StringTable.GetString(657724)
                xlapp.ActiveSheet.Cells(i, 13) = StringResources.StringTable.GetString(657746)
                xlapp.ActiveSheet.Cells(i, 14) = StringResources.StringTable.GetString(657768)
                xlapp.ActiveSheet.Cells(i, 15) = StringResources.StringTable.GetString(657790)
                xlapp.ActiveSheet.Cells(i, 16) = StringResources.StringTable.GetString(657816)
                xlapp.ActiveSheet.Cells(i, 17) = StringResources.StringTable.GetString(657842)
                xlapp.ActiveSheet.Cells(i, 18) = StringResources.StringTable.GetString(657864)

                ' Data starts at row 4 and i advances once per table row, so after N rows i equals
                ' 4 + N and i - 1 is the last data row; with 5 rows the data sits in rows 4 to 8
                ' and i ends at 9.
                i = 4
                For irow As Long = 0 To tb.Rows.Count - 1
                    With tb
                        xlapp.ActiveSheet.Cells(i, 1) = .Rows(irow)(StringResources.StringTable.GetString(657890))
                        xlapp.ActiveSheet.Cells(i, 2) = .Rows(irow)(StringResources.StringTable.GetString(657942))
                        xlapp.ActiveSheet.Cells(i, 3) = .Rows(irow)(StringResources.StringTable.GetString(657988))
                        xlapp.ActiveSheet.Cells(i, 4) = .Rows(irow)(StringResources.StringTable.GetString(658034))
                        xlapp.ActiveSheet.Cells(i, 5) = .Rows(irow)(StringResources.StringTable.GetString(658074))
                        xlapp.ActiveSheet.Cells(i, 6) = .Rows(irow)(StringResources.StringTable.GetString(658126))
                        xlapp.ActiveSheet.Cells(i, 7) = .Rows(irow)(StringResources.StringTable.GetString(658172))
                        xlapp.ActiveSheet.Cells(i, 8) = .Rows(irow)(StringResources.StringTable.GetString(658208))
                        xlapp.ActiveSheet.Cells(i, 9) = .Rows(irow)(StringResources.StringTable.GetString(658256))
                        ' Convert.ToString turns a null value in the looked-up field into an empty string.
                        xlapp.ActiveSheet.Cells(i, 10) = .Rows(irow)(StringResources.StringTable.GetString(658306)) & StringResources.StringTable.GetString(658336) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(.Rows(irow)(StringResources.StringTable.GetString(658342))))
                        xlapp.ActiveSheet.Cells(i, 11) = .Rows(irow)(StringResources.StringTable.GetString(658386))
                        xlapp.ActiveSheet.Cells(i, 12) = .Rows(irow)(StringResources.StringTable.GetString(658426))
                        xlapp.ActiveSheet.Cells(i, 13) = .Rows(irow)(StringResources.StringTable.GetString(658480))
                        xlapp.ActiveSheet.Cells(i, 14) = .Rows(irow)(StringResources.StringTable.GetString(658530))
                        xlapp.ActiveSheet.Cells(i, 15) = .Rows(irow)(StringResources.StringTable.GetString(658568))
                        xlapp.ActiveSheet.Cells(i, 16) = .Rows(irow)(StringResources.StringTable.GetString(658616))
                        xlapp.ActiveSheet.Cells(i, 17) = .Rows(irow)(StringResources.StringTable.GetString(658660))
                        xlapp.ActiveSheet.Cells(i, 18) = .Rows(irow)(StringResources.StringTable.GetString(658694))
                    End With
                    xlapp.ActiveSheet.Cells(i, 1).Activate()
                    ' DoEvents lets the form handle input between rows, so the user can close or
                    ' hide it, and the check that follows then ends the export.
                    System.Windows.Forms.Application.DoEvents()
                    ' Once the form is no longer visible, a looked-up note is written two rows
                    ' below the current row, the waiting form is hidden and the method returns, so
                    ' the column widths, borders and frozen panes below are never applied.
                    If Me.Visible = False Then
                        xlapp.ActiveSheet.Cells(i + 2, 1) = StringResources.StringTable.GetString(658778)
                        AppUtilities.WarehouseHelpers.HideWaitingForm()
                        Exit Sub
                    End If
                    i += 1
                Next

            Catch
                AppUtilities.WarehouseHelpers.HideWaitingForm()
                ' Three error codes show one message and return without any formatting; code 50290
                ' shows another message and any other error is logged, and in both of those cases
                ' execution goes on to the formatting block with whatever rows were already
                ' written.
                If Err.Number() = 424 Or Err.Number() = 91 Or Err.Number() = -2147418111 Then
                    MessageBox.Show(StringResources.StringTable.GetString(658818), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Err.Number() = 50290 Then
                    MessageBox.Show(StringResources.StringTable.GetString(658854), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Diagnostics.ActivityLogger.WriteLogEntry(Err.Number(), Err.Description(), Me.Name & "btnExportToExcel2_Click", MessageBoxIcon.Warning, False)
                End If
            End Try

            Try
                ' Each of the eighteen width settings targets a looked-up column reference; an
                ' error raised here goes to the catch below and skips every formatting step after
                ' it.
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659010)).ColumnWidth = 15
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659064)).ColumnWidth = 12
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659118)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659172)).ColumnWidth = 20
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659226)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659280)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659334)).ColumnWidth = 20
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659388)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659442)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659496)).ColumnWidth = 30
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659550)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659604)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659658)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659712)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659766)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659820)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659874)).ColumnWidth = 10
                .ActiveSheet.Columns(StringResources.StringTable.GetString(659928)).ColumnWidth = 15
                'Mergin
                .ActiveSheet.Range(StringResources.StringTable.GetString(659978)).Merge()
                .ActiveSheet.Range(StringResources.StringTable.GetString(660020)).Font.Size = 20
                .ActiveSheet.Range(StringResources.StringTable.GetString(660072)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                ' Each range string is a looked-up start joined with i - 1, so borders, alignment
                ' and wrapping run from that start down to the last data row only; with 5 data
                ' rows they end at row 8.
                .ActiveSheet.Range(StringResources.StringTable.GetString(660142) & i - 1).Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                .ActiveSheet.Range(StringResources.StringTable.GetString(660208) & i - 1).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
                .ActiveSheet.Range(StringResources.StringTable.GetString(660274) & i - 1).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                .ActiveSheet.Range(StringResources.StringTable.GetString(660340) & i - 1).Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                .ActiveSheet.Range(StringResources.StringTable.GetString(660406) & i - 1).Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlContinuous
                .ActiveSheet.Range(StringResources.StringTable.GetString(660472) & i - 1).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous

                .ActiveSheet.Range(StringResources.StringTable.GetString(660538) & i - 1).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                .ActiveSheet.Range(StringResources.StringTable.GetString(660602) & i - 1).WrapText = True
                .ActiveSheet.Range(StringResources.StringTable.GetString(660648) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(660716) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(660784) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(660852) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(660920) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(660988) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(661056) & i - 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                ' These last three ranges use looked-up references with no row number appended,
                ' unlike the ranges above, so they do not grow with the data.
                .ActiveSheet.Range(StringResources.StringTable.GetString(661124)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .ActiveSheet.Range(StringResources.StringTable.GetString(661194)).Font.Bold = True
                .ActiveSheet.Range(StringResources.StringTable.GetString(661246)).Interior.ColorIndex = 36
                .ActiveSheet.Cells(1, 1).Activate()
                ' SplitRow 3 with FreezePanes keeps the title, the blank row and the header row in
                ' view while the data scrolls.
                .ActiveWindow.SplitRow = 3
                .ActiveWindow.FreezePanes = True

                xlapp = Nothing
            Catch ex As Exception
                Diagnostics.ActivityLogger.WriteLogEntry(Err.Number(), Err.Description(), Me.Name & "btnExportToExcel2_Click", MessageBoxIcon.Warning, False)
            End Try
            ' This runs whether or not formatting succeeded, because formatting errors are caught
            ' and only logged.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End With
    End Sub


#End Region

End Class
End Namespace
