' Builds a filter dialog that turns user-chosen criteria into a SQL WHERE clause for the
' finished-goods list. On load it fills three combo boxes from database queries and a shared stock
' table, each with an "all" placeholder row on top. When the user applies the filter, CheckData
' validates the date text first, then btnFilter_Click concatenates one clause per filled-in
' criterion. It hands the clause to the finished-goods form's LoadParameterVoucher and closes. The
' radio buttons switch between no criteria and the selected criteria, enabling or disabling the
' inputs to match.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Public Class frmFinishGoodData_filter
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmFinishGoodData_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Image loading has its own Try with an empty Catch, so a missing image file leaves that
        ' button without a picture but does not stop the combo boxes below from loading.
        Try
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\resources\filter.jpg")
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & "\resources\cancel.jpg")
            Me.btnInputStartDate.Image = Image.FromFile(Application.StartupPath & "\resources\inputdate.jpg")
            Me.btnInputEndDate.Image = Image.FromFile(Application.StartupPath & "\resources\inputdate.jpg")
        Catch
        End Try

        Try
            Dim sql As String = ""

            Dim TSourcedbAdaper As OleDbDataAdapter
            Dim TSourcedbTable As DataTable ' này chỉ để get dữ liệu 
            Dim newSourceTable, newEmployeeTable, newStockTable As DataTable ' này để chưa dữ liệu để bind dữ  liệu
            Dim newSourceRow, newEmployeeRow, newStockRow As DataRow

            'combobox nguồn phiếu nhập
            sql = "select * from ESYS_CATEGORY where CAT_TYPE=" & "'INSOURCE'"
            TSourcedbAdaper = New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            TSourcedbTable = New DataTable
            TSourcedbAdaper.Fill(TSourcedbTable)
            ' Each combo follows the same pattern: clone the fetched table's schema, add a
            ' placeholder row first, then merge the real rows, so the placeholder sits at index 0
            ' and is selected by default. Its ID column is left unset. btnFilter_Click recognises
            ' the placeholder by comparing the displayed text with the same literal, so the two
            ' strings must stay identical.
            newSourceTable = TSourcedbTable.Clone()
            newSourceRow = newSourceTable.NewRow
            newSourceRow("CAT_NAME") = "Tất cả"
            newSourceTable.Rows.Add(newSourceRow)
            newSourceTable.Merge(TSourcedbTable)
            Me.comboInSource.DataSource = newSourceTable
            Me.comboInSource.DisplayMember = "CAT_NAME"
            Me.comboInSource.ValueMember = "ID"

            'combobox nhân viên liên quan
            sql = "select * from ESYS_ENTERPRISE where CATEGORY_TYPE = 'STOCK' order by VALUE ASC"
            TSourcedbAdaper = New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            TSourcedbTable = New DataTable
            TSourcedbAdaper.Fill(TSourcedbTable)
            newEmployeeTable = TSourcedbTable.Clone()
            newEmployeeRow = newEmployeeTable.NewRow
            newEmployeeRow("VALUE") = "Tất cả"
            newEmployeeTable.Rows.Add(newEmployeeRow)
            newEmployeeTable.Merge(TSourcedbTable)
            Me.comboRelateEmployee.DataSource = newEmployeeTable
            Me.comboRelateEmployee.DisplayMember = "VALUE"
            Me.comboRelateEmployee.ValueMember = "ID"

            'combobox kho nhập
            newStockTable = DataAccess.OleDbLoader.Table.Clone
            newStockRow = newStockTable.NewRow
            newStockRow("NAME") = "Tất cả"
            newStockTable.Rows.Add(newStockRow)
            newStockTable.Merge(DataAccess.OleDbLoader.Table)
            Me.comboInStock.DataSource = newStockTable
            Me.comboInStock.DisplayMember = "NAME"
            Me.comboInStock.ValueMember = "ID"

        Catch ex As Exception
            ' Any failure in the three loads lands here, so combos after the failing one stay
            ' unbound.
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empty date boxes are allowed and mean no bound on that side. Only non-empty text must parse
    ''' with IsDate, which uses the current culture. Returns False after showing a message and
    ''' focusing the offending box.
    ''' </summary>
    Public Function CheckData() As Boolean
        ' không được bỏ trống ngày bắt đầu và kết thúc 
        If txtStartDate.TextLength > 0 Then
            If Not IsDate(txtStartDate.Text) Then
                MessageBox.Show("Chưa nhập Thời gian bắt đầu hoặc giá trị không hợp lệ. Mời nhập ngày bắt đầu có dạng " & Today.ToString("dd/MM/yyyy"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtStartDate.Focus()
                Return False
            End If
        End If

        If txtEndDate.TextLength > 0 Then
            If Not IsDate(txtEndDate.Text) Then
                MessageBox.Show("Chưa nhập Thời gian kết thúc hoặc giá trị không hợp lệ. Mời nhập ngày bắt đầu có dạng " & Today.ToString("dd/MM/yyyy"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtEndDate.Focus()
                Return False
            End If
        End If

        If txtStartDate.TextLength > 0 AndAlso txtEndDate.TextLength > 0 Then
            ' Both texts already passed IsDate above, so CDate cannot throw here. The range check
            ' runs only when both bounds are present.
            If CDate(txtStartDate.Text) > CDate(txtEndDate.Text) Then
                MessageBox.Show("Ngày bắt đầu không thể lớn hơn ngày kết thúc ", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtEndDate.Focus()
                Return False
            End If
        End If

        Return True
    End Function


    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        If Not CheckData() Then
            Return
        End If

        ' The list appends the condition to its FROM clause, so it starts with WHERE. The base
        ' clause ends in "AND " like every appended clause, so the single trim below works whether
        ' or not criteria are added.
        Dim FilterString As String = "WHERE STATUS = 2 AND "

        ' With rbAll checked nothing is appended, and the clause reduces to the base status
        ' condition after the trim below.
        If Me.rbAll.Checked = True Then
        ElseIf Me.rbSelected.Checked = True Then
            'Thời gian
            If Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length > 0 Then
                ' Dates are inserted as the raw text the user typed, in quotes, not as converted
                ' Date values.
                FilterString &= " FINISH_DATE >= '" & Me.txtStartDate.Text & "' AND FINISH_DATE <= '" & Me.txtEndDate.Text & "' AND "
            ElseIf Me.txtStartDate.Text.Length = 0 And Me.txtEndDate.Text.Length > 0 Then
                FilterString &= "  FINISH_DATE <= '" & Me.txtEndDate.Text & "' AND "
            ElseIf Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length = 0 Then
                FilterString &= "  FINISH_DATE >= '" & Me.txtStartDate.Text & "' AND "
            End If
            'Nguồn nhập 
            If Me.comboInSource.Text <> "Tất cả" Then
                If Me.comboInSource.Text.Length > 0 Then
                    FilterString &= "  SOURCE = '" & Me.comboInSource.Text.Replace("'", "''") & "' AND "
                End If
            End If

            'Kho nhập 
            If Me.comboInStock.Text <> "Tất cả" Then
                If Me.comboInStock.Text.Length > 0 Then
                    FilterString &= "  IN_STOCK_NAME = '" & Me.comboInStock.Text.Replace("'", "''") & "' AND "
                End If
            End If
            'Liên quan
            If Me.comboRelateEmployee.Text <> "Tất cả" Then
                If Me.comboRelateEmployee.Text.Length > 0 Then
                    FilterString &= "  RELATE = '" & Me.comboRelateEmployee.Text.Replace("'", "''") & "' AND "
                End If
            End If
            'Diễn giải 
            If Me.txtRemark.Text.Length > 0 Then
                ' Single quotes are doubled so they stay inside the literal. For example, a remark
                ' of ab'c yields REMARK like '%ab''c%', a substring match anywhere in the remark.
                FilterString &= "  REMARK like '%" & Me.txtRemark.Text.Replace("'", "''") & "%' AND "
            End If
        End If

        ' Every clause, including the base one, ends in "AND ", so dropping the last four
        ' characters removes the dangling connector; with no criteria "WHERE STATUS = 2 AND " (21
        ' characters) becomes "WHERE STATUS = 2 " (17).
        FilterString = Global.Text.StringHelper.TakeLeft(FilterString, FilterString.Length - 4)
        ' The finished clause goes to the main finished-goods form's LoadParameterVoucher, and the
        ' dialog closes only after that call returns.
        AppUtilities.WarehouseHelpers.FinishGoodDataForm.LoadParameterVoucher(FilterString)
        Me.Close()
    End Sub

    Private Sub btnInputStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputStartDate.Click
        ' The date picker receives the target text box and is shown modally. It is disposed right
        ' after, because a form shown with ShowDialog is not disposed when it closes.
        Dim frmInputDate As New frmSMInputDate(Me.txtStartDate)
        frmInputDate.ShowDialog(Me)
        frmInputDate.Dispose()
    End Sub

    Private Sub btnInputEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputEndDate.Click
        Dim frmInputDate As New frmSMInputDate(Me.txtEndDate)
        frmInputDate.ShowDialog(Me)
        frmInputDate.Dispose()
    End Sub

    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        ' This handler runs when rbAll becomes checked and again when it is unchecked. In the
        ' second case it enables the inputs if rbSelected is now checked, so all eight criteria
        ' controls toggle together.
        If Me.rbAll.Checked = True Then
            Me.btnInputStartDate.Enabled = False
            Me.btnInputEndDate.Enabled = False
            Me.txtStartDate.Enabled = False
            Me.txtEndDate.Enabled = False
            Me.comboInSource.Enabled = False
            Me.comboInStock.Enabled = False
            Me.comboRelateEmployee.Enabled = False
            Me.txtRemark.Enabled = False
            Me.btnFilter.Focus()

        ElseIf Me.rbSelected.Checked = True Then
            Me.btnInputStartDate.Enabled = True
            Me.btnInputEndDate.Enabled = True
            Me.txtStartDate.Enabled = True
            Me.txtEndDate.Enabled = True
            Me.comboInSource.Enabled = True
            Me.comboInStock.Enabled = True
            Me.comboRelateEmployee.Enabled = True
            Me.txtRemark.Enabled = True
            Me.txtStartDate.Focus()
        End If
    End Sub
    Private Sub fmInputText(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemark.KeyPress, txtEndDate.KeyPress, txtStartDate.KeyPress, comboRelateEmployee.KeyPress, comboInStock.KeyPress, comboInSource.KeyPress
        ' Shared KeyPress handler for every criteria input, so pressing Enter moves focus as Tab
        ' would through the helper.
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub
End Class
End Namespace
