' Login screen that lists the registered user data files in a grid, lets the user pick one, and
' checks a user name and password against that file's USER_LIST table before opening the
' navigation window. The list comes from the USERDATAFILE table through one adapter and DataTable
' held as fields, and both the login and the delete button write back through them. Changing the
' grid selection reloads the user names from the chosen file, while cell formatting and a timer
' mark rows whose file no longer exists. Login goes in order: file exists, file hash matches, user
' found, password matches, then global session state is set and the form closes.
Namespace EasyWareHouseManagement
Public Class frmSMLogin
    ''' <summary>
    ''' Rows of USERDATAFILE bound to dgvDBList; replaced by a new table on every loadDataDBList
    ''' call.
    ''' </summary>
    Private dataTable_DBList As DataTable
    ''' <summary>
    ''' Paired with dataTable_DBList; the command builder attached to it lets Update write the
    ''' last-login stamp and deletions back.
    ''' </summary>
    Private adapter_dbList As OleDb.OleDbDataAdapter
    Private Sub frmSMLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including the close that follows a successful login.
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDBList)

    End Sub
    Private Sub frmSMLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Nothing in this form turns the main window's menu and tool strip back on.
            My.Forms.frmMain.MenuStrip1.Visible = False
            My.Forms.frmMain.ToolStrip1.Visible = False
            My.Forms.frmMain.ShowStatusLeft("userDataFile ??ang ???????c m???. ")
            My.Forms.frmMain.ShowStatusRight("Ch??a K???t N???i")
            ' Image.FromFile throws if a file is missing, which skips the rest of this block,
            ' including the remark text and date label, without any message.
            pictureWindow.Image = Image.FromFile(Application.StartupPath + AppInfo.AppConfig.FILE_NAME_PICTURE_LOGO)
            btnLogin.Image = Image.FromFile(Application.StartupPath + AppInfo.AppConfig.FILE_NAME_ICON_L)
            btnExit.Image = Image.FromFile(Application.StartupPath + AppInfo.AppConfig.FILE_NAME_ICON_EXIT)

            labelNewUserGuide.Image = Image.FromFile(Application.StartupPath + AppInfo.AppConfig.FILE_NAME_ICON_GUIDE)

            txtRemark.Text = "    " & AppInfo.AppConfig.ProgramDescription
            txtRemark.BackColor = Me.BackColor
            labelDateNotice.Text = "Official release - " & Today.ToString("dd MMM, yyyy")
        Catch
        End Try
        ' Kept separate from the cosmetic block so that only a failure to load the file list
        ' disables login and gets logged.
        Try
            AppUtilities.WarehouseHelpers.LoadThemeColors()
            loadDataDBList()
            ' The first row is selected and its user names are loaded, so the user box is filled
            ' as soon as the form opens.
            If dgvDBList.RowCount > 0 Then
                dgvDBList.Rows(0).Selected = True
                loadUserNameList()
            End If
        Catch
            btnLogin.Enabled = False
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name + ".frmSMLogin_Load", MessageBoxIcon.Error, False)
        End Try
    End Sub
    Private Sub loadDataDBList()
        'Loading DBList
        AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(dgvDBList)
        ' The builder is replaced by one tied to the adapter; that tie is what lets Update derive
        ' UPDATE and DELETE commands from SELECT *.
        Dim builder As New OleDb.OleDbCommandBuilder
        Dim sSQL As String = "SELECT * FROM USERDATAFILE"
        dataTable_DBList = New DataTable
        ' The list lives behind GetConnectionSQL, not behind the per-file connection string that
        ' login sets.
        adapter_dbList = New OleDb.OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnectionSQL())
        builder = New OleDb.OleDbCommandBuilder(adapter_dbList)
        adapter_dbList.Fill(dataTable_DBList)
        dgvDBList.DataSource = dataTable_DBList
        ' Columns are addressed by position, so this depends on the column order of USERDATAFILE.
        dgvDBList.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvDBList.Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        dgvDBList.RowHeadersVisible = False
        dgvDBList.ColumnHeadersVisible = False
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click, labelLogin.Click
        Dim dbFilename As String
        Dim cnt As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim dReturn As DataRow
        Dim sSQL As String

        Try
            ' Column 1 is read as the file path; a missing current row or null cell throws, which
            ' is logged before returning.
            dbFilename = dgvDBList.CurrentRow.Cells(1).Value.ToString()
            If dbFilename.Length <= 0 Then
                MessageBox.Show("B???n ph???i ch???n userDataFile", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, 48, MessageBoxIcon.Warning, False)
            Return
        End Try
        If FileAndText.FileHelper.FileExists(dbFilename) = False Then
            MessageBox.Show("File: [" + dbFilename + "] kh??ng ???????c t??m th???y!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' An empty result ends the login silently, with no message from this method.
        Dim MD5Password As String = AppInfo.AppConfig.CheckFileMD5Hash(dbFilename)
        If MD5Password.Length <= 0 Then
            Return
        End If

        ' Only a file whose hash equals the configured value is accepted as a user data file.
        If MD5Password <> AppInfo.AppConfig.MD5_Password_Professional Then
            MessageBox.Show("File: [" + dbFilename + "] kh??ng ph???i l?? userDataFile c???a Easy Warehouse Management hi???n t???i.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Status is cleared before the lookup, so any failed attempt leaves no user recorded as
        ' logged in.
        Global.Security.FlagTable.Status = ""

        ' The chosen file becomes the user data file in use: the users are read from it, and the
        ' operation log and every screen after the login work on it.
        AppInfo.AppConfig.ConnectionString = AppInfo.AppConfig.PROVIDER_ACE + dbFilename + AppInfo.AppConfig.PROVIDER_ACE_password_UNLOCK
        sSQL = "SELECT * FROM USER_LIST WHERE USER_NAME=?"
        cnt = New OleDb.OleDbDataAdapter(sSQL, AppInfo.AppConfig.ConnectionString)
        ' OLE DB binds ? placeholders by position, so the parameter name does not matter, but the
        ' order of added parameters does.
        cnt.SelectCommand.Parameters.AddWithValue("@USER_NAME", txtUserName.Text)
        dt = New DataTable
        cnt.Fill(dt)
        ' Exactly one row is required; both an unknown name and duplicate names are rejected.
        If dt.Rows.Count <> 1 Then
            MessageBox.Show("Ng?????i s??? d???ng [" + txtUserName.Text + "] kh??ng ???????c t??m th???y tr??n file: " + dbFilename, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUserName.Focus()
            Return
        End If

        dReturn = dt.Rows(0)
        ' The typed password is encoded with a fixed key and compared as text with the stored
        ' USER_PASSWORD value.
        Dim EncodedPassword As String = Global.Constants.PasswordHasher.EncodePassword(txtPassword.Text, "PASSWORD_KEY_PLACEHOLDER")
        If dReturn("USER_PASSWORD") <> EncodedPassword Then
            ' Each wrong password is written to the log before the user is told.
            Global.Logging.DatabaseHelper.InsertRecord("Ng?????i s??? d???ng [" + txtUserName.Text + "] nh???p sai m???t kh???u.")
            MessageBox.Show("M???t kh???u b???n nh???p kh??ng ch??nh x??c.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Focus()
            Return
        End If
        'init
        AppInfo.AppConfig.InitializeFileCopy()
        ' Status is set to the user name only after every check has passed; LoadSnapshot receives
        ' the single matching user row.
        Global.Security.FlagTable.Status = Me.txtUserName.Text
        Global.Security.FlagTable.LoadSnapshot(dt)

        My.Forms.frmMain.ShowStatusRight(txtUserName.Text + " ???????c K???t N???i. " + Now.ToString("dd MMM,yyyy") + " " + Now.ToShortTimeString)
        My.Forms.frmMain.ShowStatusLeft(AppInfo.AppConfig.ProgramDescription)

        '?????y d??? li???u ng?????i s??? d???ng ????ng nh???p.
        Try
            ' Apostrophes are doubled so the filter expression stays valid, e.g. C:\O'Brien.accdb
            ' becomes FILE_PATH='C:\O''Brien.accdb'. Any failure here is ignored, so the login
            ' still goes ahead.
            Dim dr() As DataRow = dataTable_DBList.Select("FILE_PATH='" & dbFilename.Replace("'", "''") & "'")
            dr(0).Item("LAST_LOGIN_BY") = txtUserName.Text
            dr(0).Item("LAST_LOGIN_WHEN") = Now
            adapter_dbList.Update(dataTable_DBList)
        Catch
        End Try

        'Load menu
        If Not DataHelpers.ConversionUtilities.ActivateChildWindow(AppInfo.AppConfig.VB_NAME_frmMDI) Then
            ' A new navigation form is created only when ActivateChildWindow returns False.
            AppUtilities.WarehouseHelpers.ShowWaitingForm(AppInfo.AppConfig.RAD_CONTEXTMENU_CAPTIONTRAY)
            AppUtilities.WarehouseHelpers.SMNavigationForm = New frmSMNavigation()
            AppUtilities.WarehouseHelpers.SMNavigationForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.SMNavigationForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
        ' Closing also runs FormClosing, which saves grid changes.
        Me.Close()

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
        ' End stops the process at once, so the flag must be set before it.
        AppInfo.AppConfig.ExitRequested = True
        End
    End Sub

    '?????y t??n User l??n combobox ch???n.
    Private Sub dgvDBList_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        Try
            ' The path is read by column name, so a null cell becomes Nothing and is reported
            ' through the FileExists check.
            Dim filePath As String = CType(dgvDBList.Rows(e.RowIndex).Cells("FILE_PATH").Value, String)
            If FileAndText.FileHelper.FileExists(filePath) Then
                Shell(AppInfo.AppConfig.SHELL_OpenFileByEXCEL + filePath, AppWinStyle.NormalFocus, False)
            Else
                MessageBox.Show("File [" + filePath + "] cannot be find.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Also fires while the grid rebinds in loadDataDBList, so every reload queries the user names
    ''' again.
    ''' </summary>
    Private Sub dgvDBList_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDBList.SelectionChanged
        loadUserNameList()
    End Sub
    Private Sub loadUserNameList()

        Dim filePath As String
        Dim sSQL As String
        Dim cnt As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow

        Try
            ' Uses the same provider prefix and suffix as login, so the names listed are those the
            ' login query will search.
            filePath = AppInfo.AppConfig.PROVIDER_ACE + dgvDBList.CurrentRow.Cells("FILE_PATH").Value.ToString() + AppInfo.AppConfig.PROVIDER_ACE_password_UNLOCK
            sSQL = "SELECT USER_NAME FROM USER_LIST"
            cnt = New OleDb.OleDbDataAdapter(sSQL, filePath)
            dt = New DataTable
            cnt.Fill(dt)
            txtUserName.Items.Clear()
            For Each dr In dt.Rows
                txtUserName.Items.Add(dr("USER_NAME"))
            Next
            ' An empty path clears the name; otherwise the name is prefilled with the row's
            ' LAST_LOGIN_BY.
            txtUserName.Text = IIf(DataHelpers.ConversionUtilities.IsNullOrEmptyValue(dgvDBList.CurrentRow.Cells("FILE_PATH").Value.ToString()), "", dgvDBList.CurrentRow.Cells("LAST_LOGIN_BY").Value)
            txtPassword.Text = ""
            ' The cursor goes to the password when a name was prefilled, and to the name when it
            ' was not.
            If txtUserName.Text.Length <= 0 Then
                txtUserName.Focus()
            Else
                txtPassword.Focus()
            End If
        Catch
            ' Any failure, such as an unreadable file or no current row, leaves an empty name to
            ' type in.
            txtUserName.Text = ""
            txtUserName.Focus()
        End Try
    End Sub
    Private Sub cboUserName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.SelectedValueChanged
        txtPassword.Focus()
    End Sub
    Private Sub dgvDBList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDBList.CellFormatting
        Try
            ' Colors only the cell being formatted and never restores the color; the timer handler
            ' below does both.
            If FileAndText.FileHelper.FileExists(CType(dgvDBList.Rows(e.RowIndex).Cells("FILE_PATH").Value, String)) = False Then
                dgvDBList(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
                dgvDBList.Rows(e.RowIndex).Cells("FILE_PATH").ToolTipText = "File ???? b??? thay ?????i, di chuy???n ho???c x??a b???"
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' On each tick, every row is rechecked and marked or restored, so a file that reappears loses
    ''' its red color and tooltip.
    ''' </summary>
    Private Sub checkFileExist(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmCheckFileExist.Tick
        Try
            For Each row As DataGridViewRow In dgvDBList.Rows
                If FileAndText.FileHelper.FileExists(CType(row.Cells("FILE_PATH").Value, String)) = False Then
                    row.Cells(0).Style.ForeColor = Color.Red
                    row.Cells(1).Style.ForeColor = Color.Red
                    row.Cells("FILE_PATH").ToolTipText = "File ???? b??? thay ?????i, di chuy???n ho???c x??a b???"
                Else
                    row.Cells(0).Style.ForeColor = dgvDBList.DefaultCellStyle.ForeColor
                    row.Cells(1).Style.ForeColor = dgvDBList.DefaultCellStyle.ForeColor
                    row.Cells("FILE_PATH").ToolTipText = ""
                End If
            Next
        Catch
        End Try
    End Sub
    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    Private Sub ShowPasswordCharToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkboxShowPassword.CheckedChanged
        If checkboxShowPassword.Checked Then
            ' Clearing PasswordChar shows the typed text.
            txtPassword.PasswordChar = ""
        Else
            txtPassword.PasswordChar = "*"
        End If
    End Sub
    Private Sub txtUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress, txtUserName.KeyPress
        ' Enter in either box moves focus on to the next control.
        AppUtilities.WarehouseHelpers.SendTabOnEnter(e)
    End Sub
    Private Sub labelLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLink.Click
        Dim frmUserDataFile_link As New frmSMUserDataFile_link
        frmUserDataFile_link.ShowDialog()
        ' The list is reloaded after the dialog closes, whatever the dialog's result.
        loadDataDBList()

    End Sub
    Private Sub labelNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmUserDataFile_new As New frmSMUserDataFile_new
        frmUserDataFile_new.ShowDialog()
        loadDataDBList()
    End Sub
    Private Sub labelDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteFromList.Click
        ' With no rows there is no current row to read the path and FILE_ID from.
        If dgvDBList.RowCount = 0 Then
            MessageBox.Show("B???n ph???i ch???n user.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If MessageBox.Show("B???n ch???c ch???n ???ng d??? li???u " & dgvDBList.CurrentRow.Cells("FILE_PATH").Value & " kh??ng?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Return
        End If

        ' The row is matched by FILE_ID. Delete only marks it, Update sends the DELETE, and
        ' AcceptChanges removes the row from the collection, which is why the loop exits at once.
        For Each row As DataRow In dataTable_DBList.Rows
            If row("FILE_ID") = dgvDBList.CurrentRow.Cells("FILE_ID").Value Then
                row.Delete()
                adapter_dbList.Update(dataTable_DBList)
                dataTable_DBList.AcceptChanges()
                Exit For
            End If
        Next

    End Sub

    Private Sub btnFixError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        Dim frmUserDataFile_repair As New frmSMUserDataFile_repair
        ' Unlike the link and new dialogs, the list is not reloaded afterwards.
        frmUserDataFile_repair.ShowDialog(Me)
    End Sub

    Private Sub dgvDBList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDBList.Scroll
        ' The whole form is repainted on scroll so the cells drawn by PaintGroupedHeader are
        ' redrawn.
        Me.Refresh()
    End Sub
    Private Sub labelNewUserGuide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelNewUserGuide.Click
        ' FOLDER_GUIDE is handed to OpenWebPage as the page to open.
        AppUtilities.WarehouseHelpers.OpenWebPage(AppInfo.AppConfig.FOLDER_GUIDE)
    End Sub
End Class
End Namespace
