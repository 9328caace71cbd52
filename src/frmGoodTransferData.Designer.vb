Namespace EasyWareHouseManagement
Partial Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGoodTransferData))
        Me.strRelateEmployee = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtmVoucherDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.strStockVoucherID = New System.Windows.Forms.TextBox()
        Me.strInStockName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.strVoucherPoster = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.strVoucherMaker = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.strRemark = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNewVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnEditVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnDeleteVoucher = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPost = New System.Windows.Forms.ToolStripButton()
        Me.btnUnPost = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.strOutStockName = New System.Windows.Forms.TextBox()
        Me.strCheckPerson = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelTotalRow = New clsPanel_ex()
        Me.txtTotalRow = New System.Windows.Forms.TextBox()
        Me.dgvVoucherContent = New clsDataGridView_ex()
        Me.dgvVoucherList = New clsDataGridView_ex()
        Me.btnSelectColumn = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnSC1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSC2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelTotalRow.SuspendLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'strRelateEmployee
        '
        Me.strRelateEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strRelateEmployee.BackColor = System.Drawing.SystemColors.Control
        Me.strRelateEmployee.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRelateEmployee.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451764), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRelateEmployee.Location = New System.Drawing.Point(90, 453)
        Me.strRelateEmployee.Name = StringResources.StringTable.GetString(451772)
        Me.strRelateEmployee.Size = New System.Drawing.Size(90, 16)
        Me.strRelateEmployee.TabIndex = 37
        Me.strRelateEmployee.TabStop = False
        Me.strRelateEmployee.WordWrap = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451810), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 453)
        Me.Label8.Name = StringResources.StringTable.GetString(451818)
        Me.Label8.Size = New System.Drawing.Size(77, 14)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = StringResources.StringTable.GetString(451834)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451848), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 59)
        Me.Label7.Name = StringResources.StringTable.GetString(451856)
        Me.Label7.Size = New System.Drawing.Size(82, 15)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = StringResources.StringTable.GetString(451872)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtmVoucherDate
        '
        Me.dtmVoucherDate.BackColor = System.Drawing.SystemColors.Control
        Me.dtmVoucherDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtmVoucherDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451886), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmVoucherDate.Location = New System.Drawing.Point(94, 58)
        Me.dtmVoucherDate.Name = StringResources.StringTable.GetString(451894)
        Me.dtmVoucherDate.Size = New System.Drawing.Size(152, 17)
        Me.dtmVoucherDate.TabIndex = 32
        Me.dtmVoucherDate.TabStop = False
        Me.dtmVoucherDate.WordWrap = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451926), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(363, 57)
        Me.Label3.Name = StringResources.StringTable.GetString(451934)
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = StringResources.StringTable.GetString(451950)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strStockVoucherID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(451964), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(449, 56)
        Me.strStockVoucherID.Name = StringResources.StringTable.GetString(451972)
        Me.strStockVoucherID.ReadOnly = True
        Me.strStockVoucherID.Size = New System.Drawing.Size(167, 17)
        Me.strStockVoucherID.TabIndex = 21
        Me.strStockVoucherID.WordWrap = False
        '
        'strInStockName
        '
        Me.strInStockName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strInStockName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strInStockName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452010), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strInStockName.Location = New System.Drawing.Point(449, 80)
        Me.strInStockName.Name = StringResources.StringTable.GetString(452018)
        Me.strInStockName.ReadOnly = True
        Me.strInStockName.Size = New System.Drawing.Size(152, 17)
        Me.strInStockName.TabIndex = 11
        Me.strInStockName.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452050), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(272, 500)
        Me.Label6.Name = StringResources.StringTable.GetString(452058)
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = StringResources.StringTable.GetString(452074)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherPoster
        '
        Me.strVoucherPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherPoster.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherPoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherPoster.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452086), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherPoster.Location = New System.Drawing.Point(342, 500)
        Me.strVoucherPoster.Name = StringResources.StringTable.GetString(452094)
        Me.strVoucherPoster.ReadOnly = True
        Me.strVoucherPoster.Size = New System.Drawing.Size(127, 16)
        Me.strVoucherPoster.TabIndex = 9
        Me.strVoucherPoster.WordWrap = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452130), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 500)
        Me.Label5.Name = StringResources.StringTable.GetString(452138)
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = StringResources.StringTable.GetString(452154)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452166), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(79, 500)
        Me.strVoucherMaker.Name = StringResources.StringTable.GetString(452174)
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(119, 16)
        Me.strVoucherMaker.TabIndex = 7
        Me.strVoucherMaker.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452208), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 477)
        Me.Label4.Name = StringResources.StringTable.GetString(452216)
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = StringResources.StringTable.GetString(452232)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRemark.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452242), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(79, 477)
        Me.strRemark.Name = StringResources.StringTable.GetString(452250)
        Me.strRemark.ReadOnly = True
        Me.strRemark.Size = New System.Drawing.Size(532, 16)
        Me.strRemark.TabIndex = 5
        Me.strRemark.WordWrap = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452272), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(363, 80)
        Me.Label2.Name = StringResources.StringTable.GetString(452280)
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = StringResources.StringTable.GetString(452296)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452310), 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 16)
        Me.Label1.Name = StringResources.StringTable.GetString(452318)
        Me.Label1.Size = New System.Drawing.Size(621, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = StringResources.StringTable.GetString(452334)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVoucher, Me.btnEditVoucher, Me.btnDeleteVoucher, Me.ToolStripSeparator1, Me.btnPost, Me.btnUnPost, Me.ToolStripSeparator2, Me.btnFilter, Me.btnPrint, Me.btnExportToExcel, Me.btnHelpTip, Me.btnSelectColumn})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringResources.StringTable.GetString(452348)
        Me.ToolStrip1.Size = New System.Drawing.Size(826, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = StringResources.StringTable.GetString(452372)
        '
        'btnNewVoucher
        '
        Me.btnNewVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452396), 12.0!)
        Me.btnNewVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452404)), System.Drawing.Image)
        Me.btnNewVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewVoucher.Name = StringResources.StringTable.GetString(452446)
        Me.btnNewVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnNewVoucher.Text = StringResources.StringTable.GetString(452476)
        Me.btnNewVoucher.ToolTipText = StringResources.StringTable.GetString(452484)
        '
        'btnEditVoucher
        '
        Me.btnEditVoucher.Enabled = False
        Me.btnEditVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452496), 12.0!)
        Me.btnEditVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452504)), System.Drawing.Image)
        Me.btnEditVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEditVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditVoucher.Name = StringResources.StringTable.GetString(452548)
        Me.btnEditVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnEditVoucher.Text = StringResources.StringTable.GetString(452580)
        Me.btnEditVoucher.ToolTipText = StringResources.StringTable.GetString(452588)
        '
        'btnDeleteVoucher
        '
        Me.btnDeleteVoucher.Enabled = False
        Me.btnDeleteVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452600), 12.0!)
        Me.btnDeleteVoucher.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452608)), System.Drawing.Image)
        Me.btnDeleteVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteVoucher.Name = StringResources.StringTable.GetString(452656)
        Me.btnDeleteVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteVoucher.Text = StringResources.StringTable.GetString(452692)
        Me.btnDeleteVoucher.ToolTipText = StringResources.StringTable.GetString(452700)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = StringResources.StringTable.GetString(452712)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPost
        '
        Me.btnPost.Enabled = False
        Me.btnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452754), 12.0!)
        Me.btnPost.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452762)), System.Drawing.Image)
        Me.btnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPost.Name = StringResources.StringTable.GetString(452792)
        Me.btnPost.Size = New System.Drawing.Size(60, 22)
        Me.btnPost.Text = StringResources.StringTable.GetString(452810)
        Me.btnPost.ToolTipText = StringResources.StringTable.GetString(452818)
        '
        'btnUnPost
        '
        Me.btnUnPost.Enabled = False
        Me.btnUnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452834), 12.0!)
        Me.btnUnPost.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452842)), System.Drawing.Image)
        Me.btnUnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnPost.Name = StringResources.StringTable.GetString(452876)
        Me.btnUnPost.Size = New System.Drawing.Size(76, 22)
        Me.btnUnPost.Text = StringResources.StringTable.GetString(452898)
        Me.btnUnPost.ToolTipText = StringResources.StringTable.GetString(452908)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = StringResources.StringTable.GetString(452928)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFilter
        '
        Me.btnFilter.Enabled = False
        Me.btnFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(452970), 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject(StringResources.StringTable.GetString(452978)), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = StringResources.StringTable.GetString(453012)
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = StringResources.StringTable.GetString(453034)
        Me.btnFilter.ToolTipText = StringResources.StringTable.GetString(453042)
        Me.btnFilter.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453068), 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject(StringResources.StringTable.GetString(453076)), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = StringResources.StringTable.GetString(453108)
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = StringResources.StringTable.GetString(453128)
        Me.btnPrint.ToolTipText = StringResources.StringTable.GetString(453136)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Enabled = False
        Me.btnExportToExcel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453164), 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject(StringResources.StringTable.GetString(453172)), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = StringResources.StringTable.GetString(453220)
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = StringResources.StringTable.GetString(453256)
        Me.btnExportToExcel.ToolTipText = StringResources.StringTable.GetString(453276)
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453304), 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject(StringResources.StringTable.GetString(453312)), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = StringResources.StringTable.GetString(453348)
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = StringResources.StringTable.GetString(453372)
        Me.btnHelpTip.ToolTipText = StringResources.StringTable.GetString(453380)
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringResources.StringTable.GetString(453402)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(198, 25)
        Me.Splitter1.Name = StringResources.StringTable.GetString(453434)
        Me.Splitter1.Size = New System.Drawing.Size(5, 522)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.strOutStockName)
        Me.Panel1.Controls.Add(Me.strCheckPerson)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.panelTotalRow)
        Me.Panel1.Controls.Add(Me.dgvVoucherContent)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.strVoucherPoster)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.strRelateEmployee)
        Me.Panel1.Controls.Add(Me.strVoucherMaker)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.strRemark)
        Me.Panel1.Controls.Add(Me.strInStockName)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.strStockVoucherID)
        Me.Panel1.Controls.Add(Me.dtmVoucherDate)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(203, 25)
        Me.Panel1.Name = StringResources.StringTable.GetString(453456)
        Me.Panel1.Size = New System.Drawing.Size(623, 522)
        Me.Panel1.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453472), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 80)
        Me.Label11.Name = StringResources.StringTable.GetString(453480)
        Me.Label11.Size = New System.Drawing.Size(82, 15)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = StringResources.StringTable.GetString(453498)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strOutStockName
        '
        Me.strOutStockName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strOutStockName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453512), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strOutStockName.Location = New System.Drawing.Point(94, 80)
        Me.strOutStockName.Name = StringResources.StringTable.GetString(453520)
        Me.strOutStockName.ReadOnly = True
        Me.strOutStockName.Size = New System.Drawing.Size(152, 17)
        Me.strOutStockName.TabIndex = 44
        Me.strOutStockName.WordWrap = False
        '
        'strCheckPerson
        '
        Me.strCheckPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strCheckPerson.BackColor = System.Drawing.SystemColors.Control
        Me.strCheckPerson.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strCheckPerson.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453554), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCheckPerson.Location = New System.Drawing.Point(325, 451)
        Me.strCheckPerson.Name = StringResources.StringTable.GetString(453562)
        Me.strCheckPerson.Size = New System.Drawing.Size(93, 16)
        Me.strCheckPerson.TabIndex = 42
        Me.strCheckPerson.TabStop = False
        Me.strCheckPerson.WordWrap = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453594), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(272, 451)
        Me.Label10.Name = StringResources.StringTable.GetString(453602)
        Me.Label10.Size = New System.Drawing.Size(49, 14)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = StringResources.StringTable.GetString(453620)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(0, 420)
        Me.panelTotalRow.Name = StringResources.StringTable.GetString(453630)
        Me.panelTotalRow.Size = New System.Drawing.Size(622, 25)
        Me.panelTotalRow.TabIndex = 40
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453660), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow.Name = StringResources.StringTable.GetString(453668)
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(590, 17)
        Me.txtTotalRow.TabIndex = 8
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = StringResources.StringTable.GetString(453694)
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.Location = New System.Drawing.Point(0, 101)
        Me.dgvVoucherContent.Name = StringResources.StringTable.GetString(453704)
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(622, 320)
        Me.dgvVoucherContent.TabIndex = 39
        '
        'dgvVoucherList
        '
        Me.dgvVoucherList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherList.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvVoucherList.Location = New System.Drawing.Point(0, 25)
        Me.dgvVoucherList.Name = StringResources.StringTable.GetString(453742)
        Me.dgvVoucherList.RowTemplate.Height = 23
        Me.dgvVoucherList.Size = New System.Drawing.Size(198, 522)
        Me.dgvVoucherList.TabIndex = 2
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSC1, Me.btnSC2})
        Me.btnSelectColumn.Image = CType(resources.GetObject(StringResources.StringTable.GetString(453774)), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = StringResources.StringTable.GetString(453820)
        Me.btnSelectColumn.Size = New System.Drawing.Size(32, 22)
        Me.btnSelectColumn.Text = StringResources.StringTable.GetString(453854)
        '
        'btnSC1
        '
        Me.btnSC1.Name = StringResources.StringTable.GetString(453872)
        Me.btnSC1.Size = New System.Drawing.Size(166, 22)
        Me.btnSC1.Text = StringResources.StringTable.GetString(453888)
        '
        'btnSC2
        '
        Me.btnSC2.Name = StringResources.StringTable.GetString(453908)
        Me.btnSC2.Size = New System.Drawing.Size(166, 22)
        Me.btnSC2.Text = StringResources.StringTable.GetString(453924)
        '
        'frmGoodTransferData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 547)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.dgvVoucherList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(453944), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = StringResources.StringTable.GetString(453952)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringResources.StringTable.GetString(453994)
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
