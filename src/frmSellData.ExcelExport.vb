' Exports the vouchers selected in the voucher grid to a new, visible Excel workbook when the
' export button is clicked. The handler builds a query from the selected rows' key cells and fills
' a DataTable through OLE DB. It then starts Excel through COM interop and writes a title, a
' header row and one sheet row per data row. Finally it sets column widths, borders, alignment and
' frozen panes. The waiting form is shown only once Excel has started, so every later exit hides
' it again.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports FastReport

Namespace EasyWareHouseManagement
Partial Public Class frmSellData
    Inherits System.Windows.Forms.Form

    '******************************************************************
    'reporting export to excel
    Private Sub ExportSelectedVouchersToExcel(sender As Object, e As EventArgs) Handles btnExportToExcel.Click
        Dim excelRow As Long
        ' Filled once by the first Try block and then only read by the row-writing loop; it stays
        ' empty if any guard returns early.
        Dim dt As New DataTable
        Dim i As Long
        Dim xlsApp As Excel.Application
        Dim da As OleDbDataAdapter
        Dim sSql, sSqlInCls As String
        Dim dr As DataGridViewRow

        Try
            ' An empty grid can have no selection, so the handler leaves without a message.
            If dgvVoucherList.RowCount = 0 Then Return
            sSqlInCls = "" 'initially nothing selected
            ' Each selected row adds a fixed prefix, the value of its key cell and a fixed suffix,
            ' so the text grows by one piece per selected row and stays empty when nothing is
            ' selected.
            For Each dr In dgvVoucherList.SelectedRows
                sSqlInCls = sSqlInCls & StringResources.StringTable.GetString(687830) & dr.Cells(StringResources.StringTable.GetString(687836)).Value & StringResources.StringTable.GetString(687874)
            Next
            ' An empty text here means no row was selected; the user is warned and no query is
            ' run.
            If sSqlInCls.Length = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(687882), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            ' Drops only the last character of the built text, which is the last character of the
            ' suffix added after the final selected row. With two selected rows, both pieces stay
            ' whole except for that one trailing character.
            sSqlInCls = Global.Text.StringHelper.TakeLeft(sSqlInCls, sSqlInCls.Length - 1)
            sSql = ""
            ' The selection text is placed between a fixed query head and tail, so the query
            ' returns only data for the selected keys.
            sSql = StringResources.StringTable.GetString(687918) & sSqlInCls & StringResources.StringTable.GetString(689240)
            da = New OleDbDataAdapter(sSql, AppInfo.AppConfig.GetConnection())
            da.Fill(dt)
            ' Selected keys may match no stored rows; in that case the user is told and Excel is
            ' never started.
            If dt.Rows.Count = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(689368), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Catch
            ' Any failure while building or running the query is logged, and the handler stops
            ' before Excel is touched.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(689396), MessageBoxIcon.Exclamation, True)
            Return
        End Try

        Try
            ' If Excel cannot be started, the user gets a message and a web page taken from the
            ' string table is opened; no waiting form is shown yet, so none needs hiding.
            xlsApp = New Excel.ApplicationClass
        Catch
            MessageBox.Show(StringResources.StringTable.GetString(689456), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            AppUtilities.WarehouseHelpers.OpenWebPage(StringResources.StringTable.GetString(689628))
            Return
        End Try
        ' From here on, every way out must call HideWaitingForm: the cancel branch, the error
        ' handler, and the end of the method.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(689794))
        Try
            With xlsApp
                .Workbooks.Add()
                ' Excel is made visible before any data is written, so the user watches the sheet
                ' fill row by row.
                .Visible = True
                ' Excel limits sheet names to 31 characters, so the form caption is cut to fit;
                ' the full caption still goes into cell A1.
                .ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Text, 31)
                .ActiveSheet.Cells(1, 1) = Text
                .ActiveSheet.Cells(1, 1).Font.Bold = True
                ' Row 1 holds the title, row 2 stays blank, and row 3 holds the seventeen column
                ' headers.
                excelRow = 3
                .ActiveSheet.Cells(excelRow, 1) = StringResources.StringTable.GetString(689896)
                .ActiveSheet.Cells(excelRow, 2) = StringResources.StringTable.GetString(689922)
                .ActiveSheet.Cells(excelRow, 3) = StringResources.StringTable.GetString(689948)
                .ActiveSheet.Cells(excelRow, 4) = StringResources.StringTable.GetString(689974)
                .ActiveSheet.Cells(excelRow, 5) = StringResources.StringTable.GetString(689996)
                .ActiveSheet.Cells(excelRow, 6) = StringResources.StringTable.GetString(690020)
                .ActiveSheet.Cells(excelRow, 7) = StringResources.StringTable.GetString(690042)
                .ActiveSheet.Cells(excelRow, 8) = StringResources.StringTable.GetString(690064)
                .ActiveSheet.Cells(excelRow, 9) = StringResources.StringTable.GetString(690086)
                .ActiveSheet.Cells(excelRow, 10) = StringResources.StringTable.GetString(690112)
                .ActiveSheet.Cells(excelRow, 11) = StringResources.StringTable.GetString(690134)
                .ActiveSheet.Cells(excelRow, 12) = StringResources.StringTable.GetString(690156)
                .ActiveSheet.Cells(excelRow, 13) = StringResources.StringTable.GetString(690178)
                .ActiveSheet.Cells(excelRow, 14) = StringResources.StringTable.GetString(690200)
                .ActiveSheet.Cells(excelRow, 15) = StringResources.StringTable.GetString(690226)
                .ActiveSheet.Cells(excelRow, 16) = StringResources.StringTable.GetString(690252)
                .ActiveSheet.Cells(excelRow, 17) = StringResources.StringTable.GetString(690274)
                excelRow = 4
                i = 0
                ' Data row i goes to sheet row i + 4. With three data rows, sheet rows 4 to 6 are
                ' written and excelRow ends at 7, which later formatting uses as excelRow - 1 = 6.
                Do Until i > dt.Rows.Count - 1
                    .ActiveSheet.Cells(excelRow, 1) = dt.Rows(i).Item(StringResources.StringTable.GetString(690300))
                    .ActiveSheet.Cells(excelRow, 2) = dt.Rows(i).Item(StringResources.StringTable.GetString(690352))
                    .ActiveSheet.Cells(excelRow, 3) = dt.Rows(i).Item(StringResources.StringTable.GetString(690398))
                    .ActiveSheet.Cells(excelRow, 4) = dt.Rows(i).Item(StringResources.StringTable.GetString(690446))
                    .ActiveSheet.Cells(excelRow, 5) = dt.Rows(i).Item(StringResources.StringTable.GetString(690488))
                    .ActiveSheet.Cells(excelRow, 6) = dt.Rows(i).Item(StringResources.StringTable.GetString(690540))
                    .ActiveSheet.Cells(excelRow, 7) = dt.Rows(i).Item(StringResources.StringTable.GetString(690576))
                    .ActiveSheet.Cells(excelRow, 8) = dt.Rows(i).Item(StringResources.StringTable.GetString(690624))
                    ' Column 9 joins one field, a fixed separator and the description that
                    ' InventoryData.GetFullDescription returns for another field, read as a
                    ' String.
                    .ActiveSheet.Cells(excelRow, 9) = dt.Rows(i).Item(StringResources.StringTable.GetString(690674)) & StringResources.StringTable.GetString(690704) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(dt.Rows(i).Item(StringResources.StringTable.GetString(690710))))
                    .ActiveSheet.Cells(excelRow, 10) = dt.Rows(i).Item(StringResources.StringTable.GetString(690754))
                    .ActiveSheet.Cells(excelRow, 11) = dt.Rows(i).Item(StringResources.StringTable.GetString(690794))
                    .ActiveSheet.Cells(excelRow, 12) = dt.Rows(i).Item(StringResources.StringTable.GetString(690848))
                    .ActiveSheet.Cells(excelRow, 13) = dt.Rows(i).Item(StringResources.StringTable.GetString(690898))
                    .ActiveSheet.Cells(excelRow, 14) = dt.Rows(i).Item(StringResources.StringTable.GetString(690936))
                    .ActiveSheet.Cells(excelRow, 15) = dt.Rows(i).Item(StringResources.StringTable.GetString(690984))
                    .ActiveSheet.Cells(excelRow, 16) = dt.Rows(i).Item(StringResources.StringTable.GetString(691028))
                    .ActiveSheet.Cells(excelRow, 17) = dt.Rows(i).Item(StringResources.StringTable.GetString(691062))
                    ' Activating the first cell of each new row keeps Excel's view on the row
                    ' being written.
                    .ActiveSheet.Cells(excelRow, 1).Activate()
                    ' Lets the form handle pending messages between rows; this is what allows the
                    ' user to close the form while the export runs.
                    Application.DoEvents()
                    ' A hidden form is taken as cancellation. A note is written two rows below the
                    ' last written row, the waiting form is hidden, and the method returns before
                    ' any column formatting is done.
                    If Visible = False Then
                        'it seems that the reporting is cancelled, check it out!
                        xlsApp.ActiveSheet.Cells(excelRow + 2, 1) = StringResources.StringTable.GetString(691146)
                        'application busy off
                        AppUtilities.WarehouseHelpers.HideWaitingForm()
                        Return
                    End If
                    i += 1
                    excelRow += 1
                Loop

            End With
        Catch
            ' Hidden first, so that every branch below leaves the UI free again.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            'trying to catch the error when the user may close the file directly in excel
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(StringResources.StringTable.GetString(691186), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(StringResources.StringTable.GetString(691222), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(691310), MessageBoxIcon.Exclamation, False)
            End If
        End Try

        Try
            ' Seventeen width settings follow, one for each column selected by a string-table
            ' text.
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691378)).columnWidth = 15
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691432)).columnWidth = 12
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691486)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691540)).columnWidth = 20
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691594)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691648)).columnWidth = 20
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691702)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691756)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691810)).columnWidth = 30
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691864)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691918)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(691972)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(692026)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(692080)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(692134)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(692188)).columnWidth = 10
            xlsApp.ActiveSheet.Columns(StringResources.StringTable.GetString(692242)).columnWidth = 15
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692292)).Merge()
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692334)).Font.Size = 20
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692386)).HorizontalAlignment = -4108
            ' Each bordered or aligned range ends at row excelRow - 1, the last data row written.
            ' If the loop wrote no rows, that row is the header row 3.
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692456) & excelRow - 1).Borders(7).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692522) & excelRow - 1).Borders(8).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692588) & excelRow - 1).Borders(9).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692654) & excelRow - 1).Borders(10).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692720) & excelRow - 1).Borders(11).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692786) & excelRow - 1).Borders(12).LineStyle = 1
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692852) & excelRow - 1).VerticalAlignment = -4160
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692916) & excelRow - 1).WrapText = True
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(692962) & excelRow - 1).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693030) & excelRow - 1).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693098) & excelRow - 1).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693166) & excelRow - 1).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693234) & excelRow - 1).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693302) & excelRow - 1).HorizontalAlignment = -4108
            ' The ranges here and below have no row number appended, so they keep the same extent
            ' however many data rows were written.
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693370)).HorizontalAlignment = -4108
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693440)).Font.Bold = True
            xlsApp.ActiveSheet.Range(StringResources.StringTable.GetString(693492)).Interior.ColorIndex = 36
            xlsApp.ActiveSheet.Cells(1, 1).Activate()
            ' Splitting after row 3 and freezing keeps the title and header rows in view while the
            ' data is scrolled.
            xlsApp.ActiveWindow.SplitRow = 3
            xlsApp.ActiveWindow.FreezePanes = True
            ' Only this reference is released; Excel stays open and visible with the finished
            ' workbook.
            xlsApp = Nothing
        Catch
            ' A failure during formatting is logged without stopping the method, and the waiting
            ' form below is still hidden.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(693584), MessageBoxIcon.Exclamation, False)
        End Try
        'application busy off
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

End Class
End Namespace
