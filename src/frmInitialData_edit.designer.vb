Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInitialData_edit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInitialData_edit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDeleteCurrentRow = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton()
        Me.btnSelectColumn = New System.Windows.Forms.ToolStripButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.strVoucherMaker = New System.Windows.Forms.TextBox()
        Me.dgvMaterialList = New System.Windows.Forms.DataGridView()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFindMaterialID = New System.Windows.Forms.Button()
        Me.panelTotalRow = New EasyWareHouseManagement.clsPanel_ex()
        Me.txtTotalRow = New System.Windows.Forms.TextBox()
        Me.strRemark = New EasyWareHouseManagement.clsTextBox_ex()
        Me.strStockVoucherID = New EasyWareHouseManagement.clsTextBox_ex()
        Me.strInStockName = New EasyWareHouseManagement.clsComboBox_ex()
        Me.dgvVoucherContent = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.btnMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.ToolStrip1.Size = New System.Drawing.Size(620, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDeleteCurrentRow
        '
        Me.btnDeleteCurrentRow.Font = New System.Drawing.Font("Meiryo UI", 12.0!)
        Me.btnDeleteCurrentRow.Image = CType(resources.GetObject("btnDeleteCurrentRow.Image"), System.Drawing.Image)
        Me.btnDeleteCurrentRow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteCurrentRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCurrentRow.Name = "btnDeleteCurrentRow"
        Me.btnDeleteCurrentRow.Size = New System.Drawing.Size(108, 22)
        Me.btnDeleteCurrentRow.Text = "DEL Current Row"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Meiryo UI", 12.0!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "F7 / CTRL + S"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font("Meiryo UI", 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "Help.."
        Me.btnHelpTip.ToolTipText = "F1 OR Button ?"
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.Image = CType(resources.GetObject("btnSelectColumn.Image"), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = "btnSelectColumn"
        Me.btnSelectColumn.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectColumn.Text = "チェックしたカラムのみ表示します。"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 491)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "入力者　："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 466)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 14)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "摘要："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "倉庫："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(610, 28)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "--- 初期在庫登録 ---"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(396, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "伝票 番号："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font("Meiryo UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(70, 491)
        Me.strVoucherMaker.Name = "strVoucherMaker"
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(175, 16)
        Me.strVoucherMaker.TabIndex = 21
        Me.strVoucherMaker.TabStop = False
        '
        'dgvMaterialList
        '
        Me.dgvMaterialList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialList.Location = New System.Drawing.Point(519, 482)
        Me.dgvMaterialList.Name = "dgvMaterialList"
        Me.dgvMaterialList.RowTemplate.Height = 18
        Me.dgvMaterialList.Size = New System.Drawing.Size(39, 26)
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
        Me.AToolStripMenuItem.Text = "A"
        '
        'btnFindMaterialID
        '
        Me.btnFindMaterialID.Location = New System.Drawing.Point(583, 484)
        Me.btnFindMaterialID.Name = "btnFindMaterialID"
        Me.btnFindMaterialID.Size = New System.Drawing.Size(25, 20)
        Me.btnFindMaterialID.TabIndex = 24
        Me.btnFindMaterialID.TabStop = False
        Me.btnFindMaterialID.UseVisualStyleBackColor = True
        Me.btnFindMaterialID.Visible = False
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(5, 430)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(611, 25)
        Me.panelTotalRow.TabIndex = 27
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font("Meiryo UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(5, 5)
        Me.txtTotalRow.Name = "txtTotalRow"
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(580, 17)
        Me.txtTotalRow.TabIndex = 9
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = "0 レコード"
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Meiryo UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(70, 462)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(546, 20)
        Me.strRemark.TabIndex = 2
        Me.strRemark.WordWrap = False
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strStockVoucherID.Font = New System.Drawing.Font("Meiryo UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(465, 86)
        Me.strStockVoucherID.MaxLength = 20
        Me.strStockVoucherID.Multiline = True
        Me.strStockVoucherID.Name = "strStockVoucherID"
        Me.strStockVoucherID.Size = New System.Drawing.Size(151, 21)
        Me.strStockVoucherID.TabIndex = 26
        Me.strStockVoucherID.WordWrap = False
        '
        'strInStockName
        '
        Me.strInStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strInStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strInStockName.Font = New System.Drawing.Font("Meiryo UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strInStockName.FormattingEnabled = True
        Me.strInStockName.Location = New System.Drawing.Point(45, 85)
        Me.strInStockName.MaxLength = 20
        Me.strInStockName.Name = "strInStockName"
        Me.strInStockName.Size = New System.Drawing.Size(212, 23)
        Me.strInStockName.TabIndex = 0
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvVoucherContent.Location = New System.Drawing.Point(5, 114)
        Me.dgvVoucherContent.MultiSelect = False
        Me.dgvVoucherContent.Name = "dgvVoucherContent"
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(611, 317)
        Me.dgvVoucherContent.TabIndex = 1
        Me.dgvVoucherContent.Tag = "Kho_phieuNK"
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Font = New System.Drawing.Font("Meiryo UI", 12.0!)
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(92, 22)
        Me.btnMoveUp.Text = "Move Up"
        Me.btnMoveUp.ToolTipText = "Click on a row to move it up in the vertical order."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'frmInitialData_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 510)
        Me.Controls.Add(Me.panelTotalRow)
        Me.Controls.Add(Me.strRemark)
        Me.Controls.Add(Me.strStockVoucherID)
        Me.Controls.Add(Me.strInStockName)
        Me.Controls.Add(Me.dgvVoucherContent)
        Me.Controls.Add(Me.btnFindMaterialID)
        Me.Controls.Add(Me.dgvMaterialList)
        Me.Controls.Add(Me.strVoucherMaker)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInitialData_edit"
        Me.ShowInTaskbar = False
        Me.Text = "初期在庫登録"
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
    Friend WithEvents strInStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strStockVoucherID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
