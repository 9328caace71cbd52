' Adds a new user to USER_LIST after checking the form's input. Saving first runs Is_Validate,
' which checks the name, the password and its confirmation in turn, then looks the name up in the
' table. Only when it returns True is a row built, its password encoded and the row written back
' through a command builder. Errors in either step are logged and leave the form open. Key presses
' in the three text boxes are tested against a quote constant.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Public Class frmSMUserPermission_new
#Region "define"
    Const Chr_Disply As String = "'" & ControlChars.Quote
#End Region

    Private Sub frmUserPermission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' If either icon file is missing or unreadable, the exception is swallowed and the
            ' buttons simply show no image.
            btnSave.Image = Image.FromFile(Application.StartupPath & "\Image\save1.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\Image\exit3.ico")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnsave_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        If Is_Validate() = False Then Exit Sub
        Try
            Dim str As String = "SELECT * FROM USER_LIST"
            ' The whole table is filled so that NewRow gets the table's columns; the command
            ' builder then supplies the INSERT that Update runs for the single added row.
            Dim Da1 As New OleDbDataAdapter(str, AppInfo.AppConfig.GetConnection())
            Dim objcmd1 As New OleDbCommandBuilder(Da1)
            Dim dt1 As New DataTable
            Da1.Fill(dt1)

            Dim drow As DataRow
            drow = dt1.NewRow

            drow.Item("USER_NAME") = txtUserName.Text
            ' Only the value returned by EncodePassword goes into the row, not the typed text.
            drow.Item("USER_PASSWORD") = Constants.PasswordHasher.EncodePassword(txtPassword.Text, "PASSWORD_KEY_PLACEHOLDER")
            drow.Item("User_Remark") = txtRemark.Text

            dt1.Rows.Add(drow)
            Da1.Update(dt1)
            Logging.DatabaseHelper.InsertRecord(" New User  " & txtUserName.Text & " Has Been Added.")

            ' Closing comes after the update and the log entry, so any failure before this point
            ' keeps the form open with the user's input intact.
            Me.Close()
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->Btn_New_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Function Is_Validate() As Boolean
        Try
            ' An empty name, or one made only of spaces, fails here.
            If Trim(txtUserName.Text).Length = 0 Then
                MessageBox.Show("Please Insert UserName First", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtUserName.Focus()
                Return False
            End If
            If Global.Text.StringHelper.ContainsAnyChar(txtUserName.Text, ControlChars.Quote) Then
                MessageBox.Show("Not Allow Special char" & ControlChars.Quote & "In", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtUserName.Focus()
                Return False
            End If
            ' The length itself is converted and trimmed, so a password made only of spaces, e.g.
            ' length 3, passes this check.
            If Trim(txtPassword.Text.Length) = 0 Then
                MessageBox.Show("Please Insert Password First", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPassword.Focus()
                Return False
            End If

            If txtPassword.Text <> txtConfirmPassword.Text Then
                MessageBox.Show("Password and Confirm_Password are Not the same.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtConfirmPassword.Focus()
                Return False
            End If

            ' The name is passed as a positional OleDb parameter rather than joined into the SQL
            ' text; any matching row, even one, rejects the new name.
            Dim strcustomer As String = "select * from USER_LIST where user_name=?"
            Dim da2 As New OleDbDataAdapter(strcustomer, AppInfo.AppConfig.GetConnection())
            da2.SelectCommand.Parameters.AddWithValue("?", txtUserName.Text)
            Dim da2Builder As New OleDbCommandBuilder(da2)
            Dim dt2 As New DataTable
            da2.Fill(dt2)
            If dt2.Rows.Count > 0 Then
                MessageBox.Show("Please insert New UserName because" & txtUserName.Text & "already exist.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtUserName.Focus()
                Return False
            End If

            Return True
        Catch EX As Exception
            ' Any exception here counts as failed validation, so the save never runs.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->Is_Validate->Btn_NEW_Click", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
    End Function

    Private Sub txtUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserName.KeyPress, txtPassword.KeyPress, txtConfirmPassword.KeyPress
        'Not Allow Single Quote
        If e.KeyChar = Chr_Disply Then
            ' When the key matches, it is both marked handled and followed by a sent backspace.
            System.Windows.Forms.SendKeys.Send("{BACKSPACE}")
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
