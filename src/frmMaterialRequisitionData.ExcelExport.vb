' Exports the vouchers selected in the voucher grid to a new Excel workbook when the export button
' is clicked. The handler works in guarded stages: it builds a query with one placeholder per
' selected voucher and fills a DataTable, starts Excel, writes a title, a header row and one sheet
' row per record, and then applies column widths, borders and a frozen header. A shared waiting
' form is shown once Excel has started and is hidden on each exit path after that point. The
' running row counter carries over from the writing stage into the formatting stage, where it sets
' the size of the bordered range.
Namespace EasyWareHouseManagement
Partial Public Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form


#Region "'Export to excel'"
    ''' <summary>
    ''' Failures before Excel starts show a message and return without touching Excel. After Excel
    ''' starts, a write error either returns or falls through to formatting, which then runs over
    ''' whatever rows were written.
    ''' </summary>
    Private Sub ExportVouchersToExcel(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Dim row As Long
        Dim dtCreateExcel As New DataTable
        Dim i As Long
        Dim oExcel As Microsoft.Office.Interop.Excel.Application
        Dim dAHExcel As System.Data.OleDb.OleDbDataAdapter
        Dim sSQL As String
        Dim sSelectedRows As String
        Dim oSelectedRows As DataGridViewRow
        Dim oVoucherNos As New List(Of String)

        Try
            ' An empty grid returns silently, with no message.
            If dgvVoucherList.RowCount = 0 Then Exit Sub

            '....Get voucher no list
            sSelectedRows = ""
            ' Each selected row adds one "?," and one voucher number in the same order, so
            ' placeholders and values stay paired. For example, three selected rows give "?,?,?,"
            ' and a three-item list. Prefixing "" turns a null cell value into an empty string.
            For Each oSelectedRows In dgvVoucherList.SelectedRows
                sSelectedRows = sSelectedRows & "?,"
                oVoucherNos.Add("" & oSelectedRows.Cells(c_voucher_no).Value)
            Next

            ' The grid can have rows while none are selected. That case is caught here.
            If sSelectedRows.Length = 0 Then
                MessageBox.Show(lstrCfrmPurchaseBillList_msg5, _
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
                Exit Sub
            End If

            '....Create sql to get selected vouchers
            sSelectedRows = Global.Text.StringHelper.TakeLeft(sSelectedRows, sSelectedRows.Length - 1)
            sSQL = ""
            ' The trailing comma was trimmed just above, so the IN list reads "?,?,?". The join
            ' keeps only requisition rows whose item_id matches a stock_no. The computed "date"
            ' column renders reg_date as day, a three-letter upper-case month name and year,
            ' joined by hyphens.
            sSQL = "select item_id,item_name,description,u_o_m,qty,item_value,amount," _
            & "stock,material_out,material_requisition.reg_date,material_requisition.remarks" _
            & ",voucher_no,unit_description,request_by" _
            & ",Cast(day(material_requisition.reg_date) as nvarchar(10))" _
            & " + '-' + UPPER(Left(DateName( month, material_requisition.reg_date) ,3))" _
            & " + '-' + Cast(Year(material_requisition.reg_date) as nvarchar(15)) as date" _
            & ", hs_name " _
            & "FROM material_requisition,HazmatCodeInfo" _
            & " Where (dbo.material_requisition.item_id = dbo.HazmatCodeInfo.stock_no) " _
            & " and voucher_no in (" & sSelectedRows & ")" _
            & " order by  reg_date"

            dAHExcel = New System.Data.OleDb.OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnection())
            ' OLE DB placeholders are positional, so values bind to the "?" marks in the order
            ' they are added. The "?" name does not match them.
            For Each sVoucherNo As String In oVoucherNos
                dAHExcel.SelectCommand.Parameters.AddWithValue("?", sVoucherNo)
            Next
            dAHExcel.Fill(dtCreateExcel)

            ' The selected vouchers matched no joined rows, so there is nothing to export.
            If dtCreateExcel.Rows.Count = 0 Then
                MessageBox.Show(lstrCfrmItemCodeList_msg8, _
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            ' Any query or connection failure is logged and shown, and the handler stops before
            ' Excel is started.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, _
            Me.Name & lstrfrmAboutInfo_log1, MessageBoxIcon.Warning, False)
            MessageBox.Show(ex.Message, _
            AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            Exit Sub

        End Try

        ' If the Excel application object cannot be created, the handler returns before the
        ' waiting form is shown. No HideWaitingForm call is needed on that path.
        Try
            'Opens Microsoft Excel
            oExcel = New Microsoft.Office.Interop.Excel.ApplicationClass
        Catch

            MessageBox.Show(lstrCfrmItemCodeList_msg9, _
            AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            Exit Sub
        End Try

        AppUtilities.WarehouseHelpers.ShowWaitingForm("Exporting to Excel, please wait...")

        Try

            oExcel.Workbooks.Add()
            oExcel.Visible = True
            ' The name is cut to 31 characters because Excel rejects longer worksheet names.
            oExcel.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Me.Text, 31)

            oExcel.ActiveSheet.Cells(1, 1) = Me.Text

            oExcel.ActiveSheet.Cells(1, 1).Font.Bold = True

            ' The layout is the title in row 1, a blank row 2, headers in row 3 and data from row
            ' 4 onward.
            row = 3

            'Column text
            oExcel.ActiveSheet.Cells(row, 1) = "Item ID"

            oExcel.ActiveSheet.Cells(row, 2) = "Item Name"

            oExcel.ActiveSheet.Cells(row, 3) = "Description"

            oExcel.ActiveSheet.Cells(row, 4) = "Unit Desc"

            oExcel.ActiveSheet.Cells(row, 5) = "UoM"

            oExcel.ActiveSheet.Cells(row, 6) = "Quantity"

            oExcel.ActiveSheet.Cells(row, 7) = "Unit Price"

            oExcel.ActiveSheet.Cells(row, 8) = "Amount"

            oExcel.ActiveSheet.Cells(row, 9) = "Stock"

            oExcel.ActiveSheet.Cells(row, 10) = "Requisition"

            oExcel.ActiveSheet.Cells(row, 11) = "Date"

            oExcel.ActiveSheet.Cells(row, 12) = "Remarks"

            oExcel.ActiveSheet.Cells(row, 13) = "Voucher No"

            oExcel.ActiveSheet.Cells(row, 14) = "Request By"

            row = 4
            ' Record i goes to sheet row 4 + i. Its columns follow the header order above.
            For i = 0 To dtCreateExcel.Rows.Count - 1
                'Write every field into excel file
                oExcel.ActiveSheet.Cells(row, 1) = dtCreateExcel.Rows(i)("item_id")

                oExcel.ActiveSheet.Cells(row, 2) = dtCreateExcel.Rows(i)("item_name")

                'fldDescription
                oExcel.ActiveSheet.Cells(row, 3) = dtCreateExcel.Rows(i)("description")

                oExcel.ActiveSheet.Cells(row, 4) = dtCreateExcel.Rows(i)("unit_description")

                'oldItemUoM 
                oExcel.ActiveSheet.Cells(row, 5) = dtCreateExcel.Rows(i)("u_o_m")

                'fldItemQty
                oExcel.ActiveSheet.Cells(row, 6) = dtCreateExcel.Rows(i)("qty")

                'fldUnitPrice
                oExcel.ActiveSheet.Cells(row, 7) = dtCreateExcel.Rows(i)("item_value")

                'Total Item Amount
                oExcel.ActiveSheet.Cells(row, 8) = dtCreateExcel.Rows(i)("amount")

                'fldAvailStock
                oExcel.ActiveSheet.Cells(row, 9) = dtCreateExcel.Rows(i)("stock") & " - " _
                & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(dtCreateExcel.Rows(i)("hs_name")))

                'fldReqQty
                oExcel.ActiveSheet.Cells(row, 10) = dtCreateExcel.Rows(i)("material_out")

                'Reg_date
                oExcel.ActiveSheet.Cells(row, 11) = dtCreateExcel.Rows(i)("date")

                'fldReMarks
                oExcel.ActiveSheet.Cells(row, 12) = dtCreateExcel.Rows(i)("remarks")

                'Voucha no
                oExcel.ActiveSheet.Cells(row, 13) = dtCreateExcel.Rows(i)("voucher_no")

                'Request By
                oExcel.ActiveSheet.Cells(row, 14) = dtCreateExcel.Rows(i)("request_by")

                'Select field in cell
                oExcel.ActiveSheet.Cells(row, 1).Select()

                'Check import  stop or not. If user select cancel
                'stop importing
                Application.DoEvents()
                ' DoEvents lets the form handle input during the loop. A form that is no longer
                ' visible counts as a cancel: a note is written two rows below the last record,
                ' the waiting form is hidden, and formatting is skipped.
                If Me.Visible = False Then
                    oExcel.ActiveSheet.Cells(row + 2, 1) = "Export cancelled by user"

                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                    Exit Sub
                End If

                ' After the loop, row is one past the last data row. For example, 5 records fill
                ' rows 4 to 8, row ends at 9, and the formatting stage uses A3:N8.
                row = row + 1
            Next

        Catch ex As Exception
            ' The waiting form is hidden before any message is shown.
            AppUtilities.WarehouseHelpers.HideWaitingForm()

            ' These error numbers show one message and return, which skips formatting. 50290 shows
            ' another message, and any other number is only logged. Both of those paths continue
            ' into the formatting stage.
            If Err.Number = 424 _
            Or Err.Number = 91 Or Err.Number = -2147418111 Then

                MessageBox.Show(lstrCfrmCategoryList_msg7, _
                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
                Exit Sub
            Else
                If Err.Number = 50290 Then
                    MessageBox.Show(lstrCfrmCategoryList_msg9, _
                    AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
                Else
                    Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, _
                    Err.Description, Me.Name & lstrCfrmCategoryList_log6, _
                    MessageBoxIcon.Warning, False)
                End If
            End If

        End Try

        ' Formatting uses the row counter left by the writing stage, so it covers only the rows
        ' actually written.
        Try

            'Set column width
            oExcel.ActiveSheet.Columns("A:A").ColumnWidth = 15

            oExcel.ActiveSheet.Columns("B:B").ColumnWidth = 12

            oExcel.ActiveSheet.Columns("C:C").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("D:D").ColumnWidth = 15

            oExcel.ActiveSheet.Columns("E:E").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("F:F").ColumnWidth = 20

            oExcel.ActiveSheet.Columns("G:G").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("H:H").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("I:I").ColumnWidth = 30

            oExcel.ActiveSheet.Columns("J:J").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("K:K").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("L:L").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("M:M").ColumnWidth = 10

            oExcel.ActiveSheet.Columns("N:N").ColumnWidth = 15

            oExcel.ActiveSheet.Range("A1").Select()

            'Set header1 text size
            oExcel.ActiveSheet.Range("A1").Font.Size = 20

            'Set alignment
            oExcel.ActiveSheet.Range("A1").HorizontalAlignment = -4108

            'make the region of excel file
            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(7).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(8).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(9).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(10).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(11).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).Borders(12).LineStyle = 1

            oExcel.ActiveSheet.Range("A3:N" & row - 1).VerticalAlignment = -4160

            oExcel.ActiveSheet.Range("A3:N" & row - 1).WrapText = True

            ' The ID, UoM, quantity, requisition, date and voucher columns of the data rows take
            ' the same horizontal alignment as the title cell.
            oExcel.ActiveSheet.Range("A4:A" & row - 1).HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("E4:E" & row - 1).HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("F4:F" & row - 1).HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("J4:J" & row - 1).HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("K4:K" & row - 1).HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("M4:M" & row - 1).HorizontalAlignment = -4108

            'Header of table
            oExcel.ActiveSheet.Range("A3:N3").HorizontalAlignment = -4108

            oExcel.ActiveSheet.Range("A3:N3").Font.Bold = True

            ' This fills the header row background using Excel's palette index.
            oExcel.ActiveSheet.Range("A3:N3").Interior.ColorIndex = 36

            oExcel.ActiveSheet.Cells(1, 1).Select()

            'Freeze header of table
            oExcel.ActiveWindow.SplitRow = 3
            ' Splitting at row 3 and freezing keeps the title and header rows in view while
            ' scrolling.
            oExcel.ActiveWindow.FreezePanes = True
            ' Only the form's reference is dropped. Excel stays open and visible so the user can
            ' work with the workbook.
            oExcel = Nothing


        Catch ex As Exception
            ' Formatting errors are only logged. The workbook is left as written.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, _
            Me.Name & lstrfrmAboutInfo_log1, MessageBoxIcon.Warning, False)
        End Try

        ' This hides the waiting form after a completed export or after a write error that did not
        ' return.
        AppUtilities.WarehouseHelpers.HideWaitingForm()

    End Sub
#End Region


End Class
End Namespace
