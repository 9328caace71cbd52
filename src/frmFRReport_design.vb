Imports System.Data.OleDb
Imports FastReport
Imports FastReport.Design
Imports FastReport.Utils

Namespace EasyWareHouseManagement
''' <summary>
''' Designer form for one report template, named in the constructor; the same name selects the
''' stored query and the .frx file.
''' </summary>
Public Class frmFRReport_design
    Dim strTemplateName As String
    Dim blnReportLoaded As Boolean = False
    ''' <summary>
    ''' The layout that frmFRReport_preview writes out before it opens this designer
    ''' (Resource\_TEMP_CRP_&lt;name&gt;.frx); the designer opens it.
    ''' </summary>
    Private Const sReportTemplatePath As String = "\Resource\_TEMP_CRP_"
    Private Const CL_TB_INVALID_DATA As String = "Không tìm thấy báo cáo này trong bảng Report."
    Private Const CL_TB_INVALID_REPORT_PATH As String = "Không tìm thấy tệp mẫu của báo cáo."
    Public Sub New(ByVal strReportName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strTemplateName = strReportName
    End Sub

    Private Sub frmFRReport_design_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Ask to save the changes when closing
        Select Case MessageBox.Show("Do you want to save report ?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNoCancel)
            Case DialogResult.Yes
                ' Saved where frmFRReport_preview reads the designed format when this dialog closes.
                Dim strPath As String = Application.StartupPath & "\Resource\ReportFormat\" & strTemplateName & ".txt"
                If blnReportLoaded Then DesignerControl1.Report.Save(strPath)
            Case DialogResult.No
            Case DialogResult.Cancel
                ' Cancel keeps the form open; No closes it without saving.
                e.Cancel = True
        End Select

    End Sub

    Private Sub frmFRReport_design_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Maximized
        DesignerControl1.UIStyle = UIStyle.Office2007Silver
        DesignerControl1.RefreshLayout()

        Call DesignReport() 'Xay dung bao cao
    End Sub

    Sub DesignReport()
        'Xác định câu truy vấn cho bản báo cáo thông qua tên bản báo cáo cập nhật trong table Report
        Dim strSqlReport As String = "SELECT * FROM  Report WHERE ( ReportName= ?)"
        'Tạo đối tượng Adapter lấy dữ liệu từ câu truy vấn sql có sử dụng kết nối chung
        Dim adp As New OleDbDataAdapter(strSqlReport, AppInfo.AppConfig.GetConnection())
        ' OleDb binds ? placeholders by position, not by name; a Nothing name is sent as an empty
        ' string.
        adp.SelectCommand.Parameters.AddWithValue("ReportName", If(strTemplateName, ""))
        'tạo đối tượng datatable
        Dim dt_Info As New DataTable()
        'Điền dữ liệu của Adapter vào DataTable
        adp.Fill(dt_Info)
        'Nếu không có dữ liệu trả về thì thông báo lỗi và thoát khỏi thử tục
        If dt_Info.Rows.Count = 0 Then
            'Đưa ra thông báo lỗi
            MessageBox.Show(CL_TB_INVALID_DATA, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            ' Exit Sub stops the steps below from running after Close.
            Exit Sub
        End If

        'Lấy thông tin lần lượt của tiêu đề, câu truy vấn và vị trí chứa bản báo cáo
        Text = CStr(dt_Info.Rows(0).Item("ReportName"))
        ' The CommandText column holds the query whose result feeds the report.
        strSqlReport = Convert.ToString(dt_Info.Rows(0).Item("CommandText"))
        Dim strReportPath As String

        strReportPath = Application.StartupPath & sReportTemplatePath & strTemplateName & ".frx"
        ' A missing file only shows a message; execution still goes on into the Try block.
        If Not FileAndText.FileHelper.FileExists(strReportPath) Then
            MessageBox.Show(CL_TB_INVALID_REPORT_PATH, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Any error here is logged and shown, and the designer is not given a new report.
        Try
            'Khởi tạo dataadapter cho bản báo cáo theo câu lệnh sql mới và connection chung
            Dim dataAdapter = New OleDbDataAdapter(strSqlReport, AppInfo.AppConfig.GetConnection())
            Dim REPORTTable = New DataTable
            'Điền dữ liệu vào DataTable
            dataAdapter.Fill(REPORTTable)
            'Đối tượng hỗ trợ in ấn
            Dim report = New Report
            'Lấy cấu trúc báo cáo
            report.Load(strReportPath)
            'Kết nối CSDL cho bản báo cáo
            report.Dictionary.Connections(0).ConnectionString = AppInfo.AppConfig.ConnectionString
            'Đăng ký dữ liệu cho bản báo cáo
            report.RegisterData(REPORTTable, "")
            report.ReportInfo.Name = ""
            'Đặt báo cáo vào trình thiết kế
            DesignerControl1.Report = report
            blnReportLoaded = True

        Catch
            Call Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, " " & Err.Description, Me.Name & "", MessageBoxIcon.Error, False)
            MessageBox.Show("Unable to load report design: " & Err.Description, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
