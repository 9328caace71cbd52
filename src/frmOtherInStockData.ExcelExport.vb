' Exports the vouchers selected in the form's voucher grid to a new, visible Excel worksheet. The
' click handler first builds a key list from the selected rows and puts it inside a looked-up
' query. It loads the matching records into a DataTable and then starts Excel through COM. It
' writes a title, an 18-column header and one sheet row per record, then applies widths, borders,
' alignment and frozen panes. Each stage has its own Try block, so a failure in an early stage
' ends the export, while most failures while writing rows still reach the formatting stage.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Runs when the export button is clicked and works only on the grid's selected rows, not all
   ''' rows. A waiting form is shown before rows are written and is hidden on every path out after
   ''' that point.
   ''' </summary>
   Private Sub ExportVoucherListToExcel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
      Dim strSql As String
      Dim rowNumber As Long
      Dim oleDA As OleDbDataAdapter
      Dim aryVoucher As String
      Dim dt As New DataTable
      Dim xlsBook As Excel.Application
      Dim i As Long
      Dim row As DataGridViewRow
      Try
         ' An empty grid exits with no message, unlike an empty selection below.
         If dgvVoucherList.RowCount = 0 Then
            Exit Sub
         End If
         aryVoucher = ""
         ' Each selected row adds its key cell, wrapped in a looked-up prefix and suffix, to one
         ' string; if no row is selected the loop adds nothing and the string stays empty.
         For Each row In dgvVoucherList.SelectedRows
            aryVoucher = aryVoucher & StringResources.StringTable.GetString(598474) & row.Cells(StringResources.StringTable.GetString(598480)).Value & StringResources.StringTable.GetString(598518)
         Next
         If aryVoucher.Length = 0 Then ' Neu khong co ban ghi nao thi thong bao
            MessageBox.Show(StringResources.StringTable.GetString(598526), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
         End If
         ' Cuts off only the last character of the built list, which is the final character of the
         ' last suffix appended.
         aryVoucher = Global.Text.StringHelper.TakeLeft(aryVoucher, aryVoucher.Length - 1)
         strSql = ""
         ' The query is a looked-up head, the key list and a looked-up tail, so the shape of the
         ' SQL lives entirely in the string table.
         strSql = StringResources.StringTable.GetString(598562) & aryVoucher & StringResources.StringTable.GetString(599884)
         ' Fill opens the connection if it is closed and returns it to its earlier state, so no
         ' explicit Open or Close is needed here.
         oleDA = New OleDbDataAdapter(strSql, AppInfo.AppConfig.GetConnection())
         oleDA.Fill(dt)
         ' Selected keys that match no record end the export with a message before Excel is
         ' started.
         If dt.Rows.Count = 0 Then
            MessageBox.Show(StringResources.StringTable.GetString(600012), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
         End If
      Catch
         ' Any failure while reading the selection, building the query or filling the table is
         ' logged here with True as the last argument; the later catch blocks pass False.
         Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(600040), MessageBoxIcon.Exclamation, True)
         Exit Sub
      End Try
      ' Tao doi tuong Excel moi
      Try
         ' Creating the COM instance fails when Excel cannot be started, and the export then stops
         ' before the waiting form is shown.
         xlsBook = New Excel.ApplicationClass
      Catch
         MessageBox.Show(StringResources.StringTable.GetString(600100), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End Try
      'Con tro dang cho
      AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(600272))
      Try
         'Xuat du lieu ra Excel
         ' Them workbook moi
         xlsBook.Workbooks.Add() ' them sheet moi
         ' The instance is made visible before any data is written, so the user sees rows appear
         ' while the loop runs.
         xlsBook.Visible = True ' Se hien file excel total ra
         ' Excel worksheet names may not exceed 31 characters, so the form caption is cut to that
         ' length for the tab name but written in full into A1.
         xlsBook.ActiveSheet.Name = Global.Text.StringHelper.TakeLeft(Me.Text, 31) ' Dat ten tuc la dat ten cho sheet
         xlsBook.ActiveSheet.Cells(1, 1) = Me.Text
         xlsBook.ActiveSheet.Cells(1, 1).Font.Bold = True
         ' Dat tieu de cot
         rowNumber = 3
         ' Row 2 is left blank, and row 3 holds the 18 column headers; these match the 18 fields
         ' written per record below.
         xlsBook.ActiveSheet.Cells(rowNumber, 1) = StringResources.StringTable.GetString(600374)
         xlsBook.ActiveSheet.Cells(rowNumber, 2) = StringResources.StringTable.GetString(600400)
         xlsBook.ActiveSheet.Cells(rowNumber, 3) = StringResources.StringTable.GetString(600426)
         xlsBook.ActiveSheet.Cells(rowNumber, 4) = StringResources.StringTable.GetString(600452)
         xlsBook.ActiveSheet.Cells(rowNumber, 5) = StringResources.StringTable.GetString(600478)
         xlsBook.ActiveSheet.Cells(rowNumber, 6) = StringResources.StringTable.GetString(600504)
         xlsBook.ActiveSheet.Cells(rowNumber, 7) = StringResources.StringTable.GetString(600526)
         xlsBook.ActiveSheet.Cells(rowNumber, 8) = StringResources.StringTable.GetString(600548)
         xlsBook.ActiveSheet.Cells(rowNumber, 9) = StringResources.StringTable.GetString(600570)
         xlsBook.ActiveSheet.Cells(rowNumber, 10) = StringResources.StringTable.GetString(600592)
         xlsBook.ActiveSheet.Cells(rowNumber, 11) = StringResources.StringTable.GetString(600618)
         xlsBook.ActiveSheet.Cells(rowNumber, 12) = StringResources.StringTable.GetString(600640)
         xlsBook.ActiveSheet.Cells(rowNumber, 13) = StringResources.StringTable.GetString(600662)
         xlsBook.ActiveSheet.Cells(rowNumber, 14) = StringResources.StringTable.GetString(600684)
         xlsBook.ActiveSheet.Cells(rowNumber, 15) = StringResources.StringTable.GetString(600706)
         xlsBook.ActiveSheet.Cells(rowNumber, 16) = StringResources.StringTable.GetString(600732)
         xlsBook.ActiveSheet.Cells(rowNumber, 17) = StringResources.StringTable.GetString(600758)
         xlsBook.ActiveSheet.Cells(rowNumber, 18) = StringResources.StringTable.GetString(600780)
         ' Records start at row 4, so record i goes to sheet row 4 + i.
         rowNumber = 4
         ' lap de do du lieu vao bang excel
         For i = 0 To dt.Rows.Count - 1
            With dt
               xlsBook.ActiveSheet.Cells(rowNumber, 1) = .Rows(i).Item(StringResources.StringTable.GetString(600806))
               xlsBook.ActiveSheet.Cells(rowNumber, 2) = .Rows(i).Item(StringResources.StringTable.GetString(600858))
               xlsBook.ActiveSheet.Cells(rowNumber, 3) = .Rows(i).Item(StringResources.StringTable.GetString(600904))
               xlsBook.ActiveSheet.Cells(rowNumber, 4) = .Rows(i).Item(StringResources.StringTable.GetString(600950))
               xlsBook.ActiveSheet.Cells(rowNumber, 5) = .Rows(i).Item(StringResources.StringTable.GetString(600990))
               xlsBook.ActiveSheet.Cells(rowNumber, 6) = .Rows(i).Item(StringResources.StringTable.GetString(601042))
               xlsBook.ActiveSheet.Cells(rowNumber, 7) = .Rows(i).Item(StringResources.StringTable.GetString(601088))
               xlsBook.ActiveSheet.Cells(rowNumber, 8) = .Rows(i).Item(StringResources.StringTable.GetString(601124))
               xlsBook.ActiveSheet.Cells(rowNumber, 9) = .Rows(i).Item(StringResources.StringTable.GetString(601172))
               ' Convert.ToString turns a DBNull value into an empty string.
               xlsBook.ActiveSheet.Cells(rowNumber, 10) = .Rows(i).Item(StringResources.StringTable.GetString(601222)) & StringResources.StringTable.GetString(601252) & WarehouseData.InventoryData.GetFullDescription(Convert.ToString(.Rows(i).Item(StringResources.StringTable.GetString(601258))))
               xlsBook.ActiveSheet.Cells(rowNumber, 11) = .Rows(i).Item(StringResources.StringTable.GetString(601302))
               xlsBook.ActiveSheet.Cells(rowNumber, 12) = .Rows(i).Item(StringResources.StringTable.GetString(601342))
               xlsBook.ActiveSheet.Cells(rowNumber, 13) = .Rows(i).Item(StringResources.StringTable.GetString(601396))
               xlsBook.ActiveSheet.Cells(rowNumber, 14) = .Rows(i).Item(StringResources.StringTable.GetString(601446))
               xlsBook.ActiveSheet.Cells(rowNumber, 15) = .Rows(i).Item(StringResources.StringTable.GetString(601484))
               xlsBook.ActiveSheet.Cells(rowNumber, 16) = .Rows(i).Item(StringResources.StringTable.GetString(601532))
               xlsBook.ActiveSheet.Cells(rowNumber, 17) = .Rows(i).Item(StringResources.StringTable.GetString(601576))
               xlsBook.ActiveSheet.Cells(rowNumber, 18) = .Rows(i).Item(StringResources.StringTable.GetString(601610))
            End With
            ' Selecting the cell scrolls Excel to the newest row, and DoEvents lets the form
            ' handle messages, so a close of the form during export is seen on the next check.
            xlsBook.ActiveSheet.Cells(rowNumber, 1).Select()
            Application.DoEvents()
            ' If the form has been hidden, a looked-up note is written two rows below the last
            ' record and the method returns without the formatting stage.
            If Me.Visible = False Then
               xlsBook.ActiveSheet.Cells(rowNumber + 2, 1) = StringResources.StringTable.GetString(601694)
               AppUtilities.WarehouseHelpers.HideWaitingForm()
               Exit Sub
            End If
            ' After the loop, rowNumber is one past the last written row; for example, 5 records
            ' fill rows 4 to 8 and leave rowNumber at 9.
            rowNumber = rowNumber + 1
         Next
      Catch
         AppUtilities.WarehouseHelpers.HideWaitingForm()
         ' 424 and 91 are the Visual Basic "object required" and "object variable not set" errors,
         ' and -2147418111 is the COM call-rejected HRESULT. These end the export without
         ' formatting; 50290 and any other error fall through to the formatting stage.
         If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
            MessageBox.Show(StringResources.StringTable.GetString(601734), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
         ElseIf Err.Number = 50290 Then
            MessageBox.Show(StringResources.StringTable.GetString(601770), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Else
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(601858), MessageBoxIcon.Exclamation, False)
         End If
      End Try
      ' Formatting also runs after a row-writing error that did not exit above. The ranges then
      ' end at the last row completed before the failure, because rowNumber had not yet been
      ' advanced.
      Try
         ' Chinh do rong cho cot
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(601926)).ColumnWidth = 15
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(601980)).ColumnWidth = 12
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602034)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602088)).ColumnWidth = 20
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602142)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602196)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602250)).ColumnWidth = 20
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602304)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602358)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602412)).ColumnWidth = 30
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602466)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602520)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602574)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602628)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602682)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602736)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602790)).ColumnWidth = 10
         xlsBook.ActiveSheet.Columns(StringResources.StringTable.GetString(602844)).ColumnWidth = 15
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(602894)).Select()
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(602936)).Font.Size = 20
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(602988)).HorizontalAlignment = -4108
         'Dung vien de tao border
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603058) & CStr(rowNumber - 1)).Borders(7).LineStyle = 1
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603124) & CStr(rowNumber - 1)).Borders(8).LineStyle = 1
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603190) & CStr(rowNumber - 1)).Borders(9).LineStyle = 1
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603256) & CStr(rowNumber - 1)).Borders(10).LineStyle = 1
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603322) & CStr(rowNumber - 1)).Borders(11).LineStyle = 1
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603388) & CStr(rowNumber - 1)).Borders(12).LineStyle = 1
         ' -4160 is Excel's top alignment, so wrapped multi-line cells line up at their tops.
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603454) & CStr(rowNumber - 1)).VerticalAlignment = -4160
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603518) & CStr(rowNumber - 1)).WrapText = True
         ' -4108 is Excel's center alignment, applied here to several column ranges that run down
         ' to the last data row.
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603564) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603632) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603700) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603768) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603836) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603904) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(603972) & CStr(rowNumber - 1)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(604040)).HorizontalAlignment = -4108
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(604110)).Font.Bold = True
         ' ColorIndex picks a fill from the workbook's palette by index, so the shade follows that
         ' palette.
         xlsBook.ActiveSheet.Range(StringResources.StringTable.GetString(604162)).Interior.ColorIndex = 36
         xlsBook.ActiveSheet.Cells(1, 1).Select()
         ' The split comes after A1 is selected, and FreezePanes then keeps rows 1 to 3, the title
         ' and the headers, fixed while the data scrolls.
         xlsBook.ActiveWindow.SplitRow = 3
         xlsBook.ActiveWindow.FreezePanes = True
         ' Only this method's reference is dropped; the workbook is never closed, so it stays open
         ' in the visible Excel window for the user.
         xlsBook = Nothing
      Catch
         ' A formatting failure is only logged, and the data already written stays in the sheet.
         ' The waiting form is hidden after this block in both cases.
         Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(604254), MessageBoxIcon.Exclamation, False)
      End Try
      'Do con tro dang cho
      AppUtilities.WarehouseHelpers.HideWaitingForm()
   End Sub
End Class
End Namespace
