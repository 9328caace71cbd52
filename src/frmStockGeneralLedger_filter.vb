' Builds a filter dialog for the stock general ledger that collects a start period, end period,
' stock name and material ID and passes them as plain text to the ledger form. The constructor
' with arguments stores earlier choices in fields, and the Load handler uses them to preselect
' controls after filling the lists. The stock name list starts with an "All" row, and the period
' lists come from active voucher dates. The filter button opens or reuses the ledger form, calls
' its CalcShowResult and closes this dialog.
Option Explicit On

Imports System.Data.OleDb
Imports AppUtilities
Imports DataAccess
Imports DateUtilities
Imports DataHelpers
Imports WarehouseData
Imports Diagnostics

Namespace EasyWareHouseManagement
 Public Class frmStockGeneralLedger_filter
    ''' <summary>
    ''' Preset values from the first constructor; with the parameterless constructor they stay
    ''' empty, and Load then selects All for the stock name.
    ''' </summary>
    Private strStartDate As String = ""
    Private strEndDate As String = ""
    Private strStockName As String = ""
    Private strMaterialID As String = ""

    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStockName As String, ByVal strMaterialID As String)
        InitializeComponent()
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strStockName = strStockName
        Me.strMaterialID = strMaterialID
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmStockGeneralLedger_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DoEvents lets pending window messages run before the queries below.
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        ' The empty Catch means a missing bitmap leaves a button without an image instead of
        ' stopping the load.
        Try
            btnFilter.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Close.bmp")
            btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\cancel.bmp")
            btnFindMaterialID.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\findDocfld.bmp")
        Catch
        End Try
        Try
            ' Setting the text raises TextChanged, which fills the material name label.
            txtMaterialID.Text = strMaterialID
            '----------------------------------------------------------------------------------------
            'prepare data for Stock Name
            '----------------------------------------------------------------------------------------

            Dim newStockNametb As DataTable
            ' Clone copies only the columns, so the "All" row is added first and the loaded rows
            ' are merged after it, keeping All at the top.
            newStockNametb = OleDbLoader.Table.Clone
            Dim drNew As DataRow = newStockNametb.NewRow
            drNew("MaterialName") = "All"
            newStockNametb.Rows.Add(drNew)
            newStockNametb.Merge(OleDbLoader.Table)
            comboStockName.DataSource = newStockNametb
            comboStockName.DisplayMember = "MaterialName"
            comboStockName.ValueMember = "MaterialName"
            comboStockName.SelectedValue = If(strStockName.Length = 0, "All", strStockName)

            '----------------------------------------------------------------------
            'prepare data for start period
            '----------------------------------------------------------------------
            Dim strSQLCommand As String
            strSQLCommand = "SELECT Date, DocNo FROM VoucherListing_DailyReport WHERE RecordStatus='Active' ORDER BY Date;"
            Dim MyAdapter As New OleDbDataAdapter(strSQLCommand, AppInfo.AppConfig.GetConnection())
            Dim MyTable As New DataTable
            Dim MyStartPeriodTable As New DataTable
            Dim MyEndPeriodTable As New DataTable
            Dim MyRow As DataRow
            Dim MyRowStart As DataRow
            Dim MyRowEnd As DataRow
            Dim MyColumn As DataColumn

            ' Rows arrive ordered by date, so both period lists follow voucher order after their
            ' leading default row.
            MyAdapter.Fill(MyTable)
            'fill datasource'
            MyColumn = New DataColumn
            MyColumn.ColumnName = "Start Period"
            MyColumn.DataType = GetType(String)
            MyColumn.MaxLength = 10
            MyStartPeriodTable.Columns.Add(MyColumn)

            ' The start list begins with All and the end list with Today; these words, like Create
            ' Date below, reach CalcShowResult unchanged as combo text.
            MyRowStart = MyStartPeriodTable.NewRow
            MyRowStart("Start Period") = "All"
            MyStartPeriodTable.Rows.Add(MyRowStart)

            MyColumn = New DataColumn
            MyColumn.ColumnName = "End Period"
            MyColumn.DataType = GetType(String)
            MyColumn.MaxLength = 10
            MyEndPeriodTable.Columns.Add(MyColumn)

            MyRowEnd = MyEndPeriodTable.NewRow
            MyRowEnd("End Period") = "Today"
            MyEndPeriodTable.Rows.Add(MyRowEnd)

            For Each MyRow In MyTable.Rows
                ' A voucher on the date compared here gets a Create Date entry in both lists
                ' instead of a formatted date.
                If MyRow("Date") = CDate("31-Dec-2000") Then 'first day of date cannot split
                    MyRowStart = MyStartPeriodTable.NewRow
                    MyRowStart("Start Period") = "Create Date"
                    MyStartPeriodTable.Rows.Add(MyRowStart)
                    MyRowEnd = MyEndPeriodTable.NewRow
                    MyRowEnd("End Period") = "Create Date"
                    MyEndPeriodTable.Rows.Add(MyRowEnd)
                Else
                    ' Otherwise the start entry is the voucher date and the end entry the last day
                    ' of that month, both as dd-MMM-yyyy; a voucher on the 15th gives the 15th and
                    ' the month's final day.
                    MyRowStart = MyStartPeriodTable.NewRow
                    MyRowStart("Start Period") = CDate(MyRow("Date")).ToString("dd-MMM-yyyy")
                    MyStartPeriodTable.Rows.Add(MyRowStart)
                    MyRowEnd = MyEndPeriodTable.NewRow
                    MyRowEnd("End Period") = DateHelper.GetEndOfMonth(CDate(MyRow("Date"))).ToString("dd-MMM-yyyy")
                    MyEndPeriodTable.Rows.Add(MyRowEnd)
                End If
            Next

            comboStartPeriod.DataSource = MyStartPeriodTable
            comboStartPeriod.DisplayMember = "Start Period"
            comboStartPeriod.ValueMember = "Start Period"
            ' Text is set rather than SelectedValue, so the preset is shown even if it matches no
            ' list entry.
            comboStartPeriod.Text = strStartDate

            comboEndPeriod.DataSource = MyEndPeriodTable
            comboEndPeriod.DisplayMember = "End Period"
            comboEndPeriod.ValueMember = "End Period"
            comboEndPeriod.Text = strEndDate

        Catch
            ' A failure while filling the lists is logged, and the form stays open with whatever
            ' was bound before the error.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus on by sending Tab; the end period combo is not wired to this handler.
    ''' </summary>
    Private Sub comboStartPeriod_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStockName.KeyPress, comboStartPeriod.KeyPress, txtMaterialID.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            ' When ActivateChildWindow returns False a new ledger form is created as an MDI child
            ' behind a waiting form; when True the form held in StockGeneralLedgerForm is reused.
            If Not ConversionUtilities.ActivateChildWindow("frmStockGeneralLedger") Then
                WarehouseHelpers.ShowWaitingForm("")
                WarehouseHelpers.StockGeneralLedgerForm = New frmStockGeneralLedger
                WarehouseHelpers.StockGeneralLedgerForm.MdiParent = frmMain
                WarehouseHelpers.StockGeneralLedgerForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If
            ' The values are passed as displayed text, not bound values; the dialog closes only if
            ' this call does not throw.
            WarehouseHelpers.StockGeneralLedgerForm.CalcShowResult(comboStartPeriod.Text, comboEndPeriod.Text, comboStockName.Text, txtMaterialID.Text)
            Me.Close()
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtMaterialID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialID.TextChanged
        ' An empty box clears the label without a lookup.
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If
    End Sub

    Private Sub btnFindMaterialID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            Dim strMaterialID As String
            strMaterialID = InventoryData.ShowMaterialPicker(Me)

            ' An empty picker result leaves the current material ID untouched.
            If strMaterialID.Length > 0 Then
                txtMaterialID.Text = strMaterialID
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

 End Class
End Namespace
