Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialRequisitionCost_filter
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.comboRelateEmployee = New clsComboBox_ex
        Me.comboOutTarget = New clsComboBox_ex
        Me.ClsLabel_underLine5 = New clsLabel_underLine
        Me.ClsLabel_underLine6 = New clsLabel_underLine
        Me.comboEndDate = New clsComboBox_ex
        Me.comboStartDate = New clsComboBox_ex
        Me.btnFindEndDate = New System.Windows.Forms.Button
        Me.ClsLabel_underLine4 = New clsLabel_underLine
        Me.btnFindStartDate = New System.Windows.Forms.Button
        Me.ClsLabel_underLine1 = New clsLabel_underLine
        Me.btnFindMaterialID = New System.Windows.Forms.Button
        Me.labelMaterialName = New System.Windows.Forms.Label
        Me.ClsLabel_underLine3 = New clsLabel_underLine
        Me.txtMaterialID = New clsTextBox_ex
        Me.ClsLabel_underLine2 = New clsLabel_underLine
        Me.comboStockName = New clsComboBox_ex
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelFilter = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(91, 280)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 0
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(147, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 254)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.comboRelateEmployee)
        Me.TabPage1.Controls.Add(Me.comboOutTarget)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.comboEndDate)
        Me.TabPage1.Controls.Add(Me.comboStartDate)
        Me.TabPage1.Controls.Add(Me.btnFindEndDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.btnFindStartDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.btnFindMaterialID)
        Me.TabPage1.Controls.Add(Me.labelMaterialName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.txtMaterialID)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Controls.Add(Me.comboStockName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(263, 228)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "选项"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'comboRelateEmployee
        '
        Me.comboRelateEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboRelateEmployee.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboRelateEmployee.FormattingEnabled = True
        Me.comboRelateEmployee.Location = New System.Drawing.Point(98, 105)
        Me.comboRelateEmployee.Name = "comboRelateEmployee"
        Me.comboRelateEmployee.Size = New System.Drawing.Size(134, 23)
        Me.comboRelateEmployee.TabIndex = 19
        '
        'comboOutTarget
        '
        Me.comboOutTarget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboOutTarget.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboOutTarget.FormattingEnabled = True
        Me.comboOutTarget.Location = New System.Drawing.Point(98, 73)
        Me.comboOutTarget.Name = "comboOutTarget"
        Me.comboOutTarget.Size = New System.Drawing.Size(134, 23)
        Me.comboOutTarget.TabIndex = 18
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(6, 109)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine5.TabIndex = 17
        Me.ClsLabel_underLine5.Text = "相关员工:"
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(6, 77)
        Me.ClsLabel_underLine6.Name = "ClsLabel_underLine6"
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine6.TabIndex = 16
        Me.ClsLabel_underLine6.Text = "领料目的:"
        '
        'comboEndDate
        '
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(98, 41)
        Me.comboEndDate.Name = "comboEndDate"
        Me.comboEndDate.Size = New System.Drawing.Size(134, 23)
        Me.comboEndDate.TabIndex = 15
        '
        'comboStartDate
        '
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(98, 9)
        Me.comboStartDate.Name = "comboStartDate"
        Me.comboStartDate.Size = New System.Drawing.Size(134, 23)
        Me.comboStartDate.TabIndex = 14
        '
        'btnFindEndDate
        '
        Me.btnFindEndDate.Location = New System.Drawing.Point(234, 41)
        Me.btnFindEndDate.Name = "btnFindEndDate"
        Me.btnFindEndDate.Size = New System.Drawing.Size(21, 23)
        Me.btnFindEndDate.TabIndex = 3
        Me.btnFindEndDate.UseVisualStyleBackColor = True
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(6, 45)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine4.TabIndex = 13
        Me.ClsLabel_underLine4.Text = "截止日期:"
        '
        'btnFindStartDate
        '
        Me.btnFindStartDate.Location = New System.Drawing.Point(234, 9)
        Me.btnFindStartDate.Name = "btnFindStartDate"
        Me.btnFindStartDate.Size = New System.Drawing.Size(21, 23)
        Me.btnFindStartDate.TabIndex = 1
        Me.btnFindStartDate.UseVisualStyleBackColor = True
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(6, 13)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine1.TabIndex = 10
        Me.ClsLabel_underLine1.Text = "起始日期:"
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(234, 167)
        Me.btnFindMaterialID.Name = "btnFindMaterialID"
        Me.btnFindMaterialID.Size = New System.Drawing.Size(21, 21)
        Me.btnFindMaterialID.TabIndex = 6
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        '
        'labelMaterialName
        '
        Me.labelMaterialName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMaterialName.Location = New System.Drawing.Point(98, 191)
        Me.labelMaterialName.Name = "labelMaterialName"
        Me.labelMaterialName.Size = New System.Drawing.Size(134, 27)
        Me.labelMaterialName.TabIndex = 7
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(6, 169)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine3.TabIndex = 6
        Me.ClsLabel_underLine3.Text = "物料编码:"
        '
        'txtMaterialID
        '
        Me.txtMaterialID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaterialID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMaterialID.Location = New System.Drawing.Point(98, 167)
        Me.txtMaterialID.Multiline = True
        Me.txtMaterialID.Name = "txtMaterialID"
        Me.txtMaterialID.Size = New System.Drawing.Size(134, 21)
        Me.txtMaterialID.TabIndex = 5
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(6, 139)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine2.TabIndex = 4
        Me.ClsLabel_underLine2.Text = "仓库:"
        '
        'comboStockName
        '
        Me.comboStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStockName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStockName.FormattingEnabled = True
        Me.comboStockName.Location = New System.Drawing.Point(98, 136)
        Me.comboStockName.Name = "comboStockName"
        Me.comboStockName.Size = New System.Drawing.Size(134, 23)
        Me.comboStockName.TabIndex = 4
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(148, 325)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 43
        Me.labelCancel.Text = "取消"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(91, 325)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 42
        Me.labelFilter.Text = "筛选"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMaterialRequisitionCost_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 341)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaterialRequisitionCost_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "仓库出入库汇总表--筛选"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents comboStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelMaterialName As System.Windows.Forms.Label
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents txtMaterialID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnFindMaterialID As System.Windows.Forms.Button
    Friend WithEvents btnFindEndDate As System.Windows.Forms.Button
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents btnFindStartDate As System.Windows.Forms.Button
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboEndDate As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboStartDate As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboOutTarget As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine6 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelFilter As System.Windows.Forms.Label
End Class
End Namespace
