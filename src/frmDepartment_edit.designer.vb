Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepartment_edit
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
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dtmRecordSetupTime = New System.Windows.Forms.Label
        Me.strDepartmentName = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine
        Me.strLocation = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.strResponsiblePerson = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.strPhone = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.strRemark = New EasyWareHouseManagement.clsTextBox_ex
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelSave = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Ngày tạo file"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(103, 275)
        Me.btnSave.Name = "btnSave"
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
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(159, 275)
        Me.btnCancel.Name = "btnCancel"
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(300, 249)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dtmRecordSetupTime)
        Me.TabPage1.Controls.Add(Me.strDepartmentName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.strLocation)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.strResponsiblePerson)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Controls.Add(Me.strPhone)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.strRemark)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(292, 223)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Thông tin chung"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dtmRecordSetupTime
        '
        Me.dtmRecordSetupTime.Location = New System.Drawing.Point(103, 194)
        Me.dtmRecordSetupTime.Name = "dtmRecordSetupTime"
        Me.dtmRecordSetupTime.Size = New System.Drawing.Size(181, 17)
        Me.dtmRecordSetupTime.TabIndex = 38
        '
        'strDepartmentName
        '
        Me.strDepartmentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDepartmentName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDepartmentName.Location = New System.Drawing.Point(103, 6)
        Me.strDepartmentName.MaxLength = 20
        Me.strDepartmentName.Multiline = True
        Me.strDepartmentName.Name = "strDepartmentName"
        Me.strDepartmentName.Size = New System.Drawing.Size(181, 21)
        Me.strDepartmentName.TabIndex = 0
        Me.strDepartmentName.WordWrap = False
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(6, 139)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(97, 42)
        Me.ClsLabel_underLine5.TabIndex = 24
        Me.ClsLabel_underLine5.Text = "Ghi chú"
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(6, 97)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(97, 17)
        Me.ClsLabel_underLine4.TabIndex = 23
        Me.ClsLabel_underLine4.Text = "Điện thoại"
        '
        'strLocation
        '
        Me.strLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strLocation.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strLocation.Location = New System.Drawing.Point(103, 35)
        Me.strLocation.MaxLength = 250
        Me.strLocation.Multiline = True
        Me.strLocation.Name = "strLocation"
        Me.strLocation.Size = New System.Drawing.Size(181, 21)
        Me.strLocation.TabIndex = 1
        Me.strLocation.WordWrap = False
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(6, 68)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(97, 17)
        Me.ClsLabel_underLine3.TabIndex = 22
        Me.ClsLabel_underLine3.Text = "Người liên lạc"
        '
        'strResponsiblePerson
        '
        Me.strResponsiblePerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strResponsiblePerson.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strResponsiblePerson.Location = New System.Drawing.Point(103, 64)
        Me.strResponsiblePerson.MaxLength = 50
        Me.strResponsiblePerson.Multiline = True
        Me.strResponsiblePerson.Name = "strResponsiblePerson"
        Me.strResponsiblePerson.Size = New System.Drawing.Size(181, 21)
        Me.strResponsiblePerson.TabIndex = 2
        Me.strResponsiblePerson.WordWrap = False
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(6, 39)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(97, 17)
        Me.ClsLabel_underLine2.TabIndex = 21
        Me.ClsLabel_underLine2.Text = "Vị trí địa lý"
        '
        'strPhone
        '
        Me.strPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPhone.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strPhone.Location = New System.Drawing.Point(103, 93)
        Me.strPhone.MaxLength = 50
        Me.strPhone.Multiline = True
        Me.strPhone.Name = "strPhone"
        Me.strPhone.Size = New System.Drawing.Size(181, 21)
        Me.strPhone.TabIndex = 3
        Me.strPhone.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(6, 10)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(97, 17)
        Me.ClsLabel_underLine1.TabIndex = 20
        Me.ClsLabel_underLine1.Text = "Tên Bộ phận"
        '
        'strRemark
        '
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(103, 122)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(181, 59)
        Me.strRemark.TabIndex = 4
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(159, 320)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 41
        Me.labelCancel.Text = "kết thúc"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelSave
        '
        Me.labelSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(103, 320)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 40
        Me.labelSave.Text = "cập nhật"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDepartment_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(304, 336)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDepartment_edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cập nhật Bộ phận"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents strDepartmentName As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strPhone As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strResponsiblePerson As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strLocation As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dtmRecordSetupTime As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelSave As System.Windows.Forms.Label
End Class
End Namespace
