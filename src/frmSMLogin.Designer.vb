Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMLogin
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
        Me.components = New System.ComponentModel.Container()
        Me.pictureWindow = New System.Windows.Forms.PictureBox()
        Me.txtRemark = New System.Windows.Forms.RichTextBox()
        Me.labelDateNotice = New System.Windows.Forms.Label()
        Me.tmCheckFileExist = New System.Windows.Forms.Timer(Me.components)
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ClsPanel_ex1 = New EasyWareHouseManagement.clsPanel_ex()
        Me.labelNewUserGuide = New System.Windows.Forms.Label()
        Me.dgvDBList = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.checkboxShowPassword = New System.Windows.Forms.CheckBox()
        Me.btnRepair = New System.Windows.Forms.Button()
        Me.txtUserName = New EasyWareHouseManagement.clsComboBox_ex()
        Me.labelExit = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.labelLogin = New System.Windows.Forms.Label()
        Me.txtPassword = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnLink = New System.Windows.Forms.Button()
        Me.btnDeleteFromList = New System.Windows.Forms.Button()
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine()
        CType(Me.pictureWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClsPanel_ex1.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureWindow
        '
        Me.pictureWindow.ErrorImage = Nothing
        Me.pictureWindow.InitialImage = Nothing
        Me.pictureWindow.Location = New System.Drawing.Point(12, 12)
        Me.pictureWindow.Name = "pictureWindow"
        Me.pictureWindow.Size = New System.Drawing.Size(63, 54)
        Me.pictureWindow.TabIndex = 0
        Me.pictureWindow.TabStop = False
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(91, 5)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(366, 74)
        Me.txtRemark.TabIndex = 3
        Me.txtRemark.TabStop = False
        Me.txtRemark.Text = "    Ch??ng tr??nh ???????c ph??t tri???n v???i m???c ????ch h??? tr??? qu???n l?? ngu???n h??" & _
    "ng m???t c??ch ch??nh x??c nh???m NORVEDEX xu???t h??ng ?????t chu???n."
        '
        'labelDateNotice
        '
        Me.labelDateNotice.ForeColor = System.Drawing.Color.Navy
        Me.labelDateNotice.Location = New System.Drawing.Point(18, 394)
        Me.labelDateNotice.Name = "labelDateNotice"
        Me.labelDateNotice.Size = New System.Drawing.Size(440, 14)
        Me.labelDateNotice.TabIndex = 4
        Me.labelDateNotice.Text = "Official release - 16 May, 2011"
        Me.labelDateNotice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmCheckFileExist
        '
        Me.tmCheckFileExist.Interval = 5000
        '
        'btnLogin
        '
        Me.btnLogin.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLogin.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLogin.Location = New System.Drawing.Point(260, 218)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(50, 40)
        Me.btnLogin.TabIndex = 1
        Me.btnLogin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLogin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(316, 218)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 3
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'ClsPanel_ex1
        '
        Me.ClsPanel_ex1.Controls.Add(Me.labelNewUserGuide)
        Me.ClsPanel_ex1.Controls.Add(Me.dgvDBList)
        Me.ClsPanel_ex1.Controls.Add(Me.checkboxShowPassword)
        Me.ClsPanel_ex1.Controls.Add(Me.btnRepair)
        Me.ClsPanel_ex1.Controls.Add(Me.txtUserName)
        Me.ClsPanel_ex1.Controls.Add(Me.btnExit)
        Me.ClsPanel_ex1.Controls.Add(Me.labelExit)
        Me.ClsPanel_ex1.Controls.Add(Me.btnNew)
        Me.ClsPanel_ex1.Controls.Add(Me.labelLogin)
        Me.ClsPanel_ex1.Controls.Add(Me.txtPassword)
        Me.ClsPanel_ex1.Controls.Add(Me.ClsLabel_underLine2)
        Me.ClsPanel_ex1.Controls.Add(Me.btnLogin)
        Me.ClsPanel_ex1.Controls.Add(Me.Label3)
        Me.ClsPanel_ex1.Controls.Add(Me.btnLink)
        Me.ClsPanel_ex1.Controls.Add(Me.btnDeleteFromList)
        Me.ClsPanel_ex1.Controls.Add(Me.ClsLabel_underLine1)
        Me.ClsPanel_ex1.Location = New System.Drawing.Point(5, 93)
        Me.ClsPanel_ex1.Name = "ClsPanel_ex1"
        Me.ClsPanel_ex1.Size = New System.Drawing.Size(452, 293)
        Me.ClsPanel_ex1.TabIndex = 0
        '
        'labelNewUserGuide
        '
        Me.labelNewUserGuide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelNewUserGuide.ForeColor = System.Drawing.Color.Blue
        Me.labelNewUserGuide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelNewUserGuide.Location = New System.Drawing.Point(372, 6)
        Me.labelNewUserGuide.Name = "labelNewUserGuide"
        Me.labelNewUserGuide.Size = New System.Drawing.Size(71, 16)
        Me.labelNewUserGuide.TabIndex = 17
        Me.labelNewUserGuide.Text = "H?????ng d???n"
        Me.labelNewUserGuide.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvDBList
        '
        Me.dgvDBList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Location = New System.Drawing.Point(6, 26)
        Me.dgvDBList.MultiSelect = False
        Me.dgvDBList.Name = "dgvDBList"
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.Size = New System.Drawing.Size(359, 180)
        Me.dgvDBList.TabIndex = 14
        '
        'checkboxShowPassword
        '
        Me.checkboxShowPassword.AutoSize = True
        Me.checkboxShowPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkboxShowPassword.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkboxShowPassword.Location = New System.Drawing.Point(86, 272)
        Me.checkboxShowPassword.Name = "checkboxShowPassword"
        Me.checkboxShowPassword.Size = New System.Drawing.Size(69, 16)
        Me.checkboxShowPassword.TabIndex = 9
        Me.checkboxShowPassword.Text = "Hi???n m???t kh???u"
        Me.checkboxShowPassword.UseVisualStyleBackColor = True
        '
        'btnRepair
        '
        Me.btnRepair.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRepair.Location = New System.Drawing.Point(374, 181)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Size = New System.Drawing.Size(70, 22)
        Me.btnRepair.TabIndex = 15
        Me.btnRepair.Text = "S???a ch???a"
        Me.btnRepair.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtUserName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(86, 217)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(128, 21)
        Me.txtUserName.TabIndex = 2
        '
        'labelExit
        '
        Me.labelExit.Location = New System.Drawing.Point(318, 263)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 13)
        Me.labelExit.TabIndex = 13
        Me.labelExit.Text = "????ng"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNew
        '
        Me.btnNew.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNew.Location = New System.Drawing.Point(374, 32)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(70, 22)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "T???o m???i"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'labelLogin
        '
        Me.labelLogin.Location = New System.Drawing.Point(261, 263)
        Me.labelLogin.Name = "labelLogin"
        Me.labelLogin.Size = New System.Drawing.Size(50, 13)
        Me.labelLogin.TabIndex = 12
        Me.labelLogin.Text = "????ng nh???p"
        Me.labelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(86, 246)
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtPassword.TabIndex = 0
        Me.txtPassword.WordWrap = False
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(10, 248)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(76, 18)
        Me.ClsLabel_underLine2.TabIndex = 11
        Me.ClsLabel_underLine2.Text = "M???t kh???u"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "C?? s??? d??? li???u ch??a t???o nh??n vi??n:"
        '
        'btnLink
        '
        Me.btnLink.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLink.Location = New System.Drawing.Point(374, 64)
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Size = New System.Drawing.Size(70, 22)
        Me.btnLink.TabIndex = 6
        Me.btnLink.Text = "Li??n k???t"
        Me.btnLink.UseVisualStyleBackColor = True
        '
        'btnDeleteFromList
        '
        Me.btnDeleteFromList.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDeleteFromList.Location = New System.Drawing.Point(374, 96)
        Me.btnDeleteFromList.Name = "btnDeleteFromList"
        Me.btnDeleteFromList.Size = New System.Drawing.Size(70, 22)
        Me.btnDeleteFromList.TabIndex = 7
        Me.btnDeleteFromList.Text = "X??a b???"
        Me.btnDeleteFromList.UseVisualStyleBackColor = True
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(10, 220)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(76, 18)
        Me.ClsLabel_underLine1.TabIndex = 10
        Me.ClsLabel_underLine1.Text = "T??n kho??n"
        '
        'frmSMLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(462, 412)
        Me.Controls.Add(Me.ClsPanel_ex1)
        Me.Controls.Add(Me.labelDateNotice)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.pictureWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMLogin"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "????ng nh???p"
        CType(Me.pictureWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClsPanel_ex1.ResumeLayout(False)
        Me.ClsPanel_ex1.PerformLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pictureWindow As System.Windows.Forms.PictureBox
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents checkboxShowPassword As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteFromList As System.Windows.Forms.Button
    Friend WithEvents btnLink As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtPassword As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents txtUserName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelDateNotice As System.Windows.Forms.Label
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents labelLogin As System.Windows.Forms.Label
    Friend WithEvents dgvDBList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents btnRepair As System.Windows.Forms.Button
    Friend WithEvents tmCheckFileExist As System.Windows.Forms.Timer
    Friend WithEvents labelNewUserGuide As System.Windows.Forms.Label
    Friend WithEvents ClsPanel_ex1 As EasyWareHouseManagement.clsPanel_ex
End Class
End Namespace
