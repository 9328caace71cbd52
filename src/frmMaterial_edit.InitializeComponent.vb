Namespace EasyWareHouseManagement
Partial Public Class frmMaterial_edit
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

    ''' <summary>
    ''' These fields are Public, so renaming one breaks any outside code that uses it.
    ''' </summary>
    Public WithEvents strBrand As clsTextBox_ex
    ''' <summary>
    ''' Like strBrand, strDimension and strProductionPlace, this box takes at most 50 characters. It
    ''' is Multiline with WordWrap off, so it keeps the 23-pixel height set below instead of sizing
    ''' itself to the font.
    ''' </summary>
    Public WithEvents strDimension As clsTextBox_ex
    Public WithEvents strColor As clsTextBox_ex
    Public WithEvents strProductionPlace As clsTextBox_ex
    ''' <summary>
    ''' DropDownList with two fixed items, so only those values can be picked; strUnit stays
    ''' editable, up to 20 characters.
    ''' </summary>
    Public WithEvents strCostCalculationMethod As clsComboBox_ex
    ''' <summary>
    ''' Disabled and out of the tab order, so the type button beside it, with tab index 0, is the
    ''' first stop on the first tab page.
    ''' </summary>
    Public WithEvents strMaterialTypeName As clsTextBox_ex
    Public WithEvents strUnit As clsComboBox_ex
    ''' <summary>
    ''' The check box is sized 12 by 13, so only the box itself shows and its own text is cut off.
    ''' </summary>
    Public WithEvents fValid As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Hidden and out of the tab order, and the type name box is disabled, so the material type
    ''' cannot be typed in directly.
    ''' </summary>
    Public WithEvents intMaterialTypeCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' All six price boxes are read-only, so price history is shown here but never edited.
    ''' </summary>
    Public WithEvents dblMinimumPrice_sale As System.Windows.Forms.TextBox
    Public WithEvents dblMaximumPrice_sale As System.Windows.Forms.TextBox
    Public WithEvents dblLastPrice_sale As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The three buy prices fill the top rows of the price page and the three sale prices fill the
    ''' lower rows.
    ''' </summary>
    Public WithEvents dblMinimumPrice_buy As System.Windows.Forms.TextBox
    Public WithEvents dblMaximumPrice_buy As System.Windows.Forms.TextBox
    Public WithEvents dblLastPrice_buy As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Label, so the setup time is display only.
    ''' </summary>
    Public WithEvents dtmRecordSetupTime As System.Windows.Forms.Label
    ''' <summary>
    ''' The only wrapping box on its page: 75 pixels tall and up to 250 characters.
    ''' </summary>
    Public WithEvents strRemark As clsTextBox_ex
    Public WithEvents strBarCode As clsTextBox_ex
    ''' <summary>
    ''' Shelf life and both stock limits accept at most 20 characters with the IME disabled.
    ''' </summary>
    Public WithEvents lngShelfLife As clsTextBox_ex
    Public WithEvents dblMinimumStockQty As clsTextBox_ex
    Public WithEvents dblMaximumStockQty As clsTextBox_ex
    ''' <summary>
    ''' On its page the tab order runs pinyin abbreviation, maximum stock, minimum stock, shelf
    ''' life, bar code, then remark.
    ''' </summary>
    Public WithEvents strPinYinAbbr As clsTextBox_ex
    ''' <summary>
    ''' Read-only, so the photo path cannot be typed in.
    ''' </summary>
    Public WithEvents strPhotoPath As clsTextBox_ex
    ''' <summary>
    ''' The picture box matches the path box's width of 287 and shows a hand cursor.
    ''' </summary>
    Public WithEvents pictureMaterial As System.Windows.Forms.PictureBox
    Public WithEvents strSpecification As clsTextBox_ex
    ''' <summary>
    ''' Sits on the form itself above the tab control, with specification at tab index 2 and the tab
    ''' control at 3.
    ''' </summary>
    Public WithEvents strMaterialName As clsTextBox_ex
    ''' <summary>
    ''' Capped at 20 characters, while the name, specification and pinyin abbreviation allow 250.
    ''' </summary>
    Public WithEvents strMaterialID As clsTextBox_ex

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.checkAutoID = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ClsLabel_underLine10 = New clsLabel_underLine()
        Me.ClsLabel_underLine9 = New clsLabel_underLine()
        Me.ClsLabel_underLine8 = New clsLabel_underLine()
        Me.ClsLabel_underLine7 = New clsLabel_underLine()
        Me.ClsLabel_underLine6 = New clsLabel_underLine()
        Me.ClsLabel_underLine5 = New clsLabel_underLine()
        Me.ClsLabel_underLine4 = New clsLabel_underLine()
        Me.strBrand = New clsTextBox_ex()
        Me.strDimension = New clsTextBox_ex()
        Me.strColor = New clsTextBox_ex()
        Me.strProductionPlace = New clsTextBox_ex()
        Me.strCostCalculationMethod = New clsComboBox_ex()
        Me.strMaterialTypeName = New clsTextBox_ex()
        Me.strUnit = New clsComboBox_ex()
        Me.fValid = New System.Windows.Forms.CheckBox()
        Me.btnFindMaterialType = New System.Windows.Forms.Button()
        Me.intMaterialTypeCode = New System.Windows.Forms.TextBox()
        Me.ClsLabel_underLine11 = New clsLabel_underLine()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dblMinimumPrice_sale = New System.Windows.Forms.TextBox()
        Me.dblMaximumPrice_sale = New System.Windows.Forms.TextBox()
        Me.dblLastPrice_sale = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.dblMinimumPrice_buy = New System.Windows.Forms.TextBox()
        Me.dblMaximumPrice_buy = New System.Windows.Forms.TextBox()
        Me.dblLastPrice_buy = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dtmRecordSetupTime = New System.Windows.Forms.Label()
        Me.ClsLabel_underLine17 = New clsLabel_underLine()
        Me.ClsLabel_underLine16 = New clsLabel_underLine()
        Me.ClsLabel_underLine15 = New clsLabel_underLine()
        Me.ClsLabel_underLine14 = New clsLabel_underLine()
        Me.ClsLabel_underLine13 = New clsLabel_underLine()
        Me.ClsLabel_underLine12 = New clsLabel_underLine()
        Me.strRemark = New clsTextBox_ex()
        Me.strBarCode = New clsTextBox_ex()
        Me.lngShelfLife = New clsTextBox_ex()
        Me.dblMinimumStockQty = New clsTextBox_ex()
        Me.dblMaximumStockQty = New clsTextBox_ex()
        Me.strPinYinAbbr = New clsTextBox_ex()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.strPhotoPath = New clsTextBox_ex()
        Me.btnFileSaveAs = New System.Windows.Forms.Button()
        Me.btnClearFile = New System.Windows.Forms.Button()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.pictureMaterial = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ClsLabel_underLine3 = New clsLabel_underLine()
        Me.ClsLabel_underLine2 = New clsLabel_underLine()
        Me.ClsLabel_underLine1 = New clsLabel_underLine()
        Me.strSpecification = New clsTextBox_ex()
        Me.strMaterialName = New clsTextBox_ex()
        Me.strMaterialID = New clsTextBox_ex()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelSave = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.pictureMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65526), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(143, 431)
        Me.btnSave.Name = StringResources.StringTable.GetString(65534)
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65552), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(199, 431)
        Me.btnCancel.Name = StringResources.StringTable.GetString(65560)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'checkAutoID
        '
        Me.checkAutoID.AutoSize = True
        Me.checkAutoID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkAutoID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65582), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkAutoID.Location = New System.Drawing.Point(280, 10)
        Me.checkAutoID.Name = StringResources.StringTable.GetString(65590)
        Me.checkAutoID.Size = New System.Drawing.Size(83, 19)
        Me.checkAutoID.TabIndex = 1
        Me.checkAutoID.TabStop = False
        Me.checkAutoID.Text = StringResources.StringTable.GetString(65616)
        Me.checkAutoID.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65628), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 108)
        Me.TabControl1.Name = StringResources.StringTable.GetString(65636)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(379, 309)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine10)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine9)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine8)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine7)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine6)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine5)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine4)
        Me.TabPage1.Controls.Add(Me.strBrand)
        Me.TabPage1.Controls.Add(Me.strDimension)
        Me.TabPage1.Controls.Add(Me.strColor)
        Me.TabPage1.Controls.Add(Me.strProductionPlace)
        Me.TabPage1.Controls.Add(Me.strCostCalculationMethod)
        Me.TabPage1.Controls.Add(Me.strMaterialTypeName)
        Me.TabPage1.Controls.Add(Me.strUnit)
        Me.TabPage1.Controls.Add(Me.fValid)
        Me.TabPage1.Controls.Add(Me.btnFindMaterialType)
        Me.TabPage1.Controls.Add(Me.intMaterialTypeCode)
        Me.TabPage1.Controls.Add(Me.ClsLabel_underLine11)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = StringResources.StringTable.GetString(65662)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(371, 280)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = StringResources.StringTable.GetString(65682)
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ClsLabel_underLine10
        '
        Me.ClsLabel_underLine10.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65694), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine10.Location = New System.Drawing.Point(13, 208)
        Me.ClsLabel_underLine10.Name = StringResources.StringTable.GetString(65702)
        Me.ClsLabel_underLine10.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine10.TabIndex = 37
        Me.ClsLabel_underLine10.Text = StringResources.StringTable.GetString(65746)
        '
        'ClsLabel_underLine9
        '
        Me.ClsLabel_underLine9.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65762), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine9.Location = New System.Drawing.Point(13, 172)
        Me.ClsLabel_underLine9.Name = StringResources.StringTable.GetString(65770)
        Me.ClsLabel_underLine9.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine9.TabIndex = 95
        Me.ClsLabel_underLine9.Text = StringResources.StringTable.GetString(65812)
        '
        'ClsLabel_underLine8
        '
        Me.ClsLabel_underLine8.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65822), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine8.Location = New System.Drawing.Point(13, 140)
        Me.ClsLabel_underLine8.Name = StringResources.StringTable.GetString(65830)
        Me.ClsLabel_underLine8.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine8.TabIndex = 94
        Me.ClsLabel_underLine8.Text = StringResources.StringTable.GetString(65872)
        '
        'ClsLabel_underLine7
        '
        Me.ClsLabel_underLine7.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65882), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine7.Location = New System.Drawing.Point(13, 108)
        Me.ClsLabel_underLine7.Name = StringResources.StringTable.GetString(65890)
        Me.ClsLabel_underLine7.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine7.TabIndex = 93
        Me.ClsLabel_underLine7.Text = StringResources.StringTable.GetString(65932)
        '
        'ClsLabel_underLine6
        '
        Me.ClsLabel_underLine6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(65942), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine6.Location = New System.Drawing.Point(13, 76)
        Me.ClsLabel_underLine6.Name = StringResources.StringTable.GetString(65950)
        Me.ClsLabel_underLine6.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine6.TabIndex = 92
        Me.ClsLabel_underLine6.Text = StringResources.StringTable.GetString(65992)
        '
        'ClsLabel_underLine5
        '
        Me.ClsLabel_underLine5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66002), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine5.Location = New System.Drawing.Point(13, 45)
        Me.ClsLabel_underLine5.Name = StringResources.StringTable.GetString(66010)
        Me.ClsLabel_underLine5.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine5.TabIndex = 91
        Me.ClsLabel_underLine5.Text = StringResources.StringTable.GetString(66052)
        '
        'ClsLabel_underLine4
        '
        Me.ClsLabel_underLine4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66064), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine4.Location = New System.Drawing.Point(13, 12)
        Me.ClsLabel_underLine4.Name = StringResources.StringTable.GetString(66072)
        Me.ClsLabel_underLine4.Size = New System.Drawing.Size(100, 18)
        Me.ClsLabel_underLine4.TabIndex = 36
        Me.ClsLabel_underLine4.Text = StringResources.StringTable.GetString(66114)
        '
        'strBrand
        '
        Me.strBrand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strBrand.Location = New System.Drawing.Point(113, 167)
        Me.strBrand.MaxLength = 50
        Me.strBrand.Multiline = True
        Me.strBrand.Name = StringResources.StringTable.GetString(66124)
        Me.strBrand.Size = New System.Drawing.Size(238, 23)
        Me.strBrand.TabIndex = 5
        Me.strBrand.WordWrap = False
        '
        'strDimension
        '
        Me.strDimension.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDimension.Location = New System.Drawing.Point(113, 135)
        Me.strDimension.MaxLength = 50
        Me.strDimension.Multiline = True
        Me.strDimension.Name = StringResources.StringTable.GetString(66144)
        Me.strDimension.Size = New System.Drawing.Size(238, 23)
        Me.strDimension.TabIndex = 4
        Me.strDimension.WordWrap = False
        '
        'strColor
        '
        Me.strColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strColor.Location = New System.Drawing.Point(113, 103)
        Me.strColor.MaxLength = 50
        Me.strColor.Multiline = True
        Me.strColor.Name = StringResources.StringTable.GetString(66172)
        Me.strColor.Size = New System.Drawing.Size(238, 23)
        Me.strColor.TabIndex = 3
        Me.strColor.WordWrap = False
        '
        'strProductionPlace
        '
        Me.strProductionPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strProductionPlace.Location = New System.Drawing.Point(113, 71)
        Me.strProductionPlace.MaxLength = 50
        Me.strProductionPlace.Multiline = True
        Me.strProductionPlace.Name = StringResources.StringTable.GetString(66192)
        Me.strProductionPlace.Size = New System.Drawing.Size(238, 23)
        Me.strProductionPlace.TabIndex = 2
        Me.strProductionPlace.WordWrap = False
        '
        'strCostCalculationMethod
        '
        Me.strCostCalculationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.strCostCalculationMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strCostCalculationMethod.FormattingEnabled = True
        Me.strCostCalculationMethod.Items.AddRange(New Object() {StringResources.StringTable.GetString(66232), StringResources.StringTable.GetString(66248)})
        Me.strCostCalculationMethod.Location = New System.Drawing.Point(113, 202)
        Me.strCostCalculationMethod.MaxLength = 10
        Me.strCostCalculationMethod.Name = StringResources.StringTable.GetString(66262)
        Me.strCostCalculationMethod.Size = New System.Drawing.Size(238, 24)
        Me.strCostCalculationMethod.TabIndex = 6
        '
        'strMaterialTypeName
        '
        Me.strMaterialTypeName.BackColor = System.Drawing.SystemColors.Control
        Me.strMaterialTypeName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strMaterialTypeName.Enabled = False
        Me.strMaterialTypeName.Location = New System.Drawing.Point(113, 7)
        Me.strMaterialTypeName.MaxLength = 50
        Me.strMaterialTypeName.Multiline = True
        Me.strMaterialTypeName.Name = StringResources.StringTable.GetString(66314)
        Me.strMaterialTypeName.Size = New System.Drawing.Size(209, 23)
        Me.strMaterialTypeName.TabIndex = 36
        Me.strMaterialTypeName.TabStop = False
        Me.strMaterialTypeName.WordWrap = False
        '
        'strUnit
        '
        Me.strUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strUnit.FormattingEnabled = True
        Me.strUnit.Location = New System.Drawing.Point(113, 39)
        Me.strUnit.MaxLength = 20
        Me.strUnit.Name = StringResources.StringTable.GetString(66356)
        Me.strUnit.Size = New System.Drawing.Size(238, 24)
        Me.strUnit.TabIndex = 1
        '
        'fValid
        '
        Me.fValid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fValid.Location = New System.Drawing.Point(113, 245)
        Me.fValid.Name = StringResources.StringTable.GetString(66374)
        Me.fValid.Size = New System.Drawing.Size(12, 13)
        Me.fValid.TabIndex = 7
        Me.fValid.Text = StringResources.StringTable.GetString(66390)
        Me.fValid.UseVisualStyleBackColor = True
        '
        'btnFindMaterialType
        '
        Me.btnFindMaterialType.Location = New System.Drawing.Point(328, 7)
        Me.btnFindMaterialType.Name = StringResources.StringTable.GetString(66398)
        Me.btnFindMaterialType.Size = New System.Drawing.Size(23, 23)
        Me.btnFindMaterialType.TabIndex = 0
        Me.btnFindMaterialType.UseVisualStyleBackColor = True
        '
        'intMaterialTypeCode
        '
        Me.intMaterialTypeCode.Location = New System.Drawing.Point(355, 7)
        Me.intMaterialTypeCode.MaxLength = 50
        Me.intMaterialTypeCode.Name = StringResources.StringTable.GetString(66440)
        Me.intMaterialTypeCode.Size = New System.Drawing.Size(10, 26)
        Me.intMaterialTypeCode.TabIndex = 77
        Me.intMaterialTypeCode.TabStop = False
        Me.intMaterialTypeCode.Visible = False
        '
        'ClsLabel_underLine11
        '
        Me.ClsLabel_underLine11.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66482), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine11.Location = New System.Drawing.Point(13, 244)
        Me.ClsLabel_underLine11.Name = StringResources.StringTable.GetString(66490)
        Me.ClsLabel_underLine11.Size = New System.Drawing.Size(123, 18)
        Me.ClsLabel_underLine11.TabIndex = 37
        Me.ClsLabel_underLine11.Text = StringResources.StringTable.GetString(66534)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.dblMinimumPrice_sale)
        Me.TabPage2.Controls.Add(Me.dblMaximumPrice_sale)
        Me.TabPage2.Controls.Add(Me.dblLastPrice_sale)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.dblMinimumPrice_buy)
        Me.TabPage2.Controls.Add(Me.dblMaximumPrice_buy)
        Me.TabPage2.Controls.Add(Me.dblLastPrice_buy)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = StringResources.StringTable.GetString(66548)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(371, 280)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = StringResources.StringTable.GetString(66568)
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66580), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(20, 237)
        Me.Label24.Name = StringResources.StringTable.GetString(66588)
        Me.Label24.Size = New System.Drawing.Size(305, 12)
        Me.Label24.TabIndex = 93
        Me.Label24.Text = StringResources.StringTable.GetString(66606)
        '
        'dblMinimumPrice_sale
        '
        Me.dblMinimumPrice_sale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblMinimumPrice_sale.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66662), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblMinimumPrice_sale.Location = New System.Drawing.Point(129, 185)
        Me.dblMinimumPrice_sale.MaxLength = 50
        Me.dblMinimumPrice_sale.Name = StringResources.StringTable.GetString(66670)
        Me.dblMinimumPrice_sale.ReadOnly = True
        Me.dblMinimumPrice_sale.Size = New System.Drawing.Size(113, 19)
        Me.dblMinimumPrice_sale.TabIndex = 92
        Me.dblMinimumPrice_sale.WordWrap = False
        '
        'dblMaximumPrice_sale
        '
        Me.dblMaximumPrice_sale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblMaximumPrice_sale.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66714), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblMaximumPrice_sale.Location = New System.Drawing.Point(129, 153)
        Me.dblMaximumPrice_sale.MaxLength = 50
        Me.dblMaximumPrice_sale.Name = StringResources.StringTable.GetString(66722)
        Me.dblMaximumPrice_sale.ReadOnly = True
        Me.dblMaximumPrice_sale.Size = New System.Drawing.Size(113, 19)
        Me.dblMaximumPrice_sale.TabIndex = 91
        Me.dblMaximumPrice_sale.WordWrap = False
        '
        'dblLastPrice_sale
        '
        Me.dblLastPrice_sale.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblLastPrice_sale.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66766), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblLastPrice_sale.Location = New System.Drawing.Point(129, 121)
        Me.dblLastPrice_sale.MaxLength = 50
        Me.dblLastPrice_sale.Name = StringResources.StringTable.GetString(66774)
        Me.dblLastPrice_sale.ReadOnly = True
        Me.dblLastPrice_sale.Size = New System.Drawing.Size(113, 19)
        Me.dblLastPrice_sale.TabIndex = 90
        Me.dblLastPrice_sale.WordWrap = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66812), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(20, 157)
        Me.Label21.Name = StringResources.StringTable.GetString(66820)
        Me.Label21.Size = New System.Drawing.Size(103, 20)
        Me.Label21.TabIndex = 89
        Me.Label21.Text = StringResources.StringTable.GetString(66838)
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66854), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(20, 125)
        Me.Label22.Name = StringResources.StringTable.GetString(66862)
        Me.Label22.Size = New System.Drawing.Size(103, 20)
        Me.Label22.TabIndex = 88
        Me.Label22.Text = StringResources.StringTable.GetString(66880)
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66896), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 189)
        Me.Label23.Name = StringResources.StringTable.GetString(66904)
        Me.Label23.Size = New System.Drawing.Size(103, 20)
        Me.Label23.TabIndex = 87
        Me.Label23.Text = StringResources.StringTable.GetString(66922)
        '
        'dblMinimumPrice_buy
        '
        Me.dblMinimumPrice_buy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblMinimumPrice_buy.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66938), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblMinimumPrice_buy.Location = New System.Drawing.Point(129, 72)
        Me.dblMinimumPrice_buy.MaxLength = 50
        Me.dblMinimumPrice_buy.Name = StringResources.StringTable.GetString(66946)
        Me.dblMinimumPrice_buy.ReadOnly = True
        Me.dblMinimumPrice_buy.Size = New System.Drawing.Size(113, 19)
        Me.dblMinimumPrice_buy.TabIndex = 86
        Me.dblMinimumPrice_buy.WordWrap = False
        '
        'dblMaximumPrice_buy
        '
        Me.dblMaximumPrice_buy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblMaximumPrice_buy.Font = New System.Drawing.Font(StringResources.StringTable.GetString(66988), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblMaximumPrice_buy.Location = New System.Drawing.Point(129, 40)
        Me.dblMaximumPrice_buy.MaxLength = 50
        Me.dblMaximumPrice_buy.Name = StringResources.StringTable.GetString(66996)
        Me.dblMaximumPrice_buy.ReadOnly = True
        Me.dblMaximumPrice_buy.Size = New System.Drawing.Size(113, 19)
        Me.dblMaximumPrice_buy.TabIndex = 85
        Me.dblMaximumPrice_buy.WordWrap = False
        '
        'dblLastPrice_buy
        '
        Me.dblLastPrice_buy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dblLastPrice_buy.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67038), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dblLastPrice_buy.Location = New System.Drawing.Point(129, 8)
        Me.dblLastPrice_buy.MaxLength = 50
        Me.dblLastPrice_buy.Name = StringResources.StringTable.GetString(67046)
        Me.dblLastPrice_buy.ReadOnly = True
        Me.dblLastPrice_buy.Size = New System.Drawing.Size(113, 19)
        Me.dblLastPrice_buy.TabIndex = 84
        Me.dblLastPrice_buy.WordWrap = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67082), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 44)
        Me.Label18.Name = StringResources.StringTable.GetString(67090)
        Me.Label18.Size = New System.Drawing.Size(103, 20)
        Me.Label18.TabIndex = 83
        Me.Label18.Text = StringResources.StringTable.GetString(67108)
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67124), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 12)
        Me.Label17.Name = StringResources.StringTable.GetString(67132)
        Me.Label17.Size = New System.Drawing.Size(103, 20)
        Me.Label17.TabIndex = 82
        Me.Label17.Text = StringResources.StringTable.GetString(67150)
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67166), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 76)
        Me.Label14.Name = StringResources.StringTable.GetString(67174)
        Me.Label14.Size = New System.Drawing.Size(103, 20)
        Me.Label14.TabIndex = 81
        Me.Label14.Text = StringResources.StringTable.GetString(67192)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dtmRecordSetupTime)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine17)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine16)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine15)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine14)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine13)
        Me.TabPage3.Controls.Add(Me.ClsLabel_underLine12)
        Me.TabPage3.Controls.Add(Me.strRemark)
        Me.TabPage3.Controls.Add(Me.strBarCode)
        Me.TabPage3.Controls.Add(Me.lngShelfLife)
        Me.TabPage3.Controls.Add(Me.dblMinimumStockQty)
        Me.TabPage3.Controls.Add(Me.dblMaximumStockQty)
        Me.TabPage3.Controls.Add(Me.strPinYinAbbr)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = StringResources.StringTable.GetString(67208)
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(371, 280)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = StringResources.StringTable.GetString(67228)
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dtmRecordSetupTime
        '
        Me.dtmRecordSetupTime.Location = New System.Drawing.Point(121, 254)
        Me.dtmRecordSetupTime.Name = StringResources.StringTable.GetString(67238)
        Me.dtmRecordSetupTime.Size = New System.Drawing.Size(229, 22)
        Me.dtmRecordSetupTime.TabIndex = 109
        '
        'ClsLabel_underLine17
        '
        Me.ClsLabel_underLine17.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67278), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine17.Location = New System.Drawing.Point(14, 190)
        Me.ClsLabel_underLine17.Name = StringResources.StringTable.GetString(67286)
        Me.ClsLabel_underLine17.Size = New System.Drawing.Size(70, 52)
        Me.ClsLabel_underLine17.TabIndex = 108
        Me.ClsLabel_underLine17.Text = StringResources.StringTable.GetString(67330)
        '
        'ClsLabel_underLine16
        '
        Me.ClsLabel_underLine16.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67340), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine16.Location = New System.Drawing.Point(14, 139)
        Me.ClsLabel_underLine16.Name = StringResources.StringTable.GetString(67348)
        Me.ClsLabel_underLine16.Size = New System.Drawing.Size(107, 18)
        Me.ClsLabel_underLine16.TabIndex = 107
        Me.ClsLabel_underLine16.Text = StringResources.StringTable.GetString(67392)
        '
        'ClsLabel_underLine15
        '
        Me.ClsLabel_underLine15.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67402), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine15.Location = New System.Drawing.Point(14, 106)
        Me.ClsLabel_underLine15.Name = StringResources.StringTable.GetString(67410)
        Me.ClsLabel_underLine15.Size = New System.Drawing.Size(107, 18)
        Me.ClsLabel_underLine15.TabIndex = 106
        Me.ClsLabel_underLine15.Text = StringResources.StringTable.GetString(67454)
        '
        'ClsLabel_underLine14
        '
        Me.ClsLabel_underLine14.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67468), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine14.Location = New System.Drawing.Point(14, 74)
        Me.ClsLabel_underLine14.Name = StringResources.StringTable.GetString(67476)
        Me.ClsLabel_underLine14.Size = New System.Drawing.Size(107, 18)
        Me.ClsLabel_underLine14.TabIndex = 105
        Me.ClsLabel_underLine14.Text = StringResources.StringTable.GetString(67520)
        '
        'ClsLabel_underLine13
        '
        Me.ClsLabel_underLine13.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67536), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine13.Location = New System.Drawing.Point(14, 42)
        Me.ClsLabel_underLine13.Name = StringResources.StringTable.GetString(67544)
        Me.ClsLabel_underLine13.Size = New System.Drawing.Size(107, 18)
        Me.ClsLabel_underLine13.TabIndex = 104
        Me.ClsLabel_underLine13.Text = StringResources.StringTable.GetString(67588)
        '
        'ClsLabel_underLine12
        '
        Me.ClsLabel_underLine12.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67604), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine12.Location = New System.Drawing.Point(14, 11)
        Me.ClsLabel_underLine12.Name = StringResources.StringTable.GetString(67612)
        Me.ClsLabel_underLine12.Size = New System.Drawing.Size(107, 18)
        Me.ClsLabel_underLine12.TabIndex = 36
        Me.ClsLabel_underLine12.Text = StringResources.StringTable.GetString(67656)
        '
        'strRemark
        '
        Me.strRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strRemark.Location = New System.Drawing.Point(84, 167)
        Me.strRemark.MaxLength = 250
        Me.strRemark.Multiline = True
        Me.strRemark.Name = StringResources.StringTable.GetString(67670)
        Me.strRemark.Size = New System.Drawing.Size(267, 75)
        Me.strRemark.TabIndex = 5
        '
        'strBarCode
        '
        Me.strBarCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strBarCode.Location = New System.Drawing.Point(121, 134)
        Me.strBarCode.MaxLength = 50
        Me.strBarCode.Multiline = True
        Me.strBarCode.Name = StringResources.StringTable.GetString(67692)
        Me.strBarCode.Size = New System.Drawing.Size(230, 23)
        Me.strBarCode.TabIndex = 4
        Me.strBarCode.WordWrap = False
        '
        'lngShelfLife
        '
        Me.lngShelfLife.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lngShelfLife.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.lngShelfLife.Location = New System.Drawing.Point(121, 101)
        Me.lngShelfLife.MaxLength = 20
        Me.lngShelfLife.Multiline = True
        Me.lngShelfLife.Name = StringResources.StringTable.GetString(67716)
        Me.lngShelfLife.Size = New System.Drawing.Size(135, 23)
        Me.lngShelfLife.TabIndex = 3
        Me.lngShelfLife.WordWrap = False
        '
        'dblMinimumStockQty
        '
        Me.dblMinimumStockQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblMinimumStockQty.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblMinimumStockQty.Location = New System.Drawing.Point(121, 69)
        Me.dblMinimumStockQty.MaxLength = 20
        Me.dblMinimumStockQty.Multiline = True
        Me.dblMinimumStockQty.Name = StringResources.StringTable.GetString(67744)
        Me.dblMinimumStockQty.Size = New System.Drawing.Size(135, 23)
        Me.dblMinimumStockQty.TabIndex = 2
        Me.dblMinimumStockQty.WordWrap = False
        '
        'dblMaximumStockQty
        '
        Me.dblMaximumStockQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dblMaximumStockQty.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dblMaximumStockQty.Location = New System.Drawing.Point(121, 37)
        Me.dblMaximumStockQty.MaxLength = 20
        Me.dblMaximumStockQty.Multiline = True
        Me.dblMaximumStockQty.Name = StringResources.StringTable.GetString(67784)
        Me.dblMaximumStockQty.Size = New System.Drawing.Size(135, 23)
        Me.dblMaximumStockQty.TabIndex = 1
        Me.dblMaximumStockQty.WordWrap = False
        '
        'strPinYinAbbr
        '
        Me.strPinYinAbbr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPinYinAbbr.Location = New System.Drawing.Point(121, 6)
        Me.strPinYinAbbr.MaxLength = 250
        Me.strPinYinAbbr.Multiline = True
        Me.strPinYinAbbr.Name = StringResources.StringTable.GetString(67824)
        Me.strPinYinAbbr.Size = New System.Drawing.Size(230, 23)
        Me.strPinYinAbbr.TabIndex = 0
        Me.strPinYinAbbr.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67854), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(18, 256)
        Me.Label6.Name = StringResources.StringTable.GetString(67862)
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = StringResources.StringTable.GetString(67878)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.strPhotoPath)
        Me.TabPage4.Controls.Add(Me.btnFileSaveAs)
        Me.TabPage4.Controls.Add(Me.btnClearFile)
        Me.TabPage4.Controls.Add(Me.btnSelectFile)
        Me.TabPage4.Controls.Add(Me.pictureMaterial)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = StringResources.StringTable.GetString(67890)
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(371, 280)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = StringResources.StringTable.GetString(67910)
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'strPhotoPath
        '
        Me.strPhotoPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPhotoPath.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67920), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strPhotoPath.Location = New System.Drawing.Point(5, 27)
        Me.strPhotoPath.Multiline = True
        Me.strPhotoPath.Name = StringResources.StringTable.GetString(67928)
        Me.strPhotoPath.ReadOnly = True
        Me.strPhotoPath.Size = New System.Drawing.Size(287, 43)
        Me.strPhotoPath.TabIndex = 73
        '
        'btnFileSaveAs
        '
        Me.btnFileSaveAs.Font = New System.Drawing.Font(StringResources.StringTable.GetString(67956), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFileSaveAs.Location = New System.Drawing.Point(299, 96)
        Me.btnFileSaveAs.Name = StringResources.StringTable.GetString(67964)
        Me.btnFileSaveAs.Size = New System.Drawing.Size(65, 26)
        Me.btnFileSaveAs.TabIndex = 72
        Me.btnFileSaveAs.Text = StringResources.StringTable.GetString(67994)
        Me.btnFileSaveAs.UseVisualStyleBackColor = True
        '
        'btnClearFile
        '
        Me.btnClearFile.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68004), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClearFile.Location = New System.Drawing.Point(299, 62)
        Me.btnClearFile.Name = StringResources.StringTable.GetString(68012)
        Me.btnClearFile.Size = New System.Drawing.Size(65, 26)
        Me.btnClearFile.TabIndex = 71
        Me.btnClearFile.Text = StringResources.StringTable.GetString(68040)
        Me.btnClearFile.UseVisualStyleBackColor = True
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68048), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSelectFile.Location = New System.Drawing.Point(299, 28)
        Me.btnSelectFile.Name = StringResources.StringTable.GetString(68056)
        Me.btnSelectFile.Size = New System.Drawing.Size(65, 26)
        Me.btnSelectFile.TabIndex = 70
        Me.btnSelectFile.Text = StringResources.StringTable.GetString(68086)
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'pictureMaterial
        '
        Me.pictureMaterial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureMaterial.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pictureMaterial.Location = New System.Drawing.Point(5, 74)
        Me.pictureMaterial.Name = StringResources.StringTable.GetString(68096)
        Me.pictureMaterial.Size = New System.Drawing.Size(287, 202)
        Me.pictureMaterial.TabIndex = 69
        Me.pictureMaterial.TabStop = False
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68130), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(4, 9)
        Me.Label19.Name = StringResources.StringTable.GetString(68138)
        Me.Label19.Size = New System.Drawing.Size(65, 16)
        Me.Label19.TabIndex = 68
        Me.Label19.Text = StringResources.StringTable.GetString(68156)
        '
        'ClsLabel_underLine3
        '
        Me.ClsLabel_underLine3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68168), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine3.Location = New System.Drawing.Point(10, 76)
        Me.ClsLabel_underLine3.Name = StringResources.StringTable.GetString(68176)
        Me.ClsLabel_underLine3.Size = New System.Drawing.Size(92, 18)
        Me.ClsLabel_underLine3.TabIndex = 35
        Me.ClsLabel_underLine3.Text = StringResources.StringTable.GetString(68218)
        '
        'ClsLabel_underLine2
        '
        Me.ClsLabel_underLine2.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68230), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine2.Location = New System.Drawing.Point(10, 44)
        Me.ClsLabel_underLine2.Name = StringResources.StringTable.GetString(68238)
        Me.ClsLabel_underLine2.Size = New System.Drawing.Size(92, 18)
        Me.ClsLabel_underLine2.TabIndex = 34
        Me.ClsLabel_underLine2.Text = StringResources.StringTable.GetString(68280)
        '
        'ClsLabel_underLine1
        '
        Me.ClsLabel_underLine1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68292), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ClsLabel_underLine1.Location = New System.Drawing.Point(10, 12)
        Me.ClsLabel_underLine1.Name = StringResources.StringTable.GetString(68300)
        Me.ClsLabel_underLine1.Size = New System.Drawing.Size(92, 18)
        Me.ClsLabel_underLine1.TabIndex = 33
        Me.ClsLabel_underLine1.Text = StringResources.StringTable.GetString(68342)
        '
        'strSpecification
        '
        Me.strSpecification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strSpecification.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68354), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strSpecification.Location = New System.Drawing.Point(102, 71)
        Me.strSpecification.MaxLength = 250
        Me.strSpecification.Multiline = True
        Me.strSpecification.Name = StringResources.StringTable.GetString(68362)
        Me.strSpecification.Size = New System.Drawing.Size(256, 23)
        Me.strSpecification.TabIndex = 2
        Me.strSpecification.WordWrap = False
        '
        'strMaterialName
        '
        Me.strMaterialName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strMaterialName.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68398), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strMaterialName.Location = New System.Drawing.Point(102, 39)
        Me.strMaterialName.MaxLength = 250
        Me.strMaterialName.Multiline = True
        Me.strMaterialName.Name = StringResources.StringTable.GetString(68406)
        Me.strMaterialName.Size = New System.Drawing.Size(256, 23)
        Me.strMaterialName.TabIndex = 1
        Me.strMaterialName.WordWrap = False
        '
        'strMaterialID
        '
        Me.strMaterialID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strMaterialID.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68440), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strMaterialID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.strMaterialID.Location = New System.Drawing.Point(102, 7)
        Me.strMaterialID.MaxLength = 20
        Me.strMaterialID.Multiline = True
        Me.strMaterialID.Name = StringResources.StringTable.GetString(68448)
        Me.strMaterialID.Size = New System.Drawing.Size(161, 23)
        Me.strMaterialID.TabIndex = 0
        Me.strMaterialID.WordWrap = False
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68478), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(201, 476)
        Me.labelCancel.Name = StringResources.StringTable.GetString(68486)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 41
        Me.labelCancel.Text = StringResources.StringTable.GetString(68512)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelSave
        '
        Me.labelSave.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68522), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(145, 476)
        Me.labelSave.Name = StringResources.StringTable.GetString(68530)
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 40
        Me.labelSave.Text = StringResources.StringTable.GetString(68552)
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMaterial_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(385, 492)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.ClsLabel_underLine3)
        Me.Controls.Add(Me.ClsLabel_underLine2)
        Me.Controls.Add(Me.ClsLabel_underLine1)
        Me.Controls.Add(Me.strSpecification)
        Me.Controls.Add(Me.strMaterialName)
        Me.Controls.Add(Me.strMaterialID)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.checkAutoID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(68562), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.StringTable.GetString(68570)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.StringTable.GetString(68606)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.pictureMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

End Class
End Namespace
