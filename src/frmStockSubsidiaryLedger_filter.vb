' Lets the user choose a date range, a stock and a material, then opens or refreshes the stock
' subsidiary ledger window with them. Load fills the stock combo from the shared OleDbLoader table
' and builds two parallel date lists from a database query. It then puts back the values passed to
' the constructor. Filtering turns each date box into a string and rejects text it does not
' recognise. It then reuses or creates the ledger MDI child, passes it the four values through
' CalcShowResult and closes this form. The material box, its picker button and its description
' label stay in step through TextChanged.
Namespace EasyWareHouseManagement
Public Class frmStockSubsidiaryLedger_filter
    ''' <summary>
    ''' Defaults come from the string table; the four-argument constructor overwrites them, the
    ''' parameterless one keeps them, and Load applies whichever values are present.
    ''' </summary>
    Dim preStartDate As String = StringResources.StringTable.GetString(201894)
    Dim preEndDate As String = StringResources.StringTable.GetString(201906)
    Dim preStockName As String = StringResources.StringTable.GetString(201918)
    Dim preMaterialID As String = ""
    ''' <summary>
    ''' InitializeComponent must run first so the controls exist; the values are only stored here
    ''' and reach the controls during Load.
    ''' </summary>
    Public Sub New(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Call InitializeComponent()
        preStartDate = strStartDate
        preEndDate = strEndDate
        preStockName = strStockName
        preMaterialID = strMaterialID
    End Sub
    Public Sub New()
        Call InitializeComponent()
    End Sub

    Private Sub frmStockSubsidiaryLedger_filter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        Try
            ' Icons are optional: if a file cannot be loaded, the empty Catch leaves that button
            ' and the ones after it without an image, and Load goes on.
            btnFilter.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(201966))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(202014))
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(202070))
        Catch
        End Try
        Try
            txtMaterialID.Text = preMaterialID
            ' Clone copies only the schema, so the added row comes first and Merge then appends
            ' the shared rows after it, giving the combo a leading extra entry without adding a
            ' row to the shared table.
            Dim dat1 As DataTable = DataAccess.OleDbLoader.Table.Clone()
            Dim dr1 As DataRow = dat1.NewRow
            dr1.Item(StringResources.StringTable.GetString(202130)) = StringResources.StringTable.GetString(202158)
            dat1.Rows.Add(dr1)
            dat1.Merge(DataAccess.OleDbLoader.Table)
            comboStockName.DataSource = dat1
            comboStockName.DisplayMember = StringResources.StringTable.GetString(202170)
            comboStockName.ValueMember = StringResources.StringTable.GetString(202198)
            ' An empty stock name selects the resource default entry instead.
            comboStockName.SelectedValue = If(preStockName.Length = 0, StringResources.StringTable.GetString(202226), preStockName)

            Dim strSql As String = StringResources.StringTable.GetString(202238)
            Dim da1 As New OleDb.OleDbDataAdapter(strSql, AppInfo.AppConfig.GetConnection())

            Dim dtSource As New DataTable
            Dim dtStartDate As New DataTable
            Dim dtEndDate As New DataTable

            da1.Fill(dtSource)

            ' Each date list is a single string column capped at 10 characters and starts with one
            ' fixed row, so its row i+1 matches source row i; with three source rows, each combo
            ' holds four entries.
            Dim col As New DataColumn
            col.ColumnName = StringResources.StringTable.GetString(202406)
            col.DataType = GetType(String)
            col.MaxLength = 10
            dtStartDate.Columns.Add(col)

            Dim dr As DataRow
            dr = dtStartDate.NewRow
            dr.Item(StringResources.StringTable.GetString(202428)) = StringResources.StringTable.GetString(202450)
            dtStartDate.Rows.Add(dr)

            col = New DataColumn
            col.ColumnName = StringResources.StringTable.GetString(202462)
            col.DataType = GetType(String)
            col.MaxLength = 10
            dtEndDate.Columns.Add(col)

            dr = dtEndDate.NewRow
            dr.Item(StringResources.StringTable.GetString(202484)) = StringResources.StringTable.GetString(202506)
            dtEndDate.Rows.Add(dr)

            For Each drSource As DataRow In dtSource.Rows
                ' Rows whose date equals the one constant date get fixed text in both lists
                ' instead of real dates, which keeps the two lists the same length.
                If drSource.Item(StringResources.StringTable.GetString(202518)) = CDate(StringResources.StringTable.GetString(202540)) Then
                    dr = dtStartDate.NewRow
                    dr.Item(StringResources.StringTable.GetString(202564)) = StringResources.StringTable.GetString(202586)
                    dtStartDate.Rows.Add(dr)
                    dr = dtEndDate.NewRow
                    dr.Item(StringResources.StringTable.GetString(202602)) = StringResources.StringTable.GetString(202624)
                    dtEndDate.Rows.Add(dr)
                Else
                    dr = dtStartDate.NewRow
                    ' The start entry is the row's date formatted; the end entry is whatever
                    ' DateHelper.GetEndOfMonth returns for the same date, in the same format.
                    dr.Item(StringResources.StringTable.GetString(202640)) = CDate(drSource.Item(StringResources.StringTable.GetString(202662))).ToString(StringResources.StringTable.GetString(202684))
                    dtStartDate.Rows.Add(dr)
                    dr = dtEndDate.NewRow
                    dr.Item(StringResources.StringTable.GetString(202690)) = DateUtilities.DateHelper.GetEndOfMonth(CDate(drSource.Item(StringResources.StringTable.GetString(202712)))).ToString(StringResources.StringTable.GetString(202734))
                    dtEndDate.Rows.Add(dr)
                End If
            Next

            comboStartDate.DataSource = dtStartDate
            comboStartDate.DisplayMember = StringResources.StringTable.GetString(202740)
            comboStartDate.ValueMember = StringResources.StringTable.GetString(202762)
            ' Text is set after binding so the earlier value shows even when it is not one of the
            ' list entries.
            comboStartDate.Text = preStartDate

            comboEndDate.DataSource = dtEndDate
            comboEndDate.DisplayMember = StringResources.StringTable.GetString(202784)
            comboEndDate.ValueMember = StringResources.StringTable.GetString(202806)
            comboEndDate.Text = preEndDate
        Catch
            ' Any failure while filling the combos is logged with the form name and a suffix;
            ' controls filled before the failure keep their contents.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(202828), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try
            Dim strStartDate As String = ""
            Dim strEndDate As String = ""
            ' Start and end are checked in order. An empty box uses a default, a date is reparsed
            ' and rewritten in the current culture, and two fixed texts map to fixed values.
            ' Anything else shows a warning, focuses the box and exits without opening the ledger.
            If comboStartDate.Text.Length = 0 Then
                strStartDate = StringResources.StringTable.GetString(202842)
            ElseIf IsDate(comboStartDate.Text) Then
                strStartDate = CStr(CDate(comboStartDate.Text))
            ElseIf comboStartDate.Text = StringResources.StringTable.GetString(202854) Then
                strStartDate = StringResources.StringTable.GetString(202866)
            ElseIf comboStartDate.Text = StringResources.StringTable.GetString(202878) Then
                strStartDate = StringResources.StringTable.GetString(202894)
            Else
                MessageBox.Show(StringResources.StringTable.GetString(202910), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboStartDate.Focus()
                Exit Sub
            End If

            ' Reached only when the start date passed, so the end box is checked only after that,
            ' using the same four cases.
            If comboEndDate.Text.Length = 0 Then
                strEndDate = StringResources.StringTable.GetString(202950)
            ElseIf IsDate(comboEndDate.Text) Then
                strEndDate = CStr(CDate(comboEndDate.Text))
            ElseIf comboEndDate.Text = StringResources.StringTable.GetString(202962) Then
                strEndDate = StringResources.StringTable.GetString(202974)
            ElseIf comboEndDate.Text = StringResources.StringTable.GetString(202986) Then
                strEndDate = StringResources.StringTable.GetString(203002)
            Else
                MessageBox.Show(StringResources.StringTable.GetString(203018), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                comboEndDate.Focus()
                Exit Sub
            End If

            ' An open ledger child is reused. Otherwise a new one is created under frmMain while
            ' the waiting form shows, and it is stored in the shared helper property that the next
            ' line reads.
            If Not DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(203058)) Then
                AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(203110))
                AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger
                AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = My.Forms.frmMain
                AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
                AppUtilities.WarehouseHelpers.HideWaitingForm()
            End If
            ' Passes the stock combo's display text, not its SelectedValue; if this call throws,
            ' Close is skipped and the filter stays open after the error is logged.
            AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult(strStartDate, strEndDate, comboStockName.Text, txtMaterialID.Text)
            Me.Close()

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(203120), MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    Private Sub txtMaterialID_TextChanged(sender As Object, e As EventArgs) Handles txtMaterialID.TextChanged
        ' Runs on every change, including the assignments made in Load and by the picker, so the
        ' description label tracks the box.
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = WarehouseData.InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If
    End Sub

    Private Sub btnFindMaterialID_Click(sender As Object, e As EventArgs) Handles btnFindMaterialID.Click
        Try
            Dim strID As String = WarehouseData.InventoryData.ShowMaterialPicker(Me)
            ' An empty result, as from a cancelled picker, leaves the current ID untouched.
            If strID.Length > 0 Then
                txtMaterialID.Text = strID
            End If

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(203156), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtMaterialID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles comboStockName.KeyPress, txtMaterialID.KeyPress
        ' Shared by the stock combo and the material box: one resource-defined character is
        ' swallowed and replaced by a resource-defined key sequence.
        If e.KeyChar = StringResources.StringTable.GetString(203208) Then
            SendKeys.Send(StringResources.StringTable.GetString(203214))
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Closes without calling CalcShowResult, so an open ledger keeps its current results.
        Me.Close()
    End Sub
End Class
End Namespace
