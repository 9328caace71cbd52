Namespace EasyWareHouseManagement
    Partial Class frmSMInputDate
        Inherits System.Windows.Forms.Form

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container
            Me.btnSave = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.labelSave = New System.Windows.Forms.Label
            Me.labelCancel = New System.Windows.Forms.Label
            Me.DateLabel01 = New System.Windows.Forms.Label
            Me.DateLabel02 = New System.Windows.Forms.Label
            Me.DateLabel03 = New System.Windows.Forms.Label
            Me.DateLabel04 = New System.Windows.Forms.Label
            Me.DateLabel05 = New System.Windows.Forms.Label
            Me.DateLabel06 = New System.Windows.Forms.Label
            Me.DateLabel07 = New System.Windows.Forms.Label
            Me.DateLabel14 = New System.Windows.Forms.Label
            Me.DateLabel13 = New System.Windows.Forms.Label
            Me.DateLabel12 = New System.Windows.Forms.Label
            Me.DateLabel11 = New System.Windows.Forms.Label
            Me.DateLabel10 = New System.Windows.Forms.Label
            Me.DateLabel09 = New System.Windows.Forms.Label
            Me.DateLabel08 = New System.Windows.Forms.Label
            Me.DateLabel21 = New System.Windows.Forms.Label
            Me.DateLabel20 = New System.Windows.Forms.Label
            Me.DateLabel19 = New System.Windows.Forms.Label
            Me.DateLabel18 = New System.Windows.Forms.Label
            Me.DateLabel17 = New System.Windows.Forms.Label
            Me.DateLabel16 = New System.Windows.Forms.Label
            Me.DateLabel15 = New System.Windows.Forms.Label
            Me.DateLabel42 = New System.Windows.Forms.Label
            Me.DateLabel41 = New System.Windows.Forms.Label
            Me.DateLabel40 = New System.Windows.Forms.Label
            Me.DateLabel39 = New System.Windows.Forms.Label
            Me.DateLabel38 = New System.Windows.Forms.Label
            Me.DateLabel37 = New System.Windows.Forms.Label
            Me.DateLabel36 = New System.Windows.Forms.Label
            Me.DateLabel35 = New System.Windows.Forms.Label
            Me.DateLabel34 = New System.Windows.Forms.Label
            Me.DateLabel33 = New System.Windows.Forms.Label
            Me.DateLabel32 = New System.Windows.Forms.Label
            Me.DateLabel31 = New System.Windows.Forms.Label
            Me.DateLabel30 = New System.Windows.Forms.Label
            Me.DateLabel29 = New System.Windows.Forms.Label
            Me.DateLabel28 = New System.Windows.Forms.Label
            Me.DateLabel27 = New System.Windows.Forms.Label
            Me.DateLabel26 = New System.Windows.Forms.Label
            Me.DateLabel25 = New System.Windows.Forms.Label
            Me.DateLabel24 = New System.Windows.Forms.Label
            Me.DateLabel23 = New System.Windows.Forms.Label
            Me.DateLabel22 = New System.Windows.Forms.Label
            Me.RowLabel6 = New System.Windows.Forms.Label
            Me.RowLabel5 = New System.Windows.Forms.Label
            Me.RowLabel4 = New System.Windows.Forms.Label
            Me.RowLabel3 = New System.Windows.Forms.Label
            Me.RowLabel2 = New System.Windows.Forms.Label
            Me.ArrowColorLabel = New System.Windows.Forms.Label
            Me.WeekLabel0 = New System.Windows.Forms.Label
            Me.WeekLabel6 = New System.Windows.Forms.Label
            Me.WeekdayLabel5 = New System.Windows.Forms.Label
            Me.WeekdayLabel4 = New System.Windows.Forms.Label
            Me.WeekdayLabel3 = New System.Windows.Forms.Label
            Me.WeekdayLabel2 = New System.Windows.Forms.Label
            Me.WeekdayLabel1 = New System.Windows.Forms.Label
            Me.DownArrowLabel = New System.Windows.Forms.Label
            Me.MonthLabel2 = New System.Windows.Forms.Label
            Me.FirstMonthBar = New System.Windows.Forms.Label
            Me.nudYear = New System.Windows.Forms.NumericUpDown
            Me.nudMonth = New System.Windows.Forms.NumericUpDown
            Me.nudDay = New System.Windows.Forms.NumericUpDown
            Me.BottomArrowLabel = New System.Windows.Forms.Label
            Me.DayCellLabel49 = New System.Windows.Forms.Label
            Me.DayCellLabel48 = New System.Windows.Forms.Label
            Me.DayCellLabel47 = New System.Windows.Forms.Label
            Me.DayCellLabel46 = New System.Windows.Forms.Label
            Me.DayCellLabel45 = New System.Windows.Forms.Label
            Me.DayCellLabel44 = New System.Windows.Forms.Label
            Me.DayCellLabel43 = New System.Windows.Forms.Label
            Me.TitleLabel = New System.Windows.Forms.Label
            Me.labelToday = New System.Windows.Forms.Label
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
            CType(Me.nudYear, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'btnSave
            '
            Me.btnSave.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218192), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnSave.Location = New System.Drawing.Point(425, 12)
            Me.btnSave.Name = Global.StringResources.StringTable.GetString(218200)
            Me.btnSave.Size = New System.Drawing.Size(50, 40)
            Me.btnSave.TabIndex = 9
            Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Me.btnSave.UseVisualStyleBackColor = True
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218218), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
            Me.btnCancel.Location = New System.Drawing.Point(425, 89)
            Me.btnCancel.Name = Global.StringResources.StringTable.GetString(218226)
            Me.btnCancel.Size = New System.Drawing.Size(50, 40)
            Me.btnCancel.TabIndex = 10
            Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'labelSave
            '
            Me.labelSave.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218248), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.labelSave.Location = New System.Drawing.Point(425, 59)
            Me.labelSave.Name = Global.StringResources.StringTable.GetString(218256)
            Me.labelSave.Size = New System.Drawing.Size(50, 13)
            Me.labelSave.TabIndex = 44
            Me.labelSave.Text = Global.StringResources.StringTable.GetString(218278)
            Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'labelCancel
            '
            Me.labelCancel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218288), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.labelCancel.Location = New System.Drawing.Point(425, 136)
            Me.labelCancel.Name = Global.StringResources.StringTable.GetString(218296)
            Me.labelCancel.Size = New System.Drawing.Size(50, 13)
            Me.labelCancel.TabIndex = 45
            Me.labelCancel.Text = Global.StringResources.StringTable.GetString(218322)
            Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'DateLabel01
            '
            Me.DateLabel01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel01.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel01.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218332), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel01.Location = New System.Drawing.Point(47, 77)
            Me.DateLabel01.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel01.Name = Global.StringResources.StringTable.GetString(218376)
            Me.DateLabel01.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel01.TabIndex = 46
            Me.DateLabel01.Text = Global.StringResources.StringTable.GetString(218386)
            Me.DateLabel01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel02
            '
            Me.DateLabel02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel02.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel02.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218396), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel02.Location = New System.Drawing.Point(92, 77)
            Me.DateLabel02.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel02.Name = Global.StringResources.StringTable.GetString(218440)
            Me.DateLabel02.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel02.TabIndex = 47
            Me.DateLabel02.Text = Global.StringResources.StringTable.GetString(218450)
            Me.DateLabel02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel03
            '
            Me.DateLabel03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel03.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel03.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218460), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel03.Location = New System.Drawing.Point(137, 77)
            Me.DateLabel03.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel03.Name = Global.StringResources.StringTable.GetString(218504)
            Me.DateLabel03.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel03.TabIndex = 48
            Me.DateLabel03.Text = Global.StringResources.StringTable.GetString(218514)
            Me.DateLabel03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel04
            '
            Me.DateLabel04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel04.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel04.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218524), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel04.Location = New System.Drawing.Point(182, 77)
            Me.DateLabel04.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel04.Name = Global.StringResources.StringTable.GetString(218568)
            Me.DateLabel04.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel04.TabIndex = 49
            Me.DateLabel04.Text = Global.StringResources.StringTable.GetString(218578)
            Me.DateLabel04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel05
            '
            Me.DateLabel05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel05.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel05.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218588), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel05.Location = New System.Drawing.Point(227, 77)
            Me.DateLabel05.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel05.Name = Global.StringResources.StringTable.GetString(218632)
            Me.DateLabel05.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel05.TabIndex = 50
            Me.DateLabel05.Text = Global.StringResources.StringTable.GetString(218642)
            Me.DateLabel05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel06
            '
            Me.DateLabel06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel06.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel06.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218652), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel06.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel06.Location = New System.Drawing.Point(272, 77)
            Me.DateLabel06.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel06.Name = Global.StringResources.StringTable.GetString(218696)
            Me.DateLabel06.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel06.TabIndex = 51
            Me.DateLabel06.Text = Global.StringResources.StringTable.GetString(218706)
            Me.DateLabel06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel07
            '
            Me.DateLabel07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel07.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel07.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218716), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel07.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel07.Location = New System.Drawing.Point(317, 77)
            Me.DateLabel07.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel07.Name = Global.StringResources.StringTable.GetString(218760)
            Me.DateLabel07.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel07.TabIndex = 52
            Me.DateLabel07.Text = Global.StringResources.StringTable.GetString(218770)
            Me.DateLabel07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel14
            '
            Me.DateLabel14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel14.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel14.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218780), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel14.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel14.Location = New System.Drawing.Point(317, 108)
            Me.DateLabel14.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel14.Name = Global.StringResources.StringTable.GetString(218824)
            Me.DateLabel14.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel14.TabIndex = 59
            Me.DateLabel14.Text = Global.StringResources.StringTable.GetString(218834)
            Me.DateLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel13
            '
            Me.DateLabel13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel13.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel13.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218844), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel13.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel13.Location = New System.Drawing.Point(272, 108)
            Me.DateLabel13.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel13.Name = Global.StringResources.StringTable.GetString(218888)
            Me.DateLabel13.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel13.TabIndex = 58
            Me.DateLabel13.Text = Global.StringResources.StringTable.GetString(218898)
            Me.DateLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel12
            '
            Me.DateLabel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel12.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel12.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218908), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel12.Location = New System.Drawing.Point(227, 108)
            Me.DateLabel12.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel12.Name = Global.StringResources.StringTable.GetString(218952)
            Me.DateLabel12.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel12.TabIndex = 57
            Me.DateLabel12.Text = Global.StringResources.StringTable.GetString(218962)
            Me.DateLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel11
            '
            Me.DateLabel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel11.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel11.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(218972), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel11.Location = New System.Drawing.Point(182, 108)
            Me.DateLabel11.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel11.Name = Global.StringResources.StringTable.GetString(219016)
            Me.DateLabel11.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel11.TabIndex = 56
            Me.DateLabel11.Text = Global.StringResources.StringTable.GetString(219026)
            Me.DateLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel10
            '
            Me.DateLabel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel10.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel10.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219036), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel10.Location = New System.Drawing.Point(137, 108)
            Me.DateLabel10.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel10.Name = Global.StringResources.StringTable.GetString(219080)
            Me.DateLabel10.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel10.TabIndex = 55
            Me.DateLabel10.Text = Global.StringResources.StringTable.GetString(219090)
            Me.DateLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel09
            '
            Me.DateLabel09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel09.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel09.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219100), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel09.Location = New System.Drawing.Point(92, 108)
            Me.DateLabel09.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel09.Name = Global.StringResources.StringTable.GetString(219144)
            Me.DateLabel09.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel09.TabIndex = 54
            Me.DateLabel09.Text = Global.StringResources.StringTable.GetString(219154)
            Me.DateLabel09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel08
            '
            Me.DateLabel08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel08.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel08.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219164), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel08.Location = New System.Drawing.Point(47, 108)
            Me.DateLabel08.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel08.Name = Global.StringResources.StringTable.GetString(219208)
            Me.DateLabel08.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel08.TabIndex = 53
            Me.DateLabel08.Text = Global.StringResources.StringTable.GetString(219218)
            Me.DateLabel08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel21
            '
            Me.DateLabel21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel21.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel21.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219228), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel21.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel21.Location = New System.Drawing.Point(317, 139)
            Me.DateLabel21.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel21.Name = Global.StringResources.StringTable.GetString(219272)
            Me.DateLabel21.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel21.TabIndex = 66
            Me.DateLabel21.Text = Global.StringResources.StringTable.GetString(219282)
            Me.DateLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel20
            '
            Me.DateLabel20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel20.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel20.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219292), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel20.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel20.Location = New System.Drawing.Point(272, 139)
            Me.DateLabel20.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel20.Name = Global.StringResources.StringTable.GetString(219336)
            Me.DateLabel20.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel20.TabIndex = 65
            Me.DateLabel20.Text = Global.StringResources.StringTable.GetString(219346)
            Me.DateLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel19
            '
            Me.DateLabel19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel19.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel19.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219356), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel19.Location = New System.Drawing.Point(227, 139)
            Me.DateLabel19.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel19.Name = Global.StringResources.StringTable.GetString(219400)
            Me.DateLabel19.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel19.TabIndex = 64
            Me.DateLabel19.Text = Global.StringResources.StringTable.GetString(219410)
            Me.DateLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel18
            '
            Me.DateLabel18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel18.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel18.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219420), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel18.Location = New System.Drawing.Point(182, 139)
            Me.DateLabel18.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel18.Name = Global.StringResources.StringTable.GetString(219464)
            Me.DateLabel18.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel18.TabIndex = 63
            Me.DateLabel18.Text = Global.StringResources.StringTable.GetString(219474)
            Me.DateLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel17
            '
            Me.DateLabel17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel17.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel17.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219484), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel17.Location = New System.Drawing.Point(137, 139)
            Me.DateLabel17.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel17.Name = Global.StringResources.StringTable.GetString(219528)
            Me.DateLabel17.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel17.TabIndex = 62
            Me.DateLabel17.Text = Global.StringResources.StringTable.GetString(219538)
            Me.DateLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel16
            '
            Me.DateLabel16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel16.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel16.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219548), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel16.Location = New System.Drawing.Point(92, 139)
            Me.DateLabel16.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel16.Name = Global.StringResources.StringTable.GetString(219592)
            Me.DateLabel16.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel16.TabIndex = 61
            Me.DateLabel16.Text = Global.StringResources.StringTable.GetString(219602)
            Me.DateLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel15
            '
            Me.DateLabel15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel15.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel15.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219612), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel15.Location = New System.Drawing.Point(47, 139)
            Me.DateLabel15.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel15.Name = Global.StringResources.StringTable.GetString(219656)
            Me.DateLabel15.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel15.TabIndex = 60
            Me.DateLabel15.Text = Global.StringResources.StringTable.GetString(219666)
            Me.DateLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel42
            '
            Me.DateLabel42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel42.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel42.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219676), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel42.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel42.Location = New System.Drawing.Point(317, 232)
            Me.DateLabel42.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel42.Name = Global.StringResources.StringTable.GetString(219720)
            Me.DateLabel42.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel42.TabIndex = 87
            Me.DateLabel42.Text = Global.StringResources.StringTable.GetString(219730)
            Me.DateLabel42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel41
            '
            Me.DateLabel41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel41.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel41.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219740), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel41.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel41.Location = New System.Drawing.Point(272, 232)
            Me.DateLabel41.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel41.Name = Global.StringResources.StringTable.GetString(219784)
            Me.DateLabel41.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel41.TabIndex = 86
            Me.DateLabel41.Text = Global.StringResources.StringTable.GetString(219794)
            Me.DateLabel41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel40
            '
            Me.DateLabel40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel40.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel40.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219804), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel40.Location = New System.Drawing.Point(227, 232)
            Me.DateLabel40.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel40.Name = Global.StringResources.StringTable.GetString(219848)
            Me.DateLabel40.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel40.TabIndex = 85
            Me.DateLabel40.Text = Global.StringResources.StringTable.GetString(219858)
            Me.DateLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel39
            '
            Me.DateLabel39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel39.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel39.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219868), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel39.Location = New System.Drawing.Point(182, 232)
            Me.DateLabel39.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel39.Name = Global.StringResources.StringTable.GetString(219912)
            Me.DateLabel39.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel39.TabIndex = 84
            Me.DateLabel39.Text = Global.StringResources.StringTable.GetString(219922)
            Me.DateLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel38
            '
            Me.DateLabel38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel38.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel38.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219932), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel38.Location = New System.Drawing.Point(137, 232)
            Me.DateLabel38.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel38.Name = Global.StringResources.StringTable.GetString(219976)
            Me.DateLabel38.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel38.TabIndex = 83
            Me.DateLabel38.Text = Global.StringResources.StringTable.GetString(219986)
            Me.DateLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel37
            '
            Me.DateLabel37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel37.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel37.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(219996), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel37.Location = New System.Drawing.Point(92, 232)
            Me.DateLabel37.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel37.Name = Global.StringResources.StringTable.GetString(220040)
            Me.DateLabel37.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel37.TabIndex = 82
            Me.DateLabel37.Text = Global.StringResources.StringTable.GetString(220050)
            Me.DateLabel37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel36
            '
            Me.DateLabel36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel36.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel36.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220060), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel36.Location = New System.Drawing.Point(47, 232)
            Me.DateLabel36.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel36.Name = Global.StringResources.StringTable.GetString(220104)
            Me.DateLabel36.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel36.TabIndex = 81
            Me.DateLabel36.Text = Global.StringResources.StringTable.GetString(220114)
            Me.DateLabel36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel35
            '
            Me.DateLabel35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel35.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel35.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220124), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel35.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel35.Location = New System.Drawing.Point(317, 201)
            Me.DateLabel35.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel35.Name = Global.StringResources.StringTable.GetString(220168)
            Me.DateLabel35.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel35.TabIndex = 80
            Me.DateLabel35.Text = Global.StringResources.StringTable.GetString(220178)
            Me.DateLabel35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel34
            '
            Me.DateLabel34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel34.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel34.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220188), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel34.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel34.Location = New System.Drawing.Point(272, 201)
            Me.DateLabel34.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel34.Name = Global.StringResources.StringTable.GetString(220232)
            Me.DateLabel34.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel34.TabIndex = 79
            Me.DateLabel34.Text = Global.StringResources.StringTable.GetString(220242)
            Me.DateLabel34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel33
            '
            Me.DateLabel33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel33.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel33.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220252), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel33.Location = New System.Drawing.Point(227, 201)
            Me.DateLabel33.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel33.Name = Global.StringResources.StringTable.GetString(220296)
            Me.DateLabel33.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel33.TabIndex = 78
            Me.DateLabel33.Text = Global.StringResources.StringTable.GetString(220306)
            Me.DateLabel33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel32
            '
            Me.DateLabel32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel32.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel32.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220316), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel32.Location = New System.Drawing.Point(182, 201)
            Me.DateLabel32.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel32.Name = Global.StringResources.StringTable.GetString(220360)
            Me.DateLabel32.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel32.TabIndex = 77
            Me.DateLabel32.Text = Global.StringResources.StringTable.GetString(220370)
            Me.DateLabel32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel31
            '
            Me.DateLabel31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel31.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel31.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220380), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel31.Location = New System.Drawing.Point(137, 201)
            Me.DateLabel31.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel31.Name = Global.StringResources.StringTable.GetString(220424)
            Me.DateLabel31.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel31.TabIndex = 76
            Me.DateLabel31.Text = Global.StringResources.StringTable.GetString(220434)
            Me.DateLabel31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel30
            '
            Me.DateLabel30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel30.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel30.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220444), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel30.Location = New System.Drawing.Point(92, 201)
            Me.DateLabel30.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel30.Name = Global.StringResources.StringTable.GetString(220488)
            Me.DateLabel30.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel30.TabIndex = 75
            Me.DateLabel30.Text = Global.StringResources.StringTable.GetString(220498)
            Me.DateLabel30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel29
            '
            Me.DateLabel29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel29.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel29.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220508), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel29.Location = New System.Drawing.Point(47, 201)
            Me.DateLabel29.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel29.Name = Global.StringResources.StringTable.GetString(220552)
            Me.DateLabel29.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel29.TabIndex = 74
            Me.DateLabel29.Text = Global.StringResources.StringTable.GetString(220562)
            Me.DateLabel29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel28
            '
            Me.DateLabel28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel28.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel28.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220572), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel28.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel28.Location = New System.Drawing.Point(317, 170)
            Me.DateLabel28.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel28.Name = Global.StringResources.StringTable.GetString(220616)
            Me.DateLabel28.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel28.TabIndex = 73
            Me.DateLabel28.Text = Global.StringResources.StringTable.GetString(220626)
            Me.DateLabel28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel27
            '
            Me.DateLabel27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel27.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel27.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220636), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel27.ForeColor = System.Drawing.Color.DarkGreen
            Me.DateLabel27.Location = New System.Drawing.Point(272, 170)
            Me.DateLabel27.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel27.Name = Global.StringResources.StringTable.GetString(220680)
            Me.DateLabel27.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel27.TabIndex = 72
            Me.DateLabel27.Text = Global.StringResources.StringTable.GetString(220690)
            Me.DateLabel27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel26
            '
            Me.DateLabel26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel26.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel26.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220700), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel26.Location = New System.Drawing.Point(227, 170)
            Me.DateLabel26.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel26.Name = Global.StringResources.StringTable.GetString(220744)
            Me.DateLabel26.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel26.TabIndex = 71
            Me.DateLabel26.Text = Global.StringResources.StringTable.GetString(220754)
            Me.DateLabel26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel25
            '
            Me.DateLabel25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel25.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel25.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220764), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel25.Location = New System.Drawing.Point(182, 170)
            Me.DateLabel25.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel25.Name = Global.StringResources.StringTable.GetString(220808)
            Me.DateLabel25.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel25.TabIndex = 70
            Me.DateLabel25.Text = Global.StringResources.StringTable.GetString(220818)
            Me.DateLabel25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel24
            '
            Me.DateLabel24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel24.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel24.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220828), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel24.Location = New System.Drawing.Point(137, 170)
            Me.DateLabel24.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel24.Name = Global.StringResources.StringTable.GetString(220872)
            Me.DateLabel24.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel24.TabIndex = 69
            Me.DateLabel24.Text = Global.StringResources.StringTable.GetString(220882)
            Me.DateLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel23
            '
            Me.DateLabel23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel23.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel23.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220892), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel23.Location = New System.Drawing.Point(92, 170)
            Me.DateLabel23.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel23.Name = Global.StringResources.StringTable.GetString(220936)
            Me.DateLabel23.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel23.TabIndex = 68
            Me.DateLabel23.Text = Global.StringResources.StringTable.GetString(220946)
            Me.DateLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DateLabel22
            '
            Me.DateLabel22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DateLabel22.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DateLabel22.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(220956), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DateLabel22.Location = New System.Drawing.Point(47, 170)
            Me.DateLabel22.Margin = New System.Windows.Forms.Padding(0)
            Me.DateLabel22.Name = Global.StringResources.StringTable.GetString(221000)
            Me.DateLabel22.Size = New System.Drawing.Size(45, 31)
            Me.DateLabel22.TabIndex = 67
            Me.DateLabel22.Text = Global.StringResources.StringTable.GetString(221010)
            Me.DateLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'RowLabel6
            '
            Me.RowLabel6.BackColor = System.Drawing.Color.Teal
            Me.RowLabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.RowLabel6.Cursor = System.Windows.Forms.Cursors.Default
            Me.RowLabel6.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221020), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.RowLabel6.ForeColor = System.Drawing.Color.White
            Me.RowLabel6.Location = New System.Drawing.Point(362, 232)
            Me.RowLabel6.Margin = New System.Windows.Forms.Padding(0)
            Me.RowLabel6.Name = Global.StringResources.StringTable.GetString(221064)
            Me.RowLabel6.Size = New System.Drawing.Size(30, 31)
            Me.RowLabel6.TabIndex = 93
            Me.RowLabel6.Text = Global.StringResources.StringTable.GetString(221072)
            Me.RowLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'RowLabel5
            '
            Me.RowLabel5.BackColor = System.Drawing.Color.Teal
            Me.RowLabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.RowLabel5.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221080), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.RowLabel5.ForeColor = System.Drawing.Color.White
            Me.RowLabel5.Location = New System.Drawing.Point(362, 201)
            Me.RowLabel5.Margin = New System.Windows.Forms.Padding(0)
            Me.RowLabel5.Name = Global.StringResources.StringTable.GetString(221124)
            Me.RowLabel5.Size = New System.Drawing.Size(30, 31)
            Me.RowLabel5.TabIndex = 92
            Me.RowLabel5.Text = Global.StringResources.StringTable.GetString(221132)
            Me.RowLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'RowLabel4
            '
            Me.RowLabel4.BackColor = System.Drawing.Color.Teal
            Me.RowLabel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.RowLabel4.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221140), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.RowLabel4.ForeColor = System.Drawing.Color.White
            Me.RowLabel4.Location = New System.Drawing.Point(362, 170)
            Me.RowLabel4.Margin = New System.Windows.Forms.Padding(0)
            Me.RowLabel4.Name = Global.StringResources.StringTable.GetString(221184)
            Me.RowLabel4.Size = New System.Drawing.Size(30, 31)
            Me.RowLabel4.TabIndex = 91
            Me.RowLabel4.Text = Global.StringResources.StringTable.GetString(221192)
            Me.RowLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'RowLabel3
            '
            Me.RowLabel3.BackColor = System.Drawing.Color.Navy
            Me.RowLabel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.RowLabel3.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221200), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.RowLabel3.ForeColor = System.Drawing.Color.White
            Me.RowLabel3.Location = New System.Drawing.Point(362, 139)
            Me.RowLabel3.Margin = New System.Windows.Forms.Padding(0)
            Me.RowLabel3.Name = Global.StringResources.StringTable.GetString(221244)
            Me.RowLabel3.Size = New System.Drawing.Size(30, 31)
            Me.RowLabel3.TabIndex = 90
            Me.RowLabel3.Text = Global.StringResources.StringTable.GetString(221252)
            Me.RowLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'RowLabel2
            '
            Me.RowLabel2.BackColor = System.Drawing.Color.Teal
            Me.RowLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.RowLabel2.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221260), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.RowLabel2.ForeColor = System.Drawing.Color.White
            Me.RowLabel2.Location = New System.Drawing.Point(362, 108)
            Me.RowLabel2.Margin = New System.Windows.Forms.Padding(0)
            Me.RowLabel2.Name = Global.StringResources.StringTable.GetString(221304)
            Me.RowLabel2.Size = New System.Drawing.Size(30, 31)
            Me.RowLabel2.TabIndex = 89
            Me.RowLabel2.Text = Global.StringResources.StringTable.GetString(221312)
            Me.RowLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'ArrowColorLabel
            '
            Me.ArrowColorLabel.BackColor = System.Drawing.Color.Teal
            Me.ArrowColorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.ArrowColorLabel.Cursor = System.Windows.Forms.Cursors.Hand
            Me.ArrowColorLabel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221320), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ArrowColorLabel.ForeColor = System.Drawing.Color.White
            Me.ArrowColorLabel.Location = New System.Drawing.Point(362, 77)
            Me.ArrowColorLabel.Margin = New System.Windows.Forms.Padding(0)
            Me.ArrowColorLabel.Name = Global.StringResources.StringTable.GetString(221364)
            Me.ArrowColorLabel.Size = New System.Drawing.Size(30, 31)
            Me.ArrowColorLabel.TabIndex = 88
            Me.ArrowColorLabel.Text = Global.StringResources.StringTable.GetString(221372)
            Me.ArrowColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.ToolTip1.SetToolTip(Me.ArrowColorLabel, Global.StringResources.StringTable.GetString(221380))
            '
            'WeekLabel0
            '
            Me.WeekLabel0.BackColor = System.Drawing.Color.Teal
            Me.WeekLabel0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekLabel0.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221388), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekLabel0.ForeColor = System.Drawing.Color.White
            Me.WeekLabel0.Location = New System.Drawing.Point(317, 54)
            Me.WeekLabel0.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekLabel0.Name = Global.StringResources.StringTable.GetString(221432)
            Me.WeekLabel0.Size = New System.Drawing.Size(45, 23)
            Me.WeekLabel0.TabIndex = 100
            Me.WeekLabel0.Text = Global.StringResources.StringTable.GetString(221440)
            Me.WeekLabel0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekLabel6
            '
            Me.WeekLabel6.BackColor = System.Drawing.Color.Teal
            Me.WeekLabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekLabel6.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221448), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekLabel6.ForeColor = System.Drawing.Color.White
            Me.WeekLabel6.Location = New System.Drawing.Point(272, 54)
            Me.WeekLabel6.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekLabel6.Name = Global.StringResources.StringTable.GetString(221492)
            Me.WeekLabel6.Size = New System.Drawing.Size(45, 23)
            Me.WeekLabel6.TabIndex = 99
            Me.WeekLabel6.Text = Global.StringResources.StringTable.GetString(221500)
            Me.WeekLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekdayLabel5
            '
            Me.WeekdayLabel5.BackColor = System.Drawing.Color.Teal
            Me.WeekdayLabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekdayLabel5.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221508), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekdayLabel5.ForeColor = System.Drawing.Color.White
            Me.WeekdayLabel5.Location = New System.Drawing.Point(227, 54)
            Me.WeekdayLabel5.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekdayLabel5.Name = Global.StringResources.StringTable.GetString(221552)
            Me.WeekdayLabel5.Size = New System.Drawing.Size(45, 23)
            Me.WeekdayLabel5.TabIndex = 98
            Me.WeekdayLabel5.Text = Global.StringResources.StringTable.GetString(221560)
            Me.WeekdayLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekdayLabel4
            '
            Me.WeekdayLabel4.BackColor = System.Drawing.Color.Teal
            Me.WeekdayLabel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekdayLabel4.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221568), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekdayLabel4.ForeColor = System.Drawing.Color.White
            Me.WeekdayLabel4.Location = New System.Drawing.Point(182, 54)
            Me.WeekdayLabel4.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekdayLabel4.Name = Global.StringResources.StringTable.GetString(221612)
            Me.WeekdayLabel4.Size = New System.Drawing.Size(45, 23)
            Me.WeekdayLabel4.TabIndex = 97
            Me.WeekdayLabel4.Text = Global.StringResources.StringTable.GetString(221620)
            Me.WeekdayLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekdayLabel3
            '
            Me.WeekdayLabel3.BackColor = System.Drawing.Color.Teal
            Me.WeekdayLabel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekdayLabel3.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221628), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekdayLabel3.ForeColor = System.Drawing.Color.White
            Me.WeekdayLabel3.Location = New System.Drawing.Point(137, 54)
            Me.WeekdayLabel3.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekdayLabel3.Name = Global.StringResources.StringTable.GetString(221672)
            Me.WeekdayLabel3.Size = New System.Drawing.Size(45, 23)
            Me.WeekdayLabel3.TabIndex = 96
            Me.WeekdayLabel3.Text = Global.StringResources.StringTable.GetString(221680)
            Me.WeekdayLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekdayLabel2
            '
            Me.WeekdayLabel2.BackColor = System.Drawing.Color.Teal
            Me.WeekdayLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekdayLabel2.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221688), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekdayLabel2.ForeColor = System.Drawing.Color.White
            Me.WeekdayLabel2.Location = New System.Drawing.Point(92, 54)
            Me.WeekdayLabel2.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekdayLabel2.Name = Global.StringResources.StringTable.GetString(221732)
            Me.WeekdayLabel2.Size = New System.Drawing.Size(45, 23)
            Me.WeekdayLabel2.TabIndex = 95
            Me.WeekdayLabel2.Text = Global.StringResources.StringTable.GetString(221740)
            Me.WeekdayLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WeekdayLabel1
            '
            Me.WeekdayLabel1.BackColor = System.Drawing.Color.Teal
            Me.WeekdayLabel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.WeekdayLabel1.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221748), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.WeekdayLabel1.ForeColor = System.Drawing.Color.White
            Me.WeekdayLabel1.Location = New System.Drawing.Point(47, 54)
            Me.WeekdayLabel1.Margin = New System.Windows.Forms.Padding(0)
            Me.WeekdayLabel1.Name = Global.StringResources.StringTable.GetString(221792)
            Me.WeekdayLabel1.Size = New System.Drawing.Size(45, 23)
            Me.WeekdayLabel1.TabIndex = 94
            Me.WeekdayLabel1.Text = Global.StringResources.StringTable.GetString(221800)
            Me.WeekdayLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DownArrowLabel
            '
            Me.DownArrowLabel.BackColor = System.Drawing.Color.LightGray
            Me.DownArrowLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DownArrowLabel.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DownArrowLabel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221808), 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DownArrowLabel.Location = New System.Drawing.Point(8, 263)
            Me.DownArrowLabel.Margin = New System.Windows.Forms.Padding(0)
            Me.DownArrowLabel.Name = Global.StringResources.StringTable.GetString(221836)
            Me.DownArrowLabel.Size = New System.Drawing.Size(39, 31)
            Me.DownArrowLabel.TabIndex = 103
            Me.DownArrowLabel.Text = Global.StringResources.StringTable.GetString(221844)
            Me.DownArrowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.ToolTip1.SetToolTip(Me.DownArrowLabel, Global.StringResources.StringTable.GetString(221852))
            '
            'MonthLabel2
            '
            Me.MonthLabel2.BackColor = System.Drawing.Color.LightGray
            Me.MonthLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.MonthLabel2.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221860), 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.MonthLabel2.Location = New System.Drawing.Point(8, 108)
            Me.MonthLabel2.Margin = New System.Windows.Forms.Padding(0)
            Me.MonthLabel2.Name = Global.StringResources.StringTable.GetString(221888)
            Me.MonthLabel2.Size = New System.Drawing.Size(39, 155)
            Me.MonthLabel2.TabIndex = 102
            Me.MonthLabel2.Text = Global.StringResources.StringTable.GetString(221896)
            Me.MonthLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'FirstMonthBar
            '
            Me.FirstMonthBar.BackColor = System.Drawing.Color.LightGray
            Me.FirstMonthBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.FirstMonthBar.Cursor = System.Windows.Forms.Cursors.Hand
            Me.FirstMonthBar.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221904), 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FirstMonthBar.Location = New System.Drawing.Point(8, 77)
            Me.FirstMonthBar.Margin = New System.Windows.Forms.Padding(0)
            Me.FirstMonthBar.Name = Global.StringResources.StringTable.GetString(221932)
            Me.FirstMonthBar.Size = New System.Drawing.Size(39, 31)
            Me.FirstMonthBar.TabIndex = 101
            Me.FirstMonthBar.Text = Global.StringResources.StringTable.GetString(221940)
            Me.FirstMonthBar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.ToolTip1.SetToolTip(Me.FirstMonthBar, Global.StringResources.StringTable.GetString(221948))
            '
            'nudYear
            '
            Me.nudYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.nudYear.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(221956), 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.nudYear.ImeMode = System.Windows.Forms.ImeMode.Disable
            Me.nudYear.Location = New System.Drawing.Point(103, 12)
            Me.nudYear.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
            Me.nudYear.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
            Me.nudYear.Name = Global.StringResources.StringTable.GetString(222000)
            Me.nudYear.Size = New System.Drawing.Size(77, 29)
            Me.nudYear.TabIndex = 104
            Me.nudYear.TabStop = False
            Me.nudYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.nudYear.Value = New Decimal(New Integer() {1900, 0, 0, 0})
            '
            'nudMonth
            '
            Me.nudMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.nudMonth.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222018), 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.nudMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
            Me.nudMonth.Location = New System.Drawing.Point(186, 12)
            Me.nudMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
            Me.nudMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudMonth.Name = Global.StringResources.StringTable.GetString(222062)
            Me.nudMonth.Size = New System.Drawing.Size(57, 29)
            Me.nudMonth.TabIndex = 105
            Me.nudMonth.TabStop = False
            Me.nudMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.nudMonth.Value = New Decimal(New Integer() {12, 0, 0, 0})
            '
            'nudDay
            '
            Me.nudDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.nudDay.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222082), 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
            Me.nudDay.ImeMode = System.Windows.Forms.ImeMode.Disable
            Me.nudDay.Location = New System.Drawing.Point(249, 12)
            Me.nudDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
            Me.nudDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.nudDay.Name = Global.StringResources.StringTable.GetString(222126)
            Me.nudDay.Size = New System.Drawing.Size(57, 29)
            Me.nudDay.TabIndex = 106
            Me.nudDay.TabStop = False
            Me.nudDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.nudDay.Value = New Decimal(New Integer() {31, 0, 0, 0})
            '
            'BottomArrowLabel
            '
            Me.BottomArrowLabel.BackColor = System.Drawing.Color.Teal
            Me.BottomArrowLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.BottomArrowLabel.Cursor = System.Windows.Forms.Cursors.Hand
            Me.BottomArrowLabel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222142), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.BottomArrowLabel.ForeColor = System.Drawing.Color.White
            Me.BottomArrowLabel.Location = New System.Drawing.Point(362, 263)
            Me.BottomArrowLabel.Margin = New System.Windows.Forms.Padding(0)
            Me.BottomArrowLabel.Name = Global.StringResources.StringTable.GetString(222186)
            Me.BottomArrowLabel.Size = New System.Drawing.Size(30, 31)
            Me.BottomArrowLabel.TabIndex = 114
            Me.BottomArrowLabel.Text = Global.StringResources.StringTable.GetString(222194)
            Me.BottomArrowLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.ToolTip1.SetToolTip(Me.BottomArrowLabel, Global.StringResources.StringTable.GetString(222202))
            '
            'DayCellLabel49
            '
            Me.DayCellLabel49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel49.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel49.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222210), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel49.ForeColor = System.Drawing.Color.DarkGreen
            Me.DayCellLabel49.Location = New System.Drawing.Point(317, 263)
            Me.DayCellLabel49.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel49.Name = Global.StringResources.StringTable.GetString(222254)
            Me.DayCellLabel49.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel49.TabIndex = 113
            Me.DayCellLabel49.Text = Global.StringResources.StringTable.GetString(222264)
            Me.DayCellLabel49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel48
            '
            Me.DayCellLabel48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel48.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel48.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222274), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel48.ForeColor = System.Drawing.Color.DarkGreen
            Me.DayCellLabel48.Location = New System.Drawing.Point(272, 263)
            Me.DayCellLabel48.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel48.Name = Global.StringResources.StringTable.GetString(222318)
            Me.DayCellLabel48.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel48.TabIndex = 112
            Me.DayCellLabel48.Text = Global.StringResources.StringTable.GetString(222328)
            Me.DayCellLabel48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel47
            '
            Me.DayCellLabel47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel47.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel47.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222338), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel47.Location = New System.Drawing.Point(227, 263)
            Me.DayCellLabel47.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel47.Name = Global.StringResources.StringTable.GetString(222382)
            Me.DayCellLabel47.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel47.TabIndex = 111
            Me.DayCellLabel47.Text = Global.StringResources.StringTable.GetString(222392)
            Me.DayCellLabel47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel46
            '
            Me.DayCellLabel46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel46.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel46.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222402), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel46.Location = New System.Drawing.Point(182, 263)
            Me.DayCellLabel46.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel46.Name = Global.StringResources.StringTable.GetString(222446)
            Me.DayCellLabel46.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel46.TabIndex = 110
            Me.DayCellLabel46.Text = Global.StringResources.StringTable.GetString(222456)
            Me.DayCellLabel46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel45
            '
            Me.DayCellLabel45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel45.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel45.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222466), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel45.Location = New System.Drawing.Point(137, 263)
            Me.DayCellLabel45.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel45.Name = Global.StringResources.StringTable.GetString(222510)
            Me.DayCellLabel45.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel45.TabIndex = 109
            Me.DayCellLabel45.Text = Global.StringResources.StringTable.GetString(222520)
            Me.DayCellLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel44
            '
            Me.DayCellLabel44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel44.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel44.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222530), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel44.Location = New System.Drawing.Point(92, 263)
            Me.DayCellLabel44.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel44.Name = Global.StringResources.StringTable.GetString(222574)
            Me.DayCellLabel44.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel44.TabIndex = 108
            Me.DayCellLabel44.Text = Global.StringResources.StringTable.GetString(222584)
            Me.DayCellLabel44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'DayCellLabel43
            '
            Me.DayCellLabel43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DayCellLabel43.Cursor = System.Windows.Forms.Cursors.Hand
            Me.DayCellLabel43.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222594), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DayCellLabel43.Location = New System.Drawing.Point(47, 263)
            Me.DayCellLabel43.Margin = New System.Windows.Forms.Padding(0)
            Me.DayCellLabel43.Name = Global.StringResources.StringTable.GetString(222638)
            Me.DayCellLabel43.Size = New System.Drawing.Size(45, 31)
            Me.DayCellLabel43.TabIndex = 107
            Me.DayCellLabel43.Text = Global.StringResources.StringTable.GetString(222648)
            Me.DayCellLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'TitleLabel
            '
            Me.TitleLabel.BackColor = System.Drawing.Color.LightGray
            Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.TitleLabel.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222658), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.TitleLabel.ForeColor = System.Drawing.Color.Black
            Me.TitleLabel.Location = New System.Drawing.Point(8, 54)
            Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
            Me.TitleLabel.Name = Global.StringResources.StringTable.GetString(222686)
            Me.TitleLabel.Size = New System.Drawing.Size(39, 23)
            Me.TitleLabel.TabIndex = 115
            Me.TitleLabel.Text = Global.StringResources.StringTable.GetString(222694)
            Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'labelToday
            '
            Me.labelToday.BackColor = System.Drawing.SystemColors.Control
            Me.labelToday.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.labelToday.Cursor = System.Windows.Forms.Cursors.Hand
            Me.labelToday.Font = New System.Drawing.Font(Global.StringResources.StringTable.GetString(222706), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labelToday.ForeColor = System.Drawing.Color.White
            Me.labelToday.Location = New System.Drawing.Point(362, 54)
            Me.labelToday.Margin = New System.Windows.Forms.Padding(0)
            Me.labelToday.Name = Global.StringResources.StringTable.GetString(222750)
            Me.labelToday.Size = New System.Drawing.Size(30, 23)
            Me.labelToday.TabIndex = 116
            Me.labelToday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.ToolTip1.SetToolTip(Me.labelToday, Global.StringResources.StringTable.GetString(222774))
            '
            'frmSMInputDate
            '
            Me.AcceptButton = Me.btnSave
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(485, 302)
            Me.Controls.Add(Me.labelToday)
            Me.Controls.Add(Me.TitleLabel)
            Me.Controls.Add(Me.BottomArrowLabel)
            Me.Controls.Add(Me.DayCellLabel49)
            Me.Controls.Add(Me.DayCellLabel48)
            Me.Controls.Add(Me.DayCellLabel47)
            Me.Controls.Add(Me.DayCellLabel46)
            Me.Controls.Add(Me.DayCellLabel45)
            Me.Controls.Add(Me.DayCellLabel44)
            Me.Controls.Add(Me.DayCellLabel43)
            Me.Controls.Add(Me.nudDay)
            Me.Controls.Add(Me.nudMonth)
            Me.Controls.Add(Me.nudYear)
            Me.Controls.Add(Me.DownArrowLabel)
            Me.Controls.Add(Me.MonthLabel2)
            Me.Controls.Add(Me.FirstMonthBar)
            Me.Controls.Add(Me.WeekLabel0)
            Me.Controls.Add(Me.WeekLabel6)
            Me.Controls.Add(Me.WeekdayLabel5)
            Me.Controls.Add(Me.WeekdayLabel4)
            Me.Controls.Add(Me.WeekdayLabel3)
            Me.Controls.Add(Me.WeekdayLabel2)
            Me.Controls.Add(Me.WeekdayLabel1)
            Me.Controls.Add(Me.RowLabel6)
            Me.Controls.Add(Me.RowLabel5)
            Me.Controls.Add(Me.RowLabel4)
            Me.Controls.Add(Me.RowLabel3)
            Me.Controls.Add(Me.RowLabel2)
            Me.Controls.Add(Me.ArrowColorLabel)
            Me.Controls.Add(Me.DateLabel42)
            Me.Controls.Add(Me.DateLabel41)
            Me.Controls.Add(Me.DateLabel40)
            Me.Controls.Add(Me.DateLabel39)
            Me.Controls.Add(Me.DateLabel38)
            Me.Controls.Add(Me.DateLabel37)
            Me.Controls.Add(Me.DateLabel36)
            Me.Controls.Add(Me.DateLabel35)
            Me.Controls.Add(Me.DateLabel34)
            Me.Controls.Add(Me.DateLabel33)
            Me.Controls.Add(Me.DateLabel32)
            Me.Controls.Add(Me.DateLabel31)
            Me.Controls.Add(Me.DateLabel30)
            Me.Controls.Add(Me.DateLabel29)
            Me.Controls.Add(Me.DateLabel28)
            Me.Controls.Add(Me.DateLabel27)
            Me.Controls.Add(Me.DateLabel26)
            Me.Controls.Add(Me.DateLabel25)
            Me.Controls.Add(Me.DateLabel24)
            Me.Controls.Add(Me.DateLabel23)
            Me.Controls.Add(Me.DateLabel22)
            Me.Controls.Add(Me.DateLabel21)
            Me.Controls.Add(Me.DateLabel20)
            Me.Controls.Add(Me.DateLabel19)
            Me.Controls.Add(Me.DateLabel18)
            Me.Controls.Add(Me.DateLabel17)
            Me.Controls.Add(Me.DateLabel16)
            Me.Controls.Add(Me.DateLabel15)
            Me.Controls.Add(Me.DateLabel14)
            Me.Controls.Add(Me.DateLabel13)
            Me.Controls.Add(Me.DateLabel12)
            Me.Controls.Add(Me.DateLabel11)
            Me.Controls.Add(Me.DateLabel10)
            Me.Controls.Add(Me.DateLabel09)
            Me.Controls.Add(Me.DateLabel08)
            Me.Controls.Add(Me.DateLabel07)
            Me.Controls.Add(Me.DateLabel06)
            Me.Controls.Add(Me.DateLabel05)
            Me.Controls.Add(Me.DateLabel04)
            Me.Controls.Add(Me.DateLabel03)
            Me.Controls.Add(Me.DateLabel02)
            Me.Controls.Add(Me.DateLabel01)
            Me.Controls.Add(Me.labelCancel)
            Me.Controls.Add(Me.labelSave)
            Me.Controls.Add(Me.btnSave)
            Me.Controls.Add(Me.btnCancel)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.KeyPreview = True
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = Global.StringResources.StringTable.GetString(222788)
            Me.ShowInTaskbar = False
            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = Global.StringResources.StringTable.GetString(222820)
            Me.TopMost = True
            CType(Me.nudYear, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
