Namespace EasyWareHouseManagement
Partial Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFinishGoodData))
        Me.strInSource = New System.Windows.Forms.TextBox
        Me.strRelateEmployee = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtmVoucherDate = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.strStockVoucherID = New System.Windows.Forms.TextBox
        Me.strInStockName = New System.Windows.Forms.TextBox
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
        Me.strCheckPerson = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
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
        'strInSource
        '
        Me.strInSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strInSource.BackColor = System.Drawing.SystemColors.Control
        Me.strInSource.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strInSource.Font = New System.Drawing.Font(StringResources.StringTable.GetString(420856), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strInSource.Location = New System.Drawing.Point(89, 453)
        Me.strInSource.Name = "strInSource"
        Me.strInSource.Size = New System.Drawing.Size(172, 16)
        Me.strInSource.TabIndex = 38
        Me.strInSource.TabStop = False
        Me.strInSource.WordWrap = False
        '
        'strRelateEmployee
        '
        Me.strRelateEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strRelateEmployee.BackColor = System.Drawing.SystemColors.Control
        Me.strRelateEmployee.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRelateEmployee.Font = New System.Drawing.Font(StringResources.StringTable.GetString(420890), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRelateEmployee.Location = New System.Drawing.Point(342, 453)
        Me.strRelateEmployee.Name = "strRelateEmployee"
        Me.strRelateEmployee.Size = New System.Drawing.Size(78, 16)
        Me.strRelateEmployee.TabIndex = 37
        Me.strRelateEmployee.TabStop = False
        Me.strRelateEmployee.WordWrap = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(StringResources.StringTable.GetString(420936), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(272, 453)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 14)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Liên quan:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(StringResources.StringTable.GetString(420972), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 15)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Ngày chứng từ:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtmVoucherDate
        '
        Me.dtmVoucherDate.BackColor = System.Drawing.SystemColors.Control
        Me.dtmVoucherDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtmVoucherDate.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421010), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmVoucherDate.Location = New System.Drawing.Point(94, 79)
        Me.dtmVoucherDate.Name = "dtmVoucherDate"
        Me.dtmVoucherDate.Size = New System.Drawing.Size(163, 17)
        Me.dtmVoucherDate.TabIndex = 32
        Me.dtmVoucherDate.TabStop = False
        Me.dtmVoucherDate.WordWrap = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421050), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 452)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 14)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Nguời giao:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421088), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(363, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Số chứng từ:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strStockVoucherID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strStockVoucherID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421126), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strStockVoucherID.Location = New System.Drawing.Point(449, 56)
        Me.strStockVoucherID.Name = "strStockVoucherID"
        Me.strStockVoucherID.ReadOnly = True
        Me.strStockVoucherID.Size = New System.Drawing.Size(167, 17)
        Me.strStockVoucherID.TabIndex = 21
        Me.strStockVoucherID.WordWrap = False
        '
        'strInStockName
        '
        Me.strInStockName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strInStockName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strInStockName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421172), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strInStockName.Location = New System.Drawing.Point(449, 80)
        Me.strInStockName.Name = "strInStockName"
        Me.strInStockName.ReadOnly = True
        Me.strInStockName.Size = New System.Drawing.Size(152, 17)
        Me.strInStockName.TabIndex = 11
        Me.strInStockName.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421212), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(272, 500)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Duyệt phiếu:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherPoster
        '
        Me.strVoucherPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherPoster.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherPoster.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherPoster.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421248), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherPoster.Location = New System.Drawing.Point(342, 500)
        Me.strVoucherPoster.Name = "strVoucherPoster"
        Me.strVoucherPoster.ReadOnly = True
        Me.strVoucherPoster.Size = New System.Drawing.Size(127, 16)
        Me.strVoucherPoster.TabIndex = 9
        Me.strVoucherPoster.WordWrap = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421292), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 500)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Người lập:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strVoucherMaker.BackColor = System.Drawing.SystemColors.Control
        Me.strVoucherMaker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strVoucherMaker.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421328), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strVoucherMaker.Location = New System.Drawing.Point(89, 500)
        Me.strVoucherMaker.Name = "strVoucherMaker"
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(109, 16)
        Me.strVoucherMaker.TabIndex = 7
        Me.strVoucherMaker.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421370), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 477)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Diễn giải:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'strRemark
        '
        Me.strRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strRemark.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421404), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strRemark.Location = New System.Drawing.Point(89, 477)
        Me.strRemark.Name = "strRemark"
        Me.strRemark.ReadOnly = True
        Me.strRemark.Size = New System.Drawing.Size(522, 16)
        Me.strRemark.TabIndex = 5
        Me.strRemark.WordWrap = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421434), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(363, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kho nhập:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421472), 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(621, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nhập kho thành phẩm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVoucher, Me.btnCopyVoucher, Me.btnEditVoucher, Me.btnDeleteVoucher, Me.ToolStripSeparator1, Me.btnPost, Me.btnUnPost, Me.ToolStripSeparator2, Me.btnFilter, Me.btnPrint, Me.btnExportToExcel, Me.btnHelpTip, Me.btnSelectColumn})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(826, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNewVoucher
        '
        Me.btnNewVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421558), 12.0!)
        Me.btnNewVoucher.Image = CType(resources.GetObject("btnNewVoucher.Image"), System.Drawing.Image)
        Me.btnNewVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewVoucher.Name = "btnNewVoucher"
        Me.btnNewVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnNewVoucher.Text = "Thêm"
        Me.btnNewVoucher.ToolTipText = "Thêm mới chứng từ"
        '
        'btnCopyVoucher
        '
        Me.btnCopyVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421658), 12.0!)
        Me.btnCopyVoucher.Image = CType(resources.GetObject("btnCopyVoucher.Image"), System.Drawing.Image)
        Me.btnCopyVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCopyVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopyVoucher.Name = "btnCopyVoucher"
        Me.btnCopyVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnCopyVoucher.Text = "Sao chép"
        Me.btnCopyVoucher.ToolTipText = "Sao chép chứng từ bị hủy bỏ"
        '
        'btnEditVoucher
        '
        Me.btnEditVoucher.Enabled = False
        Me.btnEditVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421762), 12.0!)
        Me.btnEditVoucher.Image = CType(resources.GetObject("btnEditVoucher.Image"), System.Drawing.Image)
        Me.btnEditVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEditVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditVoucher.Name = "btnEditVoucher"
        Me.btnEditVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnEditVoucher.Text = "Chỉnh"
        Me.btnEditVoucher.ToolTipText = "Chỉnh sửa nội dung chứng từ"
        '
        'btnDeleteVoucher
        '
        Me.btnDeleteVoucher.Enabled = False
        Me.btnDeleteVoucher.Font = New System.Drawing.Font(StringResources.StringTable.GetString(421866), 12.0!)
        Me.btnDeleteVoucher.Image = CType(resources.GetObject("btnDeleteVoucher.Image"), System.Drawing.Image)
        Me.btnDeleteVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteVoucher.Name = "btnDeleteVoucher"
        Me.btnDeleteVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteVoucher.Text = "Hủy bỏ"
        Me.btnDeleteVoucher.ToolTipText = "Hủy bỏ chứng từ nhập liệu"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPost
        '
        Me.btnPost.Enabled = False
        Me.btnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422020), 12.0!)
        Me.btnPost.Image = CType(resources.GetObject("btnPost.Image"), System.Drawing.Image)
        Me.btnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(60, 22)
        Me.btnPost.Text = "Ghi"
        Me.btnPost.ToolTipText = "Ghi chứng từ"
        '
        'btnUnPost
        '
        Me.btnUnPost.Enabled = False
        Me.btnUnPost.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422100), 12.0!)
        Me.btnUnPost.Image = CType(resources.GetObject("btnUnPost.Image"), System.Drawing.Image)
        Me.btnUnPost.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnUnPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnPost.Name = "btnUnPost"
        Me.btnUnPost.Size = New System.Drawing.Size(76, 22)
        Me.btnUnPost.Text = "Bỏ ghi"
        Me.btnUnPost.ToolTipText = "Bỏ ghi chứng từ"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFilter
        '
        Me.btnFilter.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422236), 12.0!)
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 22)
        Me.btnFilter.Text = "Lọc"
        Me.btnFilter.ToolTipText = "Lọc dữ liệu chứng từ"
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint_format1, Me.btnPrint_format2, Me.btnDesignMethod})
        Me.btnPrint.Enabled = False
        Me.btnPrint.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422334), 12.0!)
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 22)
        Me.btnPrint.Text = "In ấn"
        Me.btnPrint.ToolTipText = "In ấn chứng từ"
        '
        'btnPrint_format1
        '
        Me.btnPrint_format1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422430), 10.0!)
        Me.btnPrint_format1.Name = "btnPrint_format1"
        Me.btnPrint_format1.Size = New System.Drawing.Size(193, 22)
        Me.btnPrint_format1.Text = "Mẫu 1"
        '
        'btnPrint_format2
        '
        Me.btnPrint_format2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422484), 10.0!)
        Me.btnPrint_format2.Name = "btnPrint_format2"
        Me.btnPrint_format2.Size = New System.Drawing.Size(193, 22)
        Me.btnPrint_format2.Text = "Mẫu 2"
        '
        'btnDesignMethod
        '
        Me.btnDesignMethod.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422538), 9.0!)
        Me.btnDesignMethod.Name = "btnDesignMethod"
        Me.btnDesignMethod.Size = New System.Drawing.Size(193, 22)
        Me.btnDesignMethod.Text = "Công cụ thiết kế mẫu"
        Me.btnDesignMethod.ToolTipText = "Công cụ thiết kế mẫu"
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Enabled = False
        Me.btnExportToExcel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422624), 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = "Xuất dữ liệu"
        Me.btnExportToExcel.ToolTipText = "Xuất dữ liệu sang dạng Excel"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422764), 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "Help"
        Me.btnHelpTip.ToolTipText = "Giúp đỡ"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(198, 25)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 522)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.strCheckPerson)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.panelTotalRow)
        Me.Panel1.Controls.Add(Me.dgvVoucherContent)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.strInSource)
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
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(203, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(623, 522)
        Me.Panel1.TabIndex = 4
        '
        'strCheckPerson
        '
        Me.strCheckPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.strCheckPerson.BackColor = System.Drawing.SystemColors.Control
        Me.strCheckPerson.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.strCheckPerson.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422932), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCheckPerson.Location = New System.Drawing.Point(513, 451)
        Me.strCheckPerson.Name = "strCheckPerson"
        Me.strCheckPerson.Size = New System.Drawing.Size(93, 16)
        Me.strCheckPerson.TabIndex = 42
        Me.strCheckPerson.TabStop = False
        Me.strCheckPerson.WordWrap = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font(StringResources.StringTable.GetString(422972), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(460, 451)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 14)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "N.t.kiểm:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(0, 420)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(622, 25)
        Me.panelTotalRow.TabIndex = 40
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font(StringResources.StringTable.GetString(423038), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow.Name = "txtTotalRow"
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(590, 17)
        Me.txtTotalRow.TabIndex = 8
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = "TỔNG:"
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVoucherContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherContent.Location = New System.Drawing.Point(0, 101)
        Me.dgvVoucherContent.Name = "dgvVoucherContent"
        Me.dgvVoucherContent.RowTemplate.Height = 23
        Me.dgvVoucherContent.Size = New System.Drawing.Size(622, 320)
        Me.dgvVoucherContent.TabIndex = 39
        '
        'dgvVoucherList
        '
        Me.dgvVoucherList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVoucherList.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvVoucherList.Location = New System.Drawing.Point(0, 25)
        Me.dgvVoucherList.Name = "dgvVoucherList"
        Me.dgvVoucherList.RowTemplate.Height = 23
        Me.dgvVoucherList.Size = New System.Drawing.Size(198, 522)
        Me.dgvVoucherList.TabIndex = 2
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSC1, Me.btnSC2})
        Me.btnSelectColumn.Image = CType(resources.GetObject("btnSelectColumn.Image"), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = "btnSelectColumn"
        Me.btnSelectColumn.Size = New System.Drawing.Size(32, 22)
        Me.btnSelectColumn.Text = "Chọn hiển thị cột"
        '
        'btnSC1
        '
        Me.btnSC1.Name = "btnSC1"
        Me.btnSC1.Size = New System.Drawing.Size(166, 22)
        Me.btnSC1.Text = "Sắp xếp cột gốc"
        '
        'btnSC2
        '
        Me.btnSC2.Name = "btnSC2"
        Me.btnSC2.Size = New System.Drawing.Size(166, 22)
        Me.btnSC2.Text = "Hiển thị lại cột"
        '
        'frmFinishGoodData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 547)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.dgvVoucherList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(423322), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmFinishGoodData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nhập kho thành phẩm"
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
