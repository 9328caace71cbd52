' Builds a filter dialog for material requisition records, then hands the finished filter string
' to the requisition data form and closes. On load it fills three combo boxes. Two are filled from
' database queries and one from a shared loaded table. Each list gets one extra row placed ahead
' of the data rows. When the user filters, CheckData must pass first. The filter text then grows
' from a base string, with one clause for each date bound, combo choice or remark the user filled
' in.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Public Class frmMaterialRequisitionData_filter

    ''' <summary>
    ''' The button and its caption label share this handler, so clicking either one closes the
    ''' dialog without applying a filter.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmMaterialRequisitionData_filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A missing or unreadable image file is ignored here, so the form still opens and only the
        ' button image is lost.
        Try
            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(587840))

            Me.btnCancel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(587888))

            Me.btnInputStartDate.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(587944))

            Me.btnInputEndDate.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(588004))

        Catch
        End Try

        ' Any failure while loading the lists shows its message and stops the remaining steps;
        ' combos bound before the failure keep their data.
        Try
            Dim SQL As String = ""

            Dim adapter As OleDbDataAdapter
            Dim table As DataTable, _newtable As DataTable
            Dim row As DataRow
            SQL = StringResources.StringTable.GetString(588064)
            adapter = New OleDbDataAdapter(SQL, AppInfo.AppConfig.GetConnection())
            table = New DataTable
            adapter.Fill(table)
            ' Clone copies only the schema, so the new table starts empty. The extra row added
            ' next therefore comes before every row merged in from the query.
            _newtable = table.Clone()
            row = _newtable.NewRow
            row(StringResources.StringTable.GetString(588290)) = StringResources.StringTable.GetString(588318)
            _newtable.Rows.Add(row)
            _newtable.Merge(table)
            Me.comboOutTarget.DataSource = _newtable
            Me.comboOutTarget.DisplayMember = StringResources.StringTable.GetString(588330)
            Me.comboOutTarget.ValueMember = StringResources.StringTable.GetString(588358)

            SQL = StringResources.StringTable.GetString(588386)
            adapter = New OleDbDataAdapter(SQL, AppInfo.AppConfig.GetConnection())
            table = New DataTable
            adapter.Fill(table)
            _newtable = table.Clone()
            row = _newtable.NewRow
            row(StringResources.StringTable.GetString(588642)) = StringResources.StringTable.GetString(588680)
            _newtable.Rows.Add(row)
            _newtable.Merge(table)
            Me.comboRelateEmployee.DataSource = _newtable
            Me.comboRelateEmployee.DisplayMember = StringResources.StringTable.GetString(588692)
            Me.comboRelateEmployee.ValueMember = StringResources.StringTable.GetString(588730)

            ' The shared loader table is cloned and merged rather than bound directly, so adding
            ' the extra row does not change the shared table itself.
            _newtable = DataAccess.OleDbLoader.Table.Clone()
            row = _newtable.NewRow
            row(StringResources.StringTable.GetString(588768)) = StringResources.StringTable.GetString(588796)
            _newtable.Rows.Add(row)
            _newtable.Merge(DataAccess.OleDbLoader.Table)
            Me.comboOutStock.DataSource = _newtable
            Me.comboOutStock.DisplayMember = StringResources.StringTable.GetString(588808)
            Me.comboOutStock.ValueMember = StringResources.StringTable.GetString(588836)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Either date box may be left empty. Only text that is present has to parse as a date, and the
    ''' range is checked only when both dates are given.
    ''' </summary>
    Public Function CheckData() As Boolean
        If txtStartDate.TextLength > 0 AndAlso Not IsDate(txtStartDate.Text) Then
            ' The warning adds today's date, formatted with a string-table pattern, as an example
            ' of accepted input.
            MessageBox.Show(StringResources.StringTable.GetString(588864) & Today.ToString(StringResources.StringTable.GetString(588906)), AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtStartDate.Focus()
            Return False
        End If

        If txtEndDate.TextLength > 0 AndAlso Not IsDate(txtEndDate.Text) Then
            MessageBox.Show(StringResources.StringTable.GetString(588912) & Today.ToString(StringResources.StringTable.GetString(588954)), AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtEndDate.Focus()
            Return False
        End If

        If txtStartDate.TextLength > 0 AndAlso txtEndDate.TextLength > 0 Then
            ' Both texts already passed IsDate above, so CDate cannot fail here. A start date
            ' later than the end date is rejected and focus moves to the end box.
            If CDate(txtStartDate.Text) > CDate(txtEndDate.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(588960), AppInfo.AppConfig.AppTitle, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtEndDate.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        ' Nothing is built or sent unless validation succeeds, and the dialog stays open so the
        ' user can correct the field.
        If Not CheckData() Then Exit Sub

        Dim tmpfilterstring As String = StringResources.StringTable.GetString(588990)

        If rbAll.Checked Then
            'do nothing
        ElseIf rbSelected.Checked Then
            ' This covers three cases: both bounds, only an end bound, or only a start bound. When
            ' both boxes are empty, no date clause is added.
            If txtStartDate.Text.Length > 0 And txtEndDate.Text.Length > 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589060) & txtStartDate.Text & StringResources.StringTable.GetString(589114) & txtEndDate.Text & StringResources.StringTable.GetString(589132)
            ElseIf txtStartDate.Text.Length = 0 And txtEndDate.Text.Length > 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589150) & txtEndDate.Text & StringResources.StringTable.GetString(589192)
            ElseIf txtStartDate.Text.Length > 0 And txtEndDate.Text.Length = 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589210) & txtStartDate.Text & StringResources.StringTable.GetString(589252)
            End If

            ' A combo adds a clause only when its text is non-empty and differs from the
            ' string-table value it is compared with.
            If Me.comboOutTarget.Text <> StringResources.StringTable.GetString(589270) AndAlso Me.comboOutTarget.Text.Length > 0 Then
                ' Single quotes are doubled so the typed text stays inside one literal. For
                ' example, a'b becomes a''b.
                tmpfilterstring &= StringResources.StringTable.GetString(589282) & comboOutTarget.Text.Replace("'", "''") & StringResources.StringTable.GetString(589316)
            End If

            If Me.comboOutStock.Text <> StringResources.StringTable.GetString(589334) AndAlso Me.comboOutStock.Text.Length > 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589346) & comboOutStock.Text.Replace("'", "''") & StringResources.StringTable.GetString(589386)
            End If

            If Me.comboRelateEmployee.Text <> StringResources.StringTable.GetString(589404) AndAlso Me.comboRelateEmployee.Text.Length > 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589416) & comboRelateEmployee.Text.Replace("'", "''") & StringResources.StringTable.GetString(589460)
            End If

            If Me.txtRemark.Text.Length > 0 Then
                tmpfilterstring &= StringResources.StringTable.GetString(589478) & txtRemark.Text.Replace("'", "''") & StringResources.StringTable.GetString(589506)
            End If
        End If

        ' The last four characters are removed from whatever was built, whichever branch ran. This
        ' includes the case where only the base string exists.
        tmpfilterstring = Global.Text.StringHelper.TakeLeft(tmpfilterstring, tmpfilterstring.Length - 4)

        ' The requisition data form receives the finished string through the shared helper, and
        ' only then does this dialog close.
        AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm.LoadParameterVoucher(tmpfilterstring)

        Me.Close()
    End Sub

    Private Sub btnInputStartDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputStartDate.Click
        ' The picker is given the text box as its target control. It is disposed explicitly
        ' because a form shown with ShowDialog is not disposed when it closes.
        Dim loF_InputDate As New frmSMInputDate(CType(txtStartDate, Control))
        loF_InputDate.ShowDialog(Me)
        loF_InputDate.Dispose()
    End Sub

    Private Sub btnInputEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputEndDate.Click
        Dim loF_InputDate As New frmSMInputDate(CType(txtEndDate, Control))
        loF_InputDate.ShowDialog(Me)
        loF_InputDate.Dispose()
    End Sub

    ''' <summary>
    ''' This runs whenever rbAll changes in either direction. The state of rbSelected decides
    ''' whether the criteria controls are disabled or enabled, and where focus goes next.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        If rbAll.Checked Then
            Me.btnInputStartDate.Enabled = False
            Me.btnInputEndDate.Enabled = False
            Me.txtStartDate.Enabled = False
            Me.txtEndDate.Enabled = False

            Me.comboOutTarget.Enabled = False
            Me.comboOutStock.Enabled = False
            Me.comboRelateEmployee.Enabled = False
            Me.txtRemark.Enabled = False

            btnFilter.Focus()
        ElseIf rbSelected.Checked Then
            Me.btnInputStartDate.Enabled = True
            Me.btnInputEndDate.Enabled = True
            Me.txtStartDate.Enabled = True
            Me.txtEndDate.Enabled = True

            Me.comboOutTarget.Enabled = True
            Me.comboOutStock.Enabled = True
            Me.comboRelateEmployee.Enabled = True
            Me.txtRemark.Enabled = True

            txtStartDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' All six entry controls share this handler, which passes each key event to SendTabOnEnter.
    ''' </summary>
    Private Sub txtStartDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartDate.KeyPress, txtEndDate.KeyPress, _
            comboOutTarget.KeyPress, comboOutStock.KeyPress, comboRelateEmployee.KeyPress, txtRemark.KeyPress
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub
End Class
End Namespace
