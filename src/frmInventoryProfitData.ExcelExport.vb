' Exports the voucher rows selected in the grid to a new, visible Excel workbook through COM
' automation. The selected IDs are collected first and turned into a parameterised IN-style query,
' whose result fills a DataTable. Only then is Excel started, and the rows are written one per
' sheet row beneath a title and a header row. Column widths, borders, alignment and frozen header
' panes are applied last. A waiting form is shown while Excel is being filled, and every exit
' after that point hides it again.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Namespace EasyWareHouseManagement
Partial Public Class frmInventoryProfitData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage has its own Try block, so an error reading the database stops before Excel opens,
    ''' while some errors during writing still fall through to the formatting stage.
    ''' </summary>
    Private Sub ExportSelectedVouchersToExcel(sender As System.Object, e As System.EventArgs) Handles btnExportToExcel.Click
        Dim dtMaster As New DataTable
        Dim strPlaceholders As String
        Dim adapter1 As OleDbDataAdapter
        Dim voucherIds As New List(Of Object)

        Try
            ' An empty grid exits without any message; a grid that has rows but no selection
            ' reaches the message further down instead.
            If dgvVoucherList.RowCount = 0 Then
                Exit Sub
            End If
            strPlaceholders = ""
            ' Each selected row adds one "?" placeholder and one ID, so the placeholder count
            ' always equals the number of values collected, in the same order.
            For Each drv As DataGridViewRow In dgvVoucherList.SelectedRows
                strPlaceholders = strPlaceholders & "?,"
                voucherIds.Add(drv.Cells(ResourceStrings.StringTable.GetString(540662)).Value)
            Next
            ' An empty placeholder string means no rows were selected.
            If strPlaceholders.Length = 0 Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(540708), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Drops the trailing comma, e.g. three selected rows give "?,?,?," which becomes
            ' "?,?,?".
            strPlaceholders = Global.Text.StringHelper.TakeLeft(strPlaceholders, strPlaceholders.Length - 1)
            Dim strSQL As String = ""

            ' The placeholder list sits between two fixed SQL fragments, so the IDs travel as
            ' parameters rather than being pasted into the SQL text.
            strSQL = ResourceStrings.StringTable.GetString(540744) & strPlaceholders & ResourceStrings.StringTable.GetString(542066)

            adapter1 = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            ' OleDb binds parameters by position and ignores the "?" name, so they must be added
            ' in the same order the placeholders were built.
            For Each voucherId As Object In voucherIds
                ' A null cell value becomes DBNull.Value, because AddWithValue cannot take Nothing
                ' as a database null.
                adapter1.SelectCommand.Parameters.AddWithValue("?", If(voucherId, DBNull.Value))
            Next
            adapter1.Fill(dtMaster)
            ' Selected IDs that match no records stop here with a message, before Excel is
            ' started.
            If dtMaster.Rows.Count = 0 Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(542194), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Catch ex As Exception
            ' The error is logged and shown to the user, and the method exits before Excel is
            ' started.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(542222), MessageBoxIcon.Exclamation, False)
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        Dim ObjExcel As Excel.Application
        Dim dem As Long

        Try
            ' When Excel cannot be created, the user is told and the method returns before the
            ' waiting form appears, so nothing needs hiding.
            ObjExcel = New Excel.ApplicationClass
        Catch ex As Exception
            MessageBox.Show(ResourceStrings.StringTable.GetString(542282), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' From here on, each exit path hides this form: the closed-form check, the error handler,
        ' and the final line.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(542454))

        Try
            ObjExcel.Workbooks.Add()
            ' The workbook is made visible at once, so the user watches rows appear as they are
            ' written.
            ObjExcel.Visible = True
            ' Excel sheet names are limited to 31 characters, so the form caption is cut to fit.
            ObjExcel.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Text, 31)

            ObjExcel.ActiveSheet.Cells(1, 1) = Text
            ObjExcel.ActiveSheet.Cells(1, 1).Font.Bold = True

            ' Row 1 holds the title, row 2 stays blank, and row 3 holds the fourteen column
            ' headers.
            dem = 3
            ObjExcel.ActiveSheet.Cells(dem, 1) = ResourceStrings.StringTable.GetString(542556)
            ObjExcel.ActiveSheet.Cells(dem, 2) = ResourceStrings.StringTable.GetString(542582)
            ObjExcel.ActiveSheet.Cells(dem, 3) = ResourceStrings.StringTable.GetString(542608)
            ObjExcel.ActiveSheet.Cells(dem, 4) = ResourceStrings.StringTable.GetString(542634)
            ObjExcel.ActiveSheet.Cells(dem, 5) = ResourceStrings.StringTable.GetString(542658)
            ObjExcel.ActiveSheet.Cells(dem, 6) = ResourceStrings.StringTable.GetString(542680)
            ObjExcel.ActiveSheet.Cells(dem, 7) = ResourceStrings.StringTable.GetString(542702)
            ObjExcel.ActiveSheet.Cells(dem, 8) = ResourceStrings.StringTable.GetString(542724)
            ObjExcel.ActiveSheet.Cells(dem, 9) = ResourceStrings.StringTable.GetString(542746)
            ObjExcel.ActiveSheet.Cells(dem, 10) = ResourceStrings.StringTable.GetString(542772)
            ObjExcel.ActiveSheet.Cells(dem, 11) = ResourceStrings.StringTable.GetString(542794)
            ObjExcel.ActiveSheet.Cells(dem, 12) = ResourceStrings.StringTable.GetString(542816)
            ObjExcel.ActiveSheet.Cells(dem, 13) = ResourceStrings.StringTable.GetString(542838)
            ObjExcel.ActiveSheet.Cells(dem, 14) = ResourceStrings.StringTable.GetString(542860)

            ' Data starts on row 4, so table row k lands on sheet row k + 4.
            dem = 4
            For k As Long = 0 To dtMaster.Rows.Count - 1
                With dtMaster
                    ObjExcel.ActiveSheet.Cells(dem, 1) = .Rows(k)(ResourceStrings.StringTable.GetString(542886))
                    ObjExcel.ActiveSheet.Cells(dem, 2) = .Rows(k)(ResourceStrings.StringTable.GetString(542938))
                    ObjExcel.ActiveSheet.Cells(dem, 3) = .Rows(k)(ResourceStrings.StringTable.GetString(542984))
                    ObjExcel.ActiveSheet.Cells(dem, 4) = .Rows(k)(ResourceStrings.StringTable.GetString(543030))
                    ObjExcel.ActiveSheet.Cells(dem, 5) = .Rows(k)(ResourceStrings.StringTable.GetString(543082))
                    ObjExcel.ActiveSheet.Cells(dem, 6) = .Rows(k)(ResourceStrings.StringTable.GetString(543128))
                    ObjExcel.ActiveSheet.Cells(dem, 7) = .Rows(k)(ResourceStrings.StringTable.GetString(543164))
                    ObjExcel.ActiveSheet.Cells(dem, 8) = .Rows(k)(ResourceStrings.StringTable.GetString(543212))
                    ' The ninth column joins one field, a separator and the full description
                    ' looked up from another field's value.
                    ObjExcel.ActiveSheet.Cells(dem, 9) = .Rows(k)(ResourceStrings.StringTable.GetString(543262)) & ResourceStrings.StringTable.GetString(543292) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(.Rows(k)(ResourceStrings.StringTable.GetString(543298))))
                    ObjExcel.ActiveSheet.Cells(dem, 10) = .Rows(k)(ResourceStrings.StringTable.GetString(543342))
                    ObjExcel.ActiveSheet.Cells(dem, 11) = .Rows(k)(ResourceStrings.StringTable.GetString(543382))
                    ObjExcel.ActiveSheet.Cells(dem, 12) = .Rows(k)(ResourceStrings.StringTable.GetString(543436))
                    ObjExcel.ActiveSheet.Cells(dem, 13) = .Rows(k)(ResourceStrings.StringTable.GetString(543486))
                    ObjExcel.ActiveSheet.Cells(dem, 14) = .Rows(k)(ResourceStrings.StringTable.GetString(543520))
                End With
                ' Activating the current cell keeps the newest row in view as the sheet grows.
                ObjExcel.ActiveSheet.Cells(dem, 1).Activate()
                ' DoEvents lets the form handle pending events, such as being closed, so the
                ' visibility check below can see it.
                Application.DoEvents()
                ' If the form was closed or hidden during the export, a note goes two rows below
                ' the current row and the method stops, skipping all column formatting.
                If Not Me.Visible Then
                    ObjExcel.ActiveSheet.Cells(dem + 2, 1) = ResourceStrings.StringTable.GetString(543604)
                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                    Exit Sub
                End If

                ' After the loop, dem is one past the last data row; with 5 rows it ends at 9.
                dem = dem + 1            ' lien tuc cac dong tiep theo

            Next

        Catch ex As Exception
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            ' These error codes show a message and return, skipping formatting; other codes are
            ' logged or shown, and execution continues to the formatting block.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(543644), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(543680), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(543768), MessageBoxIcon.Exclamation, False)
            End If

        End Try

        Try
            ' Widths are set per column, matching the fourteen columns written above.
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(543836)).ColumnWidth = 15
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(543890)).ColumnWidth = 12
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(543944)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(543998)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544052)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544106)).ColumnWidth = 20
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544160)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544214)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544268)).ColumnWidth = 30
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544322)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544376)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544430)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544484)).ColumnWidth = 10
            ObjExcel.ActiveSheet.Columns(ResourceStrings.StringTable.GetString(544538)).ColumnWidth = 15

            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544588)).Merge()
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544630)).Font.Size = 20
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544682)).HorizontalAlignment = -4108

            ' The "-" binds tighter than "&", so the range suffix is the last data row, e.g. dem =
            ' 9 gives "8". The borders therefore cover only rows actually written.
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544752) & dem - 1).Borders(7).LineStyle = 1
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544818) & dem - 1).Borders(8).LineStyle = 1
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544884) & dem - 1).Borders(9).LineStyle = 1
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(544950) & dem - 1).Borders(10).LineStyle = 1
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545016) & dem - 1).Borders(11).LineStyle = 1
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545082) & dem - 1).Borders(12).LineStyle = 1

            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545148) & dem - 1).VerticalAlignment = -4160
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545212) & dem - 1).WrapText = True
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545258) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545326) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545394) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545462) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545530) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545598) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545666) & dem - 1).HorizontalAlignment = -4108
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545734)).HorizontalAlignment = -4108

            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545804)).Font.Bold = True
            ' Fixed ranges get bold text and a fill colour, independent of how many rows were
            ' exported.
            ObjExcel.ActiveSheet.Range(ResourceStrings.StringTable.GetString(545856)).Interior.ColorIndex = 36

            ObjExcel.ActiveSheet.Cells(1, 1).Activate()
            ' Splitting after row 3 and freezing the panes keeps the title and header rows visible
            ' while scrolling through data.
            ObjExcel.ActiveWindow.SplitRow = 3
            ObjExcel.ActiveWindow.FreezePanes = True

            ' Only this reference is cleared. Excel is not closed, so the workbook stays open for
            ' the user.
            ObjExcel = Nothing
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(545948), MessageBoxIcon.Exclamation, False)
        End Try

        ' Reached after formatting succeeds or its error is logged, so the waiting form is always
        ' removed on these paths.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

End Class
End Namespace
