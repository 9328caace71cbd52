' Lets the user view and edit the single stored registration record: a register number, pay start
' and end dates, and a pay code. Load fills the boxes from the first row of ClientSoftUseLd. A
' timer later shows the machine code and its checksum, then refreshes the status label. The OK
' button cleans and checks the input, then writes the row back. It then reloads the license state
' through LicenseValidator and FormUpdateShowRegister. The key and text handlers keep all four
' boxes free of removed tokens and spaces.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Public Class frmSMRegisterPay
    Private Sub frmSMRegisterPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each missing or unreadable picture is ignored by the empty Catch, so that control is
            ' left without an image and loading goes on.
            Me.picture2Yuan.Image = Image.FromFile(Application.StartupPath & "\Pic_2Yuan.png")
            Me.labelPricePage.Image = Image.FromFile(Application.StartupPath & "\Pic_Money.png")
            LabelMoreDetailInfo.Image = Image.FromFile(Application.StartupPath & "\Pic_MoreDetailInfo.png")
        Catch : End Try

        Dim sSQL As String
        Dim ds As OleDbDataAdapter
        Dim dt As DataTable
        Try
            sSQL = "SELECT *  FROM ClientSoftUseLd"
            ds = New OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnection())
            dt = New DataTable
            ds.Fill(dt)
            ' Only row 0 is read; any further rows are ignored here and in the save. Setting each
            ' Text also fires txtBoxSafeString.
            If dt.Rows.Count > 0 Then
                txtRegisterID.Text = dt.Rows(0)("SManageRegID")
                txtPayStartDate.Text = dt.Rows(0)("SManagePayStart")
                txtPayEndDate.Text = dt.Rows(0)("SManagePayEnd")
                txtPayCode.Text = dt.Rows(0)("SManagePayCode")

            End If
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

        ' Runs after the data load whether or not that load failed.
        AppUtilities.WarehouseHelpers.CenterControlsHorizontally(New Control() {btnOK})
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Without the flag the button does nothing beyond the message.
        If Not Security.FlagTable.ReadFlag("fSMRegisterPay") Then MessageBox.Show("程序设计未授权。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        ' When the device check passes, the typed values are neither validated nor saved; only the
        ' license state and status label are refreshed.
        If HidSecureChannel.HidDeviceHelper.VerifyDevice() Then
            Licensing.LicenseValidator.LoadLicenseStatus()
            Licensing.LicenseValidator.CheckLicense()
            FormUpdateShowRegister()
            Exit Sub
        End If

        ' The register number and pay code are cut down to digits, so the later empty-length
        ' checks and the computer-number comparison see the digit-only text.
        txtRegisterID.Text = Global.Text.StringHelper.KeepDigits(txtRegisterID.Text)
        txtPayStartDate.Text = Global.Text.StringHelper.RemoveTokens(txtPayStartDate.Text)
        txtPayStartDate.Text = Replace(txtPayStartDate.Text, "_", "")
        txtPayEndDate.Text = Global.Text.StringHelper.RemoveTokens(txtPayEndDate.Text)
        txtPayEndDate.Text = Replace(txtPayEndDate.Text, "_", "")
        txtPayCode.Text = Global.Text.StringHelper.KeepDigits(txtPayCode.Text)

        If txtRegisterID.Text.Length = 0 Then
            MessageBox.Show("请填写计算机的编号（此编号唯一，不可重复）", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRegisterID.Focus()
            Exit Sub
        End If

        If txtPayCode.Text.Length = 0 Then
            MessageBox.Show("请填写缴费编号", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPayCode.Focus()
            Exit Sub
        End If

        If Not IsDate(txtPayStartDate.Text) Then
            MessageBox.Show("输入开始日期格式不正确，正确的格式例子：" & vbCrLf & "2014-01-01 14:50:56", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPayStartDate.Focus()
            Exit Sub
        End If

        If Not IsDate(txtPayEndDate.Text) Then
            MessageBox.Show("输入结束日期格式不正确，正确的格式例子：" & vbCrLf & "2014-01-01 14:50:56", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPayEndDate.Focus()
            Exit Sub
        End If

        ' txtComputerID is filled by the timer; a register number equal to it is refused.
        If txtComputerID.Text = txtRegisterID.Text Then
            MessageBox.Show("您填写的这台计算机编号已经注册，请重新填写其他编号。" & vbCrLf & "建议填写格式：公司编号-编号", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRegisterID.Focus()
            Exit Sub
        End If

        If MessageBox.Show("确定保存当前设置的信息。" & vbCrLf & "如确定，立刻反映到主程序。" & vbCrLf & "如果取消，请点击 下面的 【[否]】。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        AppUtilities.WarehouseHelpers.ShowWaitingForm("正在发送寄存信息，请稍后。")

        Dim sSQL As String
        Dim ds As OleDbDataAdapter
        Dim dp As OleDbCommandBuilder
        Dim dt As DataTable
        Dim dr As DataRow
        Try
            sSQL = "SELECT * FROM ClientSoftUseLd"
            ds = New OleDbDataAdapter(sSQL, AppInfo.AppConfig.GetConnection())
            ' The command builder derives the INSERT and UPDATE commands from the SELECT, so
            ' Update can write the added or edited row.
            dp = New OleDbCommandBuilder(ds)
            dt = New DataTable
            ds.Fill(dt)
            ' The table is used as a one-row store: insert when empty, otherwise overwrite row 0.
            If dt.Rows.Count = 0 Then
                dr = dt.NewRow
                dr("SManageRegID") = txtRegisterID.Text
                dr("SManagePayStart") = txtPayStartDate.Text
                dr("SManagePayEnd") = txtPayEndDate.Text
                dr("SManagePayCode") = txtPayCode.Text

                dt.Rows.Add(dr)
                ds.Update(dt)
            Else
                dr = dt.Rows(0)

                dr("SManageRegID") = txtRegisterID.Text
                dr("SManagePayStart") = txtPayStartDate.Text
                dr("SManagePayEnd") = txtPayEndDate.Text
                dr("SManagePayCode") = txtPayCode.Text
                ds.Update(dt)
            End If

        Catch ex As Exception
            ' The waiting form is hidden here so the logged error is not hidden behind it;
            ' execution then continues below.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Hand, False)
        End Try

        ' The license state is reloaded and the label refreshed whether or not the save above
        ' succeeded.
        Licensing.LicenseValidator.LoadLicenseStatus()
        Licensing.LicenseValidator.CheckLicense()
        FormUpdateShowRegister()
        Logging.DatabaseHelper.InsertRecord("价格表")
        AppUtilities.WarehouseHelpers.HideWaitingForm()

        ' StatusFlag rises by one on every confirmed save. Starting from 0, the fifth such save
        ' reaches 5 and ends the process.
        Licensing.LicenseValidator.StatusFlag = Licensing.LicenseValidator.StatusFlag + 1

        If Licensing.LicenseValidator.StatusFlag >= 5 Then
            MessageBox.Show("验证失败，请重新安装此软件。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End
        End If
    End Sub

    ''' <summary>
    ''' Picks the label text by comparing the status message with Decode results for fixed keys, in
    ''' order. The first match wins. Most branches also set ForeColor, but the first two keep
    ''' whatever colour the label already had. Any unmatched message falls to the red default text.
    ''' </summary>
    Private Sub FormUpdateShowRegister()
        Dim RegSta As String = Licensing.LicenseValidator.GetStatusMessage()

        If RegSta = Constants.PasswordHasher.Decode("None") Then
            labelRegisterStatusDesc.Text = "【本软件】目前未注册" & _
                 "。如未注册计算机编号或缴费编号，请坚决拒绝使用。程序默认仅进行数据分析，不能使用软件的正式功能。"
        ElseIf RegSta = Constants.PasswordHasher.Decode("RegisterOnly") Then
            labelRegisterStatusDesc.Text = "系统已记录这台计算机编号。但缴费过期。请重新缴费或停止使用软件。"
        ElseIf RegSta = Constants.PasswordHasher.Decode("RegisterUsedByOther") Then
            labelRegisterStatusDesc.Text = "系统已记录这台计算机编号，但是此缴费编号 已经被人使用过（有可能是别人使用），请到银行重新缴费，并提供新的缴费编号。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf RegSta = Constants.PasswordHasher.Decode("RegisterInvalidDate") Then
            labelRegisterStatusDesc.Text = "当前计算机已经注册（编号完全相同），但是，您的软件缴费编号已失效，请重新缴费或停止使用软件。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf RegSta = Constants.PasswordHasher.Decode("RegisterHasSameCode") Then
            labelRegisterStatusDesc.Text = "当前计算机已经注册，但是，请一定要不同的缴费编号区别不同的客户，或者由于输入错误、误让别人缴费而产生歧义。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf RegSta = Constants.PasswordHasher.Decode("NoRegisterHasSameCode") Then
            labelRegisterStatusDesc.Text = "系统上次读取信息时，这台计算机编号是已经正式注册的设备，但由于缴费编号的方式已发生变化，目前信息丢失。请到超市重新登记客户，并购缴费编号。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf RegSta = Constants.PasswordHasher.Decode("NoRegisterFromBase") Then
            labelRegisterStatusDesc.Text = "已记录未缴费。由于缴费编号的方式已发生变化，目前信息丢失。请到超市重新登记客户，并购缴费编号。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        ElseIf RegSta = Constants.PasswordHasher.Decode("RegisterSuccess") Then
            labelRegisterStatusDesc.Text = "【本软件】已经注册成功，感谢您的使用。"
            labelRegisterStatusDesc.ForeColor = Color.Green
        Else
            labelRegisterStatusDesc.Text = "【本软件】目前未缴费，或者是旧版本。点击【更多关于本软件的介绍】，查看详细信息。"
            labelRegisterStatusDesc.ForeColor = Color.Red
        End If

    End Sub

    Private Sub LabelMoreDetailInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelMoreDetailInfo.Click
        AppUtilities.WarehouseHelpers.OpenWebPage("http://www.software.example/help.htm")
    End Sub

    Private Sub labelPricePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelPricePage.Click
        AppUtilities.WarehouseHelpers.OpenWebPage("http://www.software.example/price.htm")
    End Sub

    Private Sub btnCopyComputerID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyComputerID.Click
        Clipboard.SetDataObject(txtComputerID.Text)
    End Sub

    Private Sub timerShowComputerID_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerShowComputerID.Tick
        ' The tick does nothing until CurrentState equals "Nothing". That check decides when the
        ' machine code can be computed.
        If Environment2.PathHelper.CurrentState = "Nothing" Then
            txtComputerID.Text = Licensing.LicenseValidator.ComputeMachineCode()
            ' The checksum is computed from the code just shown, so both boxes always match.
            txtVerifyID.Text = Licensing.LicenseValidator.ComputeChecksum(txtComputerID.Text)
            ' Disabling the timer makes this a one-time fill; the status label is then refreshed
            ' now that the machine code is known.
            timerShowComputerID.Enabled = False
            FormUpdateShowRegister()
        End If
    End Sub

    Private Sub txtBoxSafeString(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayStartDate.TextChanged, txtPayEndDate.TextChanged, txtPayCode.TextChanged, txtRegisterID.TextChanged
        ' The cast requires every handled box to derive from TextBox. RemoveTokens answers Nothing for
        ' "", which Mono's TextBox takes as a new text (TextChanged again): & "" keeps it "".
        Dim uT As TextBox = sender
        uT.Text = Global.Text.StringHelper.RemoveTokens(uT.Text) & ""
    End Sub

    Private Sub txtBoxNoSpace(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPayStartDate.KeyPress, txtPayEndDate.KeyPress, txtPayCode.KeyPress, txtRegisterID.KeyPress
        ' A space is never typed into these boxes. It is swallowed by e.Handled and turned into a
        ' Tab, which moves focus to the next control.
        If e.KeyChar = " " Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
