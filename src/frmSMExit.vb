' A dialog offered on exit lets the user copy the application's database file to a backup folder
' before quitting. On load it shows the backup inputs and pre-fills the folder from the first row
' of tblLocationOfBackupFILE, or the desktop if none can be read. It also proposes a file name
' built from the database file name plus a date and time stamp. The backup handler validates the
' folder and name, copies the file, and swaps the inputs for a completion message. It then writes
' the chosen folder back to that table row, so the next load proposes it again.
Imports System.Data.OleDb
Imports AppInfo
Imports FileAndText
Imports Text
Imports AppUtilities
Imports Diagnostics
Imports Logging

Namespace EasyWareHouseManagement
Public Class frmSMExit

#Region "Tải hình ảnh !"
    Private Sub frmSMExit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any missing image file ends this block silently, leaving the remaining controls without
        ' images, but loading continues.
        Try
            pbWindow.Image = Image.FromFile(Application.StartupPath + "\Images\Warning.ico")
            btnCancel.Image = Image.FromFile(Application.StartupPath + "\Images\cancel.ico")
            btnExit.Image = Image.FromFile(Application.StartupPath + "\Images\Exit.ico")
            btnFindFolder.Image = Image.FromFile(Application.StartupPath + "\Images\FindFolder.ico")
            labelHowToUseBackupFile.Image = Image.FromFile(Application.StartupPath + "\Images\hand-arrow-icon.png")
        Catch : End Try

        'hiển thị control
#Region "Hiển thị control"
        'Ẩn labelFinishBackup
        Me.labelFinishBackup.Text = "Chương trình đã sao lưu dữ liệu của bạn thành công. Bây giờ bạn có thể thoát khỏi phần mềm và sử dụng nó một cách an toàn."
        Me.labelFinishBackup.Visible = False
        Me.btnFindFolder.Visible = True
        Me.labelBackupPath.Visible = True
        Me.labelBackupFileName.Visible = True
        Me.txtBackupFileName.Visible = True
        Me.txtBackupPath.Visible = True
        Me.btnBackup.Visible = True
#End Region

#Region "Hiển thị địa chỉ file backup của lần backup trước nếu có !"
        Try
            Dim sql As String = "SELECT cDISK FROM tblLocationOfBackupFILE WHERE ID='A01'"
            Dim da As New Data.OleDb.OleDbDataAdapter(sql, AppConfig.GetConnection())
            Dim dt As New Data.DataTable
            da.Fill(dt)
            ' Only the first row is used; an empty table makes Rows(0) throw, so the catch falls
            ' back to the desktop folder.
            txtBackupPath.Text = dt.Rows(0).Item("cDISK")
        Catch
            txtBackupPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            ' "Mặc định là thư mục Destop"
        End Try
#End Region

#Region "Hiển tên File !"
        'hiển thị  sẵn tên file backup
        Try
            Dim kq As String = ""
            kq = FileHelper.GetLastPathSegment(AppConfig.sdsFileName)
            ' Drops the last four characters, the length of an extension such as ".sdf".
            kq = StringHelper.TakeLeft(kq, kq.Length - 4)
            Dim i As Int16 = InStr(kq, "\")
            If i > 1 Then
                kq = StringHelper.TakeLeft(kq, i - 1)
            End If
            ' Month, day, hour and minute are padded to two digits, so 3 becomes "03" and the
            ' suffix has the form "-yyyyMMdd-HHmm".
            kq = kq & "-" & Today.Year.ToString & Today.Month.ToString("00") & Today.Day.ToString("00") & "-" & Now().Hour.ToString("00") & Now().Minute.ToString("00")
            Me.txtBackupFileName.Text = kq
        Catch : End Try
#End Region

    End Sub
#End Region

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        ' This shared flag is set only on this exit path; Cancel closes the form without setting
        ' it or saving settings and control state.
        AppConfig.FlagCloseSqlCe = True
        WarehouseHelpers.SaveSettingsData()
        WarehouseHelpers.SaveControlStateData()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

#Region "Hàm thực hiện việc tìm thư mục cần sao lưu !"
    Private Sub btnFindFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFolder.Click
        Dim dlg As New FolderBrowserDialog()
        dlg.Description = "Bạn hãy chọn thư mục cần sao lưu !"
        dlg.RootFolder = System.Environment.SpecialFolder.Desktop
        'nếu có đường dẫn backup trước đó !
        If (txtBackupPath.Text.Length > 0 AndAlso FileHelper.DirectoryExists(txtBackupPath.Text)) Then
            dlg.SelectedPath = txtBackupPath.Text
        Else
            ' The else branch assigns the literal 5 as the starting selected path.
            dlg.SelectedPath = 5
        End If
        If (dlg.ShowDialog() = DialogResult.OK) Then
            txtBackupPath.Text = dlg.SelectedPath
        End If
    End Sub
#End Region

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
#Region "Kiểm tra tính đúng đắn của đường dẫn và tên file backup"
        ' The backup is refused unless the folder currently in the text box exists.
        If Not FileHelper.DirectoryExists(txtBackupPath.Text) Then
            MessageBox.Show("Vui lòng chọn đường dẫn cần Backup !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBackupPath.Focus()
            Exit Sub
        End If

        If txtBackupFileName.Text.Length = 0 Then
            MessageBox.Show("Vui lòng nhập tên file backup !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBackupFileName.Focus()
            Exit Sub
        End If
#End Region

        'tạo files
        Dim BackupToFileName As String
        BackupToFileName = txtBackupPath.Text & "\" & txtBackupFileName.Text
        ' The suffix check is an exact string comparison, so a name already ending in ".sdf" is
        ' kept unchanged and any other ending gets ".sdf" appended.
        If StringHelper.TakeRight(BackupToFileName, 4) <> ".sdf" Then
            BackupToFileName = BackupToFileName & ".sdf"
        End If
        ' The existence check runs after the extension is added, so it tests the exact target
        ' path; the copy never overwrites an existing file.
        If FileHelper.FileExists(BackupToFileName) Then
            MessageBox.Show("Thư mục cần backup " & BackupToFileName & " đã tồn tại ! Bạn vui lòng chọn tên thư mục hoặc đường dẫn khác !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBackupFileName.Focus()
            Exit Sub
        End If

        'copy file
        Try
            ' If the copy throws, the error is logged, the input controls stay visible, and the
            ' folder is still saved below.
            My.Computer.FileSystem.CopyFile(AppConfig.sdsFileName, BackupToFileName)
            labelFinishBackup.Visible = True
            btnFindFolder.Visible = False
            labelBackupPath.Visible = False
            labelBackupFileName.Visible = False
            txtBackupFileName.Visible = False
            txtBackupPath.Visible = False
            btnBackup.Visible = False
            btnExit.Focus()
            WarehouseHelpers.PlaySoundIfExists(Application.StartupPath + "\Data\BackupRestore.txt")
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + ".btnBackup_Click", MessageBoxIcon.Hand, False)
        End Try

        'lưu đường dẫn backup dữ liệu trong database
        Try

            ' The command builder derives the update statement from this SELECT, so Update can
            ' write the edited row back. Only row 0 is changed, and failures such as an empty
            ' table are ignored.
            Dim sql As String = "SELECT * FROM tblLocationOfBackupFILE"
            Dim dat As New OleDbDataAdapter(sql, AppConfig.GetConnection())
            Dim dbComObj As New OleDb.OleDbCommandBuilder(dat)
            Dim dt As New DataTable
            dat.Fill(dt)
            dt.Rows(0).Item("cDISK") = txtBackupPath.Text
            dat.Update(dt)
        Catch
        End Try


        ' Runs after every backup attempt that passed validation, whether or not the copy
        ' succeeded.
        Call DatabaseHelper.InsertRecord("\Images\logoCompany.ico")
    End Sub

    Private Sub labelHowToUseBackupFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelHowToUseBackupFile.Click
        ' The help label calls WarehouseHelpers.OpenWebPage with the topic key "Backup_Restore".
        WarehouseHelpers.OpenWebPage("Backup_Restore")
    End Sub

End Class
End Namespace
