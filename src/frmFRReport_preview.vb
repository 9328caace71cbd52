' Shows a FastReport preview for one named report, whose layout (MetaData) and data query
' (QueryMySQL) are stored in a row of tblCRPFormatManagement. A caller first calls the public
' ShowReport with a report name. That stores the name in strQueryName, and every toolbar action
' uses it afterwards as the row key and in file names. The design, import and restore buttons
' overwrite the row's MetaData and then call the private ShowReport to rebuild the preview. That
' routine writes MetaData to a temporary .frx file, loads it into a new Report and registers the
' query result. It then swaps the new report into the preview control and disposes the previous
' one.
Option Explicit On

Imports FastReport
Imports System.IO
Imports System.Data.OleDb
Imports AppUtilities
Imports Diagnostics
Imports FileAndText
Imports Text

Namespace EasyWareHouseManagement
Public Class frmFRReport_preview

#Region "Variables Declaration"

    ''' <summary>
    ''' Key for every tblCRPFormatManagement lookup and part of the format and temporary file paths;
    ''' set only by the public ShowReport, and passed to queries as an empty string while still
    ''' Nothing.
    ''' </summary>
    Private strQueryName As String

    ''' <summary>
    ''' Report currently shown in the preview control.
    ''' </summary>
    Private objPreviewReport As FastReport.Report

#End Region

#Region "Screen Close & Load Event"

    ''' <summary>
    ''' Saves bounds only in the Normal state, so closing while minimized or maximized keeps the
    ''' last stored normal position.
    ''' </summary>
    Private Sub frmFRReport_preview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (WindowState = FormWindowState.Normal) Then WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmFRReport_preview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' The empty Catch stops at the first bitmap that fails to load, leaving that button and
        ' any later ones without icons, but the form still opens.
        Try
            btnExportToDataFile.Image = Image.FromFile(Application.StartupPath & "\Resource\dbexport_16.bmp")
            btnImportFromDataFile.Image = Image.FromFile(Application.StartupPath & "\Resource\dbimport_16.bmp")
            btnDesignPrintFormat.Image = Image.FromFile(Application.StartupPath & "\Resource\design_report_16.bmp")
            btnRestoreDefaultFormat.Image = Image.FromFile(Application.StartupPath & "\Resource\undo.bmp")
            btnHelp.Image = Image.FromFile(Application.StartupPath & "\Resource\help.bmp")
        Catch : End Try

    End Sub

#End Region

#Region "Screen ToolBar Event"

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Design a Print Format
    'Function Calls
    'Called From       : ToolBar Item
    '------------------------------------------------------------
    Private Sub btnDesignPrintFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesignPrintFormat.Click
        ' Constructing the command builder attaches generated update commands to the adapter,
        ' which objDBA.Update needs; the variable itself is not read again.
        Dim objDB As OleDb.OleDbCommandBuilder
        Dim objDBA As OleDb.OleDbDataAdapter
        Dim objDT As DataTable

        '----------------------------------------
        '------Open dialog to design a format...
        Dim dlg As frmFRReport_design
        Dim MyFormat As String

        ' The dialog is modal, so the format file below is read only after the designer has closed
        ' and whatever it saved is on disk.
        dlg = New frmFRReport_design(strQueryName)
        dlg.ShowDialog()
        dlg.Dispose()

        Dim strFormatFile As String
        ' For strQueryName "Stock" this is StartupPath\Resource\ReportFormat\Stock.txt, the same
        ' file the export button copies.
        strFormatFile = Application.StartupPath & "\Resource\ReportFormat\" & strQueryName & ".txt"

        If FileHelper.FileExists(strFormatFile) = False Then
            MessageBox.Show("Format is not available for the Report!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MyFormat = My.Computer.FileSystem.ReadAllText(strFormatFile)

        Dim MySQL As String
        MySQL = "SELECT * FROM [tblCRPFormatManagement] WHERE [ReportName]=?"

        objDBA = New OleDb.OleDbDataAdapter(MySQL, AppInfo.AppConfig.GetConnection())
        objDBA.SelectCommand.Parameters.AddWithValue("@ReportName", If(strQueryName, ""))
        objDB = New OleDb.OleDbCommandBuilder(objDBA)
        objDT = New DataTable
        objDBA.Fill(objDT)

        ' Only an exact single match is written back; with zero or several rows the table is left
        ' unchanged, but the preview is still rebuilt.
        If objDT.Rows.Count = 1 Then
            objDT.Rows(0).Item("MetaData") = MyFormat
            objDBA.Update(objDT)
        End If

        Call ShowReport()
    End Sub

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Back to Default Format
    'Function Calls
    'Called From       : ToolBar Item
    '------------------------------------------------------------
    Private Sub btnRestoreDefaultFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreDefaultFormat.Click
        ' Answering No exits before any database access; Yes continues with the restore.
        If MessageBox.Show("Do you want to restore " & strQueryName & " format as default?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Try
            '****************************************************
            WarehouseHelpers.ShowWaitingForm("5")

            Dim objDB As OleDb.OleDbCommandBuilder
            Dim objDBA As OleDb.OleDbDataAdapter
            Dim objDT As DataTable

            Dim MySQL As String, l As Long

            MySQL = "SELECT * FROM [tblCRPFormatManagement] WHERE [ReportName]=?"
            objDBA = New OleDb.OleDbDataAdapter(MySQL, AppInfo.AppConfig.GetConnection())
            objDBA.SelectCommand.Parameters.AddWithValue("@ReportName", If(strQueryName, ""))
            objDB = New OleDb.OleDbCommandBuilder(objDBA)
            objDT = New DataTable
            objDBA.Fill(objDT)

            If objDT.Rows.Count = 1 Then
                ' Copies the row's DefaultMetaData into MetaData and leaves DefaultMetaData
                ' untouched, so the default can be restored again later.
                objDT.Rows(0).Item("MetaData") = objDT.Rows(0).Item("DefaultMetaData")

                objDBA.Update(objDT)
            End If

            ' Pumps the message queue 1000 times while the waiting form is still shown, before
            ' hiding it.
            For l = 1 To 1000
                Application.DoEvents()
            Next

            WarehouseHelpers.HideWaitingForm()
            '****************************************************

        Catch ex As Exception
            ' On any failure the waiting form is still hidden, and the preview is refreshed after
            ' the Try in either case.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " btnDefaultFormat_Click", MessageBoxIcon.Exclamation, False)
            WarehouseHelpers.HideWaitingForm()
        End Try

        Call ShowReport()
    End Sub

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Export FR Report Format
    'Function Calls
    'Called From       : ToolBar Item
    '------------------------------------------------------------
    Private Sub btnExportToDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToDataFile.Click
        '****************************************************
        'First Check whether Format File Exists???

        Dim strFormatFile As String
        ' Export copies this file on disk, not the MetaData held in the database row.
        strFormatFile = Application.StartupPath & "\Resource\ReportFormat\" & strQueryName & ".txt"

        If FileHelper.FileExists(strFormatFile) = False Then
            MessageBox.Show("Format is not available for the Report! Export action can not be performed.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        '****************************************************

        Dim dlg2 As New SaveFileDialog
        Dim strFileName As String

        strFileName = ""

        Try
            dlg2.InitialDirectory = Environment2.PathHelper.GetDirectory(True)
            dlg2.Filter = "EWHM Report Format files (*.erf)|*.erf|All files (*.*)|*.*"
            dlg2.FileName = "*.erf"

            ' Overwrite prompting is off; an existing target is rejected by the check below
            ' instead.
            dlg2.OverwritePrompt = False
            dlg2.Title = "Export Report Format File to..."

            If dlg2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim s As String
                s = dlg2.FileName

                ' A name already ending in .erf is kept, otherwise the extension is appended, e.g.
                ' C:\out\stock becomes C:\out\stock.erf.
                If StringHelper.TakeRight(s, 4) = ".erf" Then
                    strFileName = s
                Else
                    strFileName = s & ".erf"
                End If

                ' The check runs after the extension is added, so it tests the name that would
                ' actually be written.
                If FileHelper.FileExists(strFileName) Then
                    MessageBox.Show("Export file " & strFileName & " already exists." & vbCrLf & "Please select another filename.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GoTo ExitHere
                End If

                'Copy file...
                My.Computer.FileSystem.CopyFile(strFormatFile, strFileName)

            End If

' Jump target inside the Try, used to skip the copy when the target already exists.
ExitHere:

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " btnExportToDataFile_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Import Report Format
    'Function Calls
    'Called From       : ToolBar Item
    '------------------------------------------------------------
    Private Sub btnImportFromDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFromDataFile.Click
        '1. Select file using CommonFileDialog
        Dim strFileName As String = ""
        Dim dlg As New OpenFileDialog
        Dim strMetaData As String
        Dim strMySQL As String

        Try
            dlg.InitialDirectory = Environment2.PathHelper.GetDirectory(False)
            dlg.Filter = "EWHM Report Format (*.erf)|*.erf|All files|*.*"
            ' Cancelling jumps to MyExit1, skipping the file read, the database update and the
            ' refresh.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strFileName = dlg.FileName
            Else
                GoTo MyExit1
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " btnImportFromDataFile_Click", MessageBoxIcon.Error, False)
            GoTo MyExit1
        End Try
        '****************************************************
        'First Check whether Import File Exists???
        If FileHelper.FileExists(strFileName) = False Then
            MessageBox.Show("Import file is not in proper format." & vbCrLf & "Please select proper import file!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '****************************************************

        '2. Read File into Metadata
        strMetaData = My.Computer.FileSystem.ReadAllText(strFileName)

        '3. Update metadata into Database Table for Report
        strMySQL = "SELECT * FROM [tblCRPFormatManagement] WHERE [ReportName]=?"

        Dim objDB As OleDb.OleDbCommandBuilder
        Dim objDBA As OleDb.OleDbDataAdapter
        Dim objDT As DataTable

        ' Same single-row update as the design button, with the chosen file's text as the new
        ' MetaData.
        objDBA = New OleDb.OleDbDataAdapter(strMySQL, AppInfo.AppConfig.GetConnection())
        objDBA.SelectCommand.Parameters.AddWithValue("@ReportName", If(strQueryName, ""))
        objDB = New OleDb.OleDbCommandBuilder(objDBA)
        objDT = New DataTable
        objDBA.Fill(objDT)

        If objDT.Rows.Count = 1 Then
            objDT.Rows(0).Item("MetaData") = strMetaData
            objDBA.Update(objDT)
        End If

        ' Rebuilds the preview from the row just updated.
        Call ShowReport()

MyExit1:
    End Sub

    '''''''''''''''''''''''''' USER GUIDE ''''''''''''''''''''''''''''''
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Passes a fixed help topic key to the helper.
        WarehouseHelpers.OpenWebPage("Print_Format_Preview_16")

    End Sub

#End Region

#Region "User Defined Sub Routine"

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Set Report Name and Display report
    'Function Calls
    'Called From       : NA
    '------------------------------------------------------------
    Public Sub ShowReport(ByVal strReportName As String)
        ' Stored before the lookup so the private ShowReport and the toolbar buttons all use this
        ' name.
        strQueryName = strReportName

        Dim objDBA As OleDb.OleDbDataAdapter
        Dim objDT As DataTable

        Dim MySQL As String

        MySQL = "SELECT * FROM [tblCRPFormatManagement] WHERE [ReportName]=?"

        objDBA = New OleDb.OleDbDataAdapter(MySQL, AppInfo.AppConfig.GetConnection())
        objDBA.SelectCommand.Parameters.AddWithValue("@ReportName", If(strQueryName, ""))
        objDT = New DataTable
        objDBA.Fill(objDT)

        ' With no matching row the form closes itself instead of showing an empty preview.
        If objDT.Rows.Count = 0 Then
            MessageBox.Show("There is no format definition provided.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' Rendering is done by the private overload, which reads the same row again.
        Call ShowReport()

    End Sub

    '------------------------------------------------------------
    'Parameters
    'Returns
    'Reason            : Create temporary Print Format File and Display
    'Function Calls
    'Called From       : NA
    '------------------------------------------------------------
    Private Sub ShowReport()
        ' Renders the report for strQueryName: reads its row, writes MetaData to a temporary .frx
        ' file, runs QueryMySQL and shows the result in PreviewControl1.
        Dim objDBA As OleDb.OleDbDataAdapter
        Dim objDT As DataTable

        Dim MySQL As String

        MySQL = "SELECT * FROM [tblCRPFormatManagement] WHERE [ReportName]=?"

        objDBA = New OleDb.OleDbDataAdapter(MySQL, AppInfo.AppConfig.GetConnection())
        objDBA.SelectCommand.Parameters.AddWithValue("@ReportName", If(strQueryName, ""))
        objDT = New DataTable
        objDBA.Fill(objDT)

        If objDT.Rows.Count = 0 Then
            MessageBox.Show("There is no format definition provided.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        'TITLE
        Me.Text = Convert.ToString(objDT.Rows(0).Item("Description"))

        Dim strReportFormatFile As String

        ' Any earlier copy of the temporary file is deleted first. If the delete fails because the
        ' file is still open, the write below replaces the old content rather than adding to it.
        strReportFormatFile = Application.StartupPath & "\Resource\_TEMP_CRP_" & strQueryName & ".frx"

        ' Kill is the Visual Basic file delete; a failure is only logged and processing continues.
        If FileHelper.FileExists(strReportFormatFile) Then
            Try
                Kill(strReportFormatFile)
            Catch ex As Exception
                ActivityLogger.WriteLogEntry(Err.Number, "Please close all the opened print files " & Err.Description, Me.Name & " ShowReport", MessageBoxIcon.Error, False)
            End Try
        End If

        'Get the SQL String and MetaData
        Dim SQLMySQL As String, SQLMetaData As String

        ' Convert.ToString turns a database null (an empty QueryMySQL or MetaData) into an empty string.
        SQLMySQL = Convert.ToString(objDT.Rows(0).Item("QueryMySQL"))
        SQLMetaData = Convert.ToString(objDT.Rows(0).Item("MetaData"))

        'Create Format File Temporarily

        Try
            ' The False argument overwrites rather than appends, so no earlier content remains.
            My.Computer.FileSystem.WriteAllText(strReportFormatFile, SQLMetaData, False)
        Catch ex As Exception
            ' A failed write is logged and rendering continues; the Load below then uses whatever
            ' file is on disk, or throws and is logged by the next Catch.
            ActivityLogger.WriteLogEntry(Err.Number, "Can not create temporary format file " & Err.Description, Me.Name & " ShowReport", MessageBoxIcon.Error, False)
        End Try

        '====================================================
        Dim objDBA1 As OleDb.OleDbDataAdapter
        Dim objDT1 As DataTable

        Try
            ' QueryMySQL is executed as its own SQL text to fill the table handed to the report.
            objDBA1 = New OleDb.OleDbDataAdapter(SQLMySQL, AppInfo.AppConfig.GetConnection())
            objDT1 = New DataTable
            objDBA1.Fill(objDT1)
            '--------------------------------------
            Dim objReport As New FastReport.Report
            ' A failure to load or parse the temporary file ends up in the Catch below, and the
            ' previous preview stays in place.
            objReport.Load(strReportFormatFile)
            ' The first connection defined in the format is pointed at the application's
            ' connection string; a format with no connections throws here and is logged.
            objReport.Dictionary.Connections(0).ConnectionString = AppInfo.AppConfig.ConnectionString
            'Register the data
            objReport.RegisterData(objDT1, "MDLData Files")

            objReport.Preview = PreviewControl1
            ' The new report is shown first and the old one disposed afterwards, so after any
            ' failure above objPreviewReport still holds the last working report.
            objReport.Show()
            If objPreviewReport IsNot Nothing Then objPreviewReport.Dispose()
            objPreviewReport = objReport

            '--------------------------------------
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, "Can not create report " & Err.Description, Me.Name & " ShowReport", MessageBoxIcon.Error, False)
        End Try

        '====================================================
    End Sub
#End Region


End Class
End Namespace
