' Exports the vouchers selected in dgvVoucherList to a new, visible Excel workbook when
' btnExportToExcel is clicked. One handler runs three guarded stages. First it builds a query from
' the selected voucher numbers and fills a DataTable. Then it starts Excel and writes a title, a
' 15-column header on row 3 and one row per record from row 4. Finally it sets column widths,
' borders, alignment and frozen panes. A query or Excel start-up failure stops before any workbook
' exists, while most errors during writing still let the formatting stage run on the rows already
' written.
Imports AppInfo
Imports AppUtilities
Imports Diagnostics
Imports StringResources
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form


    Private Sub ExportSelectedVouchersToExcel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        Dim i As Long
        ' The worksheet row being written. After the loop it sits one past the last data row, so
        ' the formatting stage uses intRow - 1 as the bottom of its ranges.
        Dim intRow As Long
        '==============================================
        Dim tblData As New DataTable
        Dim xExcel As Microsoft.Office.Interop.Excel.Application
        Dim adap As OleDb.OleDbDataAdapter
        Dim sSQL, strVoucherNo As String
        Dim row As DataGridViewRow

        Try
            ' An empty grid exits silently, whereas rows present but none selected produce a
            ' warning below.
            If (dgvVoucherList.RowCount = 0) Then Exit Sub
            '==============================================

            strVoucherNo = ""
            ' Each selected row's voucher cell has its apostrophes doubled so a quote inside a
            ' value cannot end the SQL literal early. The value is wrapped between two fixed
            ' strings and appended, so a value A'1 enters the list as A''1.
            For Each row In Me.dgvVoucherList.SelectedRows
                strVoucherNo = strVoucherNo & StringTable.GetString(399568) & Replace(Convert.ToString(row.Cells(StringTable.GetString(399574)).Value), "'", "''") & StringTable.GetString(399612)
            Next
            ' An empty list here means rows exist but none is selected.
            If strVoucherNo.Length = 0 Then
                MessageBox.Show(StringTable.GetString(399620), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                ' Drops the final character of the accumulated list before it is placed into the
                ' query, so the piece appended after the last voucher loses its last character.
                strVoucherNo = StringHelper.TakeLeft(strVoucherNo, strVoucherNo.Length - 1)
            End If
            '==============================================

            sSQL = ""
            ' The query is fixed text around the voucher list; only the list varies with the
            ' selection.
            sSQL = StringTable.GetString(399656) & strVoucherNo & StringTable.GetString(400978)
            adap = New OleDb.OleDbDataAdapter(sSQL, AppConfig.GetConnection())
            ' Fill opens the connection itself if it is closed and closes it again afterwards.
            adap.Fill(tblData)

            ' No matching records means a warning and no Excel instance is started.
            If tblData.Rows.Count = 0 Then
                MessageBox.Show(StringTable.GetString(401132), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        Catch ex As Exception
            ' A query error is logged, the user is warned, and the method ends before Excel is
            ' opened.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringTable.GetString(401160), MessageBoxIcon.Exclamation, False)
            MessageBox.Show(ex.Message, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

        Try
            ' If the Excel object cannot be created, the user is warned and the method ends; the
            ' waiting form has not been shown yet, so nothing needs hiding.
            xExcel = New Microsoft.Office.Interop.Excel.ApplicationClass
        Catch : MessageBox.Show(StringTable.GetString(401220), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub : End Try
        '==============================================
        WarehouseHelpers.ShowWaitingForm(StringTable.GetString(401392))
        Try
            With xExcel
                .Workbooks.Add()
                ' The workbook is made visible before any writing, so the user sees rows fill in.
                ' The sheet name is cut to 31 characters, Excel's limit for sheet names, and the
                ' form's caption also becomes the title in A1.
                .Visible = True
                .ActiveSheet.Name = StringHelper.TakeLeft(Text, 31)
                .ActiveSheet.Cells(1, 1) = Text

                ' Common header
                .ActiveSheet.Cells(1, 1).Font.Bold = True

                '' Table header
                intRow = 3
                .ActiveSheet.Cells(intRow, 1) = StringTable.GetString(401494)
                .ActiveSheet.Cells(intRow, 2) = StringTable.GetString(401520)
                .ActiveSheet.Cells(intRow, 3) = StringTable.GetString(401546)
                .ActiveSheet.Cells(intRow, 4) = StringTable.GetString(401572)
                .ActiveSheet.Cells(intRow, 5) = StringTable.GetString(401598)
                .ActiveSheet.Cells(intRow, 6) = StringTable.GetString(401620)
                .ActiveSheet.Cells(intRow, 7) = StringTable.GetString(401642)
                .ActiveSheet.Cells(intRow, 8) = StringTable.GetString(401664)
                .ActiveSheet.Cells(intRow, 9) = StringTable.GetString(401686)
                .ActiveSheet.Cells(intRow, 10) = StringTable.GetString(401708)
                .ActiveSheet.Cells(intRow, 11) = StringTable.GetString(401734)
                .ActiveSheet.Cells(intRow, 12) = StringTable.GetString(401756)
                .ActiveSheet.Cells(intRow, 13) = StringTable.GetString(401778)
                .ActiveSheet.Cells(intRow, 14) = StringTable.GetString(401800)
                .ActiveSheet.Cells(intRow, 15) = StringTable.GetString(401822)
                ' Data starts on row 4, leaving row 2 blank between the title and the header.
                intRow = 4

                For i = 0 To tblData.Rows.Count - 1 Step +1
                    With tblData
                        xExcel.ActiveSheet.Cells(intRow, 1) = .Rows(i)(StringTable.GetString(401848))
                        xExcel.ActiveSheet.Cells(intRow, 2) = .Rows(i)(StringTable.GetString(401900))
                        xExcel.ActiveSheet.Cells(intRow, 3) = .Rows(i)(StringTable.GetString(401946))
                        xExcel.ActiveSheet.Cells(intRow, 4) = .Rows(i)(StringTable.GetString(401992))
                        xExcel.ActiveSheet.Cells(intRow, 5) = .Rows(i)(StringTable.GetString(402044))
                        xExcel.ActiveSheet.Cells(intRow, 6) = .Rows(i)(StringTable.GetString(402090))
                        xExcel.ActiveSheet.Cells(intRow, 7) = .Rows(i)(StringTable.GetString(402126))
                        xExcel.ActiveSheet.Cells(intRow, 8) = .Rows(i)(StringTable.GetString(402174))
                        ' Column 9 receives one of two fixed texts depending on whether the field
                        ' equals a fixed value. IIf evaluates both branches, which is harmless
                        ' here because both are constants.
                        xExcel.ActiveSheet.Cells(intRow, 9) = IIf(.Rows(i)(StringTable.GetString(402224)) = StringTable.GetString(402252), StringTable.GetString(402270), StringTable.GetString(402284))
                        ' Column 10 joins one field, a separator and the InventoryData full
                        ' description looked up from another field.
                        xExcel.ActiveSheet.Cells(intRow, 10) = .Rows(i)(StringTable.GetString(402312)) & StringTable.GetString(402342) & InventoryData.GetFullDescription(Convert.ToString(.Rows(i)(StringTable.GetString(402348))))
                        xExcel.ActiveSheet.Cells(intRow, 11) = .Rows(i)(StringTable.GetString(402392))
                        xExcel.ActiveSheet.Cells(intRow, 12) = .Rows(i)(StringTable.GetString(402432))
                        xExcel.ActiveSheet.Cells(intRow, 13) = .Rows(i)(StringTable.GetString(402486))
                        xExcel.ActiveSheet.Cells(intRow, 14) = .Rows(i)(StringTable.GetString(402536))
                        xExcel.ActiveSheet.Cells(intRow, 15) = .Rows(i)(StringTable.GetString(402570))
                    End With
                    ' Activating the newest row scrolls it into view. DoEvents keeps the form
                    ' responsive and lets a close take effect mid-export.
                    .ActiveSheet.Cells(intRow, 1).Activate()
                    Application.DoEvents()
                    ' Once the form is no longer visible, a marker is written two rows below the
                    ' current row, the waiting form is hidden and the method returns. This skips
                    ' all formatting and leaves Excel open with partial data.
                    If Me.Visible = False Then
                        .ActiveSheet.Cells(intRow + 2, 1) = StringTable.GetString(402654)
                        WarehouseHelpers.HideWaitingForm()
                        Return
                    End If
                    intRow = intRow + 1
                Next i
            End With

        Catch
            WarehouseHelpers.HideWaitingForm()
            ' These error numbers show a message and leave without formatting, with the waiting
            ' form already hidden. Error 50290 gets its own message and any other error is logged.
            ' In both of those cases execution continues into the formatting stage with whatever
            ' rows were written.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(StringTable.GetString(402694), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
            Else
                If Err.Number = 50290 Then
                    MessageBox.Show(StringTable.GetString(402730), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringTable.GetString(402818), MessageBoxIcon.Exclamation, False)
                End If
            End If
        End Try
        '==============================================

        Try

            ' With 5 records, rows 4 to 8 are written and the loop leaves intRow at 9, so every
            ' data range below ends at row 8. After an interrupted loop, intRow - 1 is the last
            ' fully written row.
            With xExcel
                '====================================================
                ' Column widths
                .ActiveSheet.Columns(StringTable.GetString(402886)).ColumnWidth = 15
                .ActiveSheet.Columns(StringTable.GetString(402940)).ColumnWidth = 12
                .ActiveSheet.Columns(StringTable.GetString(402994)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403048)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403102)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403156)).ColumnWidth = 20
                .ActiveSheet.Columns(StringTable.GetString(403210)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403264)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403318)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403372)).ColumnWidth = 30
                .ActiveSheet.Columns(StringTable.GetString(403426)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403480)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403534)).ColumnWidth = 10
                .ActiveSheet.Columns(StringTable.GetString(403588)).ColumnWidth = 15


                '====================================================
                ' Alignment
                'Alignment                     Value
                'xlHAlignCenter                -4108
                'xlHAlignCenterAcrossSelection 7
                'xlHAlignDistributed           -4117
                'xlHAlignFill                  5
                'xlHAlignGeneral               1
                'xlHAlignJustify               -4130
                'xlHAlignLeft                  -4131
                'xlHAlignRight                 -4152
                'xlVAlignBottom                -4107
                'xlVAlignCenter                -4108
                'xlVAlignDistributed           -4117
                'xlVAlignJustify               -4130
                'xlVAlignTop                   -4160

                .ActiveSheet.Range(StringTable.GetString(403692)).Merge()
                ' The merged title range is enlarged to size 20 and centred (-4108 per the table
                ' above).
                .ActiveSheet.Range(StringTable.GetString(403734)).Font.Size = 20
                .ActiveSheet.Range(StringTable.GetString(403786)).HorizontalAlignment = -4108

                '========================================================================
                ' Data
                .ActiveSheet.Range(StringTable.GetString(403856) & intRow - 1).Borders(7).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(403922) & intRow - 1).Borders(8).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(403988) & intRow - 1).Borders(9).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(404054) & intRow - 1).Borders(10).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(404120) & intRow - 1).Borders(11).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(404186) & intRow - 1).Borders(12).LineStyle = 1
                .ActiveSheet.Range(StringTable.GetString(404252) & intRow - 1).VerticalAlignment = -4160
                .ActiveSheet.Range(StringTable.GetString(404316) & intRow - 1).WrapText = True

                ' Eight data ranges are centred horizontally, each ending at the same last data
                ' row.
                .ActiveSheet.Range(StringTable.GetString(404362) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404430) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404498) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404566) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404634) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404702) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404770) & intRow - 1).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404838) & intRow - 1).HorizontalAlignment = -4108

                'Header
                .ActiveSheet.Range(StringTable.GetString(404906)).HorizontalAlignment = -4108
                .ActiveSheet.Range(StringTable.GetString(404976)).Font.Bold = True
                .ActiveSheet.Range(StringTable.GetString(405028)).Interior.ColorIndex = 36

                .ActiveSheet.Cells(1, 1).Activate()
                ' Selecting A1 first, then splitting at row 3 with FreezePanes, keeps the title,
                ' blank row and header pinned while the data scrolls.
                .ActiveWindow.SplitRow = 3
                .ActiveWindow.FreezePanes = True
                ' Only the form's reference is released. The workbook stays open and visible for
                ' the user, and nothing is saved.
                xExcel = Nothing
            End With
        Catch
            ' Formatting errors are logged without a message to the user.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringTable.GetString(405120), MessageBoxIcon.Exclamation, False)
        End Try

        ' Runs on every path that reaches the end, including after the write-stage Catch has
        ' already hidden the waiting form.
        WarehouseHelpers.HideWaitingForm()


    End Sub


End Class
End Namespace
