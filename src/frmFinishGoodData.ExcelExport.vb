' Exports the voucher rows selected in dgvVoucherList to a new Excel workbook. The click handler
' builds an SQL value list from one cell of each selected row, fills a DataTable through OLE DB,
' and stops with a warning if nothing is selected or nothing comes back. It then starts Excel
' through COM, writes a title, a header row and one sheet row per record, and finally sets column
' widths, borders, alignment and frozen panes. The row counter k is shared between the writing
' loop and the formatting step, which treats k - 1 as the last data row.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports StringResources

Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in three guarded stages: query, Excel startup, then writing and formatting. A failure
    ''' in the first two stages ends the export, while a failure during writing still lets
    ''' formatting run unless it carries one of the error numbers that end the method early.
    ''' </summary>
    Private Sub ExportSelectionToExcel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Dim i As Long
        ' Holds the query result; it is filled in the first Try block and read row by row in the
        ' writing loop.
        Dim tbExcel As New DataTable
        Dim MyExcel As Excel.Application
        ' Current sheet row; after the loop it sits one past the last written row.
        Dim k As Long

        Try
            ' An empty grid ends the export silently, with no warning.
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim Strq As String = ""
            For Each drv As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each selected row adds one quoted list item; appending "" turns a missing value
                ' into text, and doubling single quotes keeps a quote inside a key from ending the
                ' SQL string literal.
                Strq = Strq & StringTable.GetString(430266) & Replace(drv.Cells(StringTable.GetString(430272)).Value & "", "'", "''") & StringTable.GetString(430310)
            Next
            ' When the selection produced no text, the user is warned and no query runs.
            If Strq.Length = 0 Then
                MessageBox.Show(StringTable.GetString(430318), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Drops the final character, which comes from the separator text appended on the last
            ' loop pass.
            Strq = Global.Text.StringHelper.TakeLeft(Strq, Strq.Length - 1)
            Dim OleAdapter As OleDbDataAdapter
            Dim SQL As String = ""

            ' The SQL is the value list wrapped between two fixed pieces of query text.
            SQL = StringTable.GetString(430354) & Strq & StringTable.GetString(431676)

            OleAdapter = New OleDbDataAdapter(SQL, AppInfo.AppConfig.GetConnection())
            OleAdapter.Fill(tbExcel)
            ' A query that matches no records warns the user before Excel is ever started.
            If tbExcel.Rows.Count = 0 Then
                MessageBox.Show(StringTable.GetString(431804), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            ' Query errors are logged and shown to the user, and the export stops before Excel
            ' is started.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(431832), MessageBoxIcon.Warning, False)
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try
            ' If the Excel COM object cannot be created, the user is warned and the export ends
            ' before the waiting form appears.
            MyExcel = New Microsoft.Office.Interop.Excel.ApplicationClass()
        Catch
            MessageBox.Show(StringTable.GetString(431892), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' Every exit after this point hides the waiting form again, either inside the writing
        ' stage or at the end of the method.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringTable.GetString(432064))

        Try
            MyExcel.Workbooks.Add()
            ' Excel is made visible before filling, so the user watches the rows arrive.
            MyExcel.Visible = True
            ' Excel sheet names cannot exceed 31 characters, so the form caption is cut to that
            ' length.
            MyExcel.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Text, 31)

            ' export tieu de cho excel 
            MyExcel.ActiveSheet.Cells(1, 1) = Me.Text

            'export ten cot cho Excel
            MyExcel.ActiveSheet.Cells(1, 1).Font.Bold = True
            ' Row 2 is left blank between the title in row 1 and the header in row 3.
            k = 3
            MyExcel.ActiveSheet.Cells(k, 1) = StringTable.GetString(432166)
            MyExcel.ActiveSheet.Cells(k, 2) = StringTable.GetString(432192)
            MyExcel.ActiveSheet.Cells(k, 3) = StringTable.GetString(432218)
            MyExcel.ActiveSheet.Cells(k, 4) = StringTable.GetString(432244)
            MyExcel.ActiveSheet.Cells(k, 5) = StringTable.GetString(432270)
            MyExcel.ActiveSheet.Cells(k, 6) = StringTable.GetString(432294)
            MyExcel.ActiveSheet.Cells(k, 7) = StringTable.GetString(432316)
            MyExcel.ActiveSheet.Cells(k, 8) = StringTable.GetString(432338)
            MyExcel.ActiveSheet.Cells(k, 9) = StringTable.GetString(432360)
            MyExcel.ActiveSheet.Cells(k, 10) = StringTable.GetString(432382)
            MyExcel.ActiveSheet.Cells(k, 11) = StringTable.GetString(432408)
            MyExcel.ActiveSheet.Cells(k, 12) = StringTable.GetString(432430)
            MyExcel.ActiveSheet.Cells(k, 13) = StringTable.GetString(432452)
            MyExcel.ActiveSheet.Cells(k, 14) = StringTable.GetString(432474)
            MyExcel.ActiveSheet.Cells(k, 15) = StringTable.GetString(432496)

            'export du lieu vao excel
            k = 4

            ' Data starts at row 4. For example, 5 records fill rows 4 to 8 and leave k at 9.
            For i = 0 To tbExcel.Rows.Count - 1
                With tbExcel
                    MyExcel.ActiveSheet.Cells(k, 1) = .Rows(i).Item(StringTable.GetString(432522))
                    MyExcel.ActiveSheet.Cells(k, 2) = .Rows(i).Item(StringTable.GetString(432574))
                    MyExcel.ActiveSheet.Cells(k, 3) = .Rows(i).Item(StringTable.GetString(432620))
                    MyExcel.ActiveSheet.Cells(k, 4) = .Rows(i).Item(StringTable.GetString(432666))
                    MyExcel.ActiveSheet.Cells(k, 5) = .Rows(i).Item(StringTable.GetString(432706))
                    MyExcel.ActiveSheet.Cells(k, 6) = .Rows(i).Item(StringTable.GetString(432758))
                    MyExcel.ActiveSheet.Cells(k, 7) = .Rows(i).Item(StringTable.GetString(432804))
                    MyExcel.ActiveSheet.Cells(k, 8) = .Rows(i).Item(StringTable.GetString(432840))
                    MyExcel.ActiveSheet.Cells(k, 9) = .Rows(i).Item(StringTable.GetString(432888))
                    ' Appending "" turns a DBNull value into an empty string before CStr.
                    MyExcel.ActiveSheet.Cells(k, 10) = .Rows(i).Item(StringTable.GetString(432938)) & StringTable.GetString(432968) & WarehouseData.InventoryData.GetFullDescription(CStr(.Rows(i).Item(StringTable.GetString(432974)) & ""))
                    MyExcel.ActiveSheet.Cells(k, 11) = .Rows(i).Item(StringTable.GetString(433018))
                    MyExcel.ActiveSheet.Cells(k, 12) = .Rows(i).Item(StringTable.GetString(433058))
                    MyExcel.ActiveSheet.Cells(k, 13) = .Rows(i).Item(StringTable.GetString(433112))
                    MyExcel.ActiveSheet.Cells(k, 14) = .Rows(i).Item(StringTable.GetString(433162))
                    MyExcel.ActiveSheet.Cells(k, 15) = .Rows(i).Item(StringTable.GetString(433196))
                End With
                ' Activating the cell scrolls Excel along with the export, and DoEvents lets the
                ' form process messages, including being closed, while the loop runs.
                MyExcel.ActiveSheet.Cells(k, 1).Activate()
                Application.DoEvents()
                ' A form that is no longer visible stops the export: a note is written two rows
                ' below the last row, and formatting is skipped.
                If Me.Visible = False Then
                    MyExcel.ActiveSheet.Cells(k + 2, 1) = StringTable.GetString(433280)
                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                    Exit Sub
                End If
                k = k + 1
            Next
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            ' These three error numbers show one warning and end the method without formatting;
            ' 50290 shows a different warning and any other error is only logged, and in both of
            ' those cases formatting still runs.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(StringTable.GetString(433320), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(StringTable.GetString(433356), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnExportToExcel_Click", MessageBoxIcon.Warning, False)
            End If
        End Try

        Try
            ' Column widths are set per column, with the column names taken from the string table.
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433512)).ColumnWidth = 15
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433566)).ColumnWidth = 12
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433620)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433674)).ColumnWidth = 15
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433728)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433782)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433836)).ColumnWidth = 20
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433890)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433944)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(433998)).ColumnWidth = 30
            MyExcel.ActiveSheet.Columns(StringTable.GetString(434052)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(434106)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(434160)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(434214)).ColumnWidth = 10
            MyExcel.ActiveSheet.Columns(StringTable.GetString(434268)).ColumnWidth = 15
            MyExcel.ActiveSheet.Range(StringTable.GetString(434318)).Merge()
            MyExcel.ActiveSheet.Range(StringTable.GetString(434360)).Font.Size = 20
            MyExcel.ActiveSheet.Range(StringTable.GetString(434412)).HorizontalAlignment = -4108
            '//tao duong ke duoi bang
            MyExcel.ActiveSheet.Range(StringTable.GetString(434482) & (k - 1)).Borders(7).LineStyle = 1
            ' The ranges with "& (k - 1)" end at the last data row; with 5 records they end at row
            ' 8, so borders and alignment cover only the written rows.
            MyExcel.ActiveSheet.Range(StringTable.GetString(434548) & (k - 1)).Borders(8).LineStyle = 1
            MyExcel.ActiveSheet.Range(StringTable.GetString(434614) & (k - 1)).Borders(9).LineStyle = 1
            MyExcel.ActiveSheet.Range(StringTable.GetString(434680) & (k - 1)).Borders(10).LineStyle = 1
            MyExcel.ActiveSheet.Range(StringTable.GetString(434746) & (k - 1)).Borders(11).LineStyle = 1
            MyExcel.ActiveSheet.Range(StringTable.GetString(434812) & (k - 1)).Borders(12).LineStyle = 1
            MyExcel.ActiveSheet.Range(StringTable.GetString(434878) & (k - 1)).VerticalAlignment = -4160
            MyExcel.ActiveSheet.Range(StringTable.GetString(434942) & (k - 1)).WrapText = True
            MyExcel.ActiveSheet.Range(StringTable.GetString(434988) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435056) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435124) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435192) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435260) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435328) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435396) & (k - 1)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435464)).HorizontalAlignment = -4108
            MyExcel.ActiveSheet.Range(StringTable.GetString(435534)).Font.Bold = True
            MyExcel.ActiveSheet.Range(StringTable.GetString(435586)).Interior.ColorIndex = 36
            ' SplitRow 3 with FreezePanes keeps the title and header rows in view while the user
            ' scrolls.
            MyExcel.ActiveSheet.Cells(1, 1).Activate()
            MyExcel.ActiveWindow.SplitRow = 3
            MyExcel.ActiveWindow.FreezePanes = True
            ' Only the reference is released; Excel stays open and visible for the user.
            MyExcel = Nothing
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnExportToExcel_Click", MessageBoxIcon.Warning, False)
        End Try
        ' Reached after formatting, including after logged or 50290 errors in the writing stage.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

End Class
End Namespace
