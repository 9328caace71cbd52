' Exports the vouchers selected in the voucher grid to a new, visible Excel workbook when the
' export button is clicked. The handler builds a code list from the selected rows and fills a
' DataTable with one query. It then starts Excel through COM interop and writes a title, a header
' row and one row per record. Last, it applies column widths, alignment and frozen panes. Each
' stage has its own Try block: a failure while querying or starting Excel ends the export early,
' while most failures during row writing still fall through to formatting.
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.Office.Interop
Imports AppInfo
Imports StringResources
Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

#Region " ExportToExcel "
    ''' <summary>
    ''' Runs four stages in a fixed order: query, Excel start-up, row writing, formatting. The
    ''' DataTable and the running row index carry results from one stage to the next.
    ''' </summary>
    Private Sub ExportSelectedVouchersToExcel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' Declared outside the first Try so the later writing stage can read the rows it was
        ' filled with.
        Dim objDT As New DataTable
        Try
            ' An empty grid ends the handler silently, with no message.
            If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim voucherCodeList As String = ""
            For Each objR As DataGridViewRow In Me.dgvVoucherList.SelectedRows
                ' Each selected row's code has its single quotes doubled, so a code containing an
                ' apostrophe stays inside its SQL literal. The code is then wrapped between two
                ' fixed table strings, and codes are appended in SelectedRows order.
                voucherCodeList = voucherCodeList & StringTable.GetString(460538) & Convert.ToString(objR.Cells(StringTable.GetString(460544)).Value).Replace("'", "''") & StringTable.GetString(460582)
            Next
            ' Rows may exist but none be selected; the list is then empty and the user is warned
            ' instead of running a query.
            If voucherCodeList.Length = 0 Then
                MessageBox.Show(StringTable.GetString(460590), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Trims exactly one trailing character before the list goes between the query's fixed
            ' head and tail; for example, a 20-character list keeps its first 19 characters.
            voucherCodeList = Global.Text.StringHelper.TakeLeft(voucherCodeList, voucherCodeList.Length - 1)
            Dim sql As String = ""
            sql = StringTable.GetString(460626) & voucherCodeList & StringTable.GetString(461948)
            Dim objDA As New OleDb.OleDbDataAdapter(sql, AppConfig.GetConnection())
            ' Fill opens and closes the connection itself when it is closed, so no explicit Open
            ' or Close is needed here.
            objDA.Fill(objDT)
            ' No matching records means the export stops before Excel is ever started.
            If objDT.Rows.Count = 0 Then
                MessageBox.Show(StringTable.GetString(462130), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Catch ex As Exception
            ' Err is populated from the caught exception, so its number and description are logged
            ' under the form name plus a suffix before the message is shown.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(462158), MessageBoxIcon.Exclamation, False)
            MessageBox.Show(ex.Message, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim objXLApp As Excel.Application
        Try
            ' Creating Excel in its own Try lets a start-up failure get a dedicated warning
            ' instead of the generic logging path.
            objXLApp = New Excel.Application
        Catch ex As Exception
            MessageBox.Show(StringTable.GetString(462218), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        ' The waiting form is shown only once Excel exists. Every later exit path hides it again.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringTable.GetString(462390))
        Dim rowIndex As Long
        Try
            objXLApp.Workbooks.Add()
            ' Visible is set before writing, so the user watches rows appear, and the workbook
            ' stays open to them after the handler ends.
            objXLApp.Visible = True

            ' Excel limits sheet names to 31 characters, so the caption is truncated here, while
            ' cell A1 holds the full caption.
            objXLApp.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Me.Text, 31)
            objXLApp.ActiveSheet.Cells(1, 1) = Me.Text
            objXLApp.ActiveSheet.Cells(1, 1).Font.Bold = True
            ' Row 2 stays blank, and headers go on row 3.
            rowIndex = 3

            'Column Headers
            objXLApp.ActiveSheet.Cells(rowIndex, 1) = StringTable.GetString(462492)
            objXLApp.ActiveSheet.Cells(rowIndex, 2) = StringTable.GetString(462518)
            objXLApp.ActiveSheet.Cells(rowIndex, 3) = StringTable.GetString(462544)
            objXLApp.ActiveSheet.Cells(rowIndex, 4) = StringTable.GetString(462570)
            objXLApp.ActiveSheet.Cells(rowIndex, 5) = StringTable.GetString(462596)
            objXLApp.ActiveSheet.Cells(rowIndex, 6) = StringTable.GetString(462622)
            objXLApp.ActiveSheet.Cells(rowIndex, 7) = StringTable.GetString(462644)
            objXLApp.ActiveSheet.Cells(rowIndex, 8) = StringTable.GetString(462666)
            objXLApp.ActiveSheet.Cells(rowIndex, 9) = StringTable.GetString(462688)
            objXLApp.ActiveSheet.Cells(rowIndex, 10) = StringTable.GetString(462710)
            objXLApp.ActiveSheet.Cells(rowIndex, 11) = StringTable.GetString(462736)
            objXLApp.ActiveSheet.Cells(rowIndex, 12) = StringTable.GetString(462758)
            objXLApp.ActiveSheet.Cells(rowIndex, 13) = StringTable.GetString(462780)
            objXLApp.ActiveSheet.Cells(rowIndex, 14) = StringTable.GetString(462802)
            objXLApp.ActiveSheet.Cells(rowIndex, 15) = StringTable.GetString(462824)
            ' Data starts on row 4, and rowIndex always points at the next row to be written.
            rowIndex = 4

            'Column data
            Dim i As Long
            For i = 0 To objDT.Rows.Count - 1
                With objDT
                    objXLApp.ActiveSheet.Cells(rowIndex, 1) = .Rows(i).Item(StringTable.GetString(462850))
                    objXLApp.ActiveSheet.Cells(rowIndex, 2) = .Rows(i).Item(StringTable.GetString(462902))
                    objXLApp.ActiveSheet.Cells(rowIndex, 3) = .Rows(i).Item(StringTable.GetString(462948))
                    objXLApp.ActiveSheet.Cells(rowIndex, 4) = .Rows(i).Item(StringTable.GetString(462996))
                    objXLApp.ActiveSheet.Cells(rowIndex, 5) = .Rows(i).Item(StringTable.GetString(463042))
                    objXLApp.ActiveSheet.Cells(rowIndex, 6) = .Rows(i).Item(StringTable.GetString(463094))
                    objXLApp.ActiveSheet.Cells(rowIndex, 7) = .Rows(i).Item(StringTable.GetString(463140))
                    objXLApp.ActiveSheet.Cells(rowIndex, 8) = .Rows(i).Item(StringTable.GetString(463176))
                    objXLApp.ActiveSheet.Cells(rowIndex, 9) = .Rows(i).Item(StringTable.GetString(463224))
                    ' Column 10 joins one field, a fixed separator string, and the full
                    ' description looked up from another field's value converted to text.
                    objXLApp.ActiveSheet.Cells(rowIndex, 10) = .Rows(i).Item(StringTable.GetString(463274)) & StringTable.GetString(463304) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(.Rows(i).Item(StringTable.GetString(463310))))
                    objXLApp.ActiveSheet.Cells(rowIndex, 11) = .Rows(i).Item(StringTable.GetString(463354))
                    objXLApp.ActiveSheet.Cells(rowIndex, 12) = .Rows(i).Item(StringTable.GetString(463394))
                    objXLApp.ActiveSheet.Cells(rowIndex, 13) = .Rows(i).Item(StringTable.GetString(463448))
                    objXLApp.ActiveSheet.Cells(rowIndex, 14) = .Rows(i).Item(StringTable.GetString(463498))
                    objXLApp.ActiveSheet.Cells(rowIndex, 15) = .Rows(i).Item(StringTable.GetString(463532))
                End With
                ' Selecting the newly written cell keeps the latest row in view.
                objXLApp.ActiveSheet.Cells(rowIndex, 1).Select()
                ' DoEvents lets the form process pending events, including being closed, while the
                ' loop runs.
                Application.DoEvents()
                ' If the form was hidden or closed mid-export, marker text goes two rows below the
                ' last written row. The waiting form is hidden and formatting is skipped entirely.
                If Not Me.Visible Then
                    objXLApp.ActiveSheet.Cells(rowIndex + 2, 1) = StringTable.GetString(463616)
                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                    Exit Sub
                End If
                rowIndex += 1
            Next
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            ' These three codes show one message and end the handler, so no formatting is applied.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(StringTable.GetString(463656), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Code 50290 shows its own message but does not exit, and any other code is only
            ' logged. In both cases formatting still runs on the rows already written.
            If Err.Number = 50290 Then
                MessageBox.Show(StringTable.GetString(463692), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(463780), MessageBoxIcon.Exclamation, False)
            End If
        End Try

        Try
            'final format
            objXLApp.ActiveSheet.Columns(StringTable.GetString(463858)).ColumnWidth = 15
            ' Widths are set one column at a time for the fifteen columns that match the header
            ' row.
            objXLApp.ActiveSheet.Columns(StringTable.GetString(463912)).ColumnWidth = 12
            objXLApp.ActiveSheet.Columns(StringTable.GetString(463966)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464020)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464074)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464128)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464182)).ColumnWidth = 20
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464236)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464290)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464344)).ColumnWidth = 30
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464398)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464452)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464506)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464560)).ColumnWidth = 10
            objXLApp.ActiveSheet.Columns(StringTable.GetString(464614)).ColumnWidth = 15
            ' These late-bound CallByName chains take member names from the string table. Each
            ' inner call reads a member of the previous result (Get), and the outermost call
            ' invokes a method or assigns a value (Let).
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(464650), CallType.Get, StringTable.GetString(464664)), StringTable.GetString(464678), CallType.Method)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(464692), CallType.Get, StringTable.GetString(464706)), StringTable.GetString(464720), CallType.Get), StringTable.GetString(464732), CallType.Let, 20)
            objXLApp.ActiveSheet.Range(StringTable.GetString(464758)).HorizontalAlignment = Excel.Constants.xlCenter

            ' Addresses ending in rowIndex - 1 stop at the last data row. With 5 records, data
            ' fills rows 4 to 8, rowIndex finishes at 9, and the range ends at row 8. This line
            ' and the next five set indexed members 7 through 12 to 1.
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(464814), CallType.Get, StringTable.GetString(464828) & (rowIndex - 1)), StringTable.GetString(464840), CallType.Get, 7), StringTable.GetString(464858), CallType.Let, 1)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(464880), CallType.Get, StringTable.GetString(464894) & (rowIndex - 1)), StringTable.GetString(464906), CallType.Get, 8), StringTable.GetString(464924), CallType.Let, 1)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(464946), CallType.Get, StringTable.GetString(464960) & (rowIndex - 1)), StringTable.GetString(464972), CallType.Get, 9), StringTable.GetString(464990), CallType.Let, 1)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465012), CallType.Get, StringTable.GetString(465026) & (rowIndex - 1)), StringTable.GetString(465038), CallType.Get, 10), StringTable.GetString(465056), CallType.Let, 1)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465078), CallType.Get, StringTable.GetString(465092) & (rowIndex - 1)), StringTable.GetString(465104), CallType.Get, 11), StringTable.GetString(465122), CallType.Let, 1)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465144), CallType.Get, StringTable.GetString(465158) & (rowIndex - 1)), StringTable.GetString(465170), CallType.Get, 12), StringTable.GetString(465188), CallType.Let, 1)
            ' Same end row as above. The assigned values are passed through unchanged as the
            ' property values.
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465210), CallType.Get, StringTable.GetString(465224) & (rowIndex - 1)), StringTable.GetString(465236), CallType.Let, -4160)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465274), CallType.Get, StringTable.GetString(465288) & (rowIndex - 1)), StringTable.GetString(465300), CallType.Let, True)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465320), CallType.Get, StringTable.GetString(465334) & (rowIndex - 1)), StringTable.GetString(465346), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465388), CallType.Get, StringTable.GetString(465402) & (rowIndex - 1)), StringTable.GetString(465414), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465456), CallType.Get, StringTable.GetString(465470) & (rowIndex - 1)), StringTable.GetString(465482), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465524), CallType.Get, StringTable.GetString(465538) & (rowIndex - 1)), StringTable.GetString(465550), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465592), CallType.Get, StringTable.GetString(465606) & (rowIndex - 1)), StringTable.GetString(465618), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465660), CallType.Get, StringTable.GetString(465674) & (rowIndex - 1)), StringTable.GetString(465686), CallType.Let, -4108)
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465728), CallType.Get, StringTable.GetString(465742) & (rowIndex - 1)), StringTable.GetString(465754), CallType.Let, -4108)
            ' This line and the next two use fixed addresses, so their effect does not depend on
            ' how many records were written.
            CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465796), CallType.Get, StringTable.GetString(465810)), StringTable.GetString(465824), CallType.Let, -4108)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465866), CallType.Get, StringTable.GetString(465880)), StringTable.GetString(465894), CallType.Get), StringTable.GetString(465906), CallType.Let, True)
            CallByName(CallByName(CallByName(objXLApp.ActiveSheet, StringTable.GetString(465918), CallType.Get, StringTable.GetString(465932)), StringTable.GetString(465946), CallType.Get), StringTable.GetString(465966), CallType.Let, 36)

            ' A1 is selected before splitting at row 3, so freezing keeps the title and header
            ' rows in view while the data scrolls.
            objXLApp.ActiveSheet.Cells(1, 1).Select()
            objXLApp.ActiveWindow.SplitRow = 3
            objXLApp.ActiveWindow.FreezePanes = True

            ' Releases only this handler's reference; Excel and the workbook stay open for the
            ' user.
            objXLApp = Nothing
        Catch ex As Exception
            ' Formatting errors are only logged, and the sheet keeps whatever formatting was
            ' applied before the failure.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(466024), MessageBoxIcon.Exclamation, False)
        End Try
        ' Also reached after the loop's catch path, where the waiting form was already hidden
        ' once.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

#End Region
End Class
End Namespace
