Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialLotQuery_filter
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
        Me.btnFindMaterialID = New System.Windows.Forms.Button
        Me.labelMaterialName = New System.Windows.Forms.Label
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtMaterialID = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboStockName = New EasyWareHouseManagement.clsComboBox_ex
        Me.comboLotID = New EasyWareHouseManagement.clsComboBox_ex
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelFilter = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Verdana", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(92, 176)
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
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(148, 176)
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
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 151)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnFindMaterialID)
        Me.TabPage1.Controls.Add(Me.labelMaterialName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.txtMaterialID)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.comboStockName)
        Me.TabPage1.Controls.Add(Me.comboLotID)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(263, 125)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "條件"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(234, 32)
        Me.btnFindMaterialID.Name = "btnFindMaterialID"
        Me.btnFindMaterialID.Size = New System.Drawing.Size(21, 21)
        Me.btnFindMaterialID.TabIndex = 8
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        '
        'labelMaterialName
        '
        Me.labelMaterialName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelMaterialName.Location = New System.Drawing.Point(98, 58)
        Me.labelMaterialName.Name = "labelMaterialName"
        Me.labelMaterialName.Size = New System.Drawing.Size(134, 27)
        Me.labelMaterialName.TabIndex = 7
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(6, 34)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(92, 19)
        Me.ClsLabel_underLine3.TabIndex = 6
        Me.ClsLabel_underLine3.Text = "物料"
        '
        'txtMaterialID
        '
        Me.txtMaterialID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaterialID.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMaterialID.Location = New System.Drawing.Point(98, 32)
        Me.txtMaterialID.Multiline = True
        Me.txtMaterialID.Name = "txtMaterialID"
        Me.txtMaterialID.Size = New System.Drawing.Size(134, 21)
        Me.txtMaterialID.TabIndex = 2
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(6, 7)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine2.TabIndex = 4
        Me.ClsLabel_underLine2.Text = "庫存名稱"
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(6, 101)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(92, 20)
        Me.ClsLabel_underLine1.TabIndex = 3
        Me.ClsLabel_underLine1.Text = "批號"
        '
        'comboStockName
        '
        Me.comboStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStockName.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboStockName.FormattingEnabled = True
        Me.comboStockName.Location = New System.Drawing.Point(98, 4)
        Me.comboStockName.Name = "comboStockName"
        Me.comboStockName.Size = New System.Drawing.Size(157, 23)
        Me.comboStockName.TabIndex = 1
        '
        'comboLotID
        '
        Me.comboLotID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboLotID.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboLotID.FormattingEnabled = True
        Me.comboLotID.Location = New System.Drawing.Point(98, 98)
        Me.comboLotID.Name = "comboLotID"
        Me.comboLotID.Size = New System.Drawing.Size(157, 23)
        Me.comboLotID.TabIndex = 0
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(150, 221)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 41
        Me.labelCancel.Text = "取消"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(93, 221)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 40
        Me.labelFilter.Text = "確定"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMaterialLotQuery_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 237)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaterialLotQuery_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "批號庫存搜尋"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ClsLabel_underLine1 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents comboStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboLotID As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents ClsLabel_underLine2 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents labelMaterialName As System.Windows.Forms.Label
    Friend WithEvents ClsLabel_underLine3 As EasyWareHouseManagement.clsLabel_underLine
    Friend WithEvents txtMaterialID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnFindMaterialID As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelFilter As System.Windows.Forms.Label
End Class
End Namespace
