Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserDataFile_new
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnBrowseDataFile = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtConfirmPassword = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtPassword = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtUserName = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtDataFile = New EasyWareHouseManagement.clsTextBox_ex
        Me.txtFileName = New EasyWareHouseManagement.clsTextBox_ex
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelOK = New System.Windows.Forms.Label
        Me.labelWarning = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(324968), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(179, 341)
        Me.btnCancel.Name = StringResources.StringTable.GetString(324976)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.Font = New System.Drawing.Font(StringResources.StringTable.GetString(324998), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(123, 341)
        Me.btnOK.Name = StringResources.StringTable.GetString(325006)
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = StringResources.StringTable.GetString(325020)
        Me.Label1.Size = New System.Drawing.Size(301, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = StringResources.StringTable.GetString(325036)
        '
        'btnBrowseDataFile
        '
        Me.btnBrowseDataFile.Location = New System.Drawing.Point(300, 33)
        Me.btnBrowseDataFile.Name = StringResources.StringTable.GetString(325082)
        Me.btnBrowseDataFile.Size = New System.Drawing.Size(21, 20)
        Me.btnBrowseDataFile.TabIndex = 0
        Me.btnBrowseDataFile.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = StringResources.StringTable.GetString(325120)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(336, 292)
        Me.TabControl1.TabIndex = 14
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.txtConfirmPassword)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Controls.Add(Me.txtUserName)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.btnBrowseDataFile)
        Me.TabPage1.Controls.Add(Me.txtDataFile)
        Me.TabPage1.Controls.Add(Me.txtFileName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = StringResources.StringTable.GetString(325146)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(328, 266)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.StringTable.GetString(325166)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325182), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(211, 244)
        Me.Label5.Name = StringResources.StringTable.GetString(325190)
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = StringResources.StringTable.GetString(325206)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325218), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(211, 226)
        Me.Label4.Name = StringResources.StringTable.GetString(325226)
        Me.Label4.Size = New System.Drawing.Size(113, 12)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = StringResources.StringTable.GetString(325242)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325264), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(211, 208)
        Me.Label3.Name = StringResources.StringTable.GetString(325272)
        Me.Label3.Size = New System.Drawing.Size(113, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = StringResources.StringTable.GetString(325288)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325310), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(211, 190)
        Me.Label2.Name = StringResources.StringTable.GetString(325318)
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = StringResources.StringTable.GetString(325334)
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(9, 243)
        Me.ClsLabel_underLine3.Name = StringResources.StringTable.GetString(325344)
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(91, 18)
        Me.ClsLabel_underLine3.TabIndex = 19
        Me.ClsLabel_underLine3.Text = StringResources.StringTable.GetString(325386)
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPassword.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325398), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtConfirmPassword.Location = New System.Drawing.Point(100, 240)
        Me.txtConfirmPassword.Multiline = False
        Me.txtConfirmPassword.Name = StringResources.StringTable.GetString(325406)
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(96, 21)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.WordWrap = False
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(9, 216)
        Me.ClsLabel_underLine4.Name = StringResources.StringTable.GetString(325446)
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(91, 18)
        Me.ClsLabel_underLine4.TabIndex = 17
        Me.ClsLabel_underLine4.Text = StringResources.StringTable.GetString(325488)
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325500), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(100, 213)
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = StringResources.StringTable.GetString(325508)
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(96, 21)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.WordWrap = False
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(9, 189)
        Me.ClsLabel_underLine2.Name = StringResources.StringTable.GetString(325534)
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(91, 18)
        Me.ClsLabel_underLine2.TabIndex = 15
        Me.ClsLabel_underLine2.Text = StringResources.StringTable.GetString(325576)
        '
        'txtUserName
        '
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325590), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(100, 186)
        Me.txtUserName.Multiline = True
        Me.txtUserName.Name = StringResources.StringTable.GetString(325598)
        Me.txtUserName.Size = New System.Drawing.Size(96, 21)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(9, 144)
        Me.ClsLabel_underLine1.Name = StringResources.StringTable.GetString(325624)
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(91, 18)
        Me.ClsLabel_underLine1.TabIndex = 13
        Me.ClsLabel_underLine1.Text = StringResources.StringTable.GetString(325666)
        '
        'txtDataFile
        '
        Me.txtDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataFile.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325678), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDataFile.Location = New System.Drawing.Point(9, 33)
        Me.txtDataFile.Multiline = True
        Me.txtDataFile.Name = StringResources.StringTable.GetString(325686)
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Size = New System.Drawing.Size(288, 97)
        Me.txtDataFile.TabIndex = 12
        '
        'txtFileName
        '
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325712), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(100, 141)
        Me.txtFileName.Multiline = True
        Me.txtFileName.Name = StringResources.StringTable.GetString(325720)
        Me.txtFileName.Size = New System.Drawing.Size(198, 21)
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.WordWrap = False
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325746), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(181, 386)
        Me.labelCancel.Name = StringResources.StringTable.GetString(325754)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 41
        Me.labelCancel.Text = StringResources.StringTable.GetString(325780)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325790), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(125, 386)
        Me.labelOK.Name = StringResources.StringTable.GetString(325798)
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 40
        Me.labelOK.Text = StringResources.StringTable.GetString(325816)
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelWarning
        '
        Me.labelWarning.BackColor = System.Drawing.Color.Yellow
        Me.labelWarning.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelWarning.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325826), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWarning.ForeColor = System.Drawing.Color.Red
        Me.labelWarning.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelWarning.Location = New System.Drawing.Point(13, 302)
        Me.labelWarning.Name = StringResources.StringTable.GetString(325834)
        Me.labelWarning.Size = New System.Drawing.Size(316, 14)
        Me.labelWarning.TabIndex = 42
        Me.labelWarning.Text = StringResources.StringTable.GetString(325862)
        Me.labelWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSMUserDataFile_new
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(342, 402)
        Me.Controls.Add(Me.labelWarning)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(325906), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.StringTable.GetString(325914)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.StringTable.GetString(325960)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseDataFile As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtFileName As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine1 As clsLabel_underLine
    Friend WithEvents txtDataFile As clsTextBox_ex
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ClsLabel_underLine3 As clsLabel_underLine
    Friend WithEvents txtConfirmPassword As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine4 As clsLabel_underLine
    Friend WithEvents txtPassword As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine2 As clsLabel_underLine
    Friend WithEvents txtUserName As clsTextBox_ex
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents labelWarning As System.Windows.Forms.Label
End Class
End Namespace
