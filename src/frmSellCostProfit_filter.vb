' Filter dialog that gathers the criteria for the sell/cost/profit report and hands them to the
' frmSellCostProfit MDI child. On load it fills five combo boxes, each with an "All" row first:
' buyers and related employees from their tables, stock names from the shared
' DataAccess.OleDbLoader.Table, and start and end dates from FIFOData. It then puts back the
' values given to the six-argument constructor. The filter click turns the date texts into bound
' strings and opens or activates the report form. It then calls CalcShowResult on that form and
' closes the dialog.
Namespace EasyWareHouseManagement
Public Class frmSellCostProfit_filter
    ' Columns of the lists' tables (OutTarget, RelatedEmployee, the stock list, FIFOData) and of
    ' the date lists built here.
    Private Const CI_OutTarget_OutTarget As String = "OutTarget"
    ''' <summary>
    ''' Display and value members name the same column, so SelectedValue always equals the shown
    ''' text; the same holds for the other four combos.
    ''' </summary>
    Private Const CB_OUTTARGET_DISP_MEMB As String = "OutTarget"
    Private Const CB_OUTTARGET_VAL_MEMB As String = "OutTarget"
    Private Const CI_RELATE_EMPLOYEE_RELATE_EMPL As String = "RelatedEmployee"
    Private Const CB_RELATE_EMPLOYEE_DISP_MEMB As String = "RelatedEmployee"
    Private Const CB_RELATE_EMPLOYEE_VAL_MEMB As String = "RelatedEmployee"
    Private Const CI_STOCK_NAME_STOCK_NAME As String = "Lo_name"
    Private Const CB_STOCK_NAME_DISP_MEMB As String = "Lo_name"
    Private Const CB_STOCK_NAME_VAL_MEMB As String = "Lo_name"
    Private Const CI_START_DATE_SHOW_DATE As String = "ShowDate"
    Private Const CB_START_DATE_DISP_MEMB As String = "ShowDate"
    Private Const CB_START_DATE_VAL_MEMB As String = "ShowDate"
    Private Const CI_END_DATE_SHOW_DATE As String = "ShowDate"
    Private Const CB_END_DATE_DISP_MEMB As String = "ShowDate"
    Private Const CB_END_DATE_VAL_MEMB As String = "ShowDate"
    ''' <summary>
    ''' Column read from the FIFOData query in Load; every row of it becomes one entry in each date
    ''' list.
    ''' </summary>
    Private Const CI_FIFO_DATA_HISTORY_DATE As String = "tHistoryDate"
    ' Dates passed on for "All" (no bound) and for "Today" (the open end), and the list format.
    Private Const CI_BEGINING_DATE As String = "1900/01/01"
    ''' <summary>
    ''' The end bound for "All" and the "Today" marker share one value, so an end date of "All" and
    ''' an end date of "Today" reach the report as the same string.
    ''' </summary>
    Private Const CI_ENDING_DATE As String = "9999/12/31"
    ''' <summary>
    ''' FIFOData rows whose tHistoryDate equals this value are shown as "Today" instead of a date.
    ''' </summary>
    Private Const CS_EXTENDET_TODAY_DATE As String = "9999/12/31"
    Private Const CS_FORMAT_DATE As String = "yyyy/MM/dd"

    ''' <summary>
    ''' Criteria given to the constructor, read only in Load; with the parameterless constructor
    ''' they stay empty, which Filter treats as "All" for both dates.
    ''' </summary>
    Private strStartDate As String = ""
    Private strEndDate As String = ""
    Private strOutTarget As String = ""
    Private strRelateEmployee As String = ""
    Private strStockName As String = ""
    Private strMaterialID As String = ""

    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strOutTarget As String, ByVal strRelateEmployee As String, ByVal strStockName As String, ByVal strMaterialID As String)
        InitializeComponent()
        ' Storing before Load is enough, because the controls are filled from these fields only
        ' when the form loads.
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strOutTarget = strOutTarget
        Me.strRelateEmployee = strRelateEmployee
        Me.strStockName = strStockName
        Me.strMaterialID = strMaterialID
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSellCostProfit_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        ' Lets the restored position paint before the database queries below hold up the UI
        ' thread.
        Application.DoEvents()

        Try
            ' Images load from the Image folder under the program directory; if any file fails,
            ' the remaining assignments are skipped and the form carries on without them.
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\Image\OK_24px.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Image\Cancel_24px.png")
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "\Image\next_24px.png")
            btnFindStartDate.Image = Image.FromFile(Application.StartupPath & "\Image\next_24px.png")
            btnFindEndDate.Image = Image.FromFile(Application.StartupPath & "\Image\next_24px.png")
        Catch
        End Try

        ' One Try guards all five lists, so an exception in any query leaves the later combos
        ' unfilled and is only logged.
        Try
            Dim strSelectAll As String = ""

            '===========================================================================================================
            '  komponent ID surowca
            '===========================================================================================================
            txtMaterialID.Text = strMaterialID

            '===========================================================================================================
            '  komponent wyboru odbiorcy
            '===========================================================================================================
            strSelectAll = "SELECT OutTarget FROM OutTarget WHERE Available = true ORDER BY iID;"
            Dim dataAdapterShowingSellTarget As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSelectAll, AppInfo.AppConfig.GetConnection())
            Dim dataTableQueryShowingSellTarget As DataTable = New DataTable
            dataAdapterShowingSellTarget.Fill(dataTableQueryShowingSellTarget)
            ' Clone copies the schema only, so the "All" row is added first and Merge appends the
            ' queried rows after it, keeping "All" at index 0 above the Available rows in iID
            ' order.
            Dim dataTableResultShowingSellTarget As DataTable = dataTableQueryShowingSellTarget.Clone
            Dim newRowSellTarget As DataRow = dataTableResultShowingSellTarget.NewRow
            newRowSellTarget(CI_OutTarget_OutTarget) = "All"
            dataTableResultShowingSellTarget.Rows.Add(newRowSellTarget)
            dataTableResultShowingSellTarget.Merge(dataTableQueryShowingSellTarget)
            comboOutTarget.DataSource = dataTableResultShowingSellTarget
            comboOutTarget.DisplayMember = CB_OUTTARGET_DISP_MEMB
            comboOutTarget.ValueMember = CB_OUTTARGET_VAL_MEMB
            ' Must follow DataSource, so the passed text can match an item already in the list.
            comboOutTarget.Text = strOutTarget

            '===========================================================================================================
            '  komponent ralte employee
            '===========================================================================================================
            strSelectAll = "SELECT RelatedEmployee FROM RelatedEmployee WHERE Available = True ORDER BY iID;"
            Dim dataAdapterShowingSellRelateEmployee As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSelectAll, AppInfo.AppConfig.GetConnection())
            Dim dataTableQueryShowingSellRelateEmployee As DataTable = New DataTable
            dataAdapterShowingSellRelateEmployee.Fill(dataTableQueryShowingSellRelateEmployee)
            Dim dataTableResultShowingSellRelateEmployee As DataTable = dataTableQueryShowingSellRelateEmployee.Clone
            Dim newRowRelateEmployee As DataRow = dataTableResultShowingSellRelateEmployee.NewRow
            newRowRelateEmployee(CI_RELATE_EMPLOYEE_RELATE_EMPL) = "All"
            dataTableResultShowingSellRelateEmployee.Rows.Add(newRowRelateEmployee)
            dataTableResultShowingSellRelateEmployee.Merge(dataTableQueryShowingSellRelateEmployee)
            comboRelateEmployee.DataSource = dataTableResultShowingSellRelateEmployee
            comboRelateEmployee.DisplayMember = CB_RELATE_EMPLOYEE_DISP_MEMB
            comboRelateEmployee.ValueMember = CB_RELATE_EMPLOYEE_VAL_MEMB
            comboRelateEmployee.Text = strRelateEmployee

            '===========================================================================================================
            '  komponent stock name
            '===========================================================================================================
            Dim dataTableResultShowingStockName As DataTable = DataAccess.OleDbLoader.Table.Clone
            Dim newRowStockName As DataRow = dataTableResultShowingStockName.NewRow
            newRowStockName(CI_STOCK_NAME_STOCK_NAME) = "All"
            dataTableResultShowingStockName.Rows.Add(newRowStockName)
            dataTableResultShowingStockName.Merge(DataAccess.OleDbLoader.Table)
            comboStockName.DataSource = dataTableResultShowingStockName
            comboStockName.DisplayMember = CB_STOCK_NAME_DISP_MEMB
            comboStockName.ValueMember = CB_STOCK_NAME_VAL_MEMB
            ' Unlike the other combos, this one selects by value and maps an empty incoming name
            ' to the "All" row explicitly.
            comboStockName.SelectedValue = If(strStockName.Length = 0, "All", strStockName)

            '===========================================================================================================
            '  komponent dat poczatkowych i koncowych
            '===========================================================================================================
            strSelectAll = "SELECT tHistoryDate FROM FIFOData ORDER BY tHistoryDate;"
            Dim dataAdapterShowingSellIn As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSelectAll, AppInfo.AppConfig.GetConnection())
            Dim dataTableQueryShowingSellIn As DataTable = New DataTable
            ' Start and end need separate tables, because for the same history row the end list
            ' shows the month's last day instead of the date itself.
            Dim dataTableShowStartDate As DataTable = New DataTable
            Dim dataTableShowEndDate As DataTable = New DataTable
            dataAdapterShowingSellIn.Fill(dataTableQueryShowingSellIn)
            Dim dataColumnStartDate As DataColumn = New DataColumn
            dataColumnStartDate.ColumnName = CI_START_DATE_SHOW_DATE
            dataColumnStartDate.DataType = GetType(String)
            ' Ten characters fit the yyyy/MM/dd text used for the entries.
            dataColumnStartDate.MaxLength = 10
            dataTableShowStartDate.Columns.Add(dataColumnStartDate)
            Dim allRowStartDate As DataRow = dataTableShowStartDate.NewRow
            allRowStartDate.Item(CI_START_DATE_SHOW_DATE) = "All"
            dataTableShowStartDate.Rows.Add(allRowStartDate)

            Dim dataColumnEndDate As DataColumn = New DataColumn
            dataColumnEndDate.ColumnName = CI_END_DATE_SHOW_DATE
            dataColumnEndDate.DataType = GetType(String)
            dataColumnEndDate.MaxLength = 10
            dataTableShowEndDate.Columns.Add(dataColumnEndDate)
            Dim allRowendDate As DataRow = dataTableShowEndDate.NewRow
            allRowendDate.Item(CI_END_DATE_SHOW_DATE) = "All"

            dataTableShowEndDate.Rows.Add(allRowendDate)

            For Each row As DataRow In dataTableQueryShowingSellIn.Rows
                ' Late-bound comparison of the stored Date with the sentinel; a matching row adds
                ' "Today" to both lists at that position instead of a formatted date.
                If row(CI_FIFO_DATA_HISTORY_DATE) = CDate(CS_EXTENDET_TODAY_DATE) Then
                    allRowStartDate = dataTableShowStartDate.NewRow
                    allRowStartDate.Item(CI_START_DATE_SHOW_DATE) = "Today"
                    dataTableShowStartDate.Rows.Add(allRowStartDate)
                    allRowendDate = dataTableShowEndDate.NewRow
                    allRowendDate.Item(CI_END_DATE_SHOW_DATE) = "Today"
                    dataTableShowEndDate.Rows.Add(allRowendDate)
                Else
                    allRowStartDate = dataTableShowStartDate.NewRow
                    ' The start entry is the exact history date, so a row from mid-month offers
                    ' that day as a start.
                    allRowStartDate.Item(CI_START_DATE_SHOW_DATE) = CDate(row(CI_FIFO_DATA_HISTORY_DATE)).ToString(CS_FORMAT_DATE)
                    dataTableShowStartDate.Rows.Add(allRowStartDate)
                    allRowendDate = dataTableShowEndDate.NewRow
                    ' The end entry is the last day of that row's month, so a mid-month row offers
                    ' the month's final day as an end; repeated history dates give repeated
                    ' entries.
                    allRowendDate.Item(CI_END_DATE_SHOW_DATE) = DateUtilities.DateHelper.GetEndOfMonth(CDate(row(CI_FIFO_DATA_HISTORY_DATE))).ToString(CS_FORMAT_DATE)
                    dataTableShowEndDate.Rows.Add(allRowendDate)
                End If
            Next

            comboStartDate.DataSource = dataTableShowStartDate
            comboStartDate.DisplayMember = CB_START_DATE_DISP_MEMB
            comboStartDate.ValueMember = CB_START_DATE_VAL_MEMB
            ' Set after DataSource and members so the restored text lands on a matching item when
            ' one exists.
            comboStartDate.Text = strStartDate

            comboEndDate.DataSource = dataTableShowEndDate
            comboEndDate.DisplayMember = CB_END_DATE_DISP_MEMB
            comboEndDate.ValueMember = CB_END_DATE_VAL_MEMB
            comboEndDate.Text = strEndDate

        Catch ex As Exception
            ' The VB Err object carries the caught exception's number and text; nothing is
            ' rethrown, so the dialog still opens with whatever lists were filled.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":Form_Load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Both the button and its label run the filter.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try
            Dim strDateStartLocal As String = ""
            Dim strDateEndLocal As String = ""

            ' Order matters: empty text is tested first, then IsDate, then the literal "All" and
            ' "Today". A real date is passed on through CStr(CDate(...)), which writes it in the
            ' current culture's short date format, not yyyy/MM/dd.
            If comboStartDate.Text.Length = 0 Then
                strDateStartLocal = CI_BEGINING_DATE
            ElseIf IsDate(comboStartDate.Text) Then
                strDateStartLocal = CStr(CDate(comboStartDate.Text))
            ElseIf comboStartDate.Text = "All" Then
                strDateStartLocal = CI_BEGINING_DATE
            ElseIf comboStartDate.Text = "Today" Then
                ' A start of "Today" passes the far-future sentinel, the same string used for an
                ' end of "All".
                strDateStartLocal = CS_EXTENDET_TODAY_DATE
            Else
                ' Unparseable text stops here: the dialog stays open and focus returns to the
                ' combo.
                MessageBox.Show("Wrong start date input.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboStartDate.Focus()
                Exit Sub
            End If

            ' The end date follows the same order and rules as the start date, with the far-future
            ' value for empty or "All".
            If comboEndDate.Text.Length = 0 Then
                strDateEndLocal = CI_ENDING_DATE
            ElseIf IsDate(comboEndDate.Text) Then
                strDateEndLocal = CStr(CDate(comboEndDate.Text))
            ElseIf comboEndDate.Text = "All" Then
                strDateEndLocal = CI_ENDING_DATE
            ElseIf comboEndDate.Text = "Today" Then
                strDateEndLocal = CS_EXTENDET_TODAY_DATE
            Else
                MessageBox.Show("Wrong end date input.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboEndDate.Focus()
                Exit Sub
            End If
            ' When activating an existing child reports False, a new report form is created as a
            ' child of the main window between the waiting form's show and hide.
            If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmSellCostProfit") Then
                AppUtilities.WarehouseHelpers.ShowWaitingForm("frmSellCostProfit")
                ' The report form is kept in a shared reference, and the call below goes through
                ' that reference in both branches.
                AppUtilities.WarehouseHelpers.SellCostProfitForm = New frmSellCostProfit()
                AppUtilities.WarehouseHelpers.SellCostProfitForm.MdiParent = My.Forms.frmMain
                AppUtilities.WarehouseHelpers.SellCostProfitForm.Show()
                AppUtilities.WarehouseHelpers.HideWaitingForm()
            End If

            ' The buyer, employee, stock and material values go through as displayed text, so
            ' "All" and an empty material ID reach the report unchanged.
            AppUtilities.WarehouseHelpers.SellCostProfitForm.CalcShowResult(strDateStartLocal, strDateEndLocal, comboOutTarget.Text, comboRelateEmployee.Text, comboStockName.Text, txtMaterialID.Text)
            ' Closing happens only after the report call returns; an exception logs instead and
            ' leaves the dialog open.
            Me.Close()
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtMaterialID_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMaterialID.TextChanged
        ' The description is looked up on every change, including when the picker or the
        ' constructor value sets the text.
        If txtMaterialID.Text.Length > 0 Then labelMaterialName.Text = WarehouseData.InventoryData.GetFullDescription(txtMaterialID.Text) Else labelMaterialName.Text = ""
    End Sub

    Private Sub btnFindMaterialID_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindMaterialID.Click
        Try
            Dim getMaterialIDFromThisForm As String = WarehouseData.InventoryData.ShowMaterialPicker(Me)
            ' An empty result from the picker leaves the current ID and its description label as
            ' they were.
            If getMaterialIDFromThisForm.Length > 0 Then txtMaterialID.Text = getMaterialIDFromThisForm
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFindStartDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindStartDate.Click
        ' The picker gets the combo itself to write into; it is disposed by hand because a form
        ' shown with ShowDialog is hidden, not disposed, when it closes.
        Dim datePicker As New frmSMInputDate(comboStartDate)
        datePicker.ShowDialog(Me)
        datePicker.Dispose()
    End Sub

    Private Sub btnFindEndDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindEndDate.Click
        Dim datePicker As New frmSMInputDate(comboEndDate)
        datePicker.ShowDialog(Me)
        datePicker.Dispose()
    End Sub

    ''' <summary>
    ''' Enter in these two controls moves focus on like Tab, and marking the key handled keeps the
    ''' control from processing the Enter itself.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtMaterialID.KeyPress, comboStockName.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send(Chr(Keys.Tab))
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Closes without touching the report form, so any open report keeps its previous result.
        Me.Close()
    End Sub
End Class
End Namespace
