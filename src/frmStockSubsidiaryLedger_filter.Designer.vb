Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockSubsidiaryLedger_filter
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.comboEndDate = New EasyWareHouseManagement.clsComboBox_ex()
        Me.comboStartDate = New EasyWareHouseManagement.clsComboBox_ex()
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.btnFindMaterialID = New System.Windows.Forms.Button()
        Me.labelMaterialName = New System.Windows.Forms.Label()
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtMaterialID = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.comboStockName = New EasyWareHouseManagement.clsComboBox_ex()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201114), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(92, 225)
        Me.btnFilter.Name = StringResources.StringTable.GetString(201122)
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
        Me.btnCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201144), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(148, 225)
        Me.btnCancel.Name = StringResources.StringTable.GetString(201152)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201174), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = StringResources.StringTable.GetString(201182)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 195)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.comboEndDate)
        Me.TabPage1.Controls.Add(Me.comboStartDate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.btnFindMaterialID)
        Me.TabPage1.Controls.Add(Me.labelMaterialName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.txtMaterialID)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Controls.Add(Me.comboStockName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = StringResources.StringTable.GetString(201208)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(263, 169)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.StringTable.GetString(201228)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'comboEndDate
        '
        Me.comboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201240), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(98, 41)
        Me.comboEndDate.Name = StringResources.StringTable.GetString(201248)
        Me.comboEndDate.Size = New System.Drawing.Size(157, 23)
        Me.comboEndDate.TabIndex = 15
        '
        'comboStartDate
        '
        Me.comboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201276), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(98, 9)
        Me.comboStartDate.Name = StringResources.StringTable.GetString(201284)
        Me.comboStartDate.Size = New System.Drawing.Size(157, 23)
        Me.comboStartDate.TabIndex = 14
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201316), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(6, 45)
        Me.ClsLabel_underLine4.Name = StringResources.StringTable.GetString(201324)
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine4.TabIndex = 13
        Me.ClsLabel_underLine4.Text = StringResources.StringTable.GetString(201366)
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201378), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(6, 13)
        Me.ClsLabel_underLine1.Name = StringResources.StringTable.GetString(201386)
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine1.TabIndex = 10
        Me.ClsLabel_underLine1.Text = StringResources.StringTable.GetString(201428)
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(234, 103)
        Me.btnFindMaterialID.Name = StringResources.StringTable.GetString(201440)
        Me.btnFindMaterialID.Size = New System.Drawing.Size(21, 21)
        Me.btnFindMaterialID.TabIndex = 6
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        '
        'labelMaterialName
        '
        Me.labelMaterialName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201478), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMaterialName.Location = New System.Drawing.Point(98, 127)
        Me.labelMaterialName.Name = StringResources.StringTable.GetString(201486)
        Me.labelMaterialName.Size = New System.Drawing.Size(134, 27)
        Me.labelMaterialName.TabIndex = 7
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201524), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(6, 105)
        Me.ClsLabel_underLine3.Name = StringResources.StringTable.GetString(201532)
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine3.TabIndex = 6
        Me.ClsLabel_underLine3.Text = StringResources.StringTable.GetString(201574)
        '
        'txtMaterialID
        '
        Me.txtMaterialID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaterialID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201582), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMaterialID.Location = New System.Drawing.Point(98, 103)
        Me.txtMaterialID.Multiline = True
        Me.txtMaterialID.Name = StringResources.StringTable.GetString(201590)
        Me.txtMaterialID.Size = New System.Drawing.Size(134, 21)
        Me.txtMaterialID.TabIndex = 5
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201620), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(6, 75)
        Me.ClsLabel_underLine2.Name = StringResources.StringTable.GetString(201628)
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine2.TabIndex = 4
        Me.ClsLabel_underLine2.Text = StringResources.StringTable.GetString(201670)
        '
        'comboStockName
        '
        Me.comboStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStockName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201678), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStockName.FormattingEnabled = True
        Me.comboStockName.Location = New System.Drawing.Point(98, 72)
        Me.comboStockName.Name = StringResources.StringTable.GetString(201686)
        Me.comboStockName.Size = New System.Drawing.Size(157, 23)
        Me.comboStockName.TabIndex = 4
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201718), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(150, 270)
        Me.labelCancel.Name = StringResources.StringTable.GetString(201726)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 45
        Me.labelCancel.Text = StringResources.StringTable.GetString(201752)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201762), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(93, 270)
        Me.labelFilter.Name = StringResources.StringTable.GetString(201770)
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 44
        Me.labelFilter.Text = StringResources.StringTable.GetString(201796)
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmStockSubsidiaryLedger_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 286)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(201806), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.StringTable.GetString(201814)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringResources.StringTable.GetString(201880)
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
    Friend WithEvents ClsLabel_underLine4 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboEndDate As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboStartDate As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelFilter As System.Windows.Forms.Label
End Class
End Namespace
