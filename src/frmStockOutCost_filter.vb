' Filter dialog for the stock-out cost report: the constructor keeps the previous filter values,
' Load fills the combo boxes from the database and reselects those values, and the Filter button
' checks the dates and passes every choice to the report form. Each list gets the "all" caption as
' its first row. The report form is activated if it is already open as an MDI child, otherwise
' created under frmMain, and this dialog then closes itself. Load must run before Filter, because
' the combos are empty until it does.
Imports AppUtilities
Imports WarehouseData
Imports Diagnostics
Imports DateUtilities
Imports DataHelpers
Imports DataAccess

Namespace EasyWareHouseManagement
Public Class frmStockOutCost_filter
    ' Button images, under the program folder.
    Private Const CData3 As String = "\filter.png"
    Private Const CData4 As String = "\cancel.png"
    Private Const CData61 As String = "\searchMaterialID.png"
    Private Const CData95 As String = "\searchDate.png"
    Private Const CData96 As String = "\searchDate.png"
    ' The date that stands for "no date" (the date opening-stock vouchers carry), the caption
    ' shown for it and passed on as "all", and the format of the listed dates.
    Private Const NgayGioiHanOracle As String = "1900/01/01"
    Private Const NgayGioiHanChuoi As String = ":: Lấy tất cả ::"
    Private Const GeneralDateFormat As String = "yyyy/MM/dd"
    ''' <summary>
    ''' Filter values from the caller. They are kept here until Load, because the combos have no
    ''' items to match against before then. The parameterless constructor leaves them all empty.
    ''' </summary>
    Dim startDate As String = ""
    Dim endDate As String = ""
    Dim strOutTarget As String = ""
    Dim strRelateEmployee As String = ""
    Dim strStockName As String = ""
    Dim strMaterialID As String = ""
    Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strOutTarget As String, ByVal strRelateEmployee As String, ByVal strStockName As String, ByVal strMaterialID As String)
        MyBase.New()

        InitializeComponent()
        startDate = strStartDate
        endDate = strEndDate
        Me.strOutTarget = strOutTarget
        Me.strRelateEmployee = strRelateEmployee
        Me.strStockName = strStockName
        Me.strMaterialID = strMaterialID
    End Sub
    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Restores the saved position first, so the form appears where it was last left before the
    ''' database queries run.
    ''' </summary>
    Private Sub frmStockOutCost_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' If an image file is missing, only that button loses its picture and loading goes on,
        ' because the empty Catch swallows the error.
        Try
            btnFilter.Image = Image.FromFile(Application.StartupPath + CData3)
            btnCancel.Image = Image.FromFile(Application.StartupPath + CData4)
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath + CData61)
            btnFindStartDate.Image = Image.FromFile(Application.StartupPath + CData95)
            btnFindEndDate.Image = Image.FromFile(Application.StartupPath + CData96)
        Catch : End Try

        Try
            Dim str As String = ""
            ' Setting this raises TextChanged, so the material name label is filled when the
            ' dialog opens.
            txtMaterialID.Text = strMaterialID
            ' fill combo out target
            str = "select distinct OutTarget from StockOutCostOutTargetTB where 1 = 1 order by OutTarget asc"
            Dim da1 As New OleDb.OleDbDataAdapter(str, AppInfo.AppConfig.GetConnection())
            Dim tb1 As New DataTable
            da1.Fill(tb1)
            ' Clone copies only the schema. The caption row is added first and the query rows are
            ' merged after it, so the caption is always the first item in the list.
            Dim tb_temp1 As DataTable = tb1.Clone
            Dim rowFirst1 As DataRow = tb_temp1.NewRow
            rowFirst1.Item(0) = ":: Lấy tất cả ::"
            tb_temp1.Rows.Add(rowFirst1)
            tb_temp1.Merge(tb1)
            comboOutTarget.DataSource = tb_temp1
            comboOutTarget.DisplayMember = "OutTarget"
            comboOutTarget.ValueMember = "OutTarget"
            ' Setting Text after binding selects the matching item, if there is one.
            comboOutTarget.Text = strOutTarget


            'fill combo related employee
            str = "select distinct RelateEmployee from StockOutCostRelateEmployeeTB where 1 = 1 order by RelateEmployee asc"
            Dim da2 As New OleDb.OleDbDataAdapter(str, AppInfo.AppConfig.GetConnection())
            Dim tb2 As New DataTable
            da2.Fill(tb2)
            Dim tb_temp2 As DataTable = tb2.Clone
            Dim rowFirst2 As DataRow = tb_temp2.NewRow
            rowFirst2.Item(0) = ":: Lấy tất cả ::"
            tb_temp2.Rows.Add(rowFirst2)
            tb_temp2.Merge(tb2)
            comboRelateEmployee.DataSource = tb_temp2
            comboRelateEmployee.DisplayMember = "RelateEmployee"
            comboRelateEmployee.ValueMember = "RelateEmployee"
            comboRelateEmployee.Text = strRelateEmployee


            'fill combo stock name
            Dim tb3 As DataTable = OleDbLoader.Table.Clone
            Dim rowFirst3 As DataRow = tb3.NewRow
            rowFirst3.Item(0) = ":: Lấy tất cả ::"
            tb3.Rows.Add(rowFirst3)
            tb3.Merge(OleDbLoader.Table)
            comboStockName.DataSource = tb3
            comboStockName.DisplayMember = "MaKho_Ten"
            comboStockName.ValueMember = "MaKho"
            comboStockName.SelectedValue = If(strStockName.Length = 0, ":: Lấy tất cả ::", strStockName)


            'fill combo start date, end date
            str = "select distinct expInDate from giaodichknotb where 1 = 1"
            Dim da4 As New OleDb.OleDbDataAdapter(str, AppInfo.AppConfig.GetConnection())
            Dim tb4 As New DataTable
            Dim tbStartDate As New DataTable
            Dim tbEndDate As New DataTable

            da4.Fill(tb4)
            Dim col As DataColumn
            col = New DataColumn
            col.ColumnName = "CboCaption"
            col.DataType = GetType(String)
            tbStartDate.Columns.Add(col)
            Dim row As DataRow
            row = tbStartDate.NewRow
            row.Item(0) = ":: Lấy tất cả ::"
            tbStartDate.Rows.Add(row)

            col = New DataColumn
            col.ColumnName = "CboCaption"
            col.DataType = GetType(String)
            tbEndDate.Columns.Add(col)
            row = tbEndDate.NewRow
            row.Item(0) = ":: Lấy tất cả ::"
            tbEndDate.Rows.Add(row)

            Dim rowData As DataRow
            ' Each distinct date adds one row to both lists. The start list shows the date itself
            ' as yyyy/MM/dd. The end list shows the date DateHelper.GetEndOfMonth returns for it,
            ' in the same format. Rows that carry the no-date value add another copy of the
            ' caption instead of a date.
            For Each rowData In tb4.Rows
                If rowData("expInDate") = CDate(NgayGioiHanOracle) Then
                    row = tbStartDate.NewRow
                    row.Item(0) = NgayGioiHanChuoi
                    tbStartDate.Rows.Add(row)

                    row = tbEndDate.NewRow
                    row.Item(0) = NgayGioiHanChuoi
                    tbEndDate.Rows.Add(row)
                Else
                    row = tbStartDate.NewRow
                    row.Item(0) = CDate(rowData.Item("expInDate")).ToString(GeneralDateFormat)
                    tbStartDate.Rows.Add(row)

                    row = tbEndDate.NewRow
                    row.Item(0) = DateHelper.GetEndOfMonth(CDate(rowData.Item("expInDate"))).ToString(GeneralDateFormat)
                    tbEndDate.Rows.Add(row)
                End If
            Next

            comboStartDate.DataSource = tbStartDate
            comboStartDate.DisplayMember = "CboCaption"
            comboStartDate.ValueMember = "CboCaption"
            comboStartDate.Text = startDate

            comboEndDate.DataSource = tbEndDate
            comboEndDate.DisplayMember = "CboCaption"
            comboEndDate.ValueMember = "CboCaption"
            comboEndDate.Text = endDate

        Catch : ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + "_Load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Filter label's click is wired here too.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try
            Dim fromD As String = ""
            Dim toD As String = ""

            ' An empty box, the "all" caption and the one-day caption all become the "all"
            ' caption. A parseable date is run through CDate and stored back as a string, using
            ' VB's implicit Date-to-String conversion, so its format follows the current culture
            ' rather than GeneralDateFormat. Any other text shows a warning, moves focus to the
            ' box and keeps the dialog open.
            If comboStartDate.Text.Length = 0 Then
                fromD = NgayGioiHanChuoi
            ElseIf IsDate(comboStartDate.Text) Then
                fromD = CDate(comboStartDate.Text)
            ElseIf comboStartDate.Text = ":: Lấy tất cả ::" Then
                fromD = NgayGioiHanChuoi
            ElseIf comboStartDate.Text = ":: Lấy một ngày ::" Then
                fromD = NgayGioiHanChuoi
            Else
                MessageBox.Show("Ngày bắt đầu không phù hợp", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboStartDate.Focus()
                Exit Sub
            End If

            If comboEndDate.Text.Length = 0 Then
                toD = NgayGioiHanChuoi
            ElseIf IsDate(comboEndDate.Text) Then
                toD = CDate(comboEndDate.Text)
            ElseIf comboEndDate.Text = ":: Lấy tất cả ::" Then
                toD = NgayGioiHanChuoi
            ElseIf comboEndDate.Text = ":: Lấy một ngày ::" Then
                toD = NgayGioiHanChuoi
            Else
                MessageBox.Show("Ngày kết thúc không phù hợp", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboEndDate.Focus()
                Exit Sub
            End If

            ' The waiting form covers only the creation of a new report form. An already open
            ' report form is reused as it stands.
            If ConversionUtilities.ActivateChildWindow("frmStockOutCost") = False Then
                WarehouseHelpers.ShowWaitingForm("frmStockOutCost")
                WarehouseHelpers.StockOutCostForm = New frmStockOutCost
                WarehouseHelpers.StockOutCostForm.MdiParent = My.Forms.frmMain
                WarehouseHelpers.StockOutCostForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If

            ' The stock name is passed as the combo's displayed text, not its MaKho value.
            WarehouseHelpers.StockOutCostForm.CalcShowResult(fromD, toD, comboOutTarget.Text, comboRelateEmployee.Text, comboStockName.Text, txtMaterialID.Text)

            ' The dialog closes only after the report call returns. An exception goes to the
            ' Catch, so the dialog stays open.
            Me.Close()
        Catch : ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + "_btnFilter_Click", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
    Private Sub txtMaterialID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialID.TextChanged
        ' Clearing the ID clears the name, without a lookup.
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If
    End Sub
    Private Sub btnFindMaterialID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            ' An empty result, meaning nothing was picked, leaves the current ID untouched.
            Dim selectedID As String = InventoryData.ShowMaterialPicker(Me)
            If selectedID.Length > 0 Then
                txtMaterialID.Text = selectedID
            End If
        Catch : ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + "_btnFindMaterialID_Click", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    Private Sub btnFindStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindStartDate.Click
        ' The date dialog receives the combo itself. It is shown modally and disposed as soon as
        ' it closes.
        Dim form As New frmSMInputDate(comboStartDate)
        form.ShowDialog(Me)
        form.Dispose()
    End Sub
    Private Sub btnFindEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindEndDate.Click
        Dim form As New frmSMInputDate(comboEndDate)
        form.ShowDialog(Me)
        form.Dispose()
    End Sub

    Private Sub txtMaterialID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterialID.KeyPress, comboStockName.KeyPress
        ' Escape moves focus to the next control instead of doing anything else. Handled stops the
        ' key from going any further.
        If e.KeyChar = Chr(Keys.Escape) Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes without calling the report, so the current result stays as it is.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
