Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialRequisitionData_filter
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
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbSelected = New System.Windows.Forms.RadioButton()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnInputEndDate = New System.Windows.Forms.Button()
        Me.btnInputStartDate = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtEndDate = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtStartDate = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.comboOutStock = New EasyWareHouseManagement.clsComboBox_ex()
        Me.txtRemark = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.comboOutTarget = New EasyWareHouseManagement.clsComboBox_ex()
        Me.comboRelateEmployee = New EasyWareHouseManagement.clsComboBox_ex()
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbAll.Font = New System.Drawing.Font(StringResources.StringTable.GetString(586796), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbAll.Location = New System.Drawing.Point(8, 7)
        Me.rbAll.Name = StringResources.StringTable.GetString(586804)
        Me.rbAll.Size = New System.Drawing.Size(129, 19)
        Me.rbAll.TabIndex = 0
        Me.rbAll.TabStop = True
        Me.rbAll.Text = StringResources.StringTable.GetString(586818)
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbSelected
        '
        Me.rbSelected.AutoSize = True
        Me.rbSelected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbSelected.Font = New System.Drawing.Font(StringResources.StringTable.GetString(586836), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbSelected.Location = New System.Drawing.Point(8, 32)
        Me.rbSelected.Name = StringResources.StringTable.GetString(586844)
        Me.rbSelected.Size = New System.Drawing.Size(84, 19)
        Me.rbSelected.TabIndex = 1
        Me.rbSelected.Text = StringResources.StringTable.GetString(586868)
        Me.rbSelected.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(586880), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(92, 283)
        Me.btnFilter.Name = StringResources.StringTable.GetString(586888)
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 1
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(586910), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(148, 283)
        Me.btnCancel.Name = StringResources.StringTable.GetString(586918)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnInputEndDate
        '
        Me.btnInputEndDate.Enabled = False
        Me.btnInputEndDate.Location = New System.Drawing.Point(240, 87)
        Me.btnInputEndDate.Name = StringResources.StringTable.GetString(586940)
        Me.btnInputEndDate.Size = New System.Drawing.Size(22, 20)
        Me.btnInputEndDate.TabIndex = 9
        Me.btnInputEndDate.TabStop = False
        Me.btnInputEndDate.UseVisualStyleBackColor = True
        '
        'btnInputStartDate
        '
        Me.btnInputStartDate.Enabled = False
        Me.btnInputStartDate.Location = New System.Drawing.Point(240, 57)
        Me.btnInputStartDate.Name = StringResources.StringTable.GetString(586974)
        Me.btnInputStartDate.Size = New System.Drawing.Size(22, 20)
        Me.btnInputStartDate.TabIndex = 8
        Me.btnInputStartDate.TabStop = False
        Me.btnInputStartDate.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = StringResources.StringTable.GetString(587012)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(281, 266)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.txtEndDate)
        Me.TabPage1.Controls.Add(Me.btnInputEndDate)
        Me.TabPage1.Controls.Add(Me.rbSelected)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.rbAll)
        Me.TabPage1.Controls.Add(Me.btnInputStartDate)
        Me.TabPage1.Controls.Add(Me.txtStartDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.comboOutStock)
        Me.TabPage1.Controls.Add(Me.txtRemark)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.comboOutTarget)
        Me.TabPage1.Controls.Add(Me.comboRelateEmployee)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = StringResources.StringTable.GetString(587038)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(273, 241)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.StringTable.GetString(587058)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587070), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(150, 328)
        Me.labelCancel.Name = StringResources.StringTable.GetString(587078)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 43
        Me.labelCancel.Text = StringResources.StringTable.GetString(587104)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587114), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(93, 328)
        Me.labelFilter.Name = StringResources.StringTable.GetString(587122)
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 42
        Me.labelFilter.Text = StringResources.StringTable.GetString(587148)
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587158), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(22, 209)
        Me.ClsLabel_underLine6.Name = StringResources.StringTable.GetString(587166)
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine6.TabIndex = 19
        Me.ClsLabel_underLine6.Text = StringResources.StringTable.GetString(587208)
        '
        'txtEndDate
        '
        Me.txtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndDate.Enabled = False
        Me.txtEndDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587218), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(101, 86)
        Me.txtEndDate.Multiline = True
        Me.txtEndDate.Name = StringResources.StringTable.GetString(587226)
        Me.txtEndDate.Size = New System.Drawing.Size(137, 21)
        Me.txtEndDate.TabIndex = 3
        Me.txtEndDate.WordWrap = False
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587250), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(22, 181)
        Me.ClsLabel_underLine5.Name = StringResources.StringTable.GetString(587258)
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine5.TabIndex = 18
        Me.ClsLabel_underLine5.Text = StringResources.StringTable.GetString(587300)
        '
        'txtStartDate
        '
        Me.txtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartDate.Enabled = False
        Me.txtStartDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587310), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(101, 57)
        Me.txtStartDate.Multiline = True
        Me.txtStartDate.Name = StringResources.StringTable.GetString(587318)
        Me.txtStartDate.Size = New System.Drawing.Size(137, 21)
        Me.txtStartDate.TabIndex = 2
        Me.txtStartDate.WordWrap = False
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587346), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(22, 151)
        Me.ClsLabel_underLine4.Name = StringResources.StringTable.GetString(587354)
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine4.TabIndex = 17
        Me.ClsLabel_underLine4.Text = StringResources.StringTable.GetString(587396)
        '
        'comboOutStock
        '
        Me.comboOutStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboOutStock.Enabled = False
        Me.comboOutStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboOutStock.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587408), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboOutStock.FormattingEnabled = True
        Me.comboOutStock.Location = New System.Drawing.Point(101, 116)
        Me.comboOutStock.Name = StringResources.StringTable.GetString(587416)
        Me.comboOutStock.Size = New System.Drawing.Size(160, 23)
        Me.comboOutStock.TabIndex = 4
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Enabled = False
        Me.txtRemark.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587446), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(101, 206)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = StringResources.StringTable.GetString(587454)
        Me.txtRemark.Size = New System.Drawing.Size(160, 21)
        Me.txtRemark.TabIndex = 7
        Me.txtRemark.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587476), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(22, 60)
        Me.ClsLabel_underLine1.Name = StringResources.StringTable.GetString(587484)
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine1.TabIndex = 14
        Me.ClsLabel_underLine1.Text = StringResources.StringTable.GetString(587526)
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587538), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(22, 121)
        Me.ClsLabel_underLine3.Name = StringResources.StringTable.GetString(587546)
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine3.TabIndex = 16
        Me.ClsLabel_underLine3.Text = StringResources.StringTable.GetString(587588)
        '
        'comboOutTarget
        '
        Me.comboOutTarget.Enabled = False
        Me.comboOutTarget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboOutTarget.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587600), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboOutTarget.FormattingEnabled = True
        Me.comboOutTarget.Location = New System.Drawing.Point(101, 146)
        Me.comboOutTarget.Name = StringResources.StringTable.GetString(587608)
        Me.comboOutTarget.Size = New System.Drawing.Size(160, 23)
        Me.comboOutTarget.TabIndex = 5
        '
        'comboRelateEmployee
        '
        Me.comboRelateEmployee.Enabled = False
        Me.comboRelateEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboRelateEmployee.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587640), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboRelateEmployee.FormattingEnabled = True
        Me.comboRelateEmployee.Location = New System.Drawing.Point(101, 176)
        Me.comboRelateEmployee.Name = StringResources.StringTable.GetString(587648)
        Me.comboRelateEmployee.Size = New System.Drawing.Size(160, 23)
        Me.comboRelateEmployee.TabIndex = 6
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(587690), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(22, 89)
        Me.ClsLabel_underLine2.Name = StringResources.StringTable.GetString(587698)
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine2.TabIndex = 15
        Me.ClsLabel_underLine2.Text = StringResources.StringTable.GetString(587740)
        '
        'frmMaterialRequisitionData_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 345)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.StringTable.GetString(587752)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringResources.StringTable.GetString(587822)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbSelected As System.Windows.Forms.RadioButton
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtStartDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents txtEndDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents comboRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboOutTarget As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboOutStock As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents txtRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnInputStartDate As System.Windows.Forms.Button
    Friend WithEvents btnInputEndDate As System.Windows.Forms.Button
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine6 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelFilter As System.Windows.Forms.Label
End Class
End Namespace
