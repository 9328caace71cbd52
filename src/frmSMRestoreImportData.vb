Namespace EasyWareHouseManagement
''' <summary>
''' Restores the user data file in use from a backup copy (the file that frmSMExit's backup
''' writes): the chosen file must be a data file of this program, and it replaces the file in use
''' after the user confirms. The restored data is read from the next login on.
''' </summary>
Partial Public Class frmSMRestoreImportData

    ''' <summary>
    ''' The target box starts with the configured data file path; btnRestore_Click later copies onto
    ''' whatever path that box holds.
    ''' </summary>
    Private Sub frmSMRestoreImportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppInfo.AppConfig.AppTitle
        txtDataFile.Text = AppInfo.AppConfig.DataFilePath
    End Sub

    Private Sub btnBrowseBackupFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseBackupFile.Click
        Dim dlg As New OpenFileDialog
        ' The dialog opens in the folder of the backup already chosen while that file still
        ' exists; an empty or missing path falls back to the desktop.
        If txtBackupFile.Text.Length > 0 AndAlso FileAndText.FileHelper.FileExists(txtBackupFile.Text) Then
            dlg.InitialDirectory = IO.Path.GetDirectoryName(txtBackupFile.Text)
        Else
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        End If
        ' Both .sdf and .mdb files are offered, but the hash check in btnRestore_Click still
        ' decides whether a picked file is accepted.
        dlg.Filter = "Backup files (*.sdf;*.mdb)|*.sdf;*.mdb|All files (*.*)|*.*"
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtBackupFile.Text = dlg.FileName
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        ' Checks run as existence, then hash, then the user's answer, and each refusal returns
        ' before anything is copied. OrElse keeps FileExists from running on an empty box.
        If txtBackupFile.Text.Length = 0 OrElse Not FileAndText.FileHelper.FileExists(txtBackupFile.Text) Then
            MessageBox.Show("File: [" + txtBackupFile.Text + "] cannot be found.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnBrowseBackupFile.Focus()
            Return
        End If
        ' The backup passes only when the value CheckFileMD5Hash returns for it equals
        ' MD5_Password_Professional; a missing file never gets here.
        If AppInfo.AppConfig.CheckFileMD5Hash(txtBackupFile.Text) <> AppInfo.AppConfig.MD5_Password_Professional Then
            MessageBox.Show("File: [" + txtBackupFile.Text + "] is not a data file of this program.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnBrowseBackupFile.Focus()
            Return
        End If
        If MessageBox.Show("The data file in use [" + txtDataFile.Text + "] will be replaced by [" + txtBackupFile.Text + "]. Continue?",
                           AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If
        Try
            ' True lets the copy overwrite the data file in use. The log record, the message and
            ' the close come after the copy, so they happen only when it succeeds; a thrown error
            ' goes to the Catch and the form stays open.
            My.Computer.FileSystem.CopyFile(txtBackupFile.Text, txtDataFile.Text, True)
            Logging.DatabaseHelper.InsertRecord("[Restore] " + txtDataFile.Text + " <- " + txtBackupFile.Text)
            MessageBox.Show("The data file has been restored. Please log in again.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnRestore_Click", MessageBoxIcon.Error, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
