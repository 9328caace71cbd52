' Adds, edits or views one department record in a dialog whose mode comes from the department list
' form's mOperation field: "ADD", "EDIT" or "VIEW". On load, EDIT and VIEW fill the boxes from
' that list's current grid row. Save uses the same mode to call createNew or EditDetail. Both
' change AccessTableLoader.LoadedTable, write it through TableAdapter.Update and refresh the list
' grid. The list form and the loaded table are shared state, so both must be ready before this
' form opens.
Imports AppInfo
Imports AppUtilities
Imports DataAccess2
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Text

Namespace EasyWareHouseManagement
Public Class frmDepartment_edit
    ''' <summary>
    ''' Holds the single-quote and double-quote characters; a name containing either one is rejected
    ''' by TextChanged and by the ADD save path.
    ''' </summary>
    Const cStrListSpecialChacracterNotAllow As String = "'" & ControlChars.Quote
    ''' <summary>Where a failed save is logged, after the form's name.</summary>
    Const ClsNVL_Error As String = " > EDIT BOPHAN > SAVE"
    Private Sub frmDepartment_edit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim DROW As DataGridViewRow
        Try
            ' Images are loaded from files under the startup folder; any load failure is swallowed
            ' so the form still opens with plain buttons.
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\saveX.gif")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\canceX.gif")
        Catch
        End Try
        ' Only the EDIT and VIEW branches read this row; ADD leaves the boxes blank.
        DROW = WarehouseHelpers.DepartmentForm.dgvDBList.CurrentRow

        Select Case WarehouseHelpers.DepartmentForm.mOperation
            Case "ADD"
                strDepartmentName.Focus()
                dtmRecordSetupTime.Text = Now.ToString
                Me.Text = "Nhập MỚI BỘ PHẬN"
            Case "EDIT"
                ' In EDIT the name is the key that EditDetail matches rows on, so it is made
                ' read-only and skipped by Tab.
                strDepartmentName.ReadOnly = True : strDepartmentName.TabStop = False
                ' Convert.ToString turns DBNull into an empty string for the other cells; the name
                ' cell is assigned directly.
                strDepartmentName.Text = DROW.Cells("strDepartmentName").Value
                strLocation.Text = Convert.ToString(DROW.Cells("strLocation").Value)
                strResponsiblePerson.Text = Convert.ToString(DROW.Cells("strResponsiblePerson").Value)
                strPhone.Text = Convert.ToString(DROW.Cells("strPhone").Value)
                strRemark.Text = Convert.ToString(DROW.Cells("strRemark").Value)
                dtmRecordSetupTime.Text = Convert.ToString(DROW.Cells("dtmRecordSetupTime").Value)
                strLocation.Focus()
                Me.Text = "HIỆU CHỈNH BỘ PHẬN"
            Case "VIEW"
                btnSave.Enabled = False
                strDepartmentName.ReadOnly = True
                strLocation.ReadOnly = True
                strResponsiblePerson.ReadOnly = True
                strPhone.ReadOnly = True
                strRemark.ReadOnly = True
                strDepartmentName.Text = DROW.Cells("strDepartmentName").Value
                strLocation.Text = Convert.ToString(DROW.Cells("strLocation").Value)
                strResponsiblePerson.Text = Convert.ToString(DROW.Cells("strResponsiblePerson").Value)
                strPhone.Text = Convert.ToString(DROW.Cells("strPhone").Value)
                strRemark.Text = Convert.ToString(DROW.Cells("strRemark").Value)
                dtmRecordSetupTime.Text = Convert.ToString(DROW.Cells("dtmRecordSetupTime").Value)
                Me.Text = "TRA CỨU BỘ PHẬN"
            ' Any mode other than the three known ones closes the dialog at once.
            Case Else
                Me.Close()
        End Select
    End Sub
    
    ''' <summary>
    ''' The save button and its label share this handler.
    ''' </summary>
    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click, labelSave.Click
        Try
            Select Case WarehouseHelpers.DepartmentForm.mOperation
                Case "ADD"
                    'Check valid Information
                    If Trim(strDepartmentName.Text).Length <= 0 Then
                        ErrorProvider1.SetError(strDepartmentName, "Bạn chưa nhập [TÊN BỘ PHẬN]")
                        MessageBox.Show("Bạn chưa nhập [TÊN BỘ PHẬN]", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strDepartmentName.Focus()
                        Exit Sub
                    End If
                    If StringHelper.ContainsAnyChar(Me.strDepartmentName.Text, cStrListSpecialChacracterNotAllow) = True Then
                        MessageBox.Show("Tên bộ phận nhập vào có chứa ký tự đặc biệt (trong danh sách không được nhập)", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strDepartmentName.Focus()
                        Exit Sub
                    End If
                    ' A name already in the table blocks the add, which keeps names unique so
                    ' EditDetail's match finds at most the intended row.
                    If AccessTableLoader.TableContains(strDepartmentName.Text) = True And WarehouseHelpers.DepartmentForm.mOperation = "ADD" Then
                        MessageBox.Show("Bộ phận này đã tồn tại.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strDepartmentName.Focus()
                        Exit Sub
                    End If

                    ' The success message is written only when createNew returns True; on failure
                    ' createNew has already logged, and the form stays open for correction.
                    If createNew() Then
                        DatabaseHelper.InsertRecord("Cập nhật thành công Bộ phận: " & strDepartmentName.Text & " !")
                        Me.Close()
                    End If
                Case "EDIT"
                    If EditDetail() Then
                        DatabaseHelper.InsertRecord("Cập nhật thành công Bộ phận: " & strDepartmentName.Text & " !")
                        Me.Close()
                    End If
                Case "VIEW"
                    Exit Sub
                Case Else
                    Me.Close()
            End Select
        Catch
            ' Errors raised outside createNew and EditDetail are logged with the ClsNVL_Error
            ' suffix after the form name, and the form stays open.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ClsNVL_Error, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    'Return True value if Create successful
    Private Function createNew() As Boolean
        Dim R As DataRow
        Try
            ' NewRow gives a row with the table's columns, but it is not part of the table until
            ' Rows.Add.
            R = AccessTableLoader.LoadedTable.NewRow
            R(ClsDepartment_FieldNames.strDepartmentName) = strDepartmentName.Text
            R(ClsDepartment_FieldNames.strLocation) = strLocation.Text
            R(ClsDepartment_FieldNames.strResponsiblePerson) = strResponsiblePerson.Text
            R(ClsDepartment_FieldNames.strPhone) = strPhone.Text
            R(ClsDepartment_FieldNames.strRemark) = strRemark.Text
            ' The stored setup time is the moment of saving, not the value shown in the box at
            ' load.
            R(ClsDepartment_FieldNames.dtmRecordSetupTime) = Now()
            AccessTableLoader.LoadedTable.Rows.Add(R)
            ' Update sends the pending insert to the database; AcceptChanges then marks it
            ' unchanged so a later Update does not send it again.
            AccessTableLoader.TableAdapter.Update(AccessTableLoader.LoadedTable)
            AccessTableLoader.LoadedTable.AcceptChanges()
            Call WarehouseHelpers.DepartmentForm.dgvDBList.Refresh()
            Return True
        Catch
            ' RejectChanges drops every pending change in the table, including the added row, so
            ' the grid does not show a record that was never saved.
            AccessTableLoader.LoadedTable.RejectChanges()
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " > EDIT BOPHAN > CREAT NEW", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function

    'Return True value if Edit successful
    Private Function EditDetail() As Boolean
        Dim R As DataRow
        Try
            ' Every row whose name equals the text gets the new values. Setup time is left as it
            ' was. If no row matches, Update has nothing to send and the function still returns
            ' True.
            For Each R In AccessTableLoader.LoadedTable.Rows
                If R(ClsDepartment_FieldNames.strDepartmentName) = strDepartmentName.Text Then
                    R(ClsDepartment_FieldNames.strLocation) = strLocation.Text
                    R(ClsDepartment_FieldNames.strResponsiblePerson) = strResponsiblePerson.Text
                    R(ClsDepartment_FieldNames.strPhone) = strPhone.Text
                    R(ClsDepartment_FieldNames.strRemark) = strRemark.Text
                End If
            Next
            AccessTableLoader.TableAdapter.Update(AccessTableLoader.LoadedTable)
            AccessTableLoader.LoadedTable.AcceptChanges()
            Call WarehouseHelpers.DepartmentForm.dgvDBList.Refresh()
            Return True
        Catch
            AccessTableLoader.LoadedTable.RejectChanges()
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " EDIT BOPHAN > EDIT", MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function
    Private Sub strDepartmentName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles strDepartmentName.KeyPress, _
        strLocation.KeyPress, strResponsiblePerson.KeyPress, strPhone.KeyPress
        ' Chr(39) is the single quote: the key is swallowed and a Tab is sent, so focus moves on
        ' instead. The remark box is not wired to this handler.
        If eventArgs.KeyChar = Chr(39) Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub strDepartmentName_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles strDepartmentName.LostFocus
        ' In ADD mode, leaving the box with a name that already exists flags it. This flag is
        ' cleared only by the next TextChanged.
        If Me.strDepartmentName.Text.Length > 0 Then
            If AccessTableLoader.TableContains(Me.strDepartmentName.Text) = True And WarehouseHelpers.DepartmentForm.mOperation = "ADD" Then
                ErrorProvider1.SetError(strDepartmentName, "Bộ phận này đã tồn tại")
            End If
        End If
    End Sub

    Private Sub strDepartmentName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strDepartmentName.TextChanged
        ' The checks run in order and each Exit Sub keeps its own message. For example, pasting
        ' Kho"A shows the special-character error, and deleting the quote clears it.
        If Trim(strDepartmentName.Text).Length <= 0 Then
            ErrorProvider1.SetError(strDepartmentName, "Bạn chưa nhập Tên Bộ phận ")
            Exit Sub
        End If
        If StringHelper.ContainsAnyChar(strDepartmentName.Text, cStrListSpecialChacracterNotAllow) = True Then
            ErrorProvider1.SetError(strDepartmentName, "Tên bộ phận nhập vào có chứa ký tự đặc biệt (trong danh sách không được nhập)")
            Exit Sub
        End If
        'ELSE OK
        ErrorProvider1.SetError(strDepartmentName, "")
    End Sub

    ''' <summary>
    ''' Nothing in LoadedTable has been changed before save, so closing here discards the input.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
