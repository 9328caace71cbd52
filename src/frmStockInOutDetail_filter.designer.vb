Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockInOutDetail_filter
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
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboDirection = New EasyWareHouseManagement.clsComboBox_ex
        Me.cbIncludeUnpostVoucher = New System.Windows.Forms.CheckBox
        Me.comboEndDate = New EasyWareHouseManagement.clsComboBox_ex
        Me.comboStartDate = New EasyWareHouseManagement.clsComboBox_ex
        Me.btnFindEndDate = New System.Windows.Forms.Button
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine
        Me.btnFindStartDate = New System.Windows.Forms.Button
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.btnFindMaterialID = New System.Windows.Forms.Button
        Me.labelMaterialName = New System.Windows.Forms.Label
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtMaterialID = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboStockName = New EasyWareHouseManagement.clsComboBox_ex
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelFilter = New System.Windows.Forms.Label
        Me.ClsLabel_underLine7 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboInSource = New EasyWareHouseManagement.clsComboBox_ex
        Me.ClsLabel_underLine8 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboOutTarget = New EasyWareHouseManagement.clsComboBox_ex
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(90, 332)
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
        Me.btnCancel.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(146, 332)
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
        Me.TabControl1.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 312)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine8)
        Me.TabPage1.Controls.Add(Me.comboOutTarget)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine7)
        Me.TabPage1.Controls.Add(Me.comboInSource)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.comboDirection)
        Me.TabPage1.Controls.Add(Me.cbIncludeUnpostVoucher)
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
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(263, 286)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "開窗條件"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(6, 106)
        Me.ClsLabel_underLine6.Name = "ClsLabel_underLine6"
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine6.TabIndex = 21
        Me.ClsLabel_underLine6.Text = "方向"
        '
        'comboDirection
        '
        Me.comboDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDirection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboDirection.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboDirection.FormattingEnabled = True
        Me.comboDirection.Items.AddRange(New Object() {"全部", "入庫方向", "出庫方向"})
        Me.comboDirection.Location = New System.Drawing.Point(98, 103)
        Me.comboDirection.Name = "comboDirection"
        Me.comboDirection.Size = New System.Drawing.Size(157, 23)
        Me.comboDirection.TabIndex = 20
        '
        'cbIncludeUnpostVoucher
        '
        Me.cbIncludeUnpostVoucher.AutoSize = True
        Me.cbIncludeUnpostVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbIncludeUnpostVoucher.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cbIncludeUnpostVoucher.Location = New System.Drawing.Point(135, 265)
        Me.cbIncludeUnpostVoucher.Name = "cbIncludeUnpostVoucher"
        Me.cbIncludeUnpostVoucher.Size = New System.Drawing.Size(12, 11)
        Me.cbIncludeUnpostVoucher.TabIndex = 18
        Me.cbIncludeUnpostVoucher.UseVisualStyleBackColor = True
        '
        'comboEndDate
        '
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(98, 41)
        Me.comboEndDate.Name = "comboEndDate"
        Me.comboEndDate.Size = New System.Drawing.Size(134, 23)
        Me.comboEndDate.TabIndex = 15
        '
        'comboStartDate
        '
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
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
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(6, 45)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine4.TabIndex = 13
        Me.ClsLabel_underLine4.Text = "結束日期"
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
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(6, 13)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine1.TabIndex = 10
        Me.ClsLabel_underLine1.Text = "開始日期"
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(234, 198)
        Me.btnFindMaterialID.Name = "btnFindMaterialID"
        Me.btnFindMaterialID.Size = New System.Drawing.Size(21, 21)
        Me.btnFindMaterialID.TabIndex = 6
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        '
        'labelMaterialName
        '
        Me.labelMaterialName.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMaterialName.Location = New System.Drawing.Point(98, 222)
        Me.labelMaterialName.Name = "labelMaterialName"
        Me.labelMaterialName.Size = New System.Drawing.Size(134, 27)
        Me.labelMaterialName.TabIndex = 7
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(6, 200)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine3.TabIndex = 6
        Me.ClsLabel_underLine3.Text = "料品代號"
        '
        'txtMaterialID
        '
        Me.txtMaterialID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaterialID.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMaterialID.Location = New System.Drawing.Point(98, 198)
        Me.txtMaterialID.Multiline = True
        Me.txtMaterialID.Name = "txtMaterialID"
        Me.txtMaterialID.Size = New System.Drawing.Size(134, 21)
        Me.txtMaterialID.TabIndex = 5
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(6, 75)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine2.TabIndex = 4
        Me.ClsLabel_underLine2.Text = "庫別"
        '
        'comboStockName
        '
        Me.comboStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStockName.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStockName.FormattingEnabled = True
        Me.comboStockName.Location = New System.Drawing.Point(98, 72)
        Me.comboStockName.Name = "comboStockName"
        Me.comboStockName.Size = New System.Drawing.Size(157, 23)
        Me.comboStockName.TabIndex = 4
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(6, 263)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(147, 19)
        Me.ClsLabel_underLine5.TabIndex = 19
        Me.ClsLabel_underLine5.Text = "列出未審核單據"
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(146, 377)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 45
        Me.labelCancel.Text = "取消"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(89, 377)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 44
        Me.labelFilter.Text = "執行"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsLabel_underLine7
        '
        Me.ClsLabel_underLine7.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine7.Location = New System.Drawing.Point(6, 138)
        Me.ClsLabel_underLine7.Name = "ClsLabel_underLine7"
        Me.ClsLabel_underLine7.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine7.TabIndex = 23
        Me.ClsLabel_underLine7.Text = "來源單據"
        '
        'comboInSource
        '
        Me.comboInSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboInSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboInSource.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboInSource.FormattingEnabled = True
        Me.comboInSource.Items.AddRange(New Object() {"全部", "調撥入庫", "採購入庫"})
        Me.comboInSource.Location = New System.Drawing.Point(98, 135)
        Me.comboInSource.Name = "comboInSource"
        Me.comboInSource.Size = New System.Drawing.Size(157, 23)
        Me.comboInSource.TabIndex = 22
        '
        'ClsLabel_underLine8
        '
        Me.ClsLabel_underLine8.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine8.Location = New System.Drawing.Point(6, 170)
        Me.ClsLabel_underLine8.Name = "ClsLabel_underLine8"
        Me.ClsLabel_underLine8.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine8.TabIndex = 25
        Me.ClsLabel_underLine8.Text = "去處單據"
        '
        'comboOutTarget
        '
        Me.comboOutTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboOutTarget.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboOutTarget.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboOutTarget.FormattingEnabled = True
        Me.comboOutTarget.Items.AddRange(New Object() {"全部", "調撥入庫", "採購入庫"})
        Me.comboOutTarget.Location = New System.Drawing.Point(98, 167)
        Me.comboOutTarget.Name = "comboOutTarget"
        Me.comboOutTarget.Size = New System.Drawing.Size(157, 23)
        Me.comboOutTarget.TabIndex = 24
        '
        'frmStockInOutDetail_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 393)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(My.Resources.StringResource.字型_Font, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStockInOutDetail_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "庫存異動明細表條件"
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
    Friend WithEvents cbIncludeUnpostVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents ClsLabel_underLine5 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents ClsLabel_underLine6 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboDirection As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine8 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboOutTarget As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine7 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboInSource As EasyWareHouseManagement.clsComboBox_ex
End Class
End Namespace
