Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContact_edit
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine7 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.dblReceivable = New EasyWareHouseManagement.clsTextBox_ex()
        Me.dblPayable = New EasyWareHouseManagement.clsTextBox_ex()
        Me.strContactUnitName = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.strContactPersonMethod = New EasyWareHouseManagement.clsTextBox_ex()
        Me.strAddress = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.strRemark = New EasyWareHouseManagement.clsTextBox_ex()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelSave = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font(My.Resources.localizationRes.Msg_Font_method, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(130, 274)
        Me.btnSave.Name = My.Resources.localizationRes.Secondary_Ok_Btn
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 5
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(My.Resources.localizationRes.Msg_Font_method, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(186, 274)
        Me.btnCancel.Name = My.Resources.localizationRes.Secondary_Cancel_btn
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.strContactUnitName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.strContactPersonMethod)
        Me.TabPage1.Controls.Add(Me.strAddress)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.strRemark)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = My.Resources.localizationRes.First_TabPage1
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(339, 229)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = My.Resources.localizationRes.First_TabPage_text
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ClsLabel_underLine6)
        Me.GroupBox1.Controls.Add(Me.ClsLabel_underLine7)
        Me.GroupBox1.Controls.Add(Me.dblReceivable)
        Me.GroupBox1.Controls.Add(Me.dblPayable)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 143)
        Me.GroupBox1.Name = My.Resources.localizationRes.First_GroupBox1
        Me.GroupBox1.Size = New System.Drawing.Size(325, 80)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = My.Resources.localizationRes.Secondary_Cash_title
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(24, 54)
        Me.ClsLabel_underLine6.Name = My.Resources.localizationRes.First_ClsLabel_underLine6
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(146, 19)
        Me.ClsLabel_underLine6.TabIndex = 39
        Me.ClsLabel_underLine6.Text = My.Resources.localizationRes.Secondary_Customer_Receivable_lbl
        '
        'ClsLabel_underLine7
        '
        Me.ClsLabel_underLine7.Location = New System.Drawing.Point(24, 26)
        Me.ClsLabel_underLine7.Name = My.Resources.localizationRes.First_ClsLabel_underLine7
        Me.ClsLabel_underLine7.Size = New System.Drawing.Size(146, 19)
        Me.ClsLabel_underLine7.TabIndex = 38
        Me.ClsLabel_underLine7.Text = My.Resources.localizationRes.Secondary_Customer_Payable_lbl
        '
        'dblReceivable
        '
        Me.dblReceivable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblReceivable.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblReceivable.Location = New System.Drawing.Point(170, 25)
        Me.dblReceivable.MaxLength = 10
        Me.dblReceivable.Multiline = True
        Me.dblReceivable.Name = My.Resources.localizationRes.Secondary_Customer_Receivable_txt1
        Me.dblReceivable.Size = New System.Drawing.Size(145, 20)
        Me.dblReceivable.TabIndex = 36
        Me.dblReceivable.WordWrap = False
        '
        'dblPayable
        '
        Me.dblPayable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblPayable.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblPayable.Location = New System.Drawing.Point(170, 53)
        Me.dblPayable.MaxLength = 10
        Me.dblPayable.Multiline = True
        Me.dblPayable.Name = My.Resources.localizationRes.Secondary_Customer_Payable_txt1
        Me.dblPayable.Size = New System.Drawing.Size(145, 20)
        Me.dblPayable.TabIndex = 37
        Me.dblPayable.WordWrap = False
        '
        'strContactUnitName
        '
        Me.strContactUnitName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strContactUnitName.Location = New System.Drawing.Point(108, 9)
        Me.strContactUnitName.MaxLength = 50
        Me.strContactUnitName.Multiline = True
        Me.strContactUnitName.Name = My.Resources.localizationRes.First_strCustomerName
        Me.strContactUnitName.Size = New System.Drawing.Size(225, 20)
        Me.strContactUnitName.TabIndex = 0
        Me.strContactUnitName.WordWrap = False
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(7, 93)
        Me.ClsLabel_underLine5.Name = My.Resources.localizationRes.First_ClsLabel_underLine5
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(101, 36)
        Me.ClsLabel_underLine5.TabIndex = 36
        Me.ClsLabel_underLine5.Text = My.Resources.localizationRes.Secondary_Cust_Add
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(7, 66)
        Me.ClsLabel_underLine4.Name = My.Resources.localizationRes.First_ClsLabel_underLine4
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(101, 19)
        Me.ClsLabel_underLine4.TabIndex = 35
        Me.ClsLabel_underLine4.Text = My.Resources.localizationRes.Secondary_Cust_Person
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(7, 38)
        Me.ClsLabel_underLine3.Name = My.Resources.localizationRes.First_ClsLabel_underLine3
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(101, 19)
        Me.ClsLabel_underLine3.TabIndex = 34
        Me.ClsLabel_underLine3.Text = My.Resources.localizationRes.Secondary_Cust_Method
        '
        'strContactPersonMethod
        '
        Me.strContactPersonMethod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strContactPersonMethod.Location = New System.Drawing.Point(108, 37)
        Me.strContactPersonMethod.MaxLength = 250
        Me.strContactPersonMethod.Multiline = True
        Me.strContactPersonMethod.Name = My.Resources.localizationRes.First_strPhone
        Me.strContactPersonMethod.Size = New System.Drawing.Size(225, 20)
        Me.strContactPersonMethod.TabIndex = 2
        Me.strContactPersonMethod.WordWrap = False
        '
        'strAddress
        '
        Me.strAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAddress.Location = New System.Drawing.Point(108, 65)
        Me.strAddress.MaxLength = 250
        Me.strAddress.Multiline = True
        Me.strAddress.Name = My.Resources.localizationRes.First_strAddress
        Me.strAddress.Size = New System.Drawing.Size(225, 20)
        Me.strAddress.TabIndex = 3
        Me.strAddress.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(7, 10)
        Me.ClsLabel_underLine1.Name = My.Resources.localizationRes.First_ClsLabel_underLine1
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(101, 19)
        Me.ClsLabel_underLine1.TabIndex = 32
        Me.ClsLabel_underLine1.Text = My.Resources.localizationRes.Secondary_Cust_Name
        '
        'strRemark
        '
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Location = New System.Drawing.Point(108, 93)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = My.Resources.localizationRes.First_strRemark
        Me.strRemark.Size = New System.Drawing.Size(225, 36)
        Me.strRemark.TabIndex = 4
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font(My.Resources.localizationRes.Msg_Font_method, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = My.Resources.localizationRes.First_TabControl1
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(347, 255)
        Me.TabControl1.TabIndex = 37
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelCancel.Font = New System.Drawing.Font(My.Resources.localizationRes.Msg_Font_method, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(188, 319)
        Me.labelCancel.Name = My.Resources.localizationRes.Secondary_Cancel_lbl
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 39
        Me.labelCancel.Text = My.Resources.localizationRes.Secondary_Cancel_lbl_text
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelSave
        '
        Me.labelSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.labelSave.Font = New System.Drawing.Font(My.Resources.localizationRes.Msg_Font_method, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(132, 319)
        Me.labelSave.Name = My.Resources.localizationRes.Secondary_Save_lbl
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 38
        Me.labelSave.Text = My.Resources.localizationRes.Secondary_Save_lbl_text
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmContact_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(351, 336)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(My.Resources.localizationRes.First_fontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = My.Resources.localizationRes.First_frmContact_edit
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = My.Resources.localizationRes.Secondary_frmContact_title
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strContactUnitName As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strAddress As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strContactPersonMethod As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ClsLabel_underLine6 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine7 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents dblReceivable As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents dblPayable As EasyWareHouseManagement.clsTextBox_ex
End Class
End Namespace
