' Collects the filter criteria for a material requisition cost report and hands them to the report
' window. The constructor keeps the previous criteria, and Load fills every list from the database
' and selects those values again. The filter button turns the chosen date labels into dates, opens
' the report window or reuses an open one, and passes it all the criteria through CalcShowResult
' before closing. The picker buttons only write into the material box and the date combos, which
' the filter button reads later.
Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports DataAccess
Imports DataHelpers
Imports DateUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmMaterialRequisitionCost_filter
    ' Button images, under the program folder.
    Private Const strCaseIcon As String = "\filter.png"
    Private Const strCancelIcon As String = "\cancel.png"
    Private Const strFindObjectIcon As String = "\searchMaterialID.png"

    ''' <summary>
    ''' Criteria passed in by the caller, so that the form reopens showing the last filter; they are
    ''' read only once, in Load.
    ''' </summary>
    Private m_strStartDate As String = "", m_strEndDate As String = "", m_strOutTarget As String = "", m_strRelateEmployee As String = "", m_strStockName As String = "", m_strMaterialID As String = ""

    ''' <summary>
    ''' Must be used to restore a previous filter, because the parameterless constructor leaves
    ''' every field as an empty string.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strOutTarget As String, _
                   ByVal strRelateEmployee As String, ByVal strStockName As String, ByVal strMaterialID As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        m_strStartDate = strStartDate
        m_strEndDate = strEndDate
        m_strOutTarget = strOutTarget
        m_strRelateEmployee = strRelateEmployee
        m_strStockName = strStockName
        m_strMaterialID = strMaterialID
    End Sub
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
    Private Sub frmMaterialRequisitionCost_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DoEvents lets the moved form repaint before the database queries below block the UI
        ' thread.
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' A missing or unreadable image file leaves that button without an image but does not stop
        ' the load.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath & strCaseIcon)
            btnCancel.Image = Image.FromFile(Application.StartupPath & strCancelIcon)
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & strFindObjectIcon)
            btnFindStartDate.Image = Image.FromFile(Application.StartupPath & strFindObjectIcon)
            btnFindEndDate.Image = Image.FromFile(Application.StartupPath & strFindObjectIcon)
        Catch
        End Try

        ' Any failure in this block is logged, and every combo after the failing step stays
        ' unbound.
        Try
            Dim SQL As String = "", MyAdapter As OleDbDataAdapter, dt As DataTable

            ' Setting the text raises TextChanged, which looks up the material description
            ' straight away.
            txtMaterialID.Text = m_strMaterialID

            'Out Target
            SQL = "select * from tblOutTarget order by OutTarget"
            MyAdapter = New OleDbDataAdapter(SQL, AppConfig.GetConnection())
            dt = New DataTable
            MyAdapter.Fill(dt)
            ' Clone copies only the columns, so the blank row added next stays first and the
            ' queried rows are merged after it, giving an empty choice that means no filter.
            Dim dtOutTarget As DataTable = dt.Clone, drOutTarget As DataRow
            drOutTarget = dtOutTarget.NewRow
            drOutTarget.Item("OutTarget") = ""
            dtOutTarget.Rows.Add(drOutTarget)
            dtOutTarget.Merge(dt)
            comboOutTarget.DataSource = dtOutTarget
            comboOutTarget.DisplayMember = "OutTarget"
            comboOutTarget.ValueMember = "OutTarget"
            ' Text is matched against the list; a saved value no longer in the table leaves it as
            ' typed text.
            comboOutTarget.Text = m_strOutTarget

            'Relate Employee
            SQL = "select * from tblRelateEmployee order by RelateEmployee"
            MyAdapter = New OleDbDataAdapter(SQL, AppConfig.GetConnection())
            Dim dtRelateEmployee As New DataTable
            MyAdapter.Fill(dtRelateEmployee)
            Dim dtRelateEmployeeNew As DataTable = dtRelateEmployee.Clone, drRelateEmployee As DataRow
            drRelateEmployee = dtRelateEmployeeNew.NewRow
            drRelateEmployee.Item("RelateEmployee") = ""
            dtRelateEmployeeNew.Rows.Add(drRelateEmployee)
            dtRelateEmployeeNew.Merge(dtRelateEmployee)
            comboRelateEmployee.DataSource = dtRelateEmployeeNew
            comboRelateEmployee.DisplayMember = "RelateEmployee"
            comboRelateEmployee.ValueMember = "RelateEmployee"
            comboRelateEmployee.Text = m_strRelateEmployee

            'Stock Name
            Dim dtStockName As DataTable = OleDbLoader.Table.Clone, drStockName As DataRow
            drStockName = dtStockName.NewRow
            drStockName.Item("StockName") = ""
            dtStockName.Rows.Add(drStockName)
            dtStockName.Merge(OleDbLoader.Table)
            comboStockName.DataSource = dtStockName
            comboStockName.DisplayMember = "StockName"
            comboStockName.ValueMember = "StockName"
            ' An empty saved stock name selects the value "All", not the blank first row.
            comboStockName.SelectedValue = If(m_strStockName.Length = 0, "All", m_strStockName)

            'Year and Month
            SQL = "select distinct year(tblStockDetail.Date) as StockYear,month(tblStockDetail.Date) as StockMonth from tblStockDetail"
            ' Each distinct year and month pair with stock movements becomes one start and one end
            ' entry; for example 2023 and 5 give 2023-05-01 and the last day of that month from
            ' GetEndOfMonth.
            MyAdapter = New OleDbDataAdapter(SQL, AppConfig.GetConnection())
            Dim dtSource As New DataTable, dtStartDate As New DataTable, dtEndDate As New DataTable
            MyAdapter.Fill(dtSource)
            ' The date tables are built by hand, with one string column, so placeholder labels and
            ' formatted dates can share it.
            Dim col As DataColumn = New DataColumn
            col.ColumnName = "Date"
            col.DataType = GetType(System.String)
            col.MaxLength = 10
            dtStartDate.Columns.Add(col)
            Dim row As DataRow
            row = dtStartDate.NewRow
            row.Item("Date") = "全部"
            dtStartDate.Rows.Add(row)

            col = New DataColumn
            col.ColumnName = "Date"
            col.DataType = GetType(System.String)
            col.MaxLength = 10
            dtEndDate.Columns.Add(col)
            row = dtEndDate.NewRow
            row.Item("Date") = "至今"
            dtEndDate.Rows.Add(row)

            Dim rowData As DataRow
            For Each rowData In dtSource.Rows
                ' A row whose year is 2000 gives the fixed start and end labels instead of dates,
                ' and a new pair of labels is added for each such row.
                If CInt(rowData.Item("StockYear")) = 2000 Then
                    row = dtStartDate.NewRow
                    row.Item("Date") = "最早"
                    dtStartDate.Rows.Add(row)

                    row = dtEndDate.NewRow
                    row.Item("Date") = "现在"
                    dtEndDate.Rows.Add(row)

                Else
                    row = dtStartDate.NewRow
                    row.Item("Date") = New Date(CInt(rowData.Item("StockYear")), CInt(rowData.Item("StockMonth")), 1).ToString("yyyy-MM-dd")
                    dtStartDate.Rows.Add(row)

                    row = dtEndDate.NewRow
                    row.Item("Date") = DateHelper.GetEndOfMonth(New Date(CInt(rowData.Item("StockYear")), CInt(rowData.Item("StockMonth")), 1)).ToString("yyyy-MM-dd")
                    dtEndDate.Rows.Add(row)

                End If
            Next

            ' The first entry of each list is the placeholder label added above, so an unmatched
            ' saved date leaves only the typed text.
            comboStartDate.DataSource = dtStartDate
            comboStartDate.DisplayMember = "Date"
            comboStartDate.ValueMember = "Date"
            comboStartDate.Text = m_strStartDate

            comboEndDate.DataSource = dtEndDate
            comboEndDate.DisplayMember = "Date"
            comboEndDate.ValueMember = "Date"
            comboEndDate.Text = m_strEndDate
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Load", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' The label acts as a second click target for the same action.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try
            Dim strStartDate As String = "", strEndDate As String = ""
            'Date
            If comboStartDate.Text.Length = 0 Then
                strStartDate = ""
            ElseIf IsDate(comboStartDate.Text) Then
                ' CDate returns a Date, which is turned back into a string with the current
                ' culture's date format.
                strStartDate = CDate(comboStartDate.Text)
            ElseIf comboStartDate.Text = "最早" Then
                strStartDate = EasyWareHouseManagement.strBeginDate
            ElseIf comboStartDate.Text = "全部" Then
                strStartDate = EasyWareHouseManagement.strBeginDate
            Else
                MessageBox.Show("您选择的起始时间有问题,请检查!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboStartDate.Focus()
                Exit Sub
            End If

            'Date
            If comboEndDate.Text.Length = 0 Then
                strEndDate = ""
            ElseIf IsDate(comboEndDate.Text) Then
                strEndDate = CDate(comboEndDate.Text)
            ElseIf comboEndDate.Text = "至今" Then
                strEndDate = ""
            ElseIf comboEndDate.Text = "现在" Then
                strEndDate = ""
            Else
                MessageBox.Show("您选择的截止时间有问题,请检查!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboEndDate.Focus()
                Exit Sub
            End If

            ' A report window that is already open is activated and reused, so only a new one
            ' shows the waiting form.
            If Not ConversionUtilities.ActivateChildWindow("frmMaterialRequisitionCost") Then
                WarehouseHelpers.ShowWaitingForm("正在载入...")
                WarehouseHelpers.MaterialRequisitionCostForm = New frmMaterialRequisitionCost
                WarehouseHelpers.MaterialRequisitionCostForm.MdiParent = My.Forms.frmMain

                WarehouseHelpers.MaterialRequisitionCostForm.Show()

                WarehouseHelpers.HideWaitingForm()
            End If

            ' The other criteria are passed as the raw control text, so empty strings pass
            ' straight through.
            WarehouseHelpers.MaterialRequisitionCostForm.CalcShowResult(strStartDate, strEndDate, comboOutTarget.Text, comboRelateEmployee.Text, comboStockName.Text, txtMaterialID.Text)

            ' Close runs only after CalcShowResult returns; if it throws, the error is logged and
            ' the form stays open.
            Me.Close()
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub


    ''' <summary>
    ''' Runs on every keystroke, so the description lookup fires once per character typed.
    ''' </summary>
    Private Sub txtMaterialID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialID.TextChanged
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If
    End Sub

    Private Sub btnFindMaterialID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            ' An empty return, as when the picker yields nothing, leaves the current material
            ' unchanged.
            Dim strMaterialID As String = InventoryData.ShowMaterialPicker(Me)
            If strMaterialID.Length > 0 Then
                txtMaterialID.Text = strMaterialID
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click

        ' The picker gets the combo itself and fills it directly; it is disposed after ShowDialog
        ' returns.
        Dim frmSMInputDateObj As New frmSMInputDate(comboStartDate)
        frmSMInputDateObj.ShowDialog(Me)
        frmSMInputDateObj.Dispose()
    End Sub

    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Dim frmSMInputDateObj As New frmSMInputDate(comboEndDate)
        frmSMInputDateObj.ShowDialog(Me)
        frmSMInputDateObj.Dispose()
    End Sub

    Private Sub comboStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStockName.KeyPress, txtMaterialID.KeyPress
        ' Enter is turned into a Tab keystroke. Marking it handled stops the multiline
        ' material box from taking a line break.
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' The label acts as a second click target, and closing discards the criteria without updating
    ''' any report.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
