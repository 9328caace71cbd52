Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSetting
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
        Me.btnFindBackGroundPicture = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClearPicture = New System.Windows.Forms.Button()
        Me.picturePreview = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tcSetting = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.strDefaultCostCalculationMethod = New EasyWareHouseManagement.clsComboBox_ex()
        Me.txtDataFilePath = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine8 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtCompanyName = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine6 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTaxRate = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine5 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine10 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtDesktopBackgroundPicture = New EasyWareHouseManagement.clsTextBox_ex()
        Me.pageGridView = New System.Windows.Forms.TabPage()
        Me.Style0 = New System.Windows.Forms.Label()
        Me.btnFindTotalRowBackColor = New System.Windows.Forms.Button()
        Me.dgvPreview = New System.Windows.Forms.DataGridView()
        Me.Style3 = New System.Windows.Forms.Label()
        Me.btnFindBorderColor = New System.Windows.Forms.Button()
        Me.Style2 = New System.Windows.Forms.Label()
        Me.btnFindGridSelectionBackColor = New System.Windows.Forms.Button()
        Me.Style1 = New System.Windows.Forms.Label()
        Me.btnFindGridHeaderBackColor = New System.Windows.Forms.Button()
        Me.btnFindGridLineColor = New System.Windows.Forms.Button()
        Me.panelTotalRow = New EasyWareHouseManagement.clsPanel_ex()
        Me.ClsLabel_underLine7 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtGridTotalRowBackColor = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine1 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtGridSelectionBackColor = New EasyWareHouseManagement.clsTextBox_ex()
        Me.txtControlBorderColor = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine4 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.ClsLabel_underLine2 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtGridHeaderBackColor = New EasyWareHouseManagement.clsTextBox_ex()
        Me.ClsLabel_underLine3 = New EasyWareHouseManagement.clsLabel_underLine()
        Me.txtGridLineColor = New EasyWareHouseManagement.clsTextBox_ex()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelSave = New System.Windows.Forms.Label()
        CType(Me.picturePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSetting.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pageGridView.SuspendLayout()
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFindBackGroundPicture
        '
        Me.btnFindBackGroundPicture.Location = New System.Drawing.Point(327, 25)
        Me.btnFindBackGroundPicture.Name = "btnFindBackGroundPicture"
        Me.btnFindBackGroundPicture.Size = New System.Drawing.Size(23, 21)
        Me.btnFindBackGroundPicture.TabIndex = 4
        Me.btnFindBackGroundPicture.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(138, 282)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 0
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(194, 282)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "En la phluên"
        '
        'btnClearPicture
        '
        Me.btnClearPicture.Location = New System.Drawing.Point(327, 52)
        Me.btnClearPicture.Name = "btnClearPicture"
        Me.btnClearPicture.Size = New System.Drawing.Size(23, 21)
        Me.btnClearPicture.TabIndex = 7
        Me.btnClearPicture.UseVisualStyleBackColor = True
        '
        'picturePreview
        '
        Me.picturePreview.BackColor = System.Drawing.Color.Gray
        Me.picturePreview.Location = New System.Drawing.Point(6, 23)
        Me.picturePreview.Name = "picturePreview"
        Me.picturePreview.Size = New System.Drawing.Size(315, 185)
        Me.picturePreview.TabIndex = 6
        Me.picturePreview.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'tcSetting
        '
        Me.tcSetting.Controls.Add(Me.TabPage1)
        Me.tcSetting.Controls.Add(Me.TabPage2)
        Me.tcSetting.Controls.Add(Me.pageGridView)
        Me.tcSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tcSetting.Location = New System.Drawing.Point(3, 7)
        Me.tcSetting.Name = "tcSetting"
        Me.tcSetting.SelectedIndex = 0
        Me.tcSetting.Size = New System.Drawing.Size(363, 243)
        Me.tcSetting.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.strDefaultCostCalculationMethod)
        Me.TabPage1.Controls.Add(Me.txtDataFilePath)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine8)
        Me.TabPage1.Controls.Add(Me.txtCompanyName)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtTaxRate)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine10)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(355, 217)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Chung"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'strDefaultCostCalculationMethod
        '
        Me.strDefaultCostCalculationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strDefaultCostCalculationMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strDefaultCostCalculationMethod.FormattingEnabled = True
        Me.strDefaultCostCalculationMethod.Items.AddRange(New Object() {"FIFO", "Average Cost"})
        Me.strDefaultCostCalculationMethod.Location = New System.Drawing.Point(162, 165)
        Me.strDefaultCostCalculationMethod.MaxLength = 10
        Me.strDefaultCostCalculationMethod.Name = "strDefaultCostCalculationMethod"
        Me.strDefaultCostCalculationMethod.Size = New System.Drawing.Size(187, 21)
        Me.strDefaultCostCalculationMethod.TabIndex = 38
        '
        'txtDataFilePath
        '
        Me.txtDataFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataFilePath.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDataFilePath.Location = New System.Drawing.Point(88, 8)
        Me.txtDataFilePath.MaxLength = 250
        Me.txtDataFilePath.Multiline = True
        Me.txtDataFilePath.Name = "txtDataFilePath"
        Me.txtDataFilePath.ReadOnly = True
        Me.txtDataFilePath.Size = New System.Drawing.Size(260, 63)
        Me.txtDataFilePath.TabIndex = 0
        Me.txtDataFilePath.Text = "EasyWHM.mdb"
        '
        'ClsLabel_underLine8
        '
        Me.ClsLabel_underLine8.Location = New System.Drawing.Point(7, 25)
        Me.ClsLabel_underLine8.Name = "ClsLabel_underLine8"
        Me.ClsLabel_underLine8.Size = New System.Drawing.Size(81, 46)
        Me.ClsLabel_underLine8.TabIndex = 5
        Me.ClsLabel_underLine8.Text = "Đĩa lưu dữ liệu"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompanyName.Location = New System.Drawing.Point(89, 82)
        Me.txtCompanyName.MaxLength = 250
        Me.txtCompanyName.Multiline = True
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(260, 39)
        Me.txtCompanyName.TabIndex = 1
        Me.txtCompanyName.Text = "Công ty TNHH Mẫu"
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(8, 85)
        Me.ClsLabel_underLine6.Name = "ClsLabel_underLine6"
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(81, 36)
        Me.ClsLabel_underLine6.TabIndex = 3
        Me.ClsLabel_underLine6.Text = "Tên Công ty"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(215, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "%"
        '
        'txtTaxRate
        '
        Me.txtTaxRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaxRate.Location = New System.Drawing.Point(162, 132)
        Me.txtTaxRate.MaxLength = 3
        Me.txtTaxRate.Multiline = True
        Me.txtTaxRate.Name = "txtTaxRate"
        Me.txtTaxRate.Size = New System.Drawing.Size(51, 21)
        Me.txtTaxRate.TabIndex = 2
        Me.txtTaxRate.Text = "10"
        Me.txtTaxRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTaxRate.WordWrap = False
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(8, 135)
        Me.ClsLabel_underLine5.Name = "ClsLabel_underLine5"
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(155, 18)
        Me.ClsLabel_underLine5.TabIndex = 0
        Me.ClsLabel_underLine5.Text = "Thuế giá trị gia tăng (GTGT)"
        '
        'ClsLabel_underLine10
        '
        Me.ClsLabel_underLine10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine10.Location = New System.Drawing.Point(8, 167)
        Me.ClsLabel_underLine10.Name = "ClsLabel_underLine10"
        Me.ClsLabel_underLine10.Size = New System.Drawing.Size(154, 19)
        Me.ClsLabel_underLine10.TabIndex = 39
        Me.ClsLabel_underLine10.Text = "Phương pháp định giá hàng"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.picturePreview)
        Me.TabPage2.Controls.Add(Me.btnFindBackGroundPicture)
        Me.TabPage2.Controls.Add(Me.btnClearPicture)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtDesktopBackgroundPicture)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(355, 217)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Giao diện"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtDesktopBackgroundPicture
        '
        Me.txtDesktopBackgroundPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesktopBackgroundPicture.Enabled = False
        Me.txtDesktopBackgroundPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDesktopBackgroundPicture.Location = New System.Drawing.Point(325, 79)
        Me.txtDesktopBackgroundPicture.Multiline = True
        Me.txtDesktopBackgroundPicture.Name = "txtDesktopBackgroundPicture"
        Me.txtDesktopBackgroundPicture.Size = New System.Drawing.Size(25, 21)
        Me.txtDesktopBackgroundPicture.TabIndex = 0
        Me.txtDesktopBackgroundPicture.Visible = False
        Me.txtDesktopBackgroundPicture.WordWrap = False
        '
        'pageGridView
        '
        Me.pageGridView.Controls.Add(Me.Style0)
        Me.pageGridView.Controls.Add(Me.btnFindTotalRowBackColor)
        Me.pageGridView.Controls.Add(Me.dgvPreview)
        Me.pageGridView.Controls.Add(Me.Style3)
        Me.pageGridView.Controls.Add(Me.btnFindBorderColor)
        Me.pageGridView.Controls.Add(Me.Style2)
        Me.pageGridView.Controls.Add(Me.btnFindGridSelectionBackColor)
        Me.pageGridView.Controls.Add(Me.Style1)
        Me.pageGridView.Controls.Add(Me.btnFindGridHeaderBackColor)
        Me.pageGridView.Controls.Add(Me.btnFindGridLineColor)
        Me.pageGridView.Controls.Add(Me.panelTotalRow)
        Me.pageGridView.Controls.Add(Me.ClsLabel_underLine7)
        Me.pageGridView.Controls.Add(Me.txtGridTotalRowBackColor)
        Me.pageGridView.Controls.Add(Me.ClsLabel_underLine1)
        Me.pageGridView.Controls.Add(Me.txtGridSelectionBackColor)
        Me.pageGridView.Controls.Add(Me.txtControlBorderColor)
        Me.pageGridView.Controls.Add(Me.ClsLabel_underLine4)
        Me.pageGridView.Controls.Add(Me.ClsLabel_underLine2)
        Me.pageGridView.Controls.Add(Me.txtGridHeaderBackColor)
        Me.pageGridView.Controls.Add(Me.ClsLabel_underLine3)
        Me.pageGridView.Controls.Add(Me.txtGridLineColor)
        Me.pageGridView.Location = New System.Drawing.Point(4, 22)
        Me.pageGridView.Name = "pageGridView"
        Me.pageGridView.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGridView.Size = New System.Drawing.Size(355, 217)
        Me.pageGridView.TabIndex = 2
        Me.pageGridView.Text = "Lưới hiển thị"
        Me.pageGridView.UseVisualStyleBackColor = True
        '
        'Style0
        '
        Me.Style0.BackColor = System.Drawing.Color.Gray
        Me.Style0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style0.Location = New System.Drawing.Point(107, 9)
        Me.Style0.Name = "Style0"
        Me.Style0.Size = New System.Drawing.Size(25, 14)
        Me.Style0.TabIndex = 47
        '
        'btnFindTotalRowBackColor
        '
        Me.btnFindTotalRowBackColor.Location = New System.Drawing.Point(133, 56)
        Me.btnFindTotalRowBackColor.Name = "btnFindTotalRowBackColor"
        Me.btnFindTotalRowBackColor.Size = New System.Drawing.Size(23, 20)
        Me.btnFindTotalRowBackColor.TabIndex = 38
        Me.btnFindTotalRowBackColor.UseVisualStyleBackColor = True
        '
        'dgvPreview
        '
        Me.dgvPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPreview.Location = New System.Drawing.Point(7, 82)
        Me.dgvPreview.Name = "dgvPreview"
        Me.dgvPreview.RowTemplate.Height = 23
        Me.dgvPreview.Size = New System.Drawing.Size(343, 115)
        Me.dgvPreview.TabIndex = 35
        '
        'Style3
        '
        Me.Style3.BackColor = System.Drawing.Color.Blue
        Me.Style3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style3.Location = New System.Drawing.Point(74, 9)
        Me.Style3.Name = "Style3"
        Me.Style3.Size = New System.Drawing.Size(25, 14)
        Me.Style3.TabIndex = 46
        '
        'btnFindBorderColor
        '
        Me.btnFindBorderColor.Location = New System.Drawing.Point(328, 8)
        Me.btnFindBorderColor.Name = "btnFindBorderColor"
        Me.btnFindBorderColor.Size = New System.Drawing.Size(23, 20)
        Me.btnFindBorderColor.TabIndex = 25
        Me.btnFindBorderColor.UseVisualStyleBackColor = True
        '
        'Style2
        '
        Me.Style2.BackColor = System.Drawing.Color.Teal
        Me.Style2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style2.Location = New System.Drawing.Point(41, 9)
        Me.Style2.Name = "Style2"
        Me.Style2.Size = New System.Drawing.Size(25, 14)
        Me.Style2.TabIndex = 45
        '
        'btnFindGridSelectionBackColor
        '
        Me.btnFindGridSelectionBackColor.Location = New System.Drawing.Point(328, 56)
        Me.btnFindGridSelectionBackColor.Name = "btnFindGridSelectionBackColor"
        Me.btnFindGridSelectionBackColor.Size = New System.Drawing.Size(23, 20)
        Me.btnFindGridSelectionBackColor.TabIndex = 34
        Me.btnFindGridSelectionBackColor.UseVisualStyleBackColor = True
        '
        'Style1
        '
        Me.Style1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Style1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Style1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Style1.Location = New System.Drawing.Point(8, 9)
        Me.Style1.Name = "Style1"
        Me.Style1.Size = New System.Drawing.Size(25, 14)
        Me.Style1.TabIndex = 44
        '
        'btnFindGridHeaderBackColor
        '
        Me.btnFindGridHeaderBackColor.Location = New System.Drawing.Point(328, 32)
        Me.btnFindGridHeaderBackColor.Name = "btnFindGridHeaderBackColor"
        Me.btnFindGridHeaderBackColor.Size = New System.Drawing.Size(23, 20)
        Me.btnFindGridHeaderBackColor.TabIndex = 31
        Me.btnFindGridHeaderBackColor.UseVisualStyleBackColor = True
        '
        'btnFindGridLineColor
        '
        Me.btnFindGridLineColor.Location = New System.Drawing.Point(133, 33)
        Me.btnFindGridLineColor.Name = "btnFindGridLineColor"
        Me.btnFindGridLineColor.Size = New System.Drawing.Size(23, 20)
        Me.btnFindGridLineColor.TabIndex = 28
        Me.btnFindGridLineColor.UseVisualStyleBackColor = True
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Location = New System.Drawing.Point(6, 197)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(345, 15)
        Me.panelTotalRow.TabIndex = 39
        '
        'ClsLabel_underLine7
        '
        Me.ClsLabel_underLine7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine7.Location = New System.Drawing.Point(4, 59)
        Me.ClsLabel_underLine7.Name = "ClsLabel_underLine7"
        Me.ClsLabel_underLine7.Size = New System.Drawing.Size(84, 16)
        Me.ClsLabel_underLine7.TabIndex = 36
        Me.ClsLabel_underLine7.Text = "Nền dòng tổng:"
        '
        'txtGridTotalRowBackColor
        '
        Me.txtGridTotalRowBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridTotalRowBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridTotalRowBackColor.Location = New System.Drawing.Point(88, 57)
        Me.txtGridTotalRowBackColor.Multiline = True
        Me.txtGridTotalRowBackColor.Name = "txtGridTotalRowBackColor"
        Me.txtGridTotalRowBackColor.ReadOnly = True
        Me.txtGridTotalRowBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridTotalRowBackColor.TabIndex = 37
        Me.txtGridTotalRowBackColor.WordWrap = False
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(199, 59)
        Me.ClsLabel_underLine1.Name = "ClsLabel_underLine1"
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(84, 16)
        Me.ClsLabel_underLine1.TabIndex = 32
        Me.ClsLabel_underLine1.Text = "Nền vùng chọn:"
        '
        'txtGridSelectionBackColor
        '
        Me.txtGridSelectionBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridSelectionBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridSelectionBackColor.Location = New System.Drawing.Point(283, 57)
        Me.txtGridSelectionBackColor.Multiline = True
        Me.txtGridSelectionBackColor.Name = "txtGridSelectionBackColor"
        Me.txtGridSelectionBackColor.ReadOnly = True
        Me.txtGridSelectionBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridSelectionBackColor.TabIndex = 33
        Me.txtGridSelectionBackColor.WordWrap = False
        '
        'txtControlBorderColor
        '
        Me.txtControlBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtControlBorderColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtControlBorderColor.Location = New System.Drawing.Point(283, 9)
        Me.txtControlBorderColor.Multiline = True
        Me.txtControlBorderColor.Name = "txtControlBorderColor"
        Me.txtControlBorderColor.ReadOnly = True
        Me.txtControlBorderColor.Size = New System.Drawing.Size(39, 18)
        Me.txtControlBorderColor.TabIndex = 24
        Me.txtControlBorderColor.WordWrap = False
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(199, 35)
        Me.ClsLabel_underLine4.Name = "ClsLabel_underLine4"
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(84, 16)
        Me.ClsLabel_underLine4.TabIndex = 29
        Me.ClsLabel_underLine4.Text = "Nền dòng tiêu đề:"
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(199, 11)
        Me.ClsLabel_underLine2.Name = "ClsLabel_underLine2"
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(84, 16)
        Me.ClsLabel_underLine2.TabIndex = 23
        Me.ClsLabel_underLine2.Text = "Màu đường viền:"
        '
        'txtGridHeaderBackColor
        '
        Me.txtGridHeaderBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridHeaderBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridHeaderBackColor.Location = New System.Drawing.Point(283, 33)
        Me.txtGridHeaderBackColor.Multiline = True
        Me.txtGridHeaderBackColor.Name = "txtGridHeaderBackColor"
        Me.txtGridHeaderBackColor.ReadOnly = True
        Me.txtGridHeaderBackColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridHeaderBackColor.TabIndex = 30
        Me.txtGridHeaderBackColor.WordWrap = False
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(4, 36)
        Me.ClsLabel_underLine3.Name = "ClsLabel_underLine3"
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(84, 16)
        Me.ClsLabel_underLine3.TabIndex = 26
        Me.ClsLabel_underLine3.Text = "Đường kẻ lưới:"
        '
        'txtGridLineColor
        '
        Me.txtGridLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGridLineColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGridLineColor.Location = New System.Drawing.Point(88, 34)
        Me.txtGridLineColor.Multiline = True
        Me.txtGridLineColor.Name = "txtGridLineColor"
        Me.txtGridLineColor.ReadOnly = True
        Me.txtGridLineColor.Size = New System.Drawing.Size(39, 18)
        Me.txtGridLineColor.TabIndex = 27
        Me.txtGridLineColor.WordWrap = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(13, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Lưu ý: Chỉ thay đổi trong chương trình này"
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(195, 327)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 41
        Me.labelCancel.Text = "Hủy"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(139, 327)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 40
        Me.labelSave.Text = "Lưu"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSMSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 342)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.tcSetting)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMSetting"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Thiết lập ứng dụng"
        CType(Me.picturePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSetting.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.pageGridView.ResumeLayout(False)
        Me.pageGridView.PerformLayout()
        CType(Me.dgvPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDesktopBackgroundPicture As clsTextBox_ex
    Friend WithEvents btnFindBackGroundPicture As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picturePreview As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearPicture As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tcSetting As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtTaxRate As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine5 As clsLabel_underLine
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine6 As clsLabel_underLine
    Friend WithEvents txtDataFilePath As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine8 As clsLabel_underLine
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClsLabel_underLine10 As clsLabel_underLine
    Friend WithEvents strDefaultCostCalculationMethod As clsComboBox_ex
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents pageGridView As System.Windows.Forms.TabPage
    Friend WithEvents btnFindTotalRowBackColor As System.Windows.Forms.Button
    Friend WithEvents dgvPreview As System.Windows.Forms.DataGridView
    Friend WithEvents btnFindBorderColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridSelectionBackColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridHeaderBackColor As System.Windows.Forms.Button
    Friend WithEvents btnFindGridLineColor As System.Windows.Forms.Button
    Friend WithEvents panelTotalRow As clsPanel_ex
    Friend WithEvents ClsLabel_underLine7 As clsLabel_underLine
    Friend WithEvents txtGridTotalRowBackColor As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine1 As clsLabel_underLine
    Friend WithEvents txtGridSelectionBackColor As clsTextBox_ex
    Friend WithEvents txtControlBorderColor As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine4 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine2 As clsLabel_underLine
    Friend WithEvents txtGridHeaderBackColor As clsTextBox_ex
    Friend WithEvents ClsLabel_underLine3 As clsLabel_underLine
    Friend WithEvents txtGridLineColor As clsTextBox_ex
    Friend WithEvents Style0 As System.Windows.Forms.Label
    Friend WithEvents Style3 As System.Windows.Forms.Label
    Friend WithEvents Style2 As System.Windows.Forms.Label
    Friend WithEvents Style1 As System.Windows.Forms.Label
End Class
End Namespace
