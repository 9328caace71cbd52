Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMRegisterPay
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtPayCode = New EasyWareHouseManagement.clsTextBox_ex
        Me.LabelMoreDetailInfo = New System.Windows.Forms.Label
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtPayEndDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine
        Me.labelRegisterStatusDesc = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtPayStartDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtRegisterID = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnCopyComputerID = New System.Windows.Forms.Button
        Me.txtVerifyID = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtComputerID = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.Label1 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.timerShowComputerID = New System.Windows.Forms.Timer(Me.components)
        Me.picture2Yuan = New System.Windows.Forms.PictureBox
        Me.labelPricePage = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.picture2Yuan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 239)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(412, 272)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtPayCode)
        Me.TabPage1.Controls.Add(Me.LabelMoreDetailInfo)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.txtPayEndDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.labelRegisterStatusDesc)
        Me.TabPage1.Controls.Add(Me.btnOK)
        Me.TabPage1.Controls.Add(Me.txtPayStartDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.txtRegisterID)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(404, 246)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "【 设备寄存】"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtPayCode
        '
        Me.txtPayCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayCode.Location = New System.Drawing.Point(172, 171)
        Me.txtPayCode.MaxLength = 12
        Me.txtPayCode.Multiline = True
        Me.txtPayCode.Name = "txtPayCode"
        Me.txtPayCode.Size = New System.Drawing.Size(128, 21)
        Me.txtPayCode.TabIndex = 3
        Me.txtPayCode.WordWrap = False
        '
        'LabelMoreDetailInfo
        '
        Me.LabelMoreDetailInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMoreDetailInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelMoreDetailInfo.ForeColor = System.Drawing.Color.Blue
        Me.LabelMoreDetailInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMoreDetailInfo.Location = New System.Drawing.Point(3, 7)
        Me.LabelMoreDetailInfo.Name = "LabelMoreDetailInfo"
        Me.LabelMoreDetailInfo.Size = New System.Drawing.Size(385, 14)
        Me.LabelMoreDetailInfo.TabIndex = 6
        Me.LabelMoreDetailInfo.Text = "《正版隔夜设备软件》 用户帮助 更清晰画面 汉化方法 >>"
        Me.LabelMoreDetailInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(83, 174)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine5.TabIndex = 16
        Me.ClsLabel_underLine5.Text = "缴费编号："
        '
        'txtPayEndDate
        '
        Me.txtPayEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayEndDate.Location = New System.Drawing.Point(172, 144)
        Me.txtPayEndDate.MaxLength = 12
        Me.txtPayEndDate.Multiline = True
        Me.txtPayEndDate.Name = "txtPayEndDate"
        Me.txtPayEndDate.Size = New System.Drawing.Size(128, 21)
        Me.txtPayEndDate.TabIndex = 2
        Me.txtPayEndDate.WordWrap = False
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(83, 147)
        Me.ClsLabel_underLine6.Name = "ClsLabel_underLine6"
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine6.TabIndex = 14
        Me.ClsLabel_underLine6.Text = "结束日期："
        '
        'labelRegisterStatusDesc
        '
        Me.labelRegisterStatusDesc.BackColor = System.Drawing.Color.LightYellow
        Me.labelRegisterStatusDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRegisterStatusDesc.Location = New System.Drawing.Point(2, 30)
        Me.labelRegisterStatusDesc.Name = "labelRegisterStatusDesc"
        Me.labelRegisterStatusDesc.Size = New System.Drawing.Size(400, 26)
        Me.labelRegisterStatusDesc.TabIndex = 13
        Me.labelRegisterStatusDesc.Text = ":( 错误错误错误错误"
        Me.labelRegisterStatusDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(169, 214)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "提交寄存"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtPayStartDate
        '
        Me.txtPayStartDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPayStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPayStartDate.Location = New System.Drawing.Point(172, 117)
        Me.txtPayStartDate.MaxLength = 12
        Me.txtPayStartDate.Multiline = True
        Me.txtPayStartDate.Name = "txtPayStartDate"
        Me.txtPayStartDate.Size = New System.Drawing.Size(128, 21)
        Me.txtPayStartDate.TabIndex = 1
        Me.txtPayStartDate.WordWrap = False
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(83, 120)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine3.TabIndex = 9
        Me.ClsLabel_underLine3.Text = "开始日期："
        '
        'txtRegisterID
        '
        Me.txtRegisterID.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegisterID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegisterID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRegisterID.Location = New System.Drawing.Point(172, 90)
        Me.txtRegisterID.MaxLength = 12
        Me.txtRegisterID.Multiline = True
        Me.txtRegisterID.Name = "txtRegisterID"
        Me.txtRegisterID.Size = New System.Drawing.Size(128, 21)
        Me.txtRegisterID.TabIndex = 0
        Me.txtRegisterID.WordWrap = False
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(83, 93)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine4.TabIndex = 7
        Me.ClsLabel_underLine4.Text = "计算机编号："
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "请填写您的计算机编号："
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(283, 93)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "计算机编号"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(3, 123)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(412, 105)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnCopyComputerID)
        Me.TabPage3.Controls.Add(Me.txtVerifyID)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage3.Controls.Add(Me.txtComputerID)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(404, 79)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "计算机编号"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnCopyComputerID
        '
        Me.btnCopyComputerID.Location = New System.Drawing.Point(302, 26)
        Me.btnCopyComputerID.Name = "btnCopyComputerID"
        Me.btnCopyComputerID.Size = New System.Drawing.Size(50, 21)
        Me.btnCopyComputerID.TabIndex = 5
        Me.btnCopyComputerID.Text = "复制"
        Me.btnCopyComputerID.UseVisualStyleBackColor = True
        '
        'txtVerifyID
        '
        Me.txtVerifyID.BackColor = System.Drawing.SystemColors.Control
        Me.txtVerifyID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVerifyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtVerifyID.Location = New System.Drawing.Point(172, 53)
        Me.txtVerifyID.MaxLength = 12
        Me.txtVerifyID.Multiline = True
        Me.txtVerifyID.Name = "txtVerifyID"
        Me.txtVerifyID.ReadOnly = True
        Me.txtVerifyID.Size = New System.Drawing.Size(128, 21)
        Me.txtVerifyID.TabIndex = 4
        Me.txtVerifyID.TabStop = False
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(83, 56)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine2.TabIndex = 3
        Me.ClsLabel_underLine2.Text = "验证码："
        '
        'txtComputerID
        '
        Me.txtComputerID.BackColor = System.Drawing.SystemColors.Control
        Me.txtComputerID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComputerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtComputerID.Location = New System.Drawing.Point(172, 26)
        Me.txtComputerID.MaxLength = 12
        Me.txtComputerID.Multiline = True
        Me.txtComputerID.Name = "txtComputerID"
        Me.txtComputerID.ReadOnly = True
        Me.txtComputerID.Size = New System.Drawing.Size(128, 21)
        Me.txtComputerID.TabIndex = 2
        Me.txtComputerID.TabStop = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(83, 29)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(89, 18)
        Me.ClsLabel_underLine1.TabIndex = 1
        Me.ClsLabel_underLine1.Text = "计算机编号："
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "点击下面的按钮复制计算机编号，发给我们重新寄存。"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(102, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(313, 83)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = "欢迎您多次重新购买【正版隔夜设备软件】。请只将您的设备交由我们专业设备人员寄存。个人和企事业单位请一定要始终保留卖家发票，一旦自己内部执行人员更换，设备交接保管使用者更换时，可快速处理。"
        '
        'timerShowComputerID
        '
        Me.timerShowComputerID.Enabled = True
        Me.timerShowComputerID.Interval = 1000
        '
        'picture2Yuan
        '
        Me.picture2Yuan.Location = New System.Drawing.Point(3, 3)
        Me.picture2Yuan.Name = "picture2Yuan"
        Me.picture2Yuan.Size = New System.Drawing.Size(92, 92)
        Me.picture2Yuan.TabIndex = 7
        Me.picture2Yuan.TabStop = False
        '
        'labelPricePage
        '
        Me.labelPricePage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelPricePage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPricePage.ForeColor = System.Drawing.Color.Blue
        Me.labelPricePage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelPricePage.Location = New System.Drawing.Point(97, 102)
        Me.labelPricePage.Name = "labelPricePage"
        Me.labelPricePage.Size = New System.Drawing.Size(318, 15)
        Me.labelPricePage.TabIndex = 9
        Me.labelPricePage.Text = "点击查看价格表 >>"
        Me.labelPricePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSMRegisterPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 514)
        Me.Controls.Add(Me.labelPricePage)
        Me.Controls.Add(Me.picture2Yuan)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMRegisterPay"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  设备寄存/缴费"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.picture2Yuan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVerifyID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents txtComputerID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents btnCopyComputerID As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtPayStartDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents txtRegisterID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPayCode As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents txtPayEndDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine6 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelRegisterStatusDesc As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelMoreDetailInfo As System.Windows.Forms.Label
    Friend WithEvents timerShowComputerID As System.Windows.Forms.Timer
    Friend WithEvents picture2Yuan As System.Windows.Forms.PictureBox
    Friend WithEvents labelPricePage As System.Windows.Forms.Label
End Class
End Namespace
