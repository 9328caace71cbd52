' Hosts a FastReport designer for the voucher template named in the constructor. On Load, the form
' maximizes and styles the designer, then DesignReport reads the table of the same name to title
' the window. It then loads the matching .frx file, repoints its first connection and registers
' Voucher_Miter_Trailer rows. mLoaded becomes True only after the designer holds the report, and
' FormClosing relies on it to decide whether to offer saving to that same path.
Imports FastReport
Namespace EasyWareHouseManagement
Public Class frmFRVoucher_design
    ''' <summary>
    ''' Used both as the table queried and as the template's base file name, so the two must match.
    ''' </summary>
    Dim mReportName As String
    ''' <summary>
    ''' Stays False after an empty table or any load error, so closing then skips the prompt and
    ''' never overwrites the template.
    ''' </summary>
    Dim mLoaded As Boolean
    '---------------------------------------------------------------------------------------------------
    Sub New(ByVal strReportName As String)
        InitializeComponent()
        mReportName = strReportName
    End Sub
    Private Sub frmFRVoucher_design_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel keeps the designer open; Yes overwrites the template at the same path it was
        ' loaded from, which frmFRVoucher_preview wrote and reads back when this dialog closes.
        If Not mLoaded Then Exit Sub
        Select Case MessageBox.Show("Do you want to save changes?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNoCancel)
            Case System.Windows.Forms.DialogResult.Yes
                Me.DesignerControl1.Report.Save(Application.StartupPath & "\English\Report\" & mReportName & ".frx")
            ' No does nothing, so the form closes and designer edits are discarded.
            Case System.Windows.Forms.DialogResult.No
            Case System.Windows.Forms.DialogResult.Cancel
                e.Cancel = True
        End Select
    End Sub
    Private Sub frmFRVoucher_design_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.WindowState = FormWindowState.Maximized
        DesignerControl1.UIStyle = FastReport.Utils.UIStyle.Office2007Blue
        DesignerControl1.RefreshLayout()
        DesignReport()
    End Sub
    Sub DesignReport()
        Try
        ' Sorting the first column descending puts its largest value in row 0, whose Subject
        ' becomes the window title.
        Dim cmd As String = "select * from " & mReportName & " order by 1 desc"
        Dim mDataAdapterRpt As New OleDb.OleDbDataAdapter(cmd, AppInfo.AppConfig.GetConnection())
        Dim mtblRpt As New DataTable
        mDataAdapterRpt.Fill(mtblRpt)
        If mtblRpt.Rows.Count = 0 Then
            MessageBox.Show("Record Not Found", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        Me.Text = Convert.ToString(mtblRpt.Rows(0)("Subject"))
        Dim cFile As String = Application.StartupPath & "\English\Report\" & mReportName & ".frx"
        ' A missing template only warns; the load below then fails inside the Try and is logged
        ' and reported.
        If Not FileAndText.FileHelper.FileExists(cFile) Then
            MessageBox.Show("Report Formate not exists.Plzz Reinstall Software.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
            cmd = "Select * From Voucher_Miter_Trailer"
            Dim MdaRpt As New OleDb.OleDbDataAdapter(cmd, AppInfo.AppConfig.GetConnection())
            Dim mtblData As New DataTable
            MdaRpt.Fill(mtblData)
            Dim rpt As Report = New Report()
            rpt.Load(cFile)
            ' Only the first connection is repointed; a template with none raises here and the
            ' Catch reports it.
            rpt.Dictionary.Connections(0).ConnectionString = AppInfo.AppConfig.ConnectionString
            ' Template bands bound to "TblDB" read the trailer rows.
            rpt.RegisterData(mtblData, "TblDB")
            rpt.ReportInfo.Name = ""
            DesignerControl1.Report = rpt
            mLoaded = True
        Catch ex As Exception
            ' mLoaded stays False here, so closing asks nothing.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "Designing Report Voucher Error : " & Err.Description, Me.Name & ".DesignReport", MessageBoxIcon.Error, False)
            MessageBox.Show("Unable to load report design: " & ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
