' Creates a new user data file and registers it with the application. A target path is chosen
' through a save dialog, which opens on load when no path is set yet or when Browse is clicked.
' That path is kept in txtDataFile, and the file name derived from it is kept in txtFileName. On
' OK the inputs are validated, and createNewUSerDataFile copies a template file from the startup
' folder to that path, then writes the user name and encoded password into the copy's first row
' over OLE DB. Only if that succeeds is a row describing the new file inserted into the main
' database through AppConfig's connection, after which the form closes.
Namespace EasyWareHouseManagement
Public Class frmSMUserDataFile_new

    ''' <summary>
    ''' Holds an apostrophe followed by a double quote.
    ''' </summary>
    Private Const FILTER_CHARACTER As String = "'" & ControlChars.Quote

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSMUserDataFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The empty Catch means a missing or unreadable icon file leaves the controls without
            ' images instead of stopping the form from loading.
            btnOK.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(325980))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(326028))
            btnBrowseDataFile.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(326084))
            labelWarning.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(326144))
        Catch
        End Try
        ' The dialog opens only when no path was set beforehand, and cancelling it closes the
        ' form, so the form cannot be used without a target path.
        If txtDataFile.Text.Length <= 0 Then
            Dim f As New SaveFileDialog
            Try
                f.InitialDirectory = Environment2.PathHelper.GetDirectory(True)
                f.Filter = StringResources.StringTable.GetString(326218)
                f.FileName = StringResources.StringTable.GetString(326266)
                ' No overwrite prompt is shown here because btnOK_Click refuses any path that
                ' already exists.
                f.OverwritePrompt = False
                f.Title = StringResources.StringTable.GetString(326290)
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim folderPath As String = f.FileName
                    ' The last four characters are compared with the expected ending, and that
                    ' ending is appended when they differ, so txtDataFile always ends with it.
                    If Global.Text.StringHelper.TakeRight(folderPath, 4) = StringResources.StringTable.GetString(326316) Then
                        txtDataFile.Text = folderPath
                    Else : txtDataFile.Text = folderPath & StringResources.StringTable.GetString(326328)
                    End If
                    ' The file name is the last path segment minus its last four characters, the
                    ' ending checked above. For example, a 12-character segment yields its first
                    ' 8.
                    If txtDataFile.Text.Length > 0 Then txtFileName.Text = Global.Text.StringHelper.TakeLeft(FileAndText.FileHelper.GetLastPathSegment(txtDataFile.Text), FileAndText.FileHelper.GetLastPathSegment(txtDataFile.Text).Length - 4)
                Else : Me.Close()
                End If
            Catch
            End Try
        End If
    End Sub

    Private Sub btnBrowseDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDataFile.Click
        Dim f As New SaveFileDialog
        Try
            f.InitialDirectory = Environment2.PathHelper.GetDirectory(True)
            f.Filter = StringResources.StringTable.GetString(326340)
            ' The current file name is offered again as the default, falling back to a
            ' string-table default when the box is empty.
            f.FileName = IIf(txtFileName.Text.Length <> 0, txtFileName.Text, StringResources.StringTable.GetString(326388))
            f.OverwritePrompt = False
            f.Title = StringResources.StringTable.GetString(326412)
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim folderPath As String = f.FileName
                If Global.Text.StringHelper.TakeRight(folderPath, 4) = StringResources.StringTable.GetString(326438) Then
                    txtDataFile.Text = folderPath
                Else : txtDataFile.Text = folderPath & StringResources.StringTable.GetString(326450)
                End If
                If txtDataFile.Text.Length > 0 Then txtFileName.Text = Global.Text.StringHelper.TakeLeft(FileAndText.FileHelper.GetLastPathSegment(txtDataFile.Text), FileAndText.FileHelper.GetLastPathSegment(txtDataFile.Text).Length - 4)
            End If
        Catch
        End Try
    End Sub

#Region "   BUTTON CREATE USERLISTDATA"

    ''' <summary>
    ''' Each check that fails shows a warning, focuses the offending control and exits, so nothing
    ''' is copied or written until every check passes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        Try
            If txtFileName.Text.Length <= 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(326462), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtFileName.Focus() : Exit Sub
            End If
            If txtDataFile.Text.Length = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(326482), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnBrowseDataFile.Focus() : Exit Sub
            End If
            ' A path that already exists is rejected, because the template copy below is made
            ' without overwriting.
            If FileAndText.FileHelper.FileExists(txtDataFile.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(326516) & txtDataFile.Text & StringResources.StringTable.GetString(326526), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnBrowseDataFile.Focus() : Exit Sub
            End If
            If Trim(txtUserName.Text).Length = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(326564), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUserName.Focus() : Exit Sub
            End If
            ' The user name is rejected if it contains any character from the string-table set.
            If Global.Text.StringHelper.ContainsAnyChar(txtUserName.Text, StringResources.StringTable.GetString(326582)) Then
                MessageBox.Show(StringResources.StringTable.GetString(326590), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUserName.Focus() : Exit Sub
            End If
            If Trim(txtPassword.Text.Length) = 0 Then
                MessageBox.Show(StringResources.StringTable.GetString(326622), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.Focus() : Exit Sub
            End If
            ' The two password boxes must match exactly, including case.
            If txtPassword.Text <> txtConfirmPassword.Text Then
                MessageBox.Show(StringResources.StringTable.GetString(326642), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtConfirmPassword.Focus() : Exit Sub
            End If
        Catch
        End Try
        ' The waiting form stays up through the copy and the insert, and each exit path after this
        ' point hides it.
        AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(326678))
        If Not createNewUSerDataFile() Then
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            MessageBox.Show(StringResources.StringTable.GetString(326714), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
        End If
        Try
            ' Apostrophes in the path are doubled so the path can sit inside a SQL string literal.
            Dim sqlStr As String = StringResources.StringTable.GetString(326758) & txtDataFile.Text.Replace("'", "''") & StringResources.StringTable.GetString(326954)
            ' The command builder derives the INSERT statement that Update needs from the
            ' adapter's SELECT.
            Dim dataTableAdapter As New OleDb.OleDbDataAdapter(sqlStr, AppInfo.AppConfig.GetConnectionSQL()) : Dim dataCommandBuilder As New System.Data.OleDb.OleDbCommandBuilder(dataTableAdapter)
            Dim dataTable As New DataTable : dataTableAdapter.Fill(dataTable) : Dim dataRow As DataRow = dataTable.NewRow
            ' The registry row stores the path, the file name, the user name and the current time.
            ' The form closes only after Update succeeds; on an exception it stays open with the
            ' error shown.
            dataRow(StringResources.StringTable.GetString(326960)) = txtDataFile.Text : dataRow(StringResources.StringTable.GetString(326982)) = txtFileName.Text : dataRow(StringResources.StringTable.GetString(327004)) = txtUserName.Text : dataRow(StringResources.StringTable.GetString(327036)) = Now : dataTable.Rows.Add(dataRow) : dataTableAdapter.Update(dataTable) : AppUtilities.WarehouseHelpers.HideWaitingForm() : Me.Close()
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(327070), MessageBoxIcon.Exclamation, False)
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try : AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Returns True only when the template is copied and its first row is updated. Each failure
    ''' shows its own error message and returns False, and the Finally block then deletes the
    ''' partial copy.
    ''' </summary>
    Private Function createNewUSerDataFile() As Boolean
        Dim fileORG As String
        Dim createDataFile As String
        Try
            ' The template lives under the startup folder, and the destination is the validated
            ' txtDataFile path.
            fileORG = Application.StartupPath & StringResources.StringTable.GetString(327098) : createDataFile = txtDataFile.Text : My.Computer.FileSystem.CopyFile(fileORG, createDataFile)
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(327200), MessageBoxIcon.Exclamation, False)
            MessageBox.Show(StringResources.StringTable.GetString(327240), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False
        End Try
        Dim dataConn As OleDb.OleDbConnection = Nothing
        ' setUp is assigned True just before Return True, so the Finally block deletes the copied
        ' file only on the failure paths.
        Dim setUp As Boolean = False
        Try
            ' The connection string is built by wrapping the new file's path in string-table text,
            ' so it opens the copy rather than the template.
            Dim connectionString As String = StringResources.StringTable.GetString(327278) & createDataFile & StringResources.StringTable.GetString(327456)
            Dim sqlStr1 As String = StringResources.StringTable.GetString(327518)
            dataConn = New OleDb.OleDbConnection(connectionString) : dataConn.Open() : Dim dataTableAdapter As New OleDb.OleDbDataAdapter(sqlStr1, dataConn)
            Dim dataCommandBuilder As New System.Data.OleDb.OleDbCommandBuilder(dataTableAdapter) : Dim dataTable As New DataTable : dataTableAdapter.Fill(dataTable)
            ' The template must already contain a row; the first row is overwritten with the new
            ' account instead of a row being added.
            If dataTable.Rows.Count = 0 Then MessageBox.Show(StringResources.StringTable.GetString(327580), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False
            ' The password is stored as the output of EncodePassword with a string-table second
            ' argument. A third column is also set to a fixed string-table value.
            dataTable.Rows(0)(StringResources.StringTable.GetString(327612)) = txtUserName.Text : dataTable.Rows(0)(StringResources.StringTable.GetString(327638)) = Global.Constants.PasswordHasher.EncodePassword(txtPassword.Text, StringResources.StringTable.GetString(327664)) : dataTable.Rows(0)(StringResources.StringTable.GetString(327714)) = StringResources.StringTable.GetString(327736) : dataTableAdapter.Update(dataTable) : dataConn.Close() : Application.DoEvents() : setUp = True : Return True
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(327746), MessageBoxIcon.Exclamation, False)
            MessageBox.Show(StringResources.StringTable.GetString(327786), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False
        Finally
            ' The connection is closed on every path, including the early Return False after an
            ' empty table.
            If dataConn IsNot Nothing Then dataConn.Close()
            If Not setUp Then
                Try
                    ' OLE DB is asked to release its pooled objects before the copy is deleted.
                    ' Errors from cleanup are ignored so that the original failure is what gets
                    ' reported.
                    OleDb.OleDbConnection.ReleaseObjectPool()
                    My.Computer.FileSystem.DeleteFile(createDataFile)
                Catch
                End Try
            End If
        End Try
    End Function

#End Region

    ''' <summary>
    ''' In all four text boxes, Enter moves focus to the next control.
    ''' </summary>
    Private Sub txtFileName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileName.KeyPress, txtUserName.KeyPress, txtPassword.KeyPress, txtConfirmPassword.KeyPress
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub

    ''' <summary>
    ''' An empty file name gets an error marker, and any non-empty text clears it by setting an
    ''' empty message.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        If txtFileName.Text.Length <= 0 Then
            ErrorProvider1.SetError(txtFileName, StringResources.StringTable.GetString(327824)) : Exit Sub
        End If : ErrorProvider1.SetError(txtFileName, "")
    End Sub

    ''' <summary>
    ''' After a resize, OK and Cancel are re-centred together as a pair.
    ''' </summary>
    Private Sub frmSMUserDataFile_new_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim currentWindowButton(1) As Control
        currentWindowButton(0) = btnOK : currentWindowButton(1) = btnCancel : AppUtilities.WarehouseHelpers.CenterControlsHorizontally(currentWindowButton)
    End Sub

    Private Sub txtDataFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFile.TextChanged
        Try
            Dim strPath As String = ""
            strPath = Global.Text.StringHelper.TakeLeft(txtDataFile.Text, 2)
            If Not (Environment2.PathHelper.GetDriveType(strPath) = 2) Then
                labelWarning.Visible = False
            Else : labelWarning.Visible = True
            End If
        Catch
            labelWarning.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the warning opens the web page whose address comes from the string table.
    ''' </summary>
    Private Sub labelWarning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelWarning.Click
        AppUtilities.WarehouseHelpers.OpenWebPage(StringResources.StringTable.GetString(327854))
    End Sub

End Class
End Namespace
