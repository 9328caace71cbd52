' Builds a WHERE clause over tbInVoucher from the user's choices and passes it to the purchase
' data form. On load it fills three combo boxes, each headed by a placeholder row. The two radio
' buttons switch the inputs on or off. Clicking the filter button or its label runs CheckData,
' appends one condition per filled input, and hands the clause (or an empty string when nothing
' was chosen) to LoadParameterVoucher before the dialog closes. Each date button opens a modal
' picker that is given one date text box.
Namespace EasyWareHouseManagement
Public Class frmPurchaseData_filter
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmPurchaseData_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The images are read from a Resources folder beside the executable. If one file is
            ' missing, the empty Catch skips every image after it and leaves those buttons without
            ' one.
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\Resources\Filter.gif")
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & "\Resources\Undo2.gif")
            Me.btnInputStartDate.Image = Image.FromFile(Application.StartupPath & "\Resources\DateTime.gif")
            Me.btnInputEndDate.Image = Image.FromFile(Application.StartupPath & "\Resources\DateTime.gif")
        Catch
        End Try
        'Load Data
        Try
            ' If any load fails, the error is shown, the remaining combos stay unbound and the
            ' dialog still opens.
            Dim daSource, daEmployee As OleDb.OleDbDataAdapter
            Dim dtSourceList, dtSource, dtEmployeeList, dtEmployee, dtStockList As DataTable
            Dim drSource, drEmployee, drStock As DataRow
            Dim strSQL As String = ""
            'Source Data
            strSQL = "Select * from tbInVoucher_Source Order by SourceID"
            daSource = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            dtSource = New DataTable
            daSource.Fill(dtSource)
            ' Clone copies only the columns, so the placeholder row is added first. Merge then
            ' appends the loaded rows, which keeps the placeholder at the top of the list.
            dtSourceList = dtSource.Clone()
            drSource = dtSourceList.NewRow
            ' Only the value column is set here, so the display column of this row stays empty.
            drSource("SourceID") = "tất cả"
            dtSourceList.Rows.Add(drSource)
            dtSourceList.Merge(dtSource)
            Me.comboInSource.DataSource = dtSourceList
            Me.comboInSource.DisplayMember = "SourceName"
            Me.comboInSource.ValueMember = "SourceID"
            'Relate Employee
            strSQL = "Select * from tbStock"
            daEmployee = New OleDb.OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            dtEmployee = New DataTable
            daEmployee.Fill(dtEmployee)
            dtEmployeeList = dtEmployee.Clone()
            drEmployee = dtEmployeeList.NewRow
            drEmployee("StockID") = "tất cả"
            dtEmployeeList.Rows.Add(drEmployee)
            dtEmployeeList.Merge(dtEmployee)
            Me.comboRelateEmployee.DataSource = dtEmployeeList
            Me.comboRelateEmployee.DisplayMember = "EmployeeName"
            Me.comboRelateEmployee.ValueMember = "EmployeeId"
            'InStock
            dtStockList = DataAccess.OleDbLoader.Table.Clone()
            drStock = dtStockList.NewRow
            drStock("EmployeeId") = "tất cả"
            dtStockList.Rows.Add(drStock)
            dtStockList.Merge(DataAccess.OleDbLoader.Table)
            Me.comboInStock.DataSource = dtStockList
            Me.comboInStock.DisplayMember = "EmployeeName"
            Me.comboInStock.ValueMember = "EmployeeId"
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the two date boxes and stops at the first problem. It shows a message, focuses the
    ''' offending box and returns False. Empty boxes pass, so either or both bounds may be left
    ''' open.
    ''' </summary>
    Public Function CheckData() As Boolean
        'Check Start Date
        If Me.txtStartDate.TextLength > 0 Then
            ' IsDate uses the current culture, which is also how CDate reads the text later.
            If Not IsDate(Me.txtStartDate.Text) Then
                MessageBox.Show("Ngày bắt đầu phải là kiểu số. Vui lòng nhập lại.(Hôm nay ngày: " & Today.ToString("d"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtStartDate.Focus()
                Return False
            End If
        End If
        'Check End Date
        If Me.txtEndDate.TextLength > 0 Then
            If Not IsDate(Me.txtEndDate.Text) Then
                MessageBox.Show("Ngày kết thúc phải là kiểu số. Vui lòng nhập lại.(Hôm nay ngày: " & Today.ToString("d"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtEndDate.Focus()
                Return False

            End If
        End If
        'Check StartDate < End Date
        If Me.txtStartDate.TextLength > 0 AndAlso Me.txtEndDate.TextLength > 0 Then
            ' Both texts already passed IsDate above, so CDate cannot fail here. A start one day
            ' after the end fails, and focus moves to the end box. Equal dates pass.
            If CDate(Me.txtStartDate.Text) > CDate(Me.txtEndDate.Text) Then
                MessageBox.Show("Ngày bắt đầu phải trước ngày kết thúc. Vui lòng nhập lại", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtEndDate.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        If Not CheckData() Then Exit Sub
        ' With rbAll checked, nothing is appended, so the string stays "Where " and is later
        ' reduced to "".
        Dim strWhere As String = "Where "
        If Me.rbAll.Checked Then
        ElseIf Me.rbSelected.Checked Then
            '0. Date
            If Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length > 0 Then
                ' The dates go between # delimiters, which the database reads month-first, so the
                ' typed dates are written year-first.
                strWhere = strWhere & " tbInVoucher.InVoucherDate>=#" & CDate(Me.txtStartDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# And tbInVoucher.InVoucherDate<=#" & CDate(Me.txtEndDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "
            ElseIf Me.txtStartDate.Text.Length = 0 And Me.txtEndDate.Text.Length > 0 Then
                strWhere = strWhere & " tbInVoucher.InVoucherDate<=#" & CDate(Me.txtEndDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "
            ElseIf Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length = 0 Then
                strWhere = strWhere & " tbInVoucher.InVoucherDate>=#" & CDate(Me.txtStartDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "
            End If
            '1, Source
            If Me.comboInSource.Text <> "tất cả" AndAlso Me.comboInSource.Text.Length > 0 Then
                ' Doubling each single quote keeps the typed text inside the SQL string literal.
                ' For example, O'Hara becomes 'O''Hara'.
                strWhere = strWhere & " tbInVoucher.SourceID='" & Replace(Me.comboInSource.Text, "'", "''") & "' AND "
            End If
            '2. Stock
            If Me.comboInStock.Text <> "tất cả" AndAlso Me.comboInStock.Text.Length > 0 Then
                strWhere = strWhere & " tbInVoucher.InStock='" & Replace(Me.comboInStock.Text, "'", "''") & "' AND "
            End If
            '3. Relate Employee
            If Me.comboRelateEmployee.Text <> "tất cả" AndAlso Me.comboRelateEmployee.Text.Length > 0 Then
                strWhere = strWhere & " tbInVoucher.EmployeeID='" & Replace(Me.comboRelateEmployee.Text, "'", "''") & "' AND "
            End If
            '4. Remark
            If Me.txtRemark.Text.Length > 0 Then
                ' The % on both sides matches the remark text anywhere inside InVoucherRemark.
                strWhere = strWhere & " tbInVoucher.InVoucherRemark like '%" & Replace(Me.txtRemark.Text, "'", "''") & "%' AND "
            End If
        End If
        ' Each condition ends in " AND ", so cutting the last four characters drops "AND ". For
        ' example, "Where  x='1' AND " becomes "Where  x='1' ". With no condition ("all") no WHERE
        ' clause is passed.
        If strWhere.EndsWith(" AND ") Then
            strWhere = Global.Text.StringHelper.TakeLeft(strWhere, strWhere.Length - 4)
        Else
            strWhere = ""
        End If
        'Load data
        AppUtilities.WarehouseHelpers.PurchaseDataForm.LoadParameterVoucher(strWhere)
        Me.Close()
    End Sub

    Private Sub btnInputStartDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputStartDate.Click
        ' The picker is given the text box itself rather than a copy of its text. Dispose is
        ' needed because a form shown with ShowDialog is not disposed when it closes.
        Dim frmInputDate As New frmSMInputDate(Me.txtStartDate)
        frmInputDate.ShowDialog(Me)
        frmInputDate.Dispose()
    End Sub

    Private Sub btnInputEndDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputEndDate.Click
        Dim frmInputDate As New frmSMInputDate(Me.txtEndDate)
        frmInputDate.ShowDialog(Me)
        frmInputDate.Dispose()
    End Sub

    ''' <summary>
    ''' This runs whenever rbAll gains or loses its check. When it loses it, the ElseIf checks
    ''' rbSelected and enables the inputs again.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        If rbAll.Checked Then
            Me.btnInputStartDate.Enabled = False
            Me.btnInputEndDate.Enabled = False
            Me.txtStartDate.Enabled = False
            Me.txtEndDate.Enabled = False
            Me.comboInSource.Enabled = False
            Me.comboInStock.Enabled = False
            Me.comboRelateEmployee.Enabled = False
            Me.txtRemark.Enabled = False
            ' Focus moves to the filter button because every input is now disabled.
            Me.btnFilter.Focus()
        ElseIf rbSelected.Checked Then
            Me.btnInputStartDate.Enabled = True
            Me.btnInputEndDate.Enabled = True
            Me.txtStartDate.Enabled = True
            Me.txtEndDate.Enabled = True
            Me.comboInSource.Enabled = True
            Me.comboInStock.Enabled = True
            Me.comboRelateEmployee.Enabled = True
            Me.txtRemark.Enabled = True
            ' Focus starts at the first input so the user can type the start date right away.
            Me.txtStartDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' All six input controls send their key presses to one shared helper, so they all handle keys
    ''' the same way.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, comboRelateEmployee.KeyPress, comboInSource.KeyPress, comboInStock.KeyPress, txtRemark.KeyPress
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub

End Class
End Namespace
