Namespace EasyWareHouseManagement
Public Class frmSellData_filter

#Region " Các hàm - sự kiện load form con "
    ''' <summary>
    ''' Each button icon is read from the Icons folder under the startup path; if any icon fails to
    ''' load, the empty Catch stops the remaining icons from being set, but the combo boxes below
    ''' are still filled.
    ''' </summary>
    Private Sub frmSellData_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' Sét image cho từng nút
        Try
            ' Nút lọc dữ liệu
            Me.btnFilter.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Icons\acctivity2.gif")
            ' Nút cancel
            Me.btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Icons\finance4.ico")
            ' Nút start date
            Me.btnInputStartDate.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Icons\down.gif")
            ' Nút end date
            Me.btnInputEndDate.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Icons\down.gif")
        Catch : End Try

        ' Hiển thị combobox
        Try
            ' Both columns are aliased from the same customer field, so the combo shows and
            ' returns the same text for each row.
            Dim cSQL As String = "SELECT DISTINCT Voucher_Based_On_Customer AS stock_name, Voucher_Based_On_Customer AS id_stock FROM Stock_Voucher"
            Dim connect As New System.Data.OleDb.OleDbDataAdapter(cSQL, AppInfo.AppConfig.GetConnection())
            Dim data As New DataTable
            connect.Fill(data)
            ' Clone copies only the columns, so a row holding " " is added before Merge appends
            ' the fetched rows, leaving that blank entry first; btnFilter treats " " as "no
            ' filter".
            Dim aTable_Target As DataTable = data.Clone
            Dim aRow_Target As DataRow = aTable_Target.NewRow
            aRow_Target.Item(0) = " "
            aTable_Target.Rows.Add(aRow_Target)
            aTable_Target.Merge(data)
            Me.comboOutTarget.DataSource = aTable_Target
            Me.comboOutTarget.DisplayMember = "stock_name"
            Me.comboOutTarget.ValueMember = "id_stock"

            ' Hiển thị combobox nhân viên
            cSQL = "SELECT DISTINCT Voucher_Relate_Employee_Name AS ten_nv FROM Stock_Voucher"
            Dim connectEmployee As New System.Data.OleDb.OleDbDataAdapter(cSQL, AppInfo.AppConfig.GetConnection())
            Dim dataEmployee As New DataTable
            connectEmployee.Fill(dataEmployee)
            Dim aTable_Employee As DataTable = dataEmployee.Clone
            Dim aRow_Employee As DataRow = aTable_Employee.NewRow
            aRow_Employee.Item(0) = " "
            aTable_Employee.Rows.Add(aRow_Employee)
            aTable_Employee.Merge(dataEmployee)
            Me.comboRelateEmployee.DataSource = aTable_Employee
            Me.comboRelateEmployee.DisplayMember = "ten_nv"
            Me.comboRelateEmployee.ValueMember = "ten_nv"

            ' Hiển thị combobox kho nguồn
            Dim aTable_Stock As DataTable = DataAccess.OleDbLoader.Table.Clone
            Dim aRow_Stock As DataRow = aTable_Stock.NewRow
            aRow_Stock.Item(0) = " "
            aTable_Stock.Rows.Add(aRow_Stock)
            ' The stock list comes from the shared DataAccess.OleDbLoader.Table rather than a
            ' query here, so that table must already be loaded and must have stock_name and
            ' id_stock columns; its first column gets the blank entry.
            aTable_Stock.Merge(DataAccess.OleDbLoader.Table)
            Me.comboOutStock.DataSource = aTable_Stock
            Me.comboOutStock.DisplayMember = "stock_name"
            Me.comboOutStock.ValueMember = "id_stock"
        Catch ex As Exception
            ' One handler covers all three combo boxes, so an error in an earlier query leaves the
            ' later combos unfilled.
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region " Các hàm sự kiện giao diện chính "
    ''' <summary>
    ''' Empty date boxes pass the check. A filled box must parse with IsDate under the current
    ''' culture, and the hint shows Today in that same format. Equal start and end dates are
    ''' accepted; only start later than end is rejected.
    ''' </summary>
    Public Function CheckData() As Boolean

        ' Kiểm tra ngày bắt đầu
        If Me.txtStartDate.TextLength > 0 Then
            If IsDate(Me.txtStartDate.Text) = False Then
                MessageBox.Show("Dữ liệu cần nhập là kiểu ngày tháng (vd: " & (Today.ToString & ")"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.txtStartDate.Focus() : Return False
            End If
        End If
        ' Kiểm tra ngày kết thúc
        If Me.txtEndDate.TextLength > 0 Then
            If IsDate(Me.txtEndDate.Text) = False Then
                MessageBox.Show("Dữ liệu cần nhập là kiểu ngày tháng (vd: " & (Today.ToString & ")"), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.txtEndDate.Focus() : Return False
            End If
        End If
        ' So sánh ngày mới vào cũ (ngày bắt đầu có lẽ phải trước ngày kết thúc - hiển nhiên phải thế!!!!!!)
        If Me.txtStartDate.TextLength > 0 AndAlso Me.txtEndDate.TextLength > 0 Then
            ' Both boxes have already passed IsDate above, so these conversions use the same
            ' culture rules and do not throw here.
            If (CType(Me.txtStartDate.Text, Date) > CType(Me.txtEndDate.Text, Date)) Then
                MessageBox.Show("Ngày bắt đầu không thể lớn hơn ngày kết thúc ", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Me.txtEndDate.Focus() : Return False
            End If
        End If

        Return True

    End Function
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles labelFilter.Click, btnFilter.Click

        ' Call hàm kiểm tra dữ liệu
        If CheckData() = False Then Exit Sub

        ' Each condition below appends itself followed by " AND ", so the string always ends
        ' either in " AND " or as the bare " WHERE ".
        Dim cSQL As String = " WHERE "

        ' Nothing is added for "all", so the string stays " WHERE " and is turned into an empty
        ' clause further down.
        If Me.rbAll.Checked = True Then ' Nếu lấy tất cả dữ liệu

        ElseIf Me.rbSelected.Checked = True Then ' Nếu có chọn dữ liệu

            ' TH ngày bắt đầu, kết thúc được nhập vào
            If Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length > 0 Then

                ' Dates are written as yyyy/MM/dd with the invariant culture inside # delimiters,
                ' so the literal does not depend on the user's regional settings; BETWEEN includes
                ' both end dates.
                cSQL &= "Voucher_Date between #" & CDate(Me.txtStartDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# and #" & CDate(Me.txtEndDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "

            ElseIf Me.txtStartDate.Text.Length = 0 And Me.txtEndDate.Text.Length > 0 Then

                cSQL &= "Voucher_Date <= " & "#" & CDate(Me.txtEndDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "

            ElseIf Me.txtStartDate.Text.Length > 0 And Me.txtEndDate.Text.Length = 0 Then

                cSQL &= "Voucher_Date >= " & "#" & CDate(Me.txtStartDate.Text).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture) & "# AND "

            End If

            ' Nếu kho xuất được lựa chọn tạo câu lệnh
            If Me.comboOutTarget.Text <> " " AndAlso Me.comboOutTarget.Text.Length > 0 Then
                ' Doubling single quotes keeps a name inside the literal, for example A'B becomes
                ' 'A''B'.
                cSQL &= "Voucher_Based_On_Customer = '" & Me.comboOutTarget.Text.Replace("'", "''") & "' AND "
            End If
            ' Nếu kho xuất được lựa chọn tạo câu lệnh
            If Me.comboOutStock.Text <> " " AndAlso Me.comboOutStock.Text.Length > 0 Then
                cSQL &= "Stock_Name = '" & Me.comboOutStock.Text.Replace("'", "''") & "' AND "
            End If
            ' Nếu nhân viên được lựa chọn tạo câu lệnh
            If Me.comboRelateEmployee.Text <> " " AndAlso Me.comboRelateEmployee.Text.Length > 0 Then
                cSQL &= "Voucher_Relate_Employee_Name = '" & Me.comboRelateEmployee.Text.Replace("'", "''") & "' AND "
            End If

            ' Ghi chú
            If Me.txtRemark.Text.Length > 0 Then
                ' The % on both sides matches remarks that contain the typed text anywhere.
                cSQL &= "Voucher_Remark LIKE '%" & Me.txtRemark.Text.Replace("'", "''") & "%' AND "
            End If

        End If

        ' The list appends this WHERE clause to its own query: the last "AND " is cut off, and
        ' with no condition ("all") no clause is passed.
        If cSQL.EndsWith(" AND ") Then
            ' Only 4 characters are removed from the 5-character " AND ", so for " WHERE
            ' Stock_Name = 'X' AND " the result is " WHERE Stock_Name = 'X' " with one trailing
            ' space.
            cSQL = Global.Text.StringHelper.TakeLeft(cSQL, cSQL.Length - 4)
        Else
            ' This branch is also reached when "selected" is chosen but no box is filled, so that
            ' case loads the same unfiltered list as "all".
            cSQL = ""
        End If

        ' Load dữ liệu
        AppUtilities.WarehouseHelpers.SellDataForm.LoadParameterVoucher(cSQL)

        ' The form closes only after the sell data list has been reloaded with the new clause.
        Me.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles labelCancel.Click, btnCancel.Click
        ' Closing without calling LoadParameterVoucher leaves the list showing what it already
        ' had.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The calendar form receives the text box itself and fills it directly, so CheckData still
    ''' validates whatever ends up in that box.
    ''' </summary>
    Private Sub btnInputStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnInputStartDate.Click
        ' Call form giao diện lịch
        Dim Calendar As New frmSMInputDate(Me.txtStartDate)
        Calendar.ShowDialog(Me)
        ' ShowDialog does not dispose the form when it closes, so it is disposed here once the
        ' modal call returns.
        Calendar.Dispose()
    End Sub
    Private Sub btnInputEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnInputEndDate.Click
        ' Call form giao diện lịch
        Dim Calendar As New frmSMInputDate(Me.txtEndDate)
        Calendar.ShowDialog(Me)
        Calendar.Dispose()
    End Sub

    ''' <summary>
    ''' Only rbAll is handled, and this relies on rbAll raising CheckedChanged both when it gains
    ''' the check and when rbSelected takes it.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rbAll.CheckedChanged

        If Me.rbAll.Checked = True Then
            ' Bỏ toàn bộ lựa chọn
            Me.btnInputStartDate.Enabled = False
            Me.btnInputEndDate.Enabled = False
            Me.txtStartDate.Enabled = False
            ' Disabled boxes keep their text, but btnFilter skips every criterion in "all" mode,
            ' so that stale input is ignored.
            Me.txtEndDate.Enabled = False
            Me.comboOutTarget.Enabled = False
            Me.comboOutStock.Enabled = False
            Me.comboRelateEmployee.Enabled = False
            Me.txtRemark.Enabled = False

            Me.btnFilter.Focus()

        ElseIf Me.rbSelected.Checked = True Then
            ' Mở toàn bộ lựa chọn
            Me.btnInputStartDate.Enabled = True
            Me.btnInputEndDate.Enabled = True
            Me.txtStartDate.Enabled = True
            Me.txtEndDate.Enabled = True
            Me.comboOutTarget.Enabled = True
            Me.comboOutStock.Enabled = True
            Me.comboRelateEmployee.Enabled = True
            Me.txtRemark.Enabled = True

            Me.txtStartDate.Focus()

        End If

    End Sub
#End Region

#Region " Các hàm lệnh không đổi "
    ''' <summary>
    ''' Every input control shares this handler, so pressing Enter moves the focus to the next
    ''' control instead of submitting the form.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
   Handles comboRelateEmployee.KeyPress, comboOutStock.KeyPress, comboOutTarget.KeyPress, txtStartDate.KeyPress, txtEndDate.KeyPress, txtRemark.KeyPress
        ' Sét ENTER là dấu TAB
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub
#End Region

End Class
End Namespace
