Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventoryLossData_edit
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryLossData_edit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDeleteCurrentRow = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton
        Me.btnSelectColumn = New System.Windows.Forms.ToolStripButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.strVoucherMaker = New System.Windows.Forms.TextBox
        Me.dgvMaterialList = New System.Windows.Forms.DataGridView
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFindMaterialID = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnInputDate = New System.Windows.Forms.Button
        Me.panelTotalRow = New EasyWareHouseManagement.clsPanel_ex
        Me.txtTotalRow = New System.Windows.Forms.TextBox
        Me.strStockVoucherID = New EasyWareHouseManagement.clsTextBox_ex
        Me.strRelateEmployee = New EasyWareHouseManagement.clsComboBox_ex
        Me.dtmVoucherDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.strOutStockName = New EasyWareHouseManagement.clsComboBox_ex
        Me.dgvVoucherContent = New EasyWareHouseManagement.clsDataGridView_ex
        Me.strRemark = New EasyWareHouseManagement.clsTextBox_ex
        Me.btnMoveUp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvMaterialList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuDGV.SuspendLayout()
        Me.panelTotalRow.SuspendLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMoveUp, Me.btnDeleteCurrentRow, Me.ToolStripSeparator1, Me.btnSave, Me.btnHelpTip, Me.btnSelectColumn})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(719, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDeleteCurrentRow
        '
        Me.btnDeleteCurrentRow.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnDeleteCurrentRow.Image = CType(resources.GetObject("btnDeleteCurrentRow.Image"), System.Drawing.Image)
        Me.btnDeleteCurrentRow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteCurrentRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCurrentRow.Name = "btnDeleteCurrentRow"
        Me.btnDeleteCurrentRow.Size = New System.Drawing.Size(108, 22)
        Me.btnDeleteCurrentRow.Text = "删除当前行 "
        Me.btnDeleteCurrentRow.ToolTipText = "删除当前行"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "保存 "
        Me.btnSave.ToolTipText = "保存"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "帮助 "
        Me.btnHelpTip.ToolTipText = "帮助"
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.Image = CType(resources.GetObject("btnSelectColumn.Image"), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = "btnSelectColumn"
        Me.btnSelectColumn.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectColumn.Text = "选择栏目"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 485)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "制单人："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 435)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 14)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "经手人"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(469, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "凭证编号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(709, 28)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "盘亏单"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(469, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "出库仓库"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(74, 485)
        Me.strVoucherMaker.Name = "strVoucherMaker"
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(180, 16)
        Me.strVoucherMaker.TabIndex = 21
        Me.strVoucherMaker.TabStop = False
        '
        'dgvMaterialList
        '
        Me.dgvMaterialList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialList.Location = New System.Drawing.Point(516, 478)
        Me.dgvMaterialList.Name = "dgvMaterialList"
        Me.dgvMaterialList.RowTemplate.Height = 18
        Me.dgvMaterialList.Size = New System.Drawing.Size(55, 26)
        Me.dgvMaterialList.TabIndex = 23
        Me.dgvMaterialList.TabStop = False
        Me.dgvMaterialList.Visible = False
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AToolStripMenuItem})
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(77, 26)
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(76, 22)
        Me.AToolStripMenuItem.Text = "===="
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(648, 478)
        Me.btnFindMaterialID.Name = "btnFindMaterialID"
        Me.btnFindMaterialID.Size = New System.Drawing.Size(25, 24)
        Me.btnFindMaterialID.TabIndex = 24
        Me.btnFindMaterialID.TabStop = False
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        Me.btnFindMaterialID.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "制单日期"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 461)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 14)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "备注："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInputDate
        '
        Me.btnInputDate.Location = New System.Drawing.Point(222, 93)
        Me.btnInputDate.Name = "btnInputDate"
        Me.btnInputDate.Size = New System.Drawing.Size(24, 21)
        Me.btnInputDate.TabIndex = 1
        Me.btnInputDate.TabStop = False
        Me.btnInputDate.UseVisualStyleBackColor = True
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(4, 401)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(712, 25)
        Me.panelTotalRow.TabIndex = 36
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow.Name = "txtTotalRow"
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(680, 17)
        Me.txtTotalRow.TabIndex = 8
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = "0"
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strStockVoucherID.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(540, 64)
        Me.strStockVoucherID.MaxLength = 20
        Me.strStockVoucherID.Multiline = True
        Me.strStockVoucherID.Name = "strStockVoucherID"
        Me.strStockVoucherID.Size = New System.Drawing.Size(176, 21)
        Me.strStockVoucherID.TabIndex = 8
        Me.strStockVoucherID.TabStop = False
        Me.strStockVoucherID.WordWrap = False
        '
        'strRelateEmployee
        '
        Me.strRelateEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strRelateEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strRelateEmployee.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRelateEmployee.FormattingEnabled = True
        Me.strRelateEmployee.Location = New System.Drawing.Point(74, 431)
        Me.strRelateEmployee.MaxLength = 30
        Me.strRelateEmployee.Name = "strRelateEmployee"
        Me.strRelateEmployee.Size = New System.Drawing.Size(143, 21)
        Me.strRelateEmployee.TabIndex = 4
        '
        'dtmVoucherDate
        '
        Me.dtmVoucherDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmVoucherDate.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmVoucherDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmVoucherDate.Location = New System.Drawing.Point(75, 93)
        Me.dtmVoucherDate.MaxLength = 50
        Me.dtmVoucherDate.Multiline = True
        Me.dtmVoucherDate.Name = "dtmVoucherDate"
        Me.dtmVoucherDate.Size = New System.Drawing.Size(142, 21)
        Me.dtmVoucherDate.TabIndex = 0
        Me.dtmVoucherDate.WordWrap = False
        '
        'strOutStockName
        '
        Me.strOutStockName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strOutStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strOutStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strOutStockName.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strOutStockName.FormattingEnabled = True
        Me.strOutStockName.Location = New System.Drawing.Point(540, 92)
        Me.strOutStockName.Name = "strOutStockName"
        Me.strOutStockName.Size = New System.Drawing.Size(176, 23)
        Me.strOutStockName.TabIndex = 1
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvVoucherContent.Location = New System.Drawing.Point(4, 120)
        Me.dgvVoucherContent.MultiSelect = False
        Me.dgvVoucherContent.Name = "dgvVoucherContent"
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(712, 282)
        Me.dgvVoucherContent.TabIndex = 2
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(74, 457)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(642, 20)
        Me.strRemark.TabIndex = 6
        Me.strRemark.WordWrap = False
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(92, 22)
        Me.btnMoveUp.Text = "向上移动"
        Me.btnMoveUp.ToolTipText = "删除当前行"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'frmInventoryLossData_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 505)
        Me.Controls.Add(Me.panelTotalRow)
        Me.Controls.Add(Me.strStockVoucherID)
        Me.Controls.Add(Me.strRelateEmployee)
        Me.Controls.Add(Me.dtmVoucherDate)
        Me.Controls.Add(Me.strOutStockName)
        Me.Controls.Add(Me.btnInputDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnFindMaterialID)
        Me.Controls.Add(Me.dgvVoucherContent)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.dgvMaterialList)
        Me.Controls.Add(Me.strVoucherMaker)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.strRemark)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInventoryLossData_edit"
        Me.ShowInTaskbar = False
        Me.Text = "盘亏单"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvMaterialList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuDGV.ResumeLayout(False)
        Me.panelTotalRow.ResumeLayout(False)
        Me.panelTotalRow.PerformLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherContent As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents btnDeleteCurrentRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvMaterialList As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFindMaterialID As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnInputDate As System.Windows.Forms.Button
    Friend WithEvents dtmVoucherDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strOutStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strStockVoucherID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
