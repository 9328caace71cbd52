Namespace EasyWareHouseManagement
Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.timerSetRegisterPayStatus = New System.Windows.Forms.Timer(Me._components)
        Me.labelNewUserGuide = New System.Windows.Forms.Label
        Me.labelFAQ = New System.Windows.Forms.Label
        Me.ClsPanel_ex4 = New EasyWareHouseManagement.clsPanel_ex
        Me.Arrow10 = New System.Windows.Forms.PictureBox
        Me.Arrow09 = New System.Windows.Forms.PictureBox
        Me.SecondPicture = New System.Windows.Forms.PictureBox
        Me.labelPayMoney = New System.Windows.Forms.Button
        Me.labelReceiveMoney = New System.Windows.Forms.Button
        Me.pb1 = New System.Windows.Forms.PictureBox
        Me.Button01 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Arrow12 = New System.Windows.Forms.PictureBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.Arrow13 = New System.Windows.Forms.PictureBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Arrow11 = New System.Windows.Forms.PictureBox
        Me.Button34 = New System.Windows.Forms.Button
        Me.Arrow08 = New System.Windows.Forms.PictureBox
        Me.Button02 = New System.Windows.Forms.Button
        Me.Arrow07 = New System.Windows.Forms.PictureBox
        Me.Button31 = New System.Windows.Forms.Button
        Me.Arrow06 = New System.Windows.Forms.PictureBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Arrow05 = New System.Windows.Forms.PictureBox
        Me.Button33 = New System.Windows.Forms.Button
        Me.Arrow04 = New System.Windows.Forms.PictureBox
        Me.Button32 = New System.Windows.Forms.Button
        Me.Arrow03 = New System.Windows.Forms.PictureBox
        Me.Button03 = New System.Windows.Forms.Button
        Me.Arrow02 = New System.Windows.Forms.PictureBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.Arrow01 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ClsPanel_ex2 = New EasyWareHouseManagement.clsPanel_ex
        Me.btnMoney_payableReceivable = New System.Windows.Forms.Button
        Me.btnMoneyInOut_detail = New System.Windows.Forms.Button
        Me.Button89 = New System.Windows.Forms.Button
        Me.Button93 = New System.Windows.Forms.Button
        Me.btnPeriodList = New System.Windows.Forms.Button
        Me.button91 = New System.Windows.Forms.Button
        Me.Button87 = New System.Windows.Forms.Button
        Me.Button82 = New System.Windows.Forms.Button
        Me.Button86 = New System.Windows.Forms.Button
        Me.Button88 = New System.Windows.Forms.Button
        Me.Button83 = New System.Windows.Forms.Button
        Me.Button81 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.ClsPanel_ex1 = New EasyWareHouseManagement.clsPanel_ex
        Me.Button56 = New System.Windows.Forms.Button
        Me.Button00 = New System.Windows.Forms.Button
        Me.Button55 = New System.Windows.Forms.Button
        Me.Button54 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button53 = New System.Windows.Forms.Button
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button42 = New System.Windows.Forms.Button
        Me.button49 = New System.Windows.Forms.Button
        Me.Button48 = New System.Windows.Forms.Button
        Me.Button47 = New System.Windows.Forms.Button
        Me.Button43 = New System.Windows.Forms.Button
        Me.Button51 = New System.Windows.Forms.Button
        Me.Button52 = New System.Windows.Forms.Button
        Me.labelContactUs = New System.Windows.Forms.Label
        Me.ClsPanel_ex4.SuspendLayout()
        CType(Me.Arrow10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Arrow01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClsPanel_ex2.SuspendLayout()
        Me.ClsPanel_ex1.SuspendLayout()
        Me.SuspendLayout()
        '
        'timerSetRegisterPayStatus
        '
        Me.timerSetRegisterPayStatus.Enabled = True
        Me.timerSetRegisterPayStatus.Interval = 500
        '
        'labelNewUserGuide
        '
        Me.labelNewUserGuide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelNewUserGuide.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227156), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNewUserGuide.ForeColor = System.Drawing.Color.DimGray
        Me.labelNewUserGuide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelNewUserGuide.Location = New System.Drawing.Point(7, 482)
        Me.labelNewUserGuide.Name = StringResources.StringTable.GetString(227164)
        Me.labelNewUserGuide.Size = New System.Drawing.Size(71, 16)
        Me.labelNewUserGuide.TabIndex = 33
        Me.labelNewUserGuide.Text = StringResources.StringTable.GetString(227202)
        Me.labelNewUserGuide.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelFAQ
        '
        Me.labelFAQ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelFAQ.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227220), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFAQ.ForeColor = System.Drawing.Color.DimGray
        Me.labelFAQ.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelFAQ.Location = New System.Drawing.Point(118, 482)
        Me.labelFAQ.Name = StringResources.StringTable.GetString(227228)
        Me.labelFAQ.Size = New System.Drawing.Size(71, 16)
        Me.labelFAQ.TabIndex = 34
        Me.labelFAQ.Text = StringResources.StringTable.GetString(227248)
        Me.labelFAQ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClsPanel_ex4
        '
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow10)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow09)
        Me.ClsPanel_ex4.Controls.Add(Me.SecondPicture)
        Me.ClsPanel_ex4.Controls.Add(Me.labelPayMoney)
        Me.ClsPanel_ex4.Controls.Add(Me.labelReceiveMoney)
        Me.ClsPanel_ex4.Controls.Add(Me.pb1)
        Me.ClsPanel_ex4.Controls.Add(Me.Button01)
        Me.ClsPanel_ex4.Controls.Add(Me.Label2)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow12)
        Me.ClsPanel_ex4.Controls.Add(Me.Button11)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow13)
        Me.ClsPanel_ex4.Controls.Add(Me.Button13)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow11)
        Me.ClsPanel_ex4.Controls.Add(Me.Button34)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow08)
        Me.ClsPanel_ex4.Controls.Add(Me.Button02)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow07)
        Me.ClsPanel_ex4.Controls.Add(Me.Button31)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow06)
        Me.ClsPanel_ex4.Controls.Add(Me.Button12)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow05)
        Me.ClsPanel_ex4.Controls.Add(Me.Button33)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow04)
        Me.ClsPanel_ex4.Controls.Add(Me.Button32)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow03)
        Me.ClsPanel_ex4.Controls.Add(Me.Button03)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow02)
        Me.ClsPanel_ex4.Controls.Add(Me.Button14)
        Me.ClsPanel_ex4.Controls.Add(Me.Arrow01)
        Me.ClsPanel_ex4.Controls.Add(Me.Label1)
        Me.ClsPanel_ex4.Location = New System.Drawing.Point(5, 6)
        Me.ClsPanel_ex4.Name = StringResources.StringTable.GetString(227266)
        Me.ClsPanel_ex4.Size = New System.Drawing.Size(577, 304)
        Me.ClsPanel_ex4.TabIndex = 0
        '
        'Arrow10
        '
        Me.Arrow10.Location = New System.Drawing.Point(425, 262)
        Me.Arrow10.Name = StringResources.StringTable.GetString(227294)
        Me.Arrow10.Size = New System.Drawing.Size(42, 20)
        Me.Arrow10.TabIndex = 36
        Me.Arrow10.TabStop = False
        '
        'Arrow09
        '
        Me.Arrow09.Location = New System.Drawing.Point(111, 262)
        Me.Arrow09.Name = StringResources.StringTable.GetString(227312)
        Me.Arrow09.Size = New System.Drawing.Size(42, 20)
        Me.Arrow09.TabIndex = 35
        Me.Arrow09.TabStop = False
        '
        'SecondPicture
        '
        Me.SecondPicture.BackColor = System.Drawing.Color.White
        Me.SecondPicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SecondPicture.Location = New System.Drawing.Point(258, 241)
        Me.SecondPicture.Name = StringResources.StringTable.GetString(227330)
        Me.SecondPicture.Size = New System.Drawing.Size(63, 51)
        Me.SecondPicture.TabIndex = 34
        Me.SecondPicture.TabStop = False
        '
        'labelPayMoney
        '
        Me.labelPayMoney.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelPayMoney.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.labelPayMoney.FlatAppearance.BorderSize = 0
        Me.labelPayMoney.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.labelPayMoney.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelPayMoney.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227340), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPayMoney.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelPayMoney.Location = New System.Drawing.Point(469, 258)
        Me.labelPayMoney.Margin = New System.Windows.Forms.Padding(0)
        Me.labelPayMoney.Name = StringResources.StringTable.GetString(227348)
        Me.labelPayMoney.Size = New System.Drawing.Size(86, 28)
        Me.labelPayMoney.TabIndex = 33
        Me.labelPayMoney.Text = StringResources.StringTable.GetString(227378)
        Me.labelPayMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.labelPayMoney.UseVisualStyleBackColor = True
        '
        'labelReceiveMoney
        '
        Me.labelReceiveMoney.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelReceiveMoney.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.labelReceiveMoney.FlatAppearance.BorderSize = 0
        Me.labelReceiveMoney.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.labelReceiveMoney.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelReceiveMoney.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227388), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReceiveMoney.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labelReceiveMoney.Location = New System.Drawing.Point(20, 258)
        Me.labelReceiveMoney.Margin = New System.Windows.Forms.Padding(0)
        Me.labelReceiveMoney.Name = StringResources.StringTable.GetString(227396)
        Me.labelReceiveMoney.Size = New System.Drawing.Size(85, 28)
        Me.labelReceiveMoney.TabIndex = 32
        Me.labelReceiveMoney.Text = StringResources.StringTable.GetString(227434)
        Me.labelReceiveMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.labelReceiveMoney.UseVisualStyleBackColor = True
        '
        'pb1
        '
        Me.pb1.BackColor = System.Drawing.Color.White
        Me.pb1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pb1.Location = New System.Drawing.Point(220, 93)
        Me.pb1.Name = StringResources.StringTable.GetString(227444)
        Me.pb1.Size = New System.Drawing.Size(163, 128)
        Me.pb1.TabIndex = 31
        Me.pb1.TabStop = False
        '
        'Button01
        '
        Me.Button01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button01.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button01.FlatAppearance.BorderSize = 0
        Me.Button01.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button01.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227454), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button01.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button01.Location = New System.Drawing.Point(150, 5)
        Me.Button01.Margin = New System.Windows.Forms.Padding(0)
        Me.Button01.Name = StringResources.StringTable.GetString(227462)
        Me.Button01.Size = New System.Drawing.Size(86, 27)
        Me.Button01.TabIndex = 0
        Me.Button01.Text = StringResources.StringTable.GetString(227482)
        Me.Button01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button01.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(162, 91)
        Me.Label2.Name = StringResources.StringTable.GetString(227496)
        Me.Label2.Size = New System.Drawing.Size(250, 202)
        Me.Label2.TabIndex = 1
        '
        'Arrow12
        '
        Me.Arrow12.Location = New System.Drawing.Point(271, 53)
        Me.Arrow12.Name = StringResources.StringTable.GetString(227512)
        Me.Arrow12.Size = New System.Drawing.Size(20, 32)
        Me.Arrow12.TabIndex = 30
        Me.Arrow12.TabStop = False
        '
        'Button11
        '
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button11.FlatAppearance.BorderSize = 0
        Me.Button11.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227530), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(20, 90)
        Me.Button11.Margin = New System.Windows.Forms.Padding(0)
        Me.Button11.Name = StringResources.StringTable.GetString(227538)
        Me.Button11.Size = New System.Drawing.Size(85, 28)
        Me.Button11.TabIndex = 3
        Me.Button11.Text = StringResources.StringTable.GetString(227558)
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Arrow13
        '
        Me.Arrow13.Location = New System.Drawing.Point(364, 53)
        Me.Arrow13.Name = StringResources.StringTable.GetString(227572)
        Me.Arrow13.Size = New System.Drawing.Size(20, 32)
        Me.Arrow13.TabIndex = 29
        Me.Arrow13.TabStop = False
        '
        'Button13
        '
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button13.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button13.FlatAppearance.BorderSize = 0
        Me.Button13.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227590), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(20, 164)
        Me.Button13.Margin = New System.Windows.Forms.Padding(0)
        Me.Button13.Name = StringResources.StringTable.GetString(227598)
        Me.Button13.Size = New System.Drawing.Size(85, 28)
        Me.Button13.TabIndex = 7
        Me.Button13.Text = StringResources.StringTable.GetString(227618)
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Arrow11
        '
        Me.Arrow11.Location = New System.Drawing.Point(181, 33)
        Me.Arrow11.Name = StringResources.StringTable.GetString(227632)
        Me.Arrow11.Size = New System.Drawing.Size(20, 52)
        Me.Arrow11.TabIndex = 28
        Me.Arrow11.TabStop = False
        '
        'Button34
        '
        Me.Button34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button34.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button34.FlatAppearance.BorderSize = 0
        Me.Button34.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button34.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227650), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button34.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button34.Location = New System.Drawing.Point(469, 201)
        Me.Button34.Margin = New System.Windows.Forms.Padding(0)
        Me.Button34.Name = StringResources.StringTable.GetString(227658)
        Me.Button34.Size = New System.Drawing.Size(86, 28)
        Me.Button34.TabIndex = 10
        Me.Button34.Text = StringResources.StringTable.GetString(227678)
        Me.Button34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button34.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Arrow08
        '
        Me.Arrow08.Location = New System.Drawing.Point(425, 205)
        Me.Arrow08.Name = StringResources.StringTable.GetString(227692)
        Me.Arrow08.Size = New System.Drawing.Size(42, 20)
        Me.Arrow08.TabIndex = 27
        Me.Arrow08.TabStop = False
        '
        'Button02
        '
        Me.Button02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button02.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button02.FlatAppearance.BorderSize = 0
        Me.Button02.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button02.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227710), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button02.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button02.Location = New System.Drawing.Point(236, 25)
        Me.Button02.Margin = New System.Windows.Forms.Padding(0)
        Me.Button02.Name = StringResources.StringTable.GetString(227718)
        Me.Button02.Size = New System.Drawing.Size(86, 27)
        Me.Button02.TabIndex = 1
        Me.Button02.Text = StringResources.StringTable.GetString(227738)
        Me.Button02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button02.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button02.UseVisualStyleBackColor = True
        '
        'Arrow07
        '
        Me.Arrow07.Location = New System.Drawing.Point(425, 168)
        Me.Arrow07.Name = StringResources.StringTable.GetString(227752)
        Me.Arrow07.Size = New System.Drawing.Size(42, 20)
        Me.Arrow07.TabIndex = 26
        Me.Arrow07.TabStop = False
        '
        'Button31
        '
        Me.Button31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button31.FlatAppearance.BorderSize = 0
        Me.Button31.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button31.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227770), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button31.Location = New System.Drawing.Point(469, 90)
        Me.Button31.Margin = New System.Windows.Forms.Padding(0)
        Me.Button31.Name = StringResources.StringTable.GetString(227778)
        Me.Button31.Size = New System.Drawing.Size(86, 28)
        Me.Button31.TabIndex = 4
        Me.Button31.Text = StringResources.StringTable.GetString(227798)
        Me.Button31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Arrow06
        '
        Me.Arrow06.Location = New System.Drawing.Point(425, 131)
        Me.Arrow06.Name = StringResources.StringTable.GetString(227812)
        Me.Arrow06.Size = New System.Drawing.Size(42, 20)
        Me.Arrow06.TabIndex = 25
        Me.Arrow06.TabStop = False
        '
        'Button12
        '
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button12.FlatAppearance.BorderSize = 0
        Me.Button12.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227830), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.Location = New System.Drawing.Point(20, 127)
        Me.Button12.Margin = New System.Windows.Forms.Padding(0)
        Me.Button12.Name = StringResources.StringTable.GetString(227838)
        Me.Button12.Size = New System.Drawing.Size(85, 28)
        Me.Button12.TabIndex = 5
        Me.Button12.Text = StringResources.StringTable.GetString(227858)
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Arrow05
        '
        Me.Arrow05.Location = New System.Drawing.Point(425, 94)
        Me.Arrow05.Name = StringResources.StringTable.GetString(227872)
        Me.Arrow05.Size = New System.Drawing.Size(42, 20)
        Me.Arrow05.TabIndex = 24
        Me.Arrow05.TabStop = False
        '
        'Button33
        '
        Me.Button33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button33.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button33.FlatAppearance.BorderSize = 0
        Me.Button33.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button33.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227890), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button33.Location = New System.Drawing.Point(469, 164)
        Me.Button33.Margin = New System.Windows.Forms.Padding(0)
        Me.Button33.Name = StringResources.StringTable.GetString(227898)
        Me.Button33.Size = New System.Drawing.Size(86, 28)
        Me.Button33.TabIndex = 8
        Me.Button33.Text = StringResources.StringTable.GetString(227918)
        Me.Button33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Arrow04
        '
        Me.Arrow04.Location = New System.Drawing.Point(111, 205)
        Me.Arrow04.Name = StringResources.StringTable.GetString(227932)
        Me.Arrow04.Size = New System.Drawing.Size(42, 20)
        Me.Arrow04.TabIndex = 23
        Me.Arrow04.TabStop = False
        '
        'Button32
        '
        Me.Button32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button32.FlatAppearance.BorderSize = 0
        Me.Button32.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button32.Font = New System.Drawing.Font(StringResources.StringTable.GetString(227950), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button32.Location = New System.Drawing.Point(469, 127)
        Me.Button32.Margin = New System.Windows.Forms.Padding(0)
        Me.Button32.Name = StringResources.StringTable.GetString(227958)
        Me.Button32.Size = New System.Drawing.Size(86, 28)
        Me.Button32.TabIndex = 6
        Me.Button32.Text = StringResources.StringTable.GetString(227978)
        Me.Button32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Arrow03
        '
        Me.Arrow03.Location = New System.Drawing.Point(111, 168)
        Me.Arrow03.Name = StringResources.StringTable.GetString(227992)
        Me.Arrow03.Size = New System.Drawing.Size(42, 20)
        Me.Arrow03.TabIndex = 22
        Me.Arrow03.TabStop = False
        '
        'Button03
        '
        Me.Button03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button03.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button03.FlatAppearance.BorderSize = 0
        Me.Button03.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button03.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228010), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button03.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button03.Location = New System.Drawing.Point(336, 25)
        Me.Button03.Margin = New System.Windows.Forms.Padding(0)
        Me.Button03.Name = StringResources.StringTable.GetString(228018)
        Me.Button03.Size = New System.Drawing.Size(86, 27)
        Me.Button03.TabIndex = 2
        Me.Button03.Text = StringResources.StringTable.GetString(228038)
        Me.Button03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button03.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button03.UseVisualStyleBackColor = True
        '
        'Arrow02
        '
        Me.Arrow02.Location = New System.Drawing.Point(111, 131)
        Me.Arrow02.Name = StringResources.StringTable.GetString(228052)
        Me.Arrow02.Size = New System.Drawing.Size(42, 20)
        Me.Arrow02.TabIndex = 21
        Me.Arrow02.TabStop = False
        '
        'Button14
        '
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button14.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button14.FlatAppearance.BorderSize = 0
        Me.Button14.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228070), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button14.Location = New System.Drawing.Point(20, 201)
        Me.Button14.Margin = New System.Windows.Forms.Padding(0)
        Me.Button14.Name = StringResources.StringTable.GetString(228078)
        Me.Button14.Size = New System.Drawing.Size(85, 28)
        Me.Button14.TabIndex = 9
        Me.Button14.Text = StringResources.StringTable.GetString(228098)
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Arrow01
        '
        Me.Arrow01.Location = New System.Drawing.Point(111, 94)
        Me.Arrow01.Name = StringResources.StringTable.GetString(228112)
        Me.Arrow01.Size = New System.Drawing.Size(42, 20)
        Me.Arrow01.TabIndex = 20
        Me.Arrow01.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DarkCyan
        Me.Label1.Location = New System.Drawing.Point(159, 88)
        Me.Label1.Name = StringResources.StringTable.GetString(228130)
        Me.Label1.Size = New System.Drawing.Size(256, 208)
        Me.Label1.TabIndex = 0
        '
        'ClsPanel_ex2
        '
        Me.ClsPanel_ex2.BackColor = System.Drawing.Color.Ivory
        Me.ClsPanel_ex2.Controls.Add(Me.btnMoney_payableReceivable)
        Me.ClsPanel_ex2.Controls.Add(Me.btnMoneyInOut_detail)
        Me.ClsPanel_ex2.Controls.Add(Me.Button89)
        Me.ClsPanel_ex2.Controls.Add(Me.Button93)
        Me.ClsPanel_ex2.Controls.Add(Me.btnPeriodList)
        Me.ClsPanel_ex2.Controls.Add(Me.button91)
        Me.ClsPanel_ex2.Controls.Add(Me.Button87)
        Me.ClsPanel_ex2.Controls.Add(Me.Button82)
        Me.ClsPanel_ex2.Controls.Add(Me.Button86)
        Me.ClsPanel_ex2.Controls.Add(Me.Button88)
        Me.ClsPanel_ex2.Controls.Add(Me.Button83)
        Me.ClsPanel_ex2.Controls.Add(Me.Button81)
        Me.ClsPanel_ex2.Controls.Add(Me.Label4)
        Me.ClsPanel_ex2.Location = New System.Drawing.Point(5, 316)
        Me.ClsPanel_ex2.Name = StringResources.StringTable.GetString(228146)
        Me.ClsPanel_ex2.Size = New System.Drawing.Size(577, 162)
        Me.ClsPanel_ex2.TabIndex = 32
        '
        'btnMoney_payableReceivable
        '
        Me.btnMoney_payableReceivable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoney_payableReceivable.FlatAppearance.BorderSize = 0
        Me.btnMoney_payableReceivable.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.btnMoney_payableReceivable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoney_payableReceivable.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228174), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoney_payableReceivable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoney_payableReceivable.Location = New System.Drawing.Point(438, 33)
        Me.btnMoney_payableReceivable.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMoney_payableReceivable.Name = StringResources.StringTable.GetString(228182)
        Me.btnMoney_payableReceivable.Size = New System.Drawing.Size(111, 25)
        Me.btnMoney_payableReceivable.TabIndex = 11
        Me.btnMoney_payableReceivable.Text = StringResources.StringTable.GetString(228238)
        Me.btnMoney_payableReceivable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoney_payableReceivable.UseVisualStyleBackColor = True
        '
        'btnMoneyInOut_detail
        '
        Me.btnMoneyInOut_detail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMoneyInOut_detail.FlatAppearance.BorderSize = 0
        Me.btnMoneyInOut_detail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.btnMoneyInOut_detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoneyInOut_detail.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228252), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMoneyInOut_detail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoneyInOut_detail.Location = New System.Drawing.Point(438, 58)
        Me.btnMoneyInOut_detail.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMoneyInOut_detail.Name = StringResources.StringTable.GetString(228260)
        Me.btnMoneyInOut_detail.Size = New System.Drawing.Size(111, 25)
        Me.btnMoneyInOut_detail.TabIndex = 10
        Me.btnMoneyInOut_detail.Text = StringResources.StringTable.GetString(228304)
        Me.btnMoneyInOut_detail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoneyInOut_detail.UseVisualStyleBackColor = True
        '
        'Button89
        '
        Me.Button89.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button89.FlatAppearance.BorderSize = 0
        Me.Button89.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button89.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button89.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228318), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button89.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button89.Location = New System.Drawing.Point(5, 58)
        Me.Button89.Margin = New System.Windows.Forms.Padding(0)
        Me.Button89.Name = StringResources.StringTable.GetString(228326)
        Me.Button89.Size = New System.Drawing.Size(136, 25)
        Me.Button89.TabIndex = 1
        Me.Button89.Text = StringResources.StringTable.GetString(228346)
        Me.Button89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button89.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button89.UseVisualStyleBackColor = True
        '
        'Button93
        '
        Me.Button93.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button93.FlatAppearance.BorderSize = 0
        Me.Button93.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button93.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button93.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228360), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button93.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button93.Location = New System.Drawing.Point(191, 133)
        Me.Button93.Margin = New System.Windows.Forms.Padding(0)
        Me.Button93.Name = StringResources.StringTable.GetString(228368)
        Me.Button93.Size = New System.Drawing.Size(141, 25)
        Me.Button93.TabIndex = 9
        Me.Button93.Text = StringResources.StringTable.GetString(228388)
        Me.Button93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button93.UseVisualStyleBackColor = True
        '
        'btnPeriodList
        '
        Me.btnPeriodList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPeriodList.FlatAppearance.BorderSize = 0
        Me.btnPeriodList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.btnPeriodList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPeriodList.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228404), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPeriodList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPeriodList.Location = New System.Drawing.Point(5, 33)
        Me.btnPeriodList.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPeriodList.Name = StringResources.StringTable.GetString(228412)
        Me.btnPeriodList.Size = New System.Drawing.Size(136, 25)
        Me.btnPeriodList.TabIndex = 0
        Me.btnPeriodList.Text = StringResources.StringTable.GetString(228442)
        Me.btnPeriodList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPeriodList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPeriodList.UseVisualStyleBackColor = True
        '
        'button91
        '
        Me.button91.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button91.FlatAppearance.BorderSize = 0
        Me.button91.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.button91.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button91.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228454), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.button91.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.button91.Location = New System.Drawing.Point(191, 108)
        Me.button91.Margin = New System.Windows.Forms.Padding(0)
        Me.button91.Name = StringResources.StringTable.GetString(228462)
        Me.button91.Size = New System.Drawing.Size(141, 25)
        Me.button91.TabIndex = 8
        Me.button91.Text = StringResources.StringTable.GetString(228482)
        Me.button91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.button91.UseVisualStyleBackColor = True
        '
        'Button87
        '
        Me.Button87.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button87.FlatAppearance.BorderSize = 0
        Me.Button87.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button87.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button87.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228498), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button87.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button87.Location = New System.Drawing.Point(191, 58)
        Me.Button87.Margin = New System.Windows.Forms.Padding(0)
        Me.Button87.Name = StringResources.StringTable.GetString(228506)
        Me.Button87.Size = New System.Drawing.Size(157, 25)
        Me.Button87.TabIndex = 6
        Me.Button87.Text = StringResources.StringTable.GetString(228526)
        Me.Button87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button87.UseVisualStyleBackColor = True
        '
        'Button82
        '
        Me.Button82.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button82.FlatAppearance.BorderSize = 0
        Me.Button82.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button82.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button82.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228548), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button82.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button82.Location = New System.Drawing.Point(5, 108)
        Me.Button82.Margin = New System.Windows.Forms.Padding(0)
        Me.Button82.Name = StringResources.StringTable.GetString(228556)
        Me.Button82.Size = New System.Drawing.Size(136, 25)
        Me.Button82.TabIndex = 3
        Me.Button82.Text = StringResources.StringTable.GetString(228576)
        Me.Button82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button82.UseVisualStyleBackColor = True
        '
        'Button86
        '
        Me.Button86.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button86.FlatAppearance.BorderSize = 0
        Me.Button86.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button86.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button86.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228590), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button86.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button86.Location = New System.Drawing.Point(191, 33)
        Me.Button86.Margin = New System.Windows.Forms.Padding(0)
        Me.Button86.Name = StringResources.StringTable.GetString(228598)
        Me.Button86.Size = New System.Drawing.Size(157, 25)
        Me.Button86.TabIndex = 5
        Me.Button86.Text = StringResources.StringTable.GetString(228618)
        Me.Button86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button86.UseVisualStyleBackColor = True
        '
        'Button88
        '
        Me.Button88.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button88.FlatAppearance.BorderSize = 0
        Me.Button88.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button88.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button88.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228640), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button88.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button88.Location = New System.Drawing.Point(191, 83)
        Me.Button88.Margin = New System.Windows.Forms.Padding(0)
        Me.Button88.Name = StringResources.StringTable.GetString(228648)
        Me.Button88.Size = New System.Drawing.Size(141, 25)
        Me.Button88.TabIndex = 7
        Me.Button88.Text = StringResources.StringTable.GetString(228668)
        Me.Button88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button88.UseVisualStyleBackColor = True
        '
        'Button83
        '
        Me.Button83.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button83.FlatAppearance.BorderSize = 0
        Me.Button83.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button83.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button83.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228686), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button83.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button83.Location = New System.Drawing.Point(5, 133)
        Me.Button83.Margin = New System.Windows.Forms.Padding(0)
        Me.Button83.Name = StringResources.StringTable.GetString(228694)
        Me.Button83.Size = New System.Drawing.Size(137, 25)
        Me.Button83.TabIndex = 4
        Me.Button83.Text = StringResources.StringTable.GetString(228714)
        Me.Button83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button83.UseVisualStyleBackColor = True
        '
        'Button81
        '
        Me.Button81.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button81.FlatAppearance.BorderSize = 0
        Me.Button81.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button81.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button81.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228728), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button81.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button81.Location = New System.Drawing.Point(5, 83)
        Me.Button81.Margin = New System.Windows.Forms.Padding(0)
        Me.Button81.Name = StringResources.StringTable.GetString(228736)
        Me.Button81.Size = New System.Drawing.Size(136, 25)
        Me.Button81.TabIndex = 2
        Me.Button81.Text = StringResources.StringTable.GetString(228756)
        Me.Button81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button81.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button81.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228768), 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(2, 2)
        Me.Label4.Name = StringResources.StringTable.GetString(228776)
        Me.Label4.Size = New System.Drawing.Size(573, 28)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = StringResources.StringTable.GetString(228792)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanel_ex1
        '
        Me.ClsPanel_ex1.BackColor = System.Drawing.Color.AliceBlue
        Me.ClsPanel_ex1.Controls.Add(Me.Button56)
        Me.ClsPanel_ex1.Controls.Add(Me.Button00)
        Me.ClsPanel_ex1.Controls.Add(Me.Button55)
        Me.ClsPanel_ex1.Controls.Add(Me.Button54)
        Me.ClsPanel_ex1.Controls.Add(Me.Label5)
        Me.ClsPanel_ex1.Controls.Add(Me.Label3)
        Me.ClsPanel_ex1.Controls.Add(Me.Button53)
        Me.ClsPanel_ex1.Controls.Add(Me.Button41)
        Me.ClsPanel_ex1.Controls.Add(Me.Button42)
        Me.ClsPanel_ex1.Controls.Add(Me.button49)
        Me.ClsPanel_ex1.Controls.Add(Me.Button48)
        Me.ClsPanel_ex1.Controls.Add(Me.Button47)
        Me.ClsPanel_ex1.Controls.Add(Me.Button43)
        Me.ClsPanel_ex1.Controls.Add(Me.Button51)
        Me.ClsPanel_ex1.Controls.Add(Me.Button52)
        Me.ClsPanel_ex1.Location = New System.Drawing.Point(589, 6)
        Me.ClsPanel_ex1.Name = StringResources.StringTable.GetString(228802)
        Me.ClsPanel_ex1.Size = New System.Drawing.Size(90, 472)
        Me.ClsPanel_ex1.TabIndex = 31
        '
        'Button56
        '
        Me.Button56.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button56.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button56.FlatAppearance.BorderSize = 0
        Me.Button56.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button56.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228830), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button56.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button56.Location = New System.Drawing.Point(2, 353)
        Me.Button56.Margin = New System.Windows.Forms.Padding(0)
        Me.Button56.Name = StringResources.StringTable.GetString(228838)
        Me.Button56.Size = New System.Drawing.Size(86, 26)
        Me.Button56.TabIndex = 9
        Me.Button56.Text = StringResources.StringTable.GetString(228858)
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button00
        '
        Me.Button00.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button00.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button00.FlatAppearance.BorderSize = 0
        Me.Button00.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button00.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228870), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button00.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button00.Location = New System.Drawing.Point(2, 264)
        Me.Button00.Margin = New System.Windows.Forms.Padding(0)
        Me.Button00.Name = StringResources.StringTable.GetString(228878)
        Me.Button00.Size = New System.Drawing.Size(86, 26)
        Me.Button00.TabIndex = 7
        Me.Button00.Text = StringResources.StringTable.GetString(228898)
        Me.Button00.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button55.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button55.FlatAppearance.BorderSize = 0
        Me.Button55.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button55.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228910), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button55.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button55.Location = New System.Drawing.Point(2, 383)
        Me.Button55.Margin = New System.Windows.Forms.Padding(0)
        Me.Button55.Name = StringResources.StringTable.GetString(228918)
        Me.Button55.Size = New System.Drawing.Size(86, 26)
        Me.Button55.TabIndex = 10
        Me.Button55.Text = StringResources.StringTable.GetString(228938)
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button54.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button54.FlatAppearance.BorderSize = 0
        Me.Button54.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button54.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228950), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button54.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button54.Location = New System.Drawing.Point(2, 324)
        Me.Button54.Margin = New System.Windows.Forms.Padding(0)
        Me.Button54.Name = StringResources.StringTable.GetString(228958)
        Me.Button54.Size = New System.Drawing.Size(86, 26)
        Me.Button54.TabIndex = 8
        Me.Button54.Text = StringResources.StringTable.GetString(228978)
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Font = New System.Drawing.Font(StringResources.StringTable.GetString(228990), 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(2, 293)
        Me.Label5.Name = StringResources.StringTable.GetString(228998)
        Me.Label5.Size = New System.Drawing.Size(86, 28)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = StringResources.StringTable.GetString(229014)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229026), 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(2, 2)
        Me.Label3.Name = StringResources.StringTable.GetString(229034)
        Me.Label3.Size = New System.Drawing.Size(86, 28)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = StringResources.StringTable.GetString(229050)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button53
        '
        Me.Button53.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button53.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button53.FlatAppearance.BorderSize = 0
        Me.Button53.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button53.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229062), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button53.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button53.Location = New System.Drawing.Point(2, 34)
        Me.Button53.Margin = New System.Windows.Forms.Padding(0)
        Me.Button53.Name = StringResources.StringTable.GetString(229070)
        Me.Button53.Size = New System.Drawing.Size(86, 26)
        Me.Button53.TabIndex = 0
        Me.Button53.Text = StringResources.StringTable.GetString(229090)
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button41.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button41.FlatAppearance.BorderSize = 0
        Me.Button41.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button41.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229102), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button41.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button41.Location = New System.Drawing.Point(2, 100)
        Me.Button41.Margin = New System.Windows.Forms.Padding(0)
        Me.Button41.Name = StringResources.StringTable.GetString(229110)
        Me.Button41.Size = New System.Drawing.Size(86, 26)
        Me.Button41.TabIndex = 2
        Me.Button41.Text = StringResources.StringTable.GetString(229130)
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button42.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button42.FlatAppearance.BorderSize = 0
        Me.Button42.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button42.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229142), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button42.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button42.Location = New System.Drawing.Point(2, 67)
        Me.Button42.Margin = New System.Windows.Forms.Padding(0)
        Me.Button42.Name = StringResources.StringTable.GetString(229150)
        Me.Button42.Size = New System.Drawing.Size(86, 26)
        Me.Button42.TabIndex = 1
        Me.Button42.Text = StringResources.StringTable.GetString(229170)
        Me.Button42.UseVisualStyleBackColor = True
        '
        'button49
        '
        Me.button49.Cursor = System.Windows.Forms.Cursors.Hand
        Me.button49.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.button49.FlatAppearance.BorderSize = 0
        Me.button49.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.button49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button49.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229182), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.button49.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.button49.Location = New System.Drawing.Point(2, 232)
        Me.button49.Margin = New System.Windows.Forms.Padding(0)
        Me.button49.Name = StringResources.StringTable.GetString(229190)
        Me.button49.Size = New System.Drawing.Size(86, 26)
        Me.button49.TabIndex = 6
        Me.button49.Text = StringResources.StringTable.GetString(229210)
        Me.button49.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button48.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button48.FlatAppearance.BorderSize = 0
        Me.Button48.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button48.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229222), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button48.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button48.Location = New System.Drawing.Point(2, 166)
        Me.Button48.Margin = New System.Windows.Forms.Padding(0)
        Me.Button48.Name = StringResources.StringTable.GetString(229230)
        Me.Button48.Size = New System.Drawing.Size(86, 26)
        Me.Button48.TabIndex = 4
        Me.Button48.Text = StringResources.StringTable.GetString(229250)
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button47.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button47.FlatAppearance.BorderSize = 0
        Me.Button47.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button47.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229262), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button47.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button47.Location = New System.Drawing.Point(2, 199)
        Me.Button47.Margin = New System.Windows.Forms.Padding(0)
        Me.Button47.Name = StringResources.StringTable.GetString(229270)
        Me.Button47.Size = New System.Drawing.Size(86, 26)
        Me.Button47.TabIndex = 5
        Me.Button47.Text = StringResources.StringTable.GetString(229290)
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button43.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button43.FlatAppearance.BorderSize = 0
        Me.Button43.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229302), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button43.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button43.Location = New System.Drawing.Point(2, 133)
        Me.Button43.Margin = New System.Windows.Forms.Padding(0)
        Me.Button43.Name = StringResources.StringTable.GetString(229310)
        Me.Button43.Size = New System.Drawing.Size(86, 26)
        Me.Button43.TabIndex = 3
        Me.Button43.Text = StringResources.StringTable.GetString(229330)
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button51.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button51.FlatAppearance.BorderSize = 0
        Me.Button51.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button51.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229342), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button51.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button51.Location = New System.Drawing.Point(2, 413)
        Me.Button51.Margin = New System.Windows.Forms.Padding(0)
        Me.Button51.Name = StringResources.StringTable.GetString(229350)
        Me.Button51.Size = New System.Drawing.Size(86, 26)
        Me.Button51.TabIndex = 11
        Me.Button51.Text = StringResources.StringTable.GetString(229370)
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button52.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button52.FlatAppearance.BorderSize = 0
        Me.Button52.FlatAppearance.MouseOverBackColor = System.Drawing.Color.MistyRose
        Me.Button52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button52.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229382), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button52.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button52.Location = New System.Drawing.Point(2, 443)
        Me.Button52.Margin = New System.Windows.Forms.Padding(0)
        Me.Button52.Name = StringResources.StringTable.GetString(229390)
        Me.Button52.Size = New System.Drawing.Size(86, 26)
        Me.Button52.TabIndex = 12
        Me.Button52.Text = StringResources.StringTable.GetString(229410)
        Me.Button52.UseVisualStyleBackColor = True
        '
        'labelContactUs
        '
        Me.labelContactUs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelContactUs.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229422), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelContactUs.ForeColor = System.Drawing.Color.DimGray
        Me.labelContactUs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelContactUs.Location = New System.Drawing.Point(234, 482)
        Me.labelContactUs.Name = StringResources.StringTable.GetString(229430)
        Me.labelContactUs.Size = New System.Drawing.Size(71, 16)
        Me.labelContactUs.TabIndex = 35
        Me.labelContactUs.Text = StringResources.StringTable.GetString(229462)
        Me.labelContactUs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSMNavigation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(684, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.labelContactUs)
        Me.Controls.Add(Me.labelFAQ)
        Me.Controls.Add(Me.labelNewUserGuide)
        Me.Controls.Add(Me.ClsPanel_ex4)
        Me.Controls.Add(Me.ClsPanel_ex2)
        Me.Controls.Add(Me.ClsPanel_ex1)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(229480), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringResources.StringTable.GetString(229488)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = StringResources.StringTable.GetString(229522)
        Me.ClsPanel_ex4.ResumeLayout(False)
        CType(Me.Arrow10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Arrow01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClsPanel_ex2.ResumeLayout(False)
        Me.ClsPanel_ex1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
