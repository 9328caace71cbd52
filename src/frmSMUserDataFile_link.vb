Namespace EasyWareHouseManagement
''' <summary>
''' Adds an existing user data file to the list of the login (table USERDATAFILE of the system
''' database). The login checks the file when a user logs into it.
''' </summary>
Partial Public Class frmSMUserDataFile_link

    Private Sub frmSMUserDataFile_link_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppInfo.AppConfig.AppTitle
    End Sub

    Private Sub btnBrowseDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDataFile.Click
        Dim dlg As New OpenFileDialog
        ' The dialog starts in the folder that PathHelper.GetDirectory(False) returns and lists
        ' .mdb files first.
        dlg.InitialDirectory = Environment2.PathHelper.GetDirectory(False)
        dlg.Filter = "Data Files (*.mdb)|*.mdb|All files (*.*)|*.*"
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtDataFile.Text = dlg.FileName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty box or a path that no longer exists is refused before the database is touched;
        ' OrElse skips FileExists for an empty box.
        If txtDataFile.Text.Length = 0 OrElse Not FileAndText.FileHelper.FileExists(txtDataFile.Text) Then
            MessageBox.Show("File: [" + txtDataFile.Text + "] cannot be found.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnBrowseDataFile.Focus()
            Return
        End If
        Try
            ' Using disposes the connection when the insert ends, whether it succeeds or throws.
            Using connection As OleDb.OleDbConnection = AppInfo.AppConfig.GetConnectionSQL()
                Dim command As New OleDb.OleDbCommand("INSERT INTO USERDATAFILE (FILE_PATH) VALUES (?)", connection)
                ' The path goes in as a parameter value, so quotes in it need no escaping. Nothing
                ' here looks for a row with the same path; whether a second link is allowed rests
                ' on the table.
                command.Parameters.AddWithValue("@FILE_PATH", txtDataFile.Text)
                command.ExecuteNonQuery()
            End Using
            ' The form closes only after the insert succeeds; on failure the Catch logs and the
            ' form stays open for another try.
            Me.Close()
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnOK_Click", MessageBoxIcon.Error, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
