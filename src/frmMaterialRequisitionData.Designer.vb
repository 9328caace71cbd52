Namespace EasyWareHouseManagement
Partial Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterialRequisitionData))
        Me.strOutTarget = New System.Windows.Forms.TextBox
        Me.strRelateEmployee = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtmVoucherDate = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.strStockVoucherID = New System.Windows.Forms.TextBox
        Me.strOutStockName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.strVoucherPoster = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.strVoucherMaker = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.strRemark = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNewVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnCopyVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnEditVoucher = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteVoucher = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPost = New System.Windows.Forms.ToolStripButton
        Me.btnUnPost = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnFilter = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripSplitButton
        Me.btnPrint_format1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrint_format2 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDesignMethod = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.panelTotalRow = New EasyWareHouseManagement.clsPanel_ex
        Me.txtTotalRow = New System.Windows.Forms.TextBox
        Me.dgvVoucherContent = New EasyWareHouseManagement.clsDataGridView_ex
        Me.dgvVoucherList = New EasyWareHouseManagement.clsDataGridView_ex
        Me.btnSelectColumn = New System.Windows.Forms.ToolStripSplitButton
        Me.btnSC1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSC2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelTotalRow.SuspendLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'strOutTarget
        '
        Me.strOutTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strOutTarget.BackColor = System.Drawing.SystemColors.Control
        Me.strOutTarget.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strOutTarget.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559032), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strOutTarget.Location = New System.Drawing.Point(89, 453)
        Me.strOutTarget.Name = StringResources.StringTable.GetString(559040)
        Me.strOutTarget.Size = New System.Drawing.Size(172, 16)
        Me.strOutTarget.TabIndex = 38
        Me.strOutTarget.TabStop = False
        Me.strOutTarget.WordWrap = False
        '
        'strRelateEmployee
        '
        Me.strRelateEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strRelateEmployee.BackColor = System.Drawing.SystemColors.Control
        Me.strRelateEmployee.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRelateEmployee.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559068), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRelateEmployee.Location = New System.Drawing.Point(342, 453)
        Me.strRelateEmployee.Name = StringResources.StringTable.GetString(559076)
        Me.strRelateEmployee.Size = New System.Drawing.Size(127, 16)
        Me.strRelateEmployee.TabIndex = 37
        Me.strRelateEmployee.TabStop = False
        Me.strRelateEmployee.WordWrap = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559114), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(272, 453)
        Me.Label8.Name = StringResources.StringTable.GetString(559122)
        Me.Label8.Size = New System.Drawing.Size(63, 14)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = StringResources.StringTable.GetString(559138)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559150), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 80)
        Me.Label7.Name = StringResources.StringTable.GetString(559158)
        Me.Label7.Size = New System.Drawing.Size(82, 15)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = StringResources.StringTable.GetString(559174)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtmVoucherDate
        '
        Me.dtmVoucherDate.BackColor = System.Drawing.SystemColors.Control
        Me.dtmVoucherDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtmVoucherDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559188), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmVoucherDate.Location = New System.Drawing.Point(94, 79)
        Me.dtmVoucherDate.Name = StringResources.StringTable.GetString(559196)
        Me.dtmVoucherDate.Size = New System.Drawing.Size(163, 17)
        Me.dtmVoucherDate.TabIndex = 32
        Me.dtmVoucherDate.TabStop = False
        Me.dtmVoucherDate.WordWrap = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559228), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 452)
        Me.Label9.Name = StringResources.StringTable.GetString(559236)
        Me.Label9.Size = New System.Drawing.Size(77, 14)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = StringResources.StringTable.GetString(559252)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559266), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(361, 57)
        Me.Label3.Name = StringResources.StringTable.GetString(559274)
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = StringResources.StringTable.GetString(559290)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strStockVoucherID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559304), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(448, 56)
        Me.strStockVoucherID.Name = StringResources.StringTable.GetString(559312)
        Me.strStockVoucherID.ReadOnly = True
        Me.strStockVoucherID.Size = New System.Drawing.Size(167, 17)
        Me.strStockVoucherID.TabIndex = 21
        Me.strStockVoucherID.WordWrap = False
        '
        'strOutStockName
        '
        Me.strOutStockName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strOutStockName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strOutStockName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559350), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strOutStockName.Location = New System.Drawing.Point(448, 80)
        Me.strOutStockName.Name = StringResources.StringTable.GetString(559358)
        Me.strOutStockName.ReadOnly = True
        Me.strOutStockName.Size = New System.Drawing.Size(152, 17)
        Me.strOutStockName.TabIndex = 11
        Me.strOutStockName.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559392), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(272, 500)
        Me.Label6.Name = StringResources.StringTable.GetString(559400)
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = StringResources.StringTable.GetString(559416)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherPoster
        '
        Me.strVoucherPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherPoster.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherPoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherPoster.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559428), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherPoster.Location = New System.Drawing.Point(342, 500)
        Me.strVoucherPoster.Name = StringResources.StringTable.GetString(559436)
        Me.strVoucherPoster.ReadOnly = True
        Me.strVoucherPoster.Size = New System.Drawing.Size(127, 16)
        Me.strVoucherPoster.TabIndex = 9
        Me.strVoucherPoster.WordWrap = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559472), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 500)
        Me.Label5.Name = StringResources.StringTable.GetString(559480)
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = StringResources.StringTable.GetString(559496)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559508), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(79, 500)
        Me.strVoucherMaker.Name = StringResources.StringTable.GetString(559516)
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(119, 16)
        Me.strVoucherMaker.TabIndex = 7
        Me.strVoucherMaker.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559550), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 477)
        Me.Label4.Name = StringResources.StringTable.GetString(559558)
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = StringResources.StringTable.GetString(559574)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRemark.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559584), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(79, 477)
        Me.strRemark.Name = StringResources.StringTable.GetString(559592)
        Me.strRemark.ReadOnly = True
        Me.strRemark.Size = New System.Drawing.Size(532, 16)
        Me.strRemark.TabIndex = 5
        Me.strRemark.WordWrap = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559614), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(361, 80)
        Me.Label2.Name = StringResources.StringTable.GetString(559622)
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = StringResources.StringTable.GetString(559638)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559652), 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 16)
        Me.Label1.Name = StringResources.StringTable.GetString(559660)
        Me.Label1.Size = New System.Drawing.Size(621, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = StringResources.StringTable.GetString(559676)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVoucher, Me.btnCopyVoucher, Me.btnEditVoucher, Me.btnDeleteVoucher, Me.ToolStripSeparator1, Me.btnPost, Me.btnUnPost, Me.ToolStripSeparator2, Me.btnFilter, Me.btnPrint, Me.btnExportToExcel, Me.btnHelpTip, Me.btnSelectColumn})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringResources.StringTable.GetString(559690)
        Me.ToolStrip1.Size = New System.Drawing.Size(826, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = StringResources.StringTable.GetString(559714)
        '
        'btnNewVoucher
        '
        Me.btnNewVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559738), 12.0!)
        Me.btnNewVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(559746)), System.Drawing.Image)
        Me.btnNewVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewVoucher.Name = StringResources.StringTable.GetString(559788)
        Me.btnNewVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnNewVoucher.Text = StringResources.StringTable.GetString(559818)
        Me.btnNewVoucher.ToolTipText = StringResources.StringTable.GetString(559826)
        '
        'btnCopyVoucher
        '
        Me.btnCopyVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559838), 12.0!)
        Me.btnCopyVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(559846)), System.Drawing.Image)
        Me.btnCopyVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCopyVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopyVoucher.Name = StringResources.StringTable.GetString(559890)
        Me.btnCopyVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnCopyVoucher.Text = StringResources.StringTable.GetString(559922)
        Me.btnCopyVoucher.ToolTipText = StringResources.StringTable.GetString(559930)
        '
        'btnEditVoucher
        '
        Me.btnEditVoucher.Enabled = False
        Me.btnEditVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(559942), 12.0!)
        Me.btnEditVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(559950)), System.Drawing.Image)
        Me.btnEditVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEditVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditVoucher.Name = StringResources.StringTable.GetString(559994)
        Me.btnEditVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnEditVoucher.Text = StringResources.StringTable.GetString(560026)
        Me.btnEditVoucher.ToolTipText = StringResources.StringTable.GetString(560034)
        '
        'btnDeleteVoucher
        '
        Me.btnDeleteVoucher.Enabled = False
        Me.btnDeleteVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560046), 12.0!)
        Me.btnDeleteVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560054)), System.Drawing.Image)
        Me.btnDeleteVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteVoucher.Name = StringResources.StringTable.GetString(560102)
        Me.btnDeleteVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteVoucher.Text = StringResources.StringTable.GetString(560138)
        Me.btnDeleteVoucher.ToolTipText = StringResources.StringTable.GetString(560146)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = StringResources.StringTable.GetString(560158)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPost
        '
        Me.btnPost.Enabled = False
        Me.btnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560200), 12.0!)
        Me.btnPost.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560208)), System.Drawing.Image)
        Me.btnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPost.Name = StringResources.StringTable.GetString(560238)
        Me.btnPost.Size = New System.Drawing.Size(60, 22)
        Me.btnPost.Text = StringResources.StringTable.GetString(560256)
        Me.btnPost.ToolTipText = StringResources.StringTable.GetString(560264)
        '
        'btnUnPost
        '
        Me.btnUnPost.Enabled = False
        Me.btnUnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560280), 12.0!)
        Me.btnUnPost.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560288)), System.Drawing.Image)
        Me.btnUnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnPost.Name = StringResources.StringTable.GetString(560322)
        Me.btnUnPost.Size = New System.Drawing.Size(76, 22)
        Me.btnUnPost.Text = StringResources.StringTable.GetString(560344)
        Me.btnUnPost.ToolTipText = StringResources.StringTable.GetString(560354)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = StringResources.StringTable.GetString(560374)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560416), 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560424)), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = StringResources.StringTable.GetString(560458)
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = StringResources.StringTable.GetString(560480)
        Me.btnFilter.ToolTipText = StringResources.StringTable.GetString(560488)
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_format1, Me.btnPrint_format2, Me.btnDesignMethod})
        Me.btnPrint.Enabled = False
        Me.btnPrint.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560514), 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560522)), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = StringResources.StringTable.GetString(560554)
        Me.btnPrint.Size = New System.Drawing.Size(72, 22)
        Me.btnPrint.Text = StringResources.StringTable.GetString(560574)
        Me.btnPrint.ToolTipText = StringResources.StringTable.GetString(560582)
        '
        'btnPrint_format1
        '
        Me.btnPrint_format1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560610), 10.0!)
        Me.btnPrint_format1.Name = StringResources.StringTable.GetString(560618)
        Me.btnPrint_format1.Size = New System.Drawing.Size(193, 22)
        Me.btnPrint_format1.Text = StringResources.StringTable.GetString(560654)
        '
        'btnPrint_format2
        '
        Me.btnPrint_format2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560664), 10.0!)
        Me.btnPrint_format2.Name = StringResources.StringTable.GetString(560672)
        Me.btnPrint_format2.Size = New System.Drawing.Size(193, 22)
        Me.btnPrint_format2.Text = StringResources.StringTable.GetString(560708)
        '
        'btnDesignMethod
        '
        Me.btnDesignMethod.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560718), 9.0!)
        Me.btnDesignMethod.Name = StringResources.StringTable.GetString(560726)
        Me.btnDesignMethod.Size = New System.Drawing.Size(193, 22)
        Me.btnDesignMethod.Text = StringResources.StringTable.GetString(560760)
        Me.btnDesignMethod.ToolTipText = StringResources.StringTable.GetString(560784)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Enabled = False
        Me.btnExportToExcel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560804), 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560812)), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = StringResources.StringTable.GetString(560860)
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = StringResources.StringTable.GetString(560896)
        Me.btnExportToExcel.ToolTipText = StringResources.StringTable.GetString(560916)
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font(StringResources.StringTable.GetString(560944), 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject(StringResources.StringTable.GetString(560952)), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = StringResources.StringTable.GetString(560988)
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = StringResources.StringTable.GetString(561012)
        Me.btnHelpTip.ToolTipText = StringResources.StringTable.GetString(561020)
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringResources.StringTable.GetString(561042)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(198, 25)
        Me.Splitter1.Name = StringResources.StringTable.GetString(561074)
        Me.Splitter1.Size = New System.Drawing.Size(5, 522)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.panelTotalRow)
        Me.Panel1.Controls.Add(Me.dgvVoucherContent)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.strOutTarget)
        Me.Panel1.Controls.Add(Me.strVoucherPoster)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.strRelateEmployee)
        Me.Panel1.Controls.Add(Me.strVoucherMaker)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.strRemark)
        Me.Panel1.Controls.Add(Me.strOutStockName)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.strStockVoucherID)
        Me.Panel1.Controls.Add(Me.dtmVoucherDate)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(203, 25)
        Me.Panel1.Name = StringResources.StringTable.GetString(561096)
        Me.Panel1.Size = New System.Drawing.Size(623, 522)
        Me.Panel1.TabIndex = 4
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(0, 420)
        Me.panelTotalRow.Name = StringResources.StringTable.GetString(561112)
        Me.panelTotalRow.Size = New System.Drawing.Size(622, 25)
        Me.panelTotalRow.TabIndex = 40
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font(StringResources.StringTable.GetString(561142), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow.Name = StringResources.StringTable.GetString(561150)
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(590, 17)
        Me.txtTotalRow.TabIndex = 8
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = StringResources.StringTable.GetString(561176)
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.Location = New System.Drawing.Point(0, 101)
        Me.dgvVoucherContent.Name = StringResources.StringTable.GetString(561186)
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(622, 320)
        Me.dgvVoucherContent.TabIndex = 39
        '
        'dgvVoucherList
        '
        Me.dgvVoucherList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherList.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvVoucherList.Location = New System.Drawing.Point(0, 25)
        Me.dgvVoucherList.Name = StringResources.StringTable.GetString(561224)
        Me.dgvVoucherList.RowTemplate.Height = 23
        Me.dgvVoucherList.Size = New System.Drawing.Size(198, 522)
        Me.dgvVoucherList.TabIndex = 2
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSC1, Me.btnSC2})
        Me.btnSelectColumn.Image = CType(resources.GetObject(StringResources.StringTable.GetString(561256)), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = StringResources.StringTable.GetString(561302)
        Me.btnSelectColumn.Size = New System.Drawing.Size(32, 22)
        Me.btnSelectColumn.Text = StringResources.StringTable.GetString(561336)
        '
        'btnSC1
        '
        Me.btnSC1.Name = StringResources.StringTable.GetString(561354)
        Me.btnSC1.Size = New System.Drawing.Size(166, 22)
        Me.btnSC1.Text = StringResources.StringTable.GetString(561370)
        '
        'btnSC2
        '
        Me.btnSC2.Name = StringResources.StringTable.GetString(561390)
        Me.btnSC2.Size = New System.Drawing.Size(166, 22)
        Me.btnSC2.Text = StringResources.StringTable.GetString(561406)
        '
        'frmMaterialRequisitionData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 547)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.dgvVoucherList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(561426), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = StringResources.StringTable.GetString(561434)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringResources.StringTable.GetString(561490)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panelTotalRow.ResumeLayout(False)
        Me.panelTotalRow.PerformLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
