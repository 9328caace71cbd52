' Resets the stored password of one user. The user name comes from the constructor argument or,
' with the parameterless constructor, from Global.Security.FlagTable.Status, and it is shown in
' the form on load. On save, the input is validated and the USER_LIST row for that name is loaded
' through an OleDb adapter. Its USER_PASSWORD is replaced with an encoded value, written back, and
' logged, and then the form closes; any failure is logged instead.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Public Class frmSMUserPermission_resetPassword
    ''' <summary>
    ''' Set by either constructor before Load runs, so it decides both the displayed name and the
    ''' row that Save updates.
    ''' </summary>
    Dim m_strUserName As String = ""

    Public Sub New(ByVal strUserName As String)
        InitializeComponent()
        m_strUserName = strUserName
    End Sub

    Public Sub New()
        InitializeComponent()
        m_strUserName = Global.Security.FlagTable.Status
    End Sub

    Private Sub frmSMUserPermission_resetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If an icon file is missing or unreadable, the error is swallowed and the form still
        ' opens, just without the icon.
        Try
            Me.btnSave.Image = Image.FromFile(Application.StartupPath + "\pic\crud_add.png")
            Me.btnCancel.Image = Image.FromFile(Application.StartupPath + "\pic\crud_cancel.png")
        Catch
        End Try
        Me.txtUserName.Text = m_strUserName
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        If validateInput() = False Then Exit Sub
        Try
            Dim cmdBuilder As OleDbCommandBuilder
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            Dim strSQL As String = "Select * From USER_LIST where USER_NAME=?"

            da = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
            da.SelectCommand.Parameters.AddWithValue("?", m_strUserName)
            'get primary key metadata
            cmdBuilder = New OleDbCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)

            ' If no row matches, Item(0) throws and control goes to Catch, so nothing is written
            ' or logged as a reset.
            dt.Rows.Item(0).Item("USER_PASSWORD") = Constants.PasswordHasher.EncodePassword(txtPassword.Text, "PASSWORD_KEY_PLACEHOLDER")
            da.Update(dt)
            Logging.DatabaseHelper.InsertRecord("[User:" + m_strUserName + "][Password] reset password")
            Me.Close()
        Catch
            'log error
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + "->btnSave_Click", MessageBoxIcon.Error, False)
        End Try

    End Sub

    Private Function validateInput() As Boolean
        ' This checks the character count, not trimmed text, so a name of three spaces has length
        ' 3 and passes.
        If Trim(CStr(Me.txtUserName.Text.Length)) = 0 Then
            MessageBox.Show("User Name is empty. Please input user name.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtUserName.Focus()
            Return False
        End If

        If Trim(CStr(Me.txtPassword.Text.Length)) = 0 Then
            MessageBox.Show("Password is empty. Please input password.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPassword.Focus()
            Return False
        End If

        If Me.txtPassword.Text <> Me.txtConfirmPassword.Text Then
            MessageBox.Show("The second password entry does not match the original entry.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConfirmPassword.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub txtUserName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserName.KeyPress, txtPassword.KeyPress, txtConfirmPassword.KeyPress
        ' Enter moves focus to the next control like Tab, instead of saving.
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
