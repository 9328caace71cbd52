Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFinishGoodData_filter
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
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.rbSelected = New System.Windows.Forms.RadioButton
        Me.btnFilter = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnInputEndDate = New System.Windows.Forms.Button
        Me.btnInputStartDate = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.labelCancel = New System.Windows.Forms.Label
        Me.labelFilter = New System.Windows.Forms.Label
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtEndDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine
        Me.txtStartDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboInStock = New EasyWareHouseManagement.clsComboBox_ex
        Me.txtRemark = New EasyWareHouseManagement.clsTextBox_ex
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine
        Me.comboInSource = New EasyWareHouseManagement.clsComboBox_ex
        Me.comboRelateEmployee = New EasyWareHouseManagement.clsComboBox_ex
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbAll.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbAll.Location = New System.Drawing.Point(8, 7)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(129, 19)
        Me.rbAll.TabIndex = 0
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "Dữ liệu hiện tại"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbSelected
        '
        Me.rbSelected.AutoSize = True
        Me.rbSelected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbSelected.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbSelected.Location = New System.Drawing.Point(8, 32)
        Me.rbSelected.Name = "rbSelected"
        Me.rbSelected.Size = New System.Drawing.Size(84, 19)
        Me.rbSelected.TabIndex = 1
        Me.rbSelected.Text = "Lựa chọn"
        Me.rbSelected.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font("Calibri", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(92, 283)
        Me.btnFilter.Name = "btnFilter"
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
        Me.btnCancel.Font = New System.Drawing.Font("Calibri", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(148, 283)
        Me.btnCancel.Name = "btnCancel"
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
        Me.btnInputEndDate.Name = "btnInputEndDate"
        Me.btnInputEndDate.Size = New System.Drawing.Size(22, 20)
        Me.btnInputEndDate.TabIndex = 9
        Me.btnInputEndDate.TabStop = False
        Me.btnInputEndDate.UseVisualStyleBackColor = True
        '
        'btnInputStartDate
        '
        Me.btnInputStartDate.Enabled = False
        Me.btnInputStartDate.Location = New System.Drawing.Point(240, 57)
        Me.btnInputStartDate.Name = "btnInputStartDate"
        Me.btnInputStartDate.Size = New System.Drawing.Size(22, 20)
        Me.btnInputStartDate.TabIndex = 8
        Me.btnInputStartDate.TabStop = False
        Me.btnInputStartDate.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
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
        Me.TabPage1.Controls.Add(Me.comboInStock)
        Me.TabPage1.Controls.Add(Me.txtRemark)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine1)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine3)
        Me.TabPage1.Controls.Add(Me.comboInSource)
        Me.TabPage1.Controls.Add(Me.comboRelateEmployee)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(273, 241)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Lọc dữ liệu phiếu nhập"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(149, 328)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 43
        Me.labelCancel.Text = "Hủy"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelFilter
        '
        Me.labelFilter.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(92, 328)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 42
        Me.labelFilter.Text = "Lọc"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(22, 209)
        Me.ClsLabel_underLine6.Name = "ClsLabel_underLine6"
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine6.TabIndex = 19
        Me.ClsLabel_underLine6.Text = "Diễn giải"
        '
        'txtEndDate
        '
        Me.txtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndDate.Enabled = False
        Me.txtEndDate.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(101, 86)
        Me.txtEndDate.Multiline = True
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(137, 21)
        Me.txtEndDate.TabIndex = 3
        Me.txtEndDate.WordWrap = False
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(22, 181)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine5.TabIndex = 18
        Me.ClsLabel_underLine5.Text = "Người nhận"
        '
        'txtStartDate
        '
        Me.txtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartDate.Enabled = False
        Me.txtStartDate.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(101, 57)
        Me.txtStartDate.Multiline = True
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(137, 21)
        Me.txtStartDate.TabIndex = 2
        Me.txtStartDate.WordWrap = False
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(22, 151)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine4.TabIndex = 17
        Me.ClsLabel_underLine4.Text = "Hình thức"
        '
        'comboInStock
        '
        Me.comboInStock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboInStock.Enabled = False
        Me.comboInStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboInStock.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboInStock.FormattingEnabled = True
        Me.comboInStock.Location = New System.Drawing.Point(101, 116)
        Me.comboInStock.Name = "comboInStock"
        Me.comboInStock.Size = New System.Drawing.Size(160, 23)
        Me.comboInStock.TabIndex = 4
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Enabled = False
        Me.txtRemark.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(101, 206)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(160, 21)
        Me.txtRemark.TabIndex = 7
        Me.txtRemark.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(22, 60)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine1.TabIndex = 14
        Me.ClsLabel_underLine1.Text = "Ngày nhập"
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(22, 121)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine3.TabIndex = 16
        Me.ClsLabel_underLine3.Text = "Kho nhập"
        '
        'comboInSource
        '
        Me.comboInSource.Enabled = False
        Me.comboInSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboInSource.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboInSource.FormattingEnabled = True
        Me.comboInSource.Location = New System.Drawing.Point(101, 146)
        Me.comboInSource.Name = "comboInSource"
        Me.comboInSource.Size = New System.Drawing.Size(160, 23)
        Me.comboInSource.TabIndex = 5
        '
        'comboRelateEmployee
        '
        Me.comboRelateEmployee.Enabled = False
        Me.comboRelateEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboRelateEmployee.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.comboRelateEmployee.FormattingEnabled = True
        Me.comboRelateEmployee.Location = New System.Drawing.Point(101, 176)
        Me.comboRelateEmployee.Name = "comboRelateEmployee"
        Me.comboRelateEmployee.Size = New System.Drawing.Size(160, 23)
        Me.comboRelateEmployee.TabIndex = 6
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(22, 89)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(79, 18)
        Me.ClsLabel_underLine2.TabIndex = 15
        Me.ClsLabel_underLine2.Text = "Đến ngày"
        '
        'frmFinishGoodData_filter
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
        Me.Name = "frmFinishGoodData_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lọc phiếu nhập hàng hóa đã hoàn thành"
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
    Friend WithEvents comboInSource As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents comboInStock As EasyWareHouseManagement.clsComboBox_ex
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
