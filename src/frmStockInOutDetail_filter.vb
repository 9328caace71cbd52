' Collects filter criteria for the stock in/out detail report and passes them to the detail
' window. The constructor stores initial values in fields. The Load handler fills the combo boxes
' from the database and then applies those values. btnFilter_Click turns the chosen texts into
' start and end date strings, opens or reuses the detail MDI child, calls its CalcShowResult and
' closes this form. Helper buttons open a material picker and a date-input dialog, and Escape
' clears the material and stock boxes.
Imports AppInfo
Imports AppUtilities
Imports DataAccess
Imports DataHelpers
Imports DateUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmStockInOutDetail_filter

#Region " 載入時將變數設定為空字串 "
    ''' <summary>
    ''' Initial filter values. The parameterized constructor overwrites every one of them, the
    ''' parameterless constructor keeps these defaults, and only the Load handler reads them.
    ''' </summary>
    Private bIncludeUnpostVoucher As Boolean = False
    Private strStartDate As String = "2008-01-01"
    Private strEndDate As String = "2008-01-01"
    Private strStockName As String = "005"
    Private strDirection As String = "全部"
    Private strMaterialID As String = ""
    Private strInSource As String = ""
    Private strOutTarget As String = ""
#End Region

    ''' <summary>
    ''' Copies each argument into its matching field after InitializeComponent. The controls are
    ''' filled later, in Load, so nothing here touches them.
    ''' </summary>
    Public Sub New( _
                    ByVal fIncludeUnpostVoucher As Boolean, _
                    ByVal strStartDate As String, _
                    ByVal strEndDate As String, _
                    ByVal strStockName As String, _
                    ByVal strDirection As String, _
                    ByVal strMaterialID As String, _
                    Optional ByVal strInSource As String = "", _
                    Optional ByVal strOutTarget As String = "")

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        bIncludeUnpostVoucher = fIncludeUnpostVoucher
        Me.strStartDate = strStartDate
        Me.strEndDate = strEndDate
        Me.strStockName = strStockName
        Me.strDirection = strDirection
        Me.strMaterialID = strMaterialID
        Me.strInSource = strInSource
        Me.strOutTarget = strOutTarget

    End Sub

    ''' <summary>
    ''' Designer constructor; the form opens with the field defaults above.
    ''' </summary>
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : frmStockInOutDetail_filter_Load
    ' Date      : 1/5/2008
    ' Purpose   : 將視窗內的物件帶入
    '---------------------------------------------------------------------------------------
    '
    Private Sub frmStockInOutDetail_filter_Load( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles MyBase.Load

        WarehouseHelpers.RestoreFormLocation(Me)
        ' Processes pending window messages before the database queries below run.
        Application.DoEvents()

        '設定圖片
        Try
            ' A missing or unreadable image file is swallowed by the empty Catch, so the buttons
            ' simply show no image and loading continues.
            btnFilter.Image = Image.FromFile(Application.StartupPath & My.Resources.StringResource.檔名_保存件)
            btnCancel.Image = Image.FromFile(Application.StartupPath & My.Resources.StringResource.檔名_離開件)
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & My.Resources.StringResource.檔名_開窗件)
            btnFindStartDate.Image = Image.FromFile(Application.StartupPath & My.Resources.StringResource.檔名_開窗件)
            btnFindEndDate.Image = Image.FromFile(Application.StartupPath & My.Resources.StringResource.檔名_開窗件)
        Catch
        End Try

        Try

            ' 設定初值
            cbIncludeUnpostVoucher.Checked = bIncludeUnpostVoucher
            ' Setting Text raises txtMaterialID_TextChanged, so the material name label is filled
            ' as the form opens.
            txtMaterialID.Text = strMaterialID

            Dim dadapter As System.Data.OleDb.OleDbDataAdapter
            Dim drow As DataRow
            Dim accesstring As String
            Dim dcolumn As DataColumn
            Dim dtbStart As DataTable
            Dim dtbEnd As DataTable
            Dim dtbEnd1 As DataTable
            Dim dstart As DataTable
            Dim rr As DataRow
            '''''''''''''''''''''''''''''''''''''''''''
            '       產生庫存庫別資料來源
            '''''''''''''''''''''''''''''''''''''''''''
            Dim dtbS As DataTable = OleDbLoader.Table.Clone
            ' Clone copies only the schema. The blank row added here therefore comes first, and
            ' the loader's rows are merged after it, which gives the stock combo an empty first
            ' choice.
            drow = dtbS.NewRow

            drow(0) = ""
            dtbS.Rows.Add(drow)
            dtbS.Merge(OleDbLoader.Table)
            comboStockName.DataSource = dtbS
            comboStockName.DisplayMember = "vchStockName"
            comboStockName.ValueMember = "vchStockID"
            ' SelectedValue is matched against vchStockID. An empty incoming value falls back to
            ' the fixed stock code literal.
            comboStockName.SelectedValue = IIf(strStockName.Length = 0, "005", strStockName)

            '''''''''''''''''''''''''''''''''''''''''''
            '       產生入庫方向
            '''''''''''''''''''''''''''''''''''''''''''
            '
            comboDirection.Text = strDirection

            '''''''''''''''''''''''''''''''''''''''''''
            ' 產生日期區間資料來源
            '''''''''''''''''''''''''''''''''''''''''''
            '
            accesstring = "select distinct datInvMStart " & _
                          "from invtran_vchgatemain " & _
                          "order by datInvMStart "

            ' Reads each distinct period start date once, in ascending order; these rows drive
            ' both date lists.
            dadapter = New System.Data.OleDb.OleDbDataAdapter(accesstring, AppConfig.GetConnection())

            '
            ' dstart 是設定開始日期的時候使用
            ' dtbEnd 是設定終止日期的時候使用
            '
            dtbStart = New DataTable
            ' dstart feeds the start combo and dtbEnd feeds the end combo. Each gets one literal
            ' first row, then exactly one row per query row, so both lists stay the same length.
            dstart = New DataTable
            dtbEnd = New DataTable

            dadapter.Fill(dtbStart)

            '
            ' 設定開始日期使用
            '
            dcolumn = New DataColumn

            With dcolumn
                .ColumnName = "ID"
                .DataType = GetType(System.String)
                ' Ten characters fit a four-digit-year date with two separators.
                .MaxLength = 10
            End With

            dstart.Columns.Add(dcolumn)

            drow = dstart.NewRow()
            drow("ID") = "全部"
            dstart.Rows.Add(drow)

            '
            ' 設定終止日期使用
            '
            dcolumn = New DataColumn

            With dcolumn
                .ColumnName = "ID"
                .DataType = GetType(System.String)
                .MaxLength = 10
            End With

            dtbEnd.Columns.Add(dcolumn)

            drow = dtbEnd.NewRow()
            drow("ID") = "現日期"
            dtbEnd.Rows.Add(drow)

            ' For each period row, the start list gets the period's own date and the end list gets
            ' the last day of that month.
            For Each er As DataRow In dtbStart.Rows

                ' The row equal to the fixed literal date is not shown as a date. The start list
                ' gets the 現日期 label and the end list gets the 全部 label, the reverse of each
                ' list's first entry.
                If er("datInvMStart") = CDate("2008-01-01") Then

                    drow = dstart.NewRow
                    drow("ID") = "現日期"
                    dstart.Rows.Add(drow)

                    drow = dtbEnd.NewRow
                    drow("ID") = "全部"

                    dtbEnd.Rows.Add(drow)

                Else

                    drow = dstart.NewRow
                    ' 將日期內容在下拉的選項內顯示為"年-月-日"的形式
                    drow("ID") = CDate(er("datInvMStart")).ToString("d")

                    dstart.Rows.Add(drow)

                    drow = dtbEnd.NewRow
                    ' For a period beginning on the first of a month, the start entry is that day
                    ' and this end entry is the last day of the same month, as computed by
                    ' DateHelper.GetEndOfMonth.
                    drow("ID") = DateHelper.GetEndOfMonth(CDate(er("datInvMStart"))).ToString("d")

                    dtbEnd.Rows.Add(drow)

                End If

            Next

            comboStartDate.DataSource = dstart
            comboStartDate.DisplayMember = "ID"
            comboStartDate.ValueMember = "ID"
            ' Applied as Text, not SelectedValue; btnFilter_Click later parses whatever text the
            ' combo holds.
            comboStartDate.Text = strStartDate

            comboEndDate.DataSource = dtbEnd
            comboEndDate.DisplayMember = "ID"
            comboEndDate.ValueMember = "ID"
            comboEndDate.Text = strEndDate

            '
            ' 來源單據
            ' 採購入庫單(PurchIn)
            ' 調撥入庫單(TObjMain)
            ' 庫存調整單(InvAdjMain)
            ' -----------------------------------------------------------
            accesstring = "select distinct vchVouchCodeIn from invtran_vchgatemain[where strAccountIn=""005""]"

            ' Fills the source-document list with each distinct vchVouchCodeIn.
            dadapter = New System.Data.OleDb.OleDbDataAdapter(accesstring, AppConfig.GetConnection())
            dtbEnd1 = New DataTable
            dadapter.Fill(dtbEnd1)

            ' Same pattern as the stock list, but the schema-only copy starts with a 全部 row,
            ' followed by the merged query rows.
            Dim dx As DataTable = dtbEnd1.Clone
            rr = dx.NewRow
            rr(0) = "全部"
            dx.Rows.Add(rr)

            dx.Merge(dtbEnd1)
            comboInSource.DataSource = dx
            comboInSource.DisplayMember = "vchVouchCodeIn"
            comboInSource.ValueMember = "vchVouchCodeIn"
            ' An empty incoming source selects the 全部 row.
            comboInSource.SelectedValue = IIf(strInSource.Length = 0, "全部", strInSource)

            '
            ' 去處單據
            ' 出貨單(SaleDeliverMain)
            ' 領料單(MatReqMain)
            ' 調撥出庫單(TIbjMain)
            ' -----------------------------------------------------------
            accesstring = "select distinct vchVouchCodeOut from invtran_vchgatemain[where strAccountIn=""005""]"

            dadapter = New System.Data.OleDb.OleDbDataAdapter(accesstring, AppConfig.GetConnection())
            Dim dtbOut As New DataTable
            dadapter.Fill(dtbOut)

            ' Builds the target-document list the same way from vchVouchCodeOut, with 全部 first.
            Dim dydtbEnd As DataTable = dtbOut.Clone
            rr = dydtbEnd.NewRow
            rr(0) = "全部"
            dydtbEnd.Rows.Add(rr)

            dydtbEnd.Merge(dtbOut)

            comboOutTarget.DataSource = dydtbEnd
            comboOutTarget.DisplayMember = "vchVouchCodeOut"
            comboOutTarget.ValueMember = "vchVouchCodeOut"
            comboOutTarget.SelectedValue = IIf(strOutTarget.Length = 0, "全部", strOutTarget)

        Catch ex As Exception
            ' Any database or binding error is logged, and the form stays open. Combos bound
            ' before the failure keep their data.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : btnFilter_Click
    ' Date      : 1/5/2008
    ' Purpose   : 執行將條件設定完成
    '---------------------------------------------------------------------------------------
    '
    Private Sub btnFilter_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnFilter.Click,
                                                    labelFilter.Click

        Try

            ' Both dates travel on to CalcShowResult as strings.
            Dim start, ending As String
            start = ""
            ending = ""

            ' Start mapping: empty text and 現日期 both give the same fixed literal, 全部 gives an
            ' earlier literal, and a parseable date is used as is. Any other text warns, focuses
            ' the combo and exits, leaving the form open.
            If comboStartDate.Text.Length = 0 Then
                start = "2008-01-01"
            Else
                If IsDate(comboStartDate.Text) Then
                    ' IsDate is tested before the labels, so real dates win. CDate converts the
                    ' typed text, and the assignment to String stores the Date's default string
                    ' form rather than the raw text.
                    start = CDate(comboStartDate.Text)
                ElseIf comboStartDate.Text = "現日期" Then
                    start = "2008-01-01"
                ElseIf comboStartDate.Text = "全部" Then
                    start = "1912-01-01"
                Else
                    MessageBox.Show("開始日期有誤，請重新輸入正確的日期或從下拉式選單選擇。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    comboStartDate.Focus()
                    Exit Sub
                End If
            End If

            ' End mapping: empty, 現日期 and 全部 all give the same far-future literal, so only an
            ' explicit date limits the end of the range.
            If comboEndDate.Text.Length = 0 Then
                ending = "2100-01-01"
            Else
                If IsDate(comboEndDate.Text) Then
                    ending = CDate(comboEndDate.Text)
                ElseIf comboEndDate.Text = "現日期" Then
                    ending = "2100-01-01"
                ElseIf comboEndDate.Text = "全部" Then
                    ending = "2100-01-01"
                Else
                    MessageBox.Show("結束日期有誤，請重新輸入正確的日期或從下拉式選單選擇。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    comboEndDate.Focus()
                    Exit Sub
                End If
            End If

            ' Empty source and target texts become 全部, so CalcShowResult never receives an empty
            ' value for these two.
            If comboInSource.Text.Length = 0 Then
                comboInSource.Text = "全部"
            End If

            If comboOutTarget.Text.Length = 0 Then
                comboOutTarget.Text = "全部"
            End If

            ' When no existing detail window can be activated, a new one is created under the
            ' waiting form and made an MDI child of frmMain. CalcShowResult below relies on
            ' WarehouseHelpers.StockInOutDetailForm pointing at the open window in either case.
            If Not ConversionUtilities.ActivateChildWindow("frmStockInOutDetail") Then
                WarehouseHelpers.ShowWaitingForm("frmStockInOutDetail")
                WarehouseHelpers.StockInOutDetailForm = New frmStockInOutDetail
                WarehouseHelpers.StockInOutDetailForm.MdiParent = frmMain
                WarehouseHelpers.StockInOutDetailForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If

            ' Passes the visible Text of each combo. For the stock combo this is the display name
            ' from vchStockName, not the vchStockID value.
            WarehouseHelpers.StockInOutDetailForm.CalcShowResult(cbIncludeUnpostVoucher.Checked, start, ending, comboStockName.Text, comboDirection.Text, txtMaterialID.Text, comboInSource.Text, comboOutTarget.Text)

            ' Reached only after CalcShowResult returns without an exception. On failure, the
            ' catch logs the error and the filter form stays open.
            Me.Close()

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : txtMaterialID_TextChanged
    ' Date      : 1/5/2008
    ' Purpose   : 將物件帶入
    '---------------------------------------------------------------------------------------
    '
    Private Sub txtMaterialID_TextChanged( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles txtMaterialID.TextChanged

        ' Looks up the description for any non-empty ID, whether it was typed, set in Load or set
        ' by the picker. Clearing the box also clears the label.
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : btnFindMaterialID_Click
    ' Date      : 1/5/2008
    ' Purpose   : 查詢並帶出物料編號
    '---------------------------------------------------------------------------------------
    '
    Private Sub btnFindMaterialID_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnFindMaterialID.Click

        Try

            ' An empty return leaves the current material ID untouched. A non-empty one triggers
            ' TextChanged and the description lookup.
            Dim strMaterialID As String = InventoryData.ShowMaterialPicker(Me)

            If strMaterialID.Length > 0 Then
                txtMaterialID.Text = strMaterialID
            End If

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name, MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : btnFindStartDate_Click
    ' Date      : 1/5/2008
    ' Purpose   : 查詢並帶出開始日期
    '---------------------------------------------------------------------------------------
    '
    Private Sub btnFindStartDate_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnFindStartDate.Click

        ' Passes the combo box itself to frmSMInputDate. This method reads no result back and
        ' disposes the dialog once ShowDialog returns.
        Dim frm As New frmSMInputDate(comboStartDate)

        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : btnFindEndDate_Click
    ' Date      : 1/5/2008
    ' Purpose   : 查詢並帶出終止日期
    '---------------------------------------------------------------------------------------
    '
    Private Sub btnFindEndDate_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnFindEndDate.Click

        ' Same as btnFindStartDate_Click, but for the end-date combo.
        Dim frm As New frmSMInputDate(comboEndDate)
        frm.ShowDialog(Me)
        frm.Dispose()

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : ClearFieldOnEscape
    ' Date      : 1/5/2008
    ' Purpose   : 將輸入的資料清空
    '---------------------------------------------------------------------------------------
    '
    Private Sub ClearFieldOnEscape( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                    Handles txtMaterialID.KeyPress, _
                            comboStockName.KeyPress

        ' Home then Shift+End selects the whole text, and Del removes it. Marking the key as
        ' handled stops the Escape character from being processed further.
        If e.KeyChar = Chr(Keys.Escape) Then
            SendKeys.Send("{Home}+{end}{DEL}")
            e.Handled = True
        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : btnCancel_Click
    ' Date      : 1/5/2008
    ' Purpose   : 離開
    '---------------------------------------------------------------------------------------
    '
    Private Sub btnCancel_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnCancel.Click,
                                                        labelCancel.Click

        ' Closes without calling CalcShowResult, so the detail window keeps its current results.
        Me.Close()

    End Sub

End Class
End Namespace
