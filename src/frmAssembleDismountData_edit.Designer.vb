Namespace EasyWareHouseManagement
Partial Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssembleDismountData_edit))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDeleteCurrentRow = New System.Windows.Forms.ToolStripButton
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.strVoucherMaker = New System.Windows.Forms.TextBox
        Me.dgvMaterialList_after = New System.Windows.Forms.DataGridView
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFindMaterialID_after = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnInputDate = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnFindMaterialID_before = New System.Windows.Forms.Button
        Me.dgvMaterialList_before = New System.Windows.Forms.DataGridView
        Me.dgvVoucherContent_after = New EasyWareHouseManagement.clsDataGridView_ex
        Me.panelTotalRow_after = New EasyWareHouseManagement.clsPanel_ex
        Me.txtTotalRow_after = New System.Windows.Forms.TextBox
        Me.panelTotalRow_before = New EasyWareHouseManagement.clsPanel_ex
        Me.txtTotalRow_before = New System.Windows.Forms.TextBox
        Me.dgvVoucherContent_before = New EasyWareHouseManagement.clsDataGridView_ex
        Me.strCheckPerson = New EasyWareHouseManagement.clsComboBox_ex
        Me.strStockVoucherID = New EasyWareHouseManagement.clsTextBox_ex
        Me.strRelateEmployee = New EasyWareHouseManagement.clsComboBox_ex
        Me.dtmVoucherDate = New EasyWareHouseManagement.clsTextBox_ex
        Me.strStockName = New EasyWareHouseManagement.clsComboBox_ex
        Me.strRemark = New EasyWareHouseManagement.clsTextBox_ex
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvMaterialList_after, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuDGV.SuspendLayout()
        CType(Me.dgvMaterialList_before, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVoucherContent_after, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTotalRow_after.SuspendLayout()
        Me.panelTotalRow_before.SuspendLayout()
        CType(Me.dgvVoucherContent_before, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDeleteCurrentRow, Me.btnSave, Me.btnHelpTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(719, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDeleteCurrentRow
        '
        Me.btnDeleteCurrentRow.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.btnDeleteCurrentRow.Image = CType(resources.GetObject("btnDeleteCurrentRow.Image"), System.Drawing.Image)
        Me.btnDeleteCurrentRow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteCurrentRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCurrentRow.Name = "btnDeleteCurrentRow"
        Me.btnDeleteCurrentRow.Size = New System.Drawing.Size(108, 22)
        Me.btnDeleteCurrentRow.Text = "Xóa dòng chọn"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.Text = "Lưu"
        Me.btnSave.ToolTipText = "Chỉnh Sửa"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "Trợ giúp"
        Me.btnHelpTip.ToolTipText = "In Phiếu"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 501)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Người lập:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 477)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 14)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Ghi chú:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(465, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Số chứng từ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(709, 28)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "PHIẾU LẮP, THÁO DỠ VẬT LIỆU"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(465, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Số phiếu nhập"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(74, 501)
        Me.strVoucherMaker.Name = "strVoucherMaker"
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(180, 16)
        Me.strVoucherMaker.TabIndex = 21
        Me.strVoucherMaker.TabStop = False
        '
        'dgvMaterialList_after
        '
        Me.dgvMaterialList_after.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialList_after.Location = New System.Drawing.Point(536, 443)
        Me.dgvMaterialList_after.Name = "dgvMaterialList_after"
        Me.dgvMaterialList_after.RowTemplate.Height = 18
        Me.dgvMaterialList_after.Size = New System.Drawing.Size(55, 13)
        Me.dgvMaterialList_after.TabIndex = 23
        Me.dgvMaterialList_after.TabStop = False
        Me.dgvMaterialList_after.Visible = False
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
        'btnFindMaterialID_after
        '
        Me.btnFindMaterialID_after.Location = New System.Drawing.Point(668, 443)
        Me.btnFindMaterialID_after.Name = "btnFindMaterialID_after"
        Me.btnFindMaterialID_after.Size = New System.Drawing.Size(25, 13)
        Me.btnFindMaterialID_after.TabIndex = 24
        Me.btnFindMaterialID_after.TabStop = False
        Me.btnFindMaterialID_after.UseVisualStyleBackColor = True
        Me.btnFindMaterialID_after.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Ngày lập k:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 451)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 14)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Nhân viên:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInputDate
        '
        Me.btnInputDate.Location = New System.Drawing.Point(218, 91)
        Me.btnInputDate.Name = "btnInputDate"
        Me.btnInputDate.Size = New System.Drawing.Size(24, 21)
        Me.btnInputDate.TabIndex = 1
        Me.btnInputDate.TabStop = False
        Me.btnInputDate.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(239, 451)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 14)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Bộ phận"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(7, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 12)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Vật liệu (đã tháo dỡ)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(7, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 12)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Vật liệu (đã lắp đặt)"
        '
        'btnFindMaterialID_before
        '
        Me.btnFindMaterialID_before.Location = New System.Drawing.Point(668, 303)
        Me.btnFindMaterialID_before.Name = "btnFindMaterialID_before"
        Me.btnFindMaterialID_before.Size = New System.Drawing.Size(25, 13)
        Me.btnFindMaterialID_before.TabIndex = 42
        Me.btnFindMaterialID_before.TabStop = False
        Me.btnFindMaterialID_before.UseVisualStyleBackColor = True
        Me.btnFindMaterialID_before.Visible = False
        '
        'dgvMaterialList_before
        '
        Me.dgvMaterialList_before.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMaterialList_before.Location = New System.Drawing.Point(536, 303)
        Me.dgvMaterialList_before.Name = "dgvMaterialList_before"
        Me.dgvMaterialList_before.RowTemplate.Height = 18
        Me.dgvMaterialList_before.Size = New System.Drawing.Size(55, 13)
        Me.dgvMaterialList_before.TabIndex = 41
        Me.dgvMaterialList_before.TabStop = False
        Me.dgvMaterialList_before.Visible = False
        '
        'dgvVoucherContent_after
        '
        Me.dgvVoucherContent_after.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent_after.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvVoucherContent_after.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent_after.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvVoucherContent_after.Location = New System.Drawing.Point(7, 323)
        Me.dgvVoucherContent_after.MultiSelect = False
        Me.dgvVoucherContent_after.Name = "dgvVoucherContent_after"
        Me.dgvVoucherContent_after.RowTemplate.Height = 23
        Me.dgvVoucherContent_after.Size = New System.Drawing.Size(706, 90)
        Me.dgvVoucherContent_after.TabIndex = 2
        '
        'panelTotalRow_after
        '
        Me.panelTotalRow_after.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow_after.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow_after.Controls.Add(Me.txtTotalRow_after)
        Me.panelTotalRow_after.Location = New System.Drawing.Point(7, 412)
        Me.panelTotalRow_after.Name = "panelTotalRow_after"
        Me.panelTotalRow_after.Size = New System.Drawing.Size(706, 25)
        Me.panelTotalRow_after.TabIndex = 36
        '
        'txtTotalRow_after
        '
        Me.txtTotalRow_after.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow_after.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow_after.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow_after.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow_after.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow_after.Name = "txtTotalRow_after"
        Me.txtTotalRow_after.ReadOnly = True
        Me.txtTotalRow_after.Size = New System.Drawing.Size(674, 17)
        Me.txtTotalRow_after.TabIndex = 8
        Me.txtTotalRow_after.TabStop = False
        Me.txtTotalRow_after.Text = "0"
        Me.txtTotalRow_after.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelTotalRow_before
        '
        Me.panelTotalRow_before.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow_before.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow_before.Controls.Add(Me.txtTotalRow_before)
        Me.panelTotalRow_before.Location = New System.Drawing.Point(7, 268)
        Me.panelTotalRow_before.Name = "panelTotalRow_before"
        Me.panelTotalRow_before.Size = New System.Drawing.Size(706, 25)
        Me.panelTotalRow_before.TabIndex = 38
        '
        'txtTotalRow_before
        '
        Me.txtTotalRow_before.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow_before.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow_before.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow_before.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow_before.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow_before.Name = "txtTotalRow_before"
        Me.txtTotalRow_before.ReadOnly = True
        Me.txtTotalRow_before.Size = New System.Drawing.Size(674, 17)
        Me.txtTotalRow_before.TabIndex = 8
        Me.txtTotalRow_before.TabStop = False
        Me.txtTotalRow_before.Text = "0"
        Me.txtTotalRow_before.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvVoucherContent_before
        '
        Me.dgvVoucherContent_before.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent_before.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvVoucherContent_before.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent_before.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvVoucherContent_before.Location = New System.Drawing.Point(7, 146)
        Me.dgvVoucherContent_before.MultiSelect = False
        Me.dgvVoucherContent_before.Name = "dgvVoucherContent_before"
        Me.dgvVoucherContent_before.RowTemplate.Height = 23
        Me.dgvVoucherContent_before.Size = New System.Drawing.Size(706, 123)
        Me.dgvVoucherContent_before.TabIndex = 37
        '
        'strCheckPerson
        '
        Me.strCheckPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strCheckPerson.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strCheckPerson.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCheckPerson.FormattingEnabled = True
        Me.strCheckPerson.Location = New System.Drawing.Point(278, 447)
        Me.strCheckPerson.Name = "strCheckPerson"
        Me.strCheckPerson.Size = New System.Drawing.Size(124, 21)
        Me.strCheckPerson.TabIndex = 5
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strStockVoucherID.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(536, 64)
        Me.strStockVoucherID.MaxLength = 20
        Me.strStockVoucherID.Multiline = True
        Me.strStockVoucherID.Name = "strStockVoucherID"
        Me.strStockVoucherID.Size = New System.Drawing.Size(177, 21)
        Me.strStockVoucherID.TabIndex = 8
        Me.strStockVoucherID.TabStop = False
        Me.strStockVoucherID.WordWrap = False
        '
        'strRelateEmployee
        '
        Me.strRelateEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strRelateEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strRelateEmployee.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRelateEmployee.FormattingEnabled = True
        Me.strRelateEmployee.Location = New System.Drawing.Point(74, 447)
        Me.strRelateEmployee.MaxLength = 30
        Me.strRelateEmployee.Name = "strRelateEmployee"
        Me.strRelateEmployee.Size = New System.Drawing.Size(128, 21)
        Me.strRelateEmployee.TabIndex = 4
        '
        'dtmVoucherDate
        '
        Me.dtmVoucherDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmVoucherDate.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmVoucherDate.Location = New System.Drawing.Point(75, 91)
        Me.dtmVoucherDate.MaxLength = 50
        Me.dtmVoucherDate.Multiline = True
        Me.dtmVoucherDate.Name = "dtmVoucherDate"
        Me.dtmVoucherDate.Size = New System.Drawing.Size(138, 21)
        Me.dtmVoucherDate.TabIndex = 0
        Me.dtmVoucherDate.WordWrap = False
        '
        'strStockName
        '
        Me.strStockName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strStockName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strStockName.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockName.FormattingEnabled = True
        Me.strStockName.Location = New System.Drawing.Point(536, 92)
        Me.strStockName.Name = "strStockName"
        Me.strStockName.Size = New System.Drawing.Size(177, 23)
        Me.strStockName.TabIndex = 1
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(74, 473)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = "strRemark"
        Me.strRemark.Size = New System.Drawing.Size(639, 20)
        Me.strRemark.TabIndex = 6
        Me.strRemark.WordWrap = False
        '
        'frmAssembleDismountData_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 519)
        Me.Controls.Add(Me.btnFindMaterialID_before)
        Me.Controls.Add(Me.dgvMaterialList_before)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dgvVoucherContent_after)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.panelTotalRow_after)
        Me.Controls.Add(Me.panelTotalRow_before)
        Me.Controls.Add(Me.dgvVoucherContent_before)
        Me.Controls.Add(Me.strCheckPerson)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.strStockVoucherID)
        Me.Controls.Add(Me.strRelateEmployee)
        Me.Controls.Add(Me.dtmVoucherDate)
        Me.Controls.Add(Me.strStockName)
        Me.Controls.Add(Me.btnInputDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnFindMaterialID_after)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.dgvMaterialList_after)
        Me.Controls.Add(Me.strVoucherMaker)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.strRemark)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAssembleDismountData_edit"
        Me.ShowInTaskbar = False
        Me.Text = "Phiếu Lắp, tháo dỡ vật liệu"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvMaterialList_after, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuDGV.ResumeLayout(False)
        CType(Me.dgvMaterialList_before, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvVoucherContent_after, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTotalRow_after.ResumeLayout(False)
        Me.panelTotalRow_after.PerformLayout()
        Me.panelTotalRow_before.ResumeLayout(False)
        Me.panelTotalRow_before.PerformLayout()
        CType(Me.dgvVoucherContent_before, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
