' Previews printed vouchers through FastReport, using report layouts kept as text in the
' PrintFormat table. ShowVoucher is the entry point: it stores the format name and the
' comma-terminated voucher ID list, loads the saved Copies and RecordsInOnePage settings into the
' combos, then calls BuildPrintRows to refill the ReportPrintView staging table and
' PreviewPrintFormat to render it. PreviewPrintFormat writes the stored layout to an .frx file
' under the startup folder and binds it to the ReportPrintView rows. The toolbar buttons replace
' the stored layout (from the designer, the default column or an imported file) and then
' re-render. The two combo boxes rebuild the staging rows and save their new value.
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Environment2
Imports FileAndText
Imports OleDbUtilities
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmFRVoucher_preview
    ''' <summary>
    ''' Name of the PrintFormat row, also used as the base name of the .frx file under
    ''' StartupPath\English\Report; only ShowVoucher sets it, so every other member expects
    ''' ShowVoucher to have run first.
    ''' </summary>
    Dim strPrintFormat As String
    ''' <summary>
    ''' Voucher IDs, each ending in "," (for example "A1,B2,"). Text after the last "," is never
    ''' read.
    ''' </summary>
    Dim strID As String
    ''' <summary>
    ''' Becomes True only after ShowVoucher has built rows and previewed once. The combo handlers
    ''' exit while it is False, so if assigning their Text in ShowVoucher raises
    ''' SelectedIndexChanged, no rebuild starts before strID and both settings are in place.
    ''' </summary>
    Dim blnCanRun As Boolean = False

    Private Sub frmFRVoucher_preview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The position is stored only in the Normal state, so a minimized or maximized form does
        ' not overwrite the saved bounds.
        If WindowState = FormWindowState.Normal Then WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmFRVoucher_preview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' Each toolbar image is loaded from disk. The first missing or unreadable file ends
            ' the Try, which leaves that button and the ones after it without an image, and the
            ' form still opens.
            btnExportToDataFile.Image = Image.FromFile(Application.StartupPath & "\English\Image\Toolbar\ExportToDataFile.bmp")
            btnImportFromDataFile.Image = Image.FromFile(Application.StartupPath & "\English\Image\Toolbar\ImportFromDataFile.bmp")
            btnDesignPrintFormat.Image = Image.FromFile(Application.StartupPath & "\English\Image\Toolbar\DesignFormat.bmp")
            btnRestoreDefaultFormat.Image = Image.FromFile(Application.StartupPath & "\English\Image\Toolbar\RestoreDefaultFormat.bmp")
            btnHelp.Image = Image.FromFile(Application.StartupPath & "\English\Image\Toolbar\Help.bmp")
        Catch
        End Try
        Try
            ' Loads a FastReport locale file; any error is ignored and loading continues.
            FastReport.Utils.Res.LoadLocale(Application.StartupPath & "\Khmer.frl")
        Catch
        End Try
    End Sub

    Private Sub btnDesignPrintFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDesignPrintFormat.Click
        ' The designer gets the format name. After it closes, the layout in the .frx file at this
        ' path is taken as the new format.
        Dim frm As New frmFRVoucher_design(strPrintFormat)
        frm.ShowDialog()
        frm.Dispose()
        '======save new format for future use=======
        Dim strReportFile As String
        Dim strReportPath As String = Application.StartupPath & "\English\Report\" & strPrintFormat & ".frx"
        If Not FileHelper.FileExists(strReportPath) Then
            MessageBox.Show("មិនអាចរក្សាទុកទម្រង់បាន។ សូមទាក់ទងអ្នកសរសេរកម្មវិធី", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The file must be stored before PreviewPrintFormat runs, because that method deletes this
        ' file and rewrites it from PrintFormatFileString; in the other order the designer's edits
        ' would be overwritten.
        strReportFile = My.Computer.FileSystem.ReadAllText(strReportPath)
        Dim strSQL As String = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
        Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
        ' The command builder generates the UPDATE that adoCom.Update uses for the modified row.
        Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adoCom)
        Dim dt As DataTable = New DataTable
        adoCom.Fill(dt)
        ' Saved only when exactly one row matches the name. Zero or duplicate rows leave the
        ' database unchanged, and the preview below still runs.
        If dt.Rows.Count = 1 Then
            dt.Rows(0)("PrintFormatFileString") = strReportFile
            adoCom.Update(dt)
        End If
        Call PreviewPrintFormat()
    End Sub

    Private Sub btnRestoreDefaultFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreDefaultFormat.Click
        ' Answering No exits before anything changes.
        If MessageBox.Show("តើអ្នកពិតជាចាស់ទម្រង់បោះពុម្ពនេះ " & strPrintFormat & " ចងពន្លាក់ពីនេះទេ?", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
            WarehouseHelpers.ShowWaitingForm("រៀបចំចាប់ផ្ដើមពន្លាក់")
            Dim strSQL As String
            strSQL = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
            Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
            Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adoCom)
            Dim dt As DataTable = New DataTable
            adoCom.Fill(dt)
            If dt.Rows.Count = 1 Then
                ' Copies the default layout column over the working one; the next preview writes
                ' it to the .frx file.
                dt.Rows(0)("PrintFormatFileString") = dt.Rows(0)("PrintFormatFileDefault")
                adoCom.Update(dt)
            End If
            Dim lngCount As Long
            ' Pumps the message loop 1000 times before the waiting form is hidden, giving it a
            ' chance to paint.
            For lngCount = 1 To 1000
                Application.DoEvents()
            Next

            WarehouseHelpers.HideWaitingForm()
        Catch ex As Exception
            ' The waiting form is hidden on both the success and the error path. Errors are
            ' logged, not shown.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnRestoreDefaultFormat.Click", MessageBoxIcon.Exclamation, False)
            WarehouseHelpers.HideWaitingForm()
        End Try
        ' Runs even when the restore failed, re-rendering whatever layout is stored.
        Call PreviewPrintFormat()

    End Sub

    Private Sub cbRecordsInOnePage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRecordsInOnePage.SelectedIndexChanged
        If blnCanRun = False Then Exit Sub
        ' Rows are rebuilt with the new value before the preview. If the rebuild fails, neither
        ' the preview nor the saved setting changes.
        If BuildPrintRows() = False Then Exit Sub
        Call PreviewPrintFormat()
        Try
            Dim strSQL As String
            strSQL = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
            Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
            Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adoCom)
            Dim dt As DataTable = New DataTable
            adoCom.Fill(dt)
            If dt.Rows.Count = 1 Then
                ' The new value is saved only after a successful rebuild; any database error here
                ' is swallowed.
                dt.Rows(0)("RecordsInOnePage") = cbRecordsInOnePage.Text
                adoCom.Update(dt)
            End If
        Catch
        End Try
    End Sub

    Private Sub cbCopies_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCopies.SelectedIndexChanged
        If blnCanRun = False Then Exit Sub
        ' Same order as the rows-per-page handler: rebuild, preview, then save Copies to the
        ' PrintFormat row.
        If BuildPrintRows() = False Then Exit Sub
        Call PreviewPrintFormat()
        Try
            Dim strSQL As String
            strSQL = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
            Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
            Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adoCom)
            Dim dt As DataTable = New DataTable
            adoCom.Fill(dt)
            If dt.Rows.Count = 1 Then
                dt.Rows(0)("Copies") = cbCopies.Text
                adoCom.Update(dt)
            End If
        Catch
        End Try
    End Sub

    Private Sub btnExportToDataFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToDataFile.Click
        Dim strInitialPath As String

        strInitialPath = Application.StartupPath & "\English\Report\" & strPrintFormat & ".frx"
        ' Only warns when the working file is missing. The dialog still opens, and the CopyFile
        ' below then fails into the Catch, where it is logged.
        If Not FileHelper.FileExists(strInitialPath) Then
            MessageBox.Show("File របាគណនេះមិនមានទេ!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Dim saveFileDialog As New SaveFileDialog
        Dim fileName As String

        fileName = ""
        Try
            saveFileDialog.InitialDirectory = PathHelper.GetDirectory(True)
            saveFileDialog.Filter = "FastReport File (*.frx)|*.frx"
            saveFileDialog.FileName = "Expr"
            ' OverwritePrompt is off because an existing target is refused below instead of
            ' replaced.
            saveFileDialog.OverwritePrompt = False
            saveFileDialog.Title = "យក ទម្រង់បោះពុម្ព សំរាបប្រាស់ធនាគារល្អ"
            If (saveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                Dim strReportPath As String = saveFileDialog.FileName
                ' A name without the extension gets one, so "report" becomes "report.frx". The
                ' comparison is case-sensitive.
                If StringHelper.TakeRight(strReportPath, 4) = ".frx" Then
                    fileName = strReportPath
                Else
                    fileName = strReportPath & ".frx"
                End If
                If FileHelper.FileExists(fileName) Then
                    MessageBox.Show(fileName & " ជាឯកសាររបាយការណ៍ដែលមានស្ថាប់រួចហើយ", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    ' Copies the .frx most recently written to the report folder by
                    ' PreviewPrintFormat.
                    My.Computer.FileSystem.CopyFile(strInitialPath, fileName)
                End If
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnExportToDataFile.Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub btnImportFromDataFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportFromDataFile.Click
        Dim strReportFile As String
        Dim strReportPath As String = ""
        Dim openFileDialog As New OpenFileDialog
        Try
            openFileDialog.InitialDirectory = PathHelper.GetDirectory(False)
            openFileDialog.Filter = "FastReport File (*.frx)|*.frx"
            ' Cancel exits with nothing changed.
            If (openFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                strReportPath = openFileDialog.FileName
            Else
                Exit Sub
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnImportFromDataFile.Click", MessageBoxIcon.Error, False)
            Exit Sub
        End Try
        If FileHelper.FileExists(strReportPath) = False Then
            MessageBox.Show("ទម្រង់បោះពុម្ពមិនស្ថិតនៅលើ កុំព្យូទ័របថ្នាំងនេះ", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' The whole file's text becomes the stored layout, and the preview below renders it from
        ' there.
        strReportFile = My.Computer.FileSystem.ReadAllText(strReportPath)

        '======save new format for future use=======
        Dim strSQL As String = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
        Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
        Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adoCom)
        Dim dt As DataTable = New DataTable
        adoCom.Fill(dt)
        If dt.Rows.Count = 1 Then
            dt.Rows(0)("PrintFormatFileString") = strReportFile
            adoCom.Update(dt)
        End If
        Call PreviewPrintFormat()
    End Sub

    ''' <summary>
    ''' strVoucherID must hold IDs that each end in ",". If no PrintFormat row has strReportName,
    ''' the form is closed and no rows are built.
    ''' </summary>
    Public Sub ShowVoucher(ByVal strReportName As String, ByVal strVoucherID As String)
        '========voucher printing work -- general
        strPrintFormat = strReportName
        strID = strVoucherID
        '----check if the print format exists
        Dim strSQL As String = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
        Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
        Dim dt As DataTable = New DataTable
        adoCom.Fill(dt)
        If dt.Rows.Count = 0 Then
            MessageBox.Show("រកមិនឃើញទម្រង់បោះពុម្ពមួយនេះទេ!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        Else
            ' The saved settings go into the combos first, because BuildPrintRows reads rows per
            ' page and copies from their Text.
            cbCopies.Text = dt.Rows(0)("Copies").ToString
            cbRecordsInOnePage.Text = dt.Rows(0)("RecordsInOnePage").ToString
        End If

        '----obtain id to preview
        If BuildPrintRows() = False Then Exit Sub
        '----show print format
        Call PreviewPrintFormat()
        ' Left False when BuildPrintRows fails, so the toolbar combos stay inert.
        blnCanRun = True
    End Sub

    ''' <summary>
    ''' Renders the staging rows with the stored layout. The layout text is written to the .frx
    ''' file, FastReport loads it from there, and the data comes from ReportPrintView. Called after
    ''' every change to the layout, copies or rows per page.
    ''' </summary>
    Private Sub PreviewPrintFormat()
        '======voucher printing work -- specific for report format
        '----check if the report format exists
        Dim strSQL As String = "SELECT * FROM PrintFormat WHERE PrintFormatName=?"
        Dim adoCom As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        adoCom.SelectCommand.Parameters.AddWithValue("@PrintFormatName", strPrintFormat)
        Dim dtPrintFormat As DataTable = New DataTable
        adoCom.Fill(dtPrintFormat)

        If dtPrintFormat.Rows.Count = 0 Then
            MessageBox.Show("រកមិនឃើញទម្រង់ការបោះពុម្ព នេះ", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        '========print file below===========
        Me.Text = dtPrintFormat.Rows(0)("PrintFormatCaption") & " - " & strID.Replace(ControlChars.Lf, "")
        ' This fixed path is shared with the design and export handlers, so the file holds the
        ' last layout previewed.
        Dim strPath As String = Application.StartupPath & "\English\Report\" & strPrintFormat & ".frx"
        If FileHelper.FileExists(strPath) Then
            Try
                ' The old file is removed first. A failed delete is only logged, and the write
                ' below still tries to replace the file.
                Kill(strPath)
            Catch
                ActivityLogger.WriteLogEntry(Err.Number, "ការលុបនេះ មាន បញ្ហាបន្តិចហើយ.ចូរផ្ញើអ៊ីម៉ែលនេះ( " & Err.Description, Me.Name & ".ShowVoucher", System.Windows.Forms.MessageBoxIcon.Error, False)
            End Try
        End If
        Dim strReportFile As String
        strReportFile = Convert.ToString(dtPrintFormat.Rows(0)("PrintFormatFileString"))

        Try
            ' The False argument overwrites rather than appends, so no earlier content remains.
            My.Computer.FileSystem.WriteAllText(strPath, strReportFile, False)
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, "ការសរសេរអក្សរនេះ មានបញ្ហាបន្តិចហើយ." & Err.Description, Me.Name & ".ShowVoucher", MessageBoxIcon.Error, False)
        End Try

        Try
            '------setup datasource
            Dim strSelectCommand As String
            ' The whole staging table is read, with no filter; it must contain only the rows
            ' BuildPrintRows just built.
            strSelectCommand = "SELECT * FROM ReportPrintView"
            Dim adoComm As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSelectCommand, AppConfig.GetConnection())
            Dim dt As DataTable = New DataTable
            adoComm.Fill(dt)

            Dim report As New FastReport.Report
            report.Load(strPath)
            ' The first connection defined in the layout is pointed at the application's database,
            ' so queries the layout holds itself read the same data.
            report.Dictionary.Connections(0).ConnectionString = AppConfig.ConnectionString
            ' The staging rows are registered under the name "dt", which is the name the layout
            ' must use to reach them.
            report.RegisterData(dt, "dt")
            report.Preview = PreviewControl1
            report.Show()
        Catch ex As Exception
            ' Err.Number 91 is Visual Basic's code for a null reference. That case exits without
            ' logging; every other error is logged.
            If Err.Number = 91 Then Exit Sub
            ActivityLogger.WriteLogEntry(Err.Number, "ការបោះពុម្ព បាត់បង់ មួយចំនួនហើយ. ចូរប្រាប់កូនខ្ញុំ ឬ ប្អូនខ្ញុំ ភាប់ផ្ញើអ៊ីម៉ែលនេះ(" & Err.Description, Me.Name & ".ShowVoucher", System.Windows.Forms.MessageBoxIcon.Error, False)

        End Try
    End Sub

    ''' <summary>
    ''' Empties ReportPrintView and refills it with one block of rows per voucher ID in strID,
    ''' padded to whole pages and repeated once per copy. Any error is logged and False is returned,
    ''' and every caller then skips the preview.
    ''' </summary>
    Private Function BuildPrintRows() As Boolean
        Dim strCurrentVoucherId As String = strID
        Dim gc_adoConnectionCheck As OleDb.OleDbConnection
        gc_adoConnectionCheck = New OleDb.OleDbConnection
        ' Two connections: one for the staging table and its adapter, one for reading
        ' VoucherPrintView.
        gc_adoConnectionCheck = AppConfig.GetConnection()

        Dim gc_adoConnectionAutoNumberCheck As OleDb.OleDbConnection
        gc_adoConnectionAutoNumberCheck = New OleDb.OleDbConnection
        gc_adoConnectionAutoNumberCheck = AppConfig.GetConnection()

        Try
            Dim strSQL As String

            strSQL = "DELETE FROM ReportPrintView"
            ' Removes rows left by earlier calls before the new ones are inserted.
            OleDbHelper.TryExecuteCommand(strSQL, gc_adoConnectionCheck)

            strSQL = "SELECT * FROM ReportPrintView"
            Dim adocomm As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, gc_adoConnectionCheck)
            Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adocomm)

            Dim dt As DataTable = New DataTable
            ' The Fill is used only to give dt the staging table's columns.
            adocomm.Fill(dt)

            ' Clear drops any fetched rows without marking them deleted, so the Update below only
            ' inserts the new rows.
            dt.Clear()

            Dim lngEndPosition As Long
            Dim strPK As String
            While strCurrentVoucherId.Length >= 1
                ' InStr is 1-based. For "A1,B2," it returns 3, so the ID is the first 2
                ' characters, "A1".
                lngEndPosition = InStr(strCurrentVoucherId, ",", CompareMethod.Binary)
                If lngEndPosition <= 0 Then Exit While
                strPK = StringHelper.TakeLeft(strCurrentVoucherId, CInt(lngEndPosition - 1))
                ' An empty segment (",,") is skipped, but the loop still advances past it.
                If strPK.Length > 0 Then

                    Dim dt_DataConnection, dt_CheckAutoNumber As DataTable
                    dt_DataConnection = New DataTable
                    dt_CheckAutoNumber = New DataTable
                    Dim strSubSQL As String
                    ' intDenominator is this voucher's page count, intNumerator the page of the
                    ' current row, and intDudDynamicCount a 1-based counter over real and padding
                    ' rows.
                    Dim intDenominator As Integer = 1
                    Dim intNumerator As Integer = 1
                    Dim intDudDynamicCount As Integer = 0
                    ' Running totals of the four currency detail amounts, summed over this
                    ' voucher's real rows only.
                    Dim dblTotalUSD_Temp As Double = 0D
                    Dim dblTotalKHR_Temp As Double = 0D
                    Dim dblTotalTHB_Temp As Double = 0D
                    Dim dblTotalVND_Temp As Double = 0D

                    strSubSQL = "SELECT * FROM VoucherPrintView WHERE fld_Voucher_ID = ?"
                    Dim adocomm_DataConnection As New OleDb.OleDbDataAdapter(strSubSQL, gc_adoConnectionAutoNumberCheck)
                    adocomm_DataConnection.SelectCommand.Parameters.AddWithValue("@fld_Voucher_ID", strPK)
                    adocomm_DataConnection.Fill(dt_DataConnection)
                    ' For a voucher whose first row has fld_Code "VCH", rows whose
                    ' fld_Ref_Voucher_ID equals that voucher's own ID are dropped before paging.
                    If dt_DataConnection.Rows.Count > 0 AndAlso ConversionUtilities.ToStringOrEmpty(dt_DataConnection.Rows(0)("fld_Code")) = "VCH" Then
                        Dim strParentID As String = CStr(dt_DataConnection.Rows(0)("fld_Voucher_ID"))
                        For Each drDelete As DataRow In dt_DataConnection.Rows
                            If ConversionUtilities.ToStringOrEmpty(drDelete("fld_Ref_Voucher_ID")) = strParentID Then
                                drDelete.Delete()
                            End If
                        Next
                    End If
                    ' AcceptChanges removes the rows marked for deletion, so Rows.Count below
                    ' counts only the kept rows.
                    dt_DataConnection.AcceptChanges()
                    ' The page count is the row count divided by rows per page, rounded up: 10
                    ' rows at 5 per page give 2, and 7 rows give 7 \ 5 + 1 = 2. With no rows it is
                    ' 0, and nothing is added for this ID. A zero or non-numeric rows-per-page
                    ' value throws, and the whole build returns False.
                    If dt_DataConnection.Rows.Count Mod CInt(cbRecordsInOnePage.Text) = 0 Then
                        intDenominator = CInt(dt_DataConnection.Rows.Count / CInt(cbRecordsInOnePage.Text))
                    Else
                        intDenominator = dt_DataConnection.Rows.Count \ CInt(cbRecordsInOnePage.Text) + 1
                    End If
                    ' Clone copies dt's columns but no rows; this table holds one voucher's rows
                    ' before they are merged.
                    dt_CheckAutoNumber = dt.Clone
                    Dim intRowCount As Integer
                    ' Runs for whole pages. With 7 rows at 5 per page it runs 10 times, and rows 8
                    ' to 10 are padding that fills the last page.
                    For intRowCount = 1 To intDenominator * CInt(cbRecordsInOnePage.Text)
                        intDudDynamicCount += 1
                        ' Page of the current row: rows 1 to 5 give page 1, and rows 6 to 10 give
                        ' page 2.
                        intNumerator = ((intRowCount - 1) \ CInt(cbRecordsInOnePage.Text)) + 1
                        ' A real row copies its header fields from the matching VoucherPrintView
                        ' row.
                        If intRowCount <= dt_DataConnection.Rows.Count Then
                            Dim dr As DataRow = dt_CheckAutoNumber.NewRow
                            dr("fld_Code") = AppConfig.BranchCode
                            dr("fld_Voucher_ID") = dt_DataConnection.Rows(intRowCount - 1)("fld_Voucher_ID")
                            dr("fld_Printed") = dt_DataConnection.Rows(intRowCount - 1)("fld_Printed")
                            dr("fld_Checked") = dt_DataConnection.Rows(intRowCount - 1)("fld_Checked")
                            dr("fld_Approved") = dt_DataConnection.Rows(intRowCount - 1)("fld_Approved")
                            dr("fld_Contact_Name") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Name")
                            dr("fld_Nationality_Code") = dt_DataConnection.Rows(intRowCount - 1)("fld_Nationality_Code")
                            dr("fld_Vat_RegNo") = dt_DataConnection.Rows(intRowCount - 1)("fld_Vat_RegNo")
                            dr("fld_ContactCustomerGroup_Code") = dt_DataConnection.Rows(intRowCount - 1)("fld_ContactCustomerGroup_Code")
                            dr("fld_Contact_Address") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Address")
                            dr("fld_Contact_Suite_Unit") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Suite_Unit")
                            dr("fld_ContactTitle_Code") = dt_DataConnection.Rows(intRowCount - 1)("fld_ContactTitle_Code")
                            dr("fld_Contact_TelProper") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_TelProper")
                            dr("fld_ContactGender_Code") = dt_DataConnection.Rows(intRowCount - 1)("fld_ContactGender_Code")
                            dr("fld_Contact_Photo") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Photo")
                            dr("fld_Contact_Telephone") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Telephone")
                            dr("fld_Date") = dr("fld_Date") & " " & InventoryData.GetDescription(ConversionUtilities.ToStringOrEmpty(dr("fld_InvoiceTime")))
                            dr("fld_Contact_Fax") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Fax")
                            dr("fld_Price_IncludeVAT") = InventoryData.GetLabel(ConversionUtilities.ToStringOrEmpty(dr("fld_Price_IncludeVAT")))
                            dr("fld_Contact_Email") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Email")
                            dr("fld_Dispatched_To") = dt_DataConnection.Rows(intRowCount - 1)("fld_Dispatched_To")
                            dr("fld_Dispatched_By") = dt_DataConnection.Rows(intRowCount - 1)("fld_Dispatched_By")
                            dr("fld_Contact_TRN") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_TRN")
                            dr("fld_Contact_Web") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Web")
                            dr("fld_Contact_Remark") = dt_DataConnection.Rows(intRowCount - 1)("fld_Contact_Remark")
                            dr("fld_Location_Name") = dt_DataConnection.Rows(intRowCount - 1)("fld_Location_Name")
                            dr("fld_Vat_Series") = dt_DataConnection.Rows(intRowCount - 1)("fld_Vat_Series")
                            dr("fld_CurrencySymbolLeft") = dt_DataConnection.Rows(intRowCount - 1)("fld_CurrencySymbolLeft")
                            dr("fld_CurrencySymbolRight") = dt_DataConnection.Rows(intRowCount - 1)("fld_CurrencySymbolRight")
                            ' fld_Counter numbers every row, padding included, and
                            ' fld_DisplayPageNumber reads like "2/2".
                            dr("fld_Counter") = intDudDynamicCount
                            dr("fld_DisplayPageNumber") = CStr(intNumerator) & "/" & CStr(intDenominator)

                            ' Only real rows add to the totals.
                            dblTotalUSD_Temp += ConversionUtilities.ToDoubleOrZero(dt_DataConnection.Rows(intRowCount - 1)("fld_DetailAmountUSD"))
                            dblTotalKHR_Temp += ConversionUtilities.ToDoubleOrZero(dt_DataConnection.Rows(intRowCount - 1)("fld_DetailAmountKHR"))
                            dblTotalTHB_Temp += ConversionUtilities.ToDoubleOrZero(dt_DataConnection.Rows(intRowCount - 1)("fld_DetailAmountTHB"))
                            dblTotalVND_Temp += ConversionUtilities.ToDoubleOrZero(dt_DataConnection.Rows(intRowCount - 1)("fld_DetailAmountVND"))

                            dt_CheckAutoNumber.Rows.Add(dr)
                        Else
                            ' Padding row. Its header fields come from the voucher's last real
                            ' row. Padding always falls on the last page, so the copies loop below
                            ' gives it the totals.
                            Dim dr As DataRow = dt_CheckAutoNumber.NewRow
                            dr("fld_Code") = AppConfig.BranchCode
                            dr("fld_Voucher_ID") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Voucher_ID")
                            dr("fld_Printed") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Printed")
                            dr("fld_Checked") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Checked")
                            dr("fld_Approved") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Approved")
                            dr("fld_Contact_Name") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Contact_Name")
                            dr("fld_Nationality_Code") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Nationality_Code")
                            dr("fld_Vat_RegNo") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Vat_RegNo")
                            dr("fld_ContactCustomerGroup_Code") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_ContactCustomerGroup_Code")
                            dr("fld_Contact_Address") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Contact_Address")
                            dr("fld_Contact_Suite_Unit") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Contact_Suite_Unit")
                            dr("fld_ContactTitle_Code") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_ContactTitle_Code")
                            dr("fld_Contact_TelProper") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_Contact_TelProper")
                            dr("fld_ContactGender_Code") = dt_DataConnection.Rows(dt_DataConnection.Rows.Count - 1)("fld_ContactGender_Code")
                            dr("fld_Counter") = intDudDynamicCount
                            dr("fld_DisplayPageNumber") = CStr(intNumerator) & "/" & CStr(intDenominator)
                            dt_CheckAutoNumber.Rows.Add(dr)
                        End If
                    Next
                    Dim intCopies As Int16
                    ' Every row is stamped with the copy number, and the rows are then merged into
                    ' dt, so with Copies 2 Merge is called twice. A Copies value below 1 adds
                    ' nothing for this voucher.
                    For intCopies = 1 To CShort(cbCopies.Text)
                        For Each DrowVoucher As DataRow In dt_CheckAutoNumber.Rows
                            DrowVoucher("fld_Copies") = intCopies
                            DrowVoucher("fld_report_name") = DrowVoucher("fld_report_name") & " " & DrowVoucher("fld_Date") & " " & intCopies
                            ' Only rows on the last page, such as every row marked "2/2", receive
                            ' the four voucher totals in their detail amount columns.
                            If DrowVoucher("fld_DisplayPageNumber") = CStr(intDenominator) & "/" & CStr(intDenominator) Then
                                DrowVoucher("fld_DetailAmountUSD") = dblTotalUSD_Temp
                                DrowVoucher("fld_DetailAmountKHR") = dblTotalKHR_Temp
                                DrowVoucher("fld_DetailAmountTHB") = dblTotalTHB_Temp
                                DrowVoucher("fld_DetailAmountVND") = dblTotalVND_Temp
                            End If
                        Next
                        dt.Merge(dt_CheckAutoNumber)
                    Next
                End If
                ' Drops the ID and its ",", so "A1,B2," becomes "B2,".
                strCurrentVoucherId = StringHelper.TakeRight(strCurrentVoucherId, CInt(strCurrentVoucherId.Length - lngEndPosition))
            End While

            ' A single Update inserts the rows for every ID and copy, through the command builder
            ' made on the staging adapter.
            adocomm.Update(dt)
            Return True
        Catch ex As Exception
            ' Any failure in parsing, paging or saving ends here, and no rows from this call are
            ' inserted.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".ShowVoucher", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the application's help home page.
        WarehouseHelpers.OpenWebPage("Home.html")
    End Sub
End Class
End Namespace
