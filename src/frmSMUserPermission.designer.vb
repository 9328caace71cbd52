Namespace EasyWareHouseManagement
Partial Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageCurrentUser = New System.Windows.Forms.TabPage
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.fMaterialType_edit = New System.Windows.Forms.CheckBox
        Me.fMaterial_edit = New System.Windows.Forms.CheckBox
        Me.fMaterial_view = New System.Windows.Forms.CheckBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.fMeasureUnit = New System.Windows.Forms.CheckBox
        Me.fEmployee = New System.Windows.Forms.CheckBox
        Me.fContact_edit = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fContact_view = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.fDepartment_edit = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.fDepartment_view = New System.Windows.Forms.CheckBox
        Me.fStockInfo_edit = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.fStockInfo_view = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.fSMSysError_clear = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.fSMSysError_view = New System.Windows.Forms.CheckBox
        Me.fSMOperationLog_clear = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.fSMOperationLog_view = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.fSMSetting = New System.Windows.Forms.CheckBox
        Me.fSMSMRestoreImportData = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.fSMChangePassword = New System.Windows.Forms.CheckBox
        Me.fSMRegisterPay = New System.Windows.Forms.CheckBox
        Me.fSMSecurityUser = New System.Windows.Forms.CheckBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.fInventoryLossData_print = New System.Windows.Forms.CheckBox
        Me.fInventoryLossData_post = New System.Windows.Forms.CheckBox
        Me.fInventoryLossData_edit = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.fInventoryLossData_view = New System.Windows.Forms.CheckBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.fInitialData_print = New System.Windows.Forms.CheckBox
        Me.fInitialData_post = New System.Windows.Forms.CheckBox
        Me.fInitialData_Edit = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fInitialData_view = New System.Windows.Forms.CheckBox
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.fSellData_print = New System.Windows.Forms.CheckBox
        Me.fSellData_post = New System.Windows.Forms.CheckBox
        Me.fSellData_edit = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.fSellData_view = New System.Windows.Forms.CheckBox
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.fInventoryProfitData_print = New System.Windows.Forms.CheckBox
        Me.fInventoryProfitData_post = New System.Windows.Forms.CheckBox
        Me.fInventoryProfitData_edit = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.fInventoryProfitData_view = New System.Windows.Forms.CheckBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.fPurchaseData_print = New System.Windows.Forms.CheckBox
        Me.fPurchaseData_post = New System.Windows.Forms.CheckBox
        Me.fPurchaseData_edit = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.fPurchaseData_view = New System.Windows.Forms.CheckBox
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.fFinishGoodData_print = New System.Windows.Forms.CheckBox
        Me.fFinishGoodData_post = New System.Windows.Forms.CheckBox
        Me.fFinishGoodData_edit = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.fFinishGoodData_view = New System.Windows.Forms.CheckBox
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.fOtherOutStockData_print = New System.Windows.Forms.CheckBox
        Me.fOtherOutStockData_post = New System.Windows.Forms.CheckBox
        Me.fOtherOutStockData_edit = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.fOtherOutStockData_view = New System.Windows.Forms.CheckBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.fAssembleDismountData_print = New System.Windows.Forms.CheckBox
        Me.fAssembleDismountData_post = New System.Windows.Forms.CheckBox
        Me.fAssembleDismountData_edit = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.fAssembleDismountData_view = New System.Windows.Forms.CheckBox
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.fMaterialRequisitionData_print = New System.Windows.Forms.CheckBox
        Me.fMaterialRequisitionData_post = New System.Windows.Forms.CheckBox
        Me.fMaterialRequisitionData_edit = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.fMaterialRequisitionData_view = New System.Windows.Forms.CheckBox
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.fOtherInStockData_print = New System.Windows.Forms.CheckBox
        Me.fOtherInStockData_post = New System.Windows.Forms.CheckBox
        Me.fOtherInStockData_edit = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.fOtherInStockData_view = New System.Windows.Forms.CheckBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.fGoodTransferData_print = New System.Windows.Forms.CheckBox
        Me.fGoodTransferData_post = New System.Windows.Forms.CheckBox
        Me.fGoodTransferData_edit = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.fGoodTransferData_view = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.fStockIdleMaterial = New System.Windows.Forms.CheckBox
        Me.fMaterialLotQuery = New System.Windows.Forms.CheckBox
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.fStockOutCost = New System.Windows.Forms.CheckBox
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.fMaterialRequisitionCost = New System.Windows.Forms.CheckBox
        Me.fSellCostProfit = New System.Windows.Forms.CheckBox
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.fStockInOutDetail = New System.Windows.Forms.CheckBox
        Me.fStockSubsidiaryLedger = New System.Windows.Forms.CheckBox
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.fCurrentInventory = New System.Windows.Forms.CheckBox
        Me.fStockGeneralLedger = New System.Windows.Forms.CheckBox
        Me.fPeriodList = New System.Windows.Forms.CheckBox
        Me.btnSaveThisUserPermission = New System.Windows.Forms.Button
        Me.btnNewUser = New System.Windows.Forms.Button
        Me.btnDeleteUser = New System.Windows.Forms.Button
        Me.btnResetPassword = New System.Windows.Forms.Button
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dgvUserList = New clsDataGridView_ex
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.fMoneyInOut_report = New System.Windows.Forms.CheckBox
        Me.fMoneyInOut_edit = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.fMoneyInOut_view = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.pageCurrentUser.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvUserList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel23.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageCurrentUser)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(380, 254)
        Me.TabControl1.TabIndex = 2
        '
        'pageCurrentUser
        '
        Me.pageCurrentUser.Controls.Add(Me.Panel22)
        Me.pageCurrentUser.Controls.Add(Me.Panel5)
        Me.pageCurrentUser.Controls.Add(Me.Panel4)
        Me.pageCurrentUser.Controls.Add(Me.Panel3)
        Me.pageCurrentUser.Controls.Add(Me.Panel2)
        Me.pageCurrentUser.Controls.Add(Me.Panel1)
        Me.pageCurrentUser.Location = New System.Drawing.Point(4, 22)
        Me.pageCurrentUser.Name = "pageCurrentUser"
        Me.pageCurrentUser.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCurrentUser.Size = New System.Drawing.Size(372, 228)
        Me.pageCurrentUser.TabIndex = 0
        Me.pageCurrentUser.Text = "NGƯỜI DÙNG"
        Me.pageCurrentUser.UseVisualStyleBackColor = True
        '
        'Panel22
        '
        Me.Panel22.BackColor = System.Drawing.Color.Ivory
        Me.Panel22.Controls.Add(Me.Label17)
        Me.Panel22.Controls.Add(Me.fMaterialType_edit)
        Me.Panel22.Controls.Add(Me.fMaterial_edit)
        Me.Panel22.Controls.Add(Me.fMaterial_view)
        Me.Panel22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel22.Location = New System.Drawing.Point(1, 67)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(370, 19)
        Me.Panel22.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(3, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Nguyên vật"
        '
        'fMaterialType_edit
        '
        Me.fMaterialType_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialType_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialType_edit.Location = New System.Drawing.Point(106, 2)
        Me.fMaterialType_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialType_edit.Name = "fMaterialType_edit"
        Me.fMaterialType_edit.Size = New System.Drawing.Size(94, 15)
        Me.fMaterialType_edit.TabIndex = 3
        Me.fMaterialType_edit.Text = "Nhóm nguyên vật"
        Me.fMaterialType_edit.UseVisualStyleBackColor = True
        '
        'fMaterial_edit
        '
        Me.fMaterial_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterial_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterial_edit.Location = New System.Drawing.Point(291, 2)
        Me.fMaterial_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterial_edit.Name = "fMaterial_edit"
        Me.fMaterial_edit.Size = New System.Drawing.Size(70, 15)
        Me.fMaterial_edit.TabIndex = 1
        Me.fMaterial_edit.Text = "Sửa dữ liệu"
        Me.fMaterial_edit.UseVisualStyleBackColor = True
        '
        'fMaterial_view
        '
        Me.fMaterial_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterial_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterial_view.Location = New System.Drawing.Point(211, 2)
        Me.fMaterial_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterial_view.Name = "fMaterial_view"
        Me.fMaterial_view.Size = New System.Drawing.Size(70, 15)
        Me.fMaterial_view.TabIndex = 0
        Me.fMaterial_view.Text = "Xem dữ liệu"
        Me.fMaterial_view.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel5.Controls.Add(Me.fMeasureUnit)
        Me.Panel5.Controls.Add(Me.fEmployee)
        Me.Panel5.Controls.Add(Me.fContact_edit)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.fContact_view)
        Me.Panel5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel5.Location = New System.Drawing.Point(1, 87)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(370, 19)
        Me.Panel5.TabIndex = 9
        '
        'fMeasureUnit
        '
        Me.fMeasureUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMeasureUnit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMeasureUnit.Location = New System.Drawing.Point(291, 2)
        Me.fMeasureUnit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMeasureUnit.Name = "fMeasureUnit"
        Me.fMeasureUnit.Size = New System.Drawing.Size(69, 15)
        Me.fMeasureUnit.TabIndex = 8
        Me.fMeasureUnit.Text = "Đ.vị đo lường"
        Me.fMeasureUnit.UseVisualStyleBackColor = True
        '
        'fEmployee
        '
        Me.fEmployee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fEmployee.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fEmployee.Location = New System.Drawing.Point(211, 2)
        Me.fEmployee.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fEmployee.Name = "fEmployee"
        Me.fEmployee.Size = New System.Drawing.Size(69, 15)
        Me.fEmployee.TabIndex = 7
        Me.fEmployee.Text = "Nhân viên"
        Me.fEmployee.UseVisualStyleBackColor = True
        '
        'fContact_edit
        '
        Me.fContact_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fContact_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fContact_edit.Location = New System.Drawing.Point(106, 2)
        Me.fContact_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fContact_edit.Name = "fContact_edit"
        Me.fContact_edit.Size = New System.Drawing.Size(45, 15)
        Me.fContact_edit.TabIndex = 5
        Me.fContact_edit.Text = "Sửa"
        Me.fContact_edit.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Danh bạ"
        '
        'fContact_view
        '
        Me.fContact_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fContact_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fContact_view.Location = New System.Drawing.Point(59, 2)
        Me.fContact_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fContact_view.Name = "fContact_view"
        Me.fContact_view.Size = New System.Drawing.Size(45, 15)
        Me.fContact_view.TabIndex = 4
        Me.fContact_view.Text = "Xem"
        Me.fContact_view.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Ivory
        Me.Panel4.Controls.Add(Me.fDepartment_edit)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.fDepartment_view)
        Me.Panel4.Controls.Add(Me.fStockInfo_edit)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.fStockInfo_view)
        Me.Panel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel4.Location = New System.Drawing.Point(1, 107)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(370, 19)
        Me.Panel4.TabIndex = 8
        '
        'fDepartment_edit
        '
        Me.fDepartment_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fDepartment_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fDepartment_edit.Location = New System.Drawing.Point(314, 2)
        Me.fDepartment_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fDepartment_edit.Name = "fDepartment_edit"
        Me.fDepartment_edit.Size = New System.Drawing.Size(45, 15)
        Me.fDepartment_edit.TabIndex = 8
        Me.fDepartment_edit.Text = "Sửa"
        Me.fDepartment_edit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(210, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Đơn vị cty"
        '
        'fDepartment_view
        '
        Me.fDepartment_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fDepartment_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fDepartment_view.Location = New System.Drawing.Point(267, 2)
        Me.fDepartment_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fDepartment_view.Name = "fDepartment_view"
        Me.fDepartment_view.Size = New System.Drawing.Size(45, 15)
        Me.fDepartment_view.TabIndex = 7
        Me.fDepartment_view.Text = "Xem"
        Me.fDepartment_view.UseVisualStyleBackColor = True
        '
        'fStockInfo_edit
        '
        Me.fStockInfo_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockInfo_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockInfo_edit.Location = New System.Drawing.Point(106, 2)
        Me.fStockInfo_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockInfo_edit.Name = "fStockInfo_edit"
        Me.fStockInfo_edit.Size = New System.Drawing.Size(45, 15)
        Me.fStockInfo_edit.TabIndex = 5
        Me.fStockInfo_edit.Text = "Sửa"
        Me.fStockInfo_edit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Kho tàng"
        '
        'fStockInfo_view
        '
        Me.fStockInfo_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockInfo_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockInfo_view.Location = New System.Drawing.Point(59, 2)
        Me.fStockInfo_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockInfo_view.Name = "fStockInfo_view"
        Me.fStockInfo_view.Size = New System.Drawing.Size(45, 15)
        Me.fStockInfo_view.TabIndex = 4
        Me.fStockInfo_view.Text = "Xem"
        Me.fStockInfo_view.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Ivory
        Me.Panel3.Controls.Add(Me.fSMSysError_clear)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.fSMSysError_view)
        Me.Panel3.Controls.Add(Me.fSMOperationLog_clear)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.fSMOperationLog_view)
        Me.Panel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel3.Location = New System.Drawing.Point(1, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(370, 19)
        Me.Panel3.TabIndex = 7
        '
        'fSMSysError_clear
        '
        Me.fSMSysError_clear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMSysError_clear.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMSysError_clear.Location = New System.Drawing.Point(314, 2)
        Me.fSMSysError_clear.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMSysError_clear.Name = "fSMSysError_clear"
        Me.fSMSysError_clear.Size = New System.Drawing.Size(45, 15)
        Me.fSMSysError_clear.TabIndex = 8
        Me.fSMSysError_clear.Text = "Xoá"
        Me.fSMSysError_clear.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(210, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Lỗi hệ TT"
        '
        'fSMSysError_view
        '
        Me.fSMSysError_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMSysError_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMSysError_view.Location = New System.Drawing.Point(267, 2)
        Me.fSMSysError_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMSysError_view.Name = "fSMSysError_view"
        Me.fSMSysError_view.Size = New System.Drawing.Size(45, 15)
        Me.fSMSysError_view.TabIndex = 7
        Me.fSMSysError_view.Text = "Xem"
        Me.fSMSysError_view.UseVisualStyleBackColor = True
        '
        'fSMOperationLog_clear
        '
        Me.fSMOperationLog_clear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMOperationLog_clear.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMOperationLog_clear.Location = New System.Drawing.Point(106, 2)
        Me.fSMOperationLog_clear.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMOperationLog_clear.Name = "fSMOperationLog_clear"
        Me.fSMOperationLog_clear.Size = New System.Drawing.Size(45, 15)
        Me.fSMOperationLog_clear.TabIndex = 5
        Me.fSMOperationLog_clear.Text = "Xoá"
        Me.fSMOperationLog_clear.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Nhật ký TT"
        '
        'fSMOperationLog_view
        '
        Me.fSMOperationLog_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMOperationLog_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMOperationLog_view.Location = New System.Drawing.Point(59, 2)
        Me.fSMOperationLog_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMOperationLog_view.Name = "fSMOperationLog_view"
        Me.fSMOperationLog_view.Size = New System.Drawing.Size(45, 15)
        Me.fSMOperationLog_view.TabIndex = 4
        Me.fSMOperationLog_view.Text = "Xem"
        Me.fSMOperationLog_view.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel2.Controls.Add(Me.fSMSetting)
        Me.Panel2.Controls.Add(Me.fSMSMRestoreImportData)
        Me.Panel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel2.Location = New System.Drawing.Point(1, 46)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(370, 20)
        Me.Panel2.TabIndex = 6
        '
        'fSMSetting
        '
        Me.fSMSetting.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMSetting.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMSetting.Location = New System.Drawing.Point(5, 2)
        Me.fSMSetting.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMSetting.Name = "fSMSetting"
        Me.fSMSetting.Size = New System.Drawing.Size(82, 15)
        Me.fSMSetting.TabIndex = 2
        Me.fSMSetting.Text = "Thay đổi quyền"
        Me.fSMSetting.UseVisualStyleBackColor = True
        '
        'fSMSMRestoreImportData
        '
        Me.fSMSMRestoreImportData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMSMRestoreImportData.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMSMRestoreImportData.Location = New System.Drawing.Point(106, 2)
        Me.fSMSMRestoreImportData.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMSMRestoreImportData.Name = "fSMSMRestoreImportData"
        Me.fSMSMRestoreImportData.Size = New System.Drawing.Size(111, 15)
        Me.fSMSMRestoreImportData.TabIndex = 4
        Me.fSMSMRestoreImportData.Text = "Restore/Import data"
        Me.fSMSMRestoreImportData.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.Controls.Add(Me.fSMChangePassword)
        Me.Panel1.Controls.Add(Me.fSMRegisterPay)
        Me.Panel1.Controls.Add(Me.fSMSecurityUser)
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel1.Location = New System.Drawing.Point(1, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(370, 20)
        Me.Panel1.TabIndex = 5
        '
        'fSMChangePassword
        '
        Me.fSMChangePassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMChangePassword.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMChangePassword.Location = New System.Drawing.Point(166, 2)
        Me.fSMChangePassword.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMChangePassword.Name = "fSMChangePassword"
        Me.fSMChangePassword.Size = New System.Drawing.Size(82, 15)
        Me.fSMChangePassword.TabIndex = 2
        Me.fSMChangePassword.Text = "Đổi mật khẩu"
        Me.fSMChangePassword.UseVisualStyleBackColor = True
        '
        'fSMRegisterPay
        '
        Me.fSMRegisterPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMRegisterPay.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMRegisterPay.Location = New System.Drawing.Point(291, 2)
        Me.fSMRegisterPay.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMRegisterPay.Name = "fSMRegisterPay"
        Me.fSMRegisterPay.Size = New System.Drawing.Size(69, 15)
        Me.fSMRegisterPay.TabIndex = 1
        Me.fSMRegisterPay.Text = "Đăng ký chức"
        Me.fSMRegisterPay.UseVisualStyleBackColor = True
        '
        'fSMSecurityUser
        '
        Me.fSMSecurityUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSMSecurityUser.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSMSecurityUser.Location = New System.Drawing.Point(5, 2)
        Me.fSMSecurityUser.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSMSecurityUser.Name = "fSMSecurityUser"
        Me.fSMSecurityUser.Size = New System.Drawing.Size(94, 15)
        Me.fSMSecurityUser.TabIndex = 0
        Me.fSMSecurityUser.Text = "Bảo vệ người D"
        Me.fSMSecurityUser.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel13)
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel9)
        Me.TabPage1.Controls.Add(Me.Panel14)
        Me.TabPage1.Controls.Add(Me.Panel10)
        Me.TabPage1.Controls.Add(Me.Panel12)
        Me.TabPage1.Controls.Add(Me.Panel15)
        Me.TabPage1.Controls.Add(Me.Panel8)
        Me.TabPage1.Controls.Add(Me.Panel11)
        Me.TabPage1.Controls.Add(Me.Panel16)
        Me.TabPage1.Controls.Add(Me.Panel7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(372, 228)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "DỮ LIỆU"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Ivory
        Me.Panel13.Controls.Add(Me.fInventoryLossData_print)
        Me.Panel13.Controls.Add(Me.fInventoryLossData_post)
        Me.Panel13.Controls.Add(Me.fInventoryLossData_edit)
        Me.Panel13.Controls.Add(Me.Label13)
        Me.Panel13.Controls.Add(Me.fInventoryLossData_view)
        Me.Panel13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel13.Location = New System.Drawing.Point(1, 205)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(370, 19)
        Me.Panel13.TabIndex = 20
        '
        'fInventoryLossData_print
        '
        Me.fInventoryLossData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryLossData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryLossData_print.Location = New System.Drawing.Point(314, 2)
        Me.fInventoryLossData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryLossData_print.Name = "fInventoryLossData_print"
        Me.fInventoryLossData_print.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryLossData_print.TabIndex = 8
        Me.fInventoryLossData_print.Text = "In DL"
        Me.fInventoryLossData_print.UseVisualStyleBackColor = True
        '
        'fInventoryLossData_post
        '
        Me.fInventoryLossData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryLossData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryLossData_post.Location = New System.Drawing.Point(211, 2)
        Me.fInventoryLossData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryLossData_post.Name = "fInventoryLossData_post"
        Me.fInventoryLossData_post.Size = New System.Drawing.Size(93, 15)
        Me.fInventoryLossData_post.TabIndex = 7
        Me.fInventoryLossData_post.Text = "Ghi DL kho vào"
        Me.fInventoryLossData_post.UseVisualStyleBackColor = True
        '
        'fInventoryLossData_edit
        '
        Me.fInventoryLossData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryLossData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryLossData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fInventoryLossData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryLossData_edit.Name = "fInventoryLossData_edit"
        Me.fInventoryLossData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryLossData_edit.TabIndex = 5
        Me.fInventoryLossData_edit.Text = "Sửa DL"
        Me.fInventoryLossData_edit.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 12)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Kiểm kê & hao"
        '
        'fInventoryLossData_view
        '
        Me.fInventoryLossData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryLossData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryLossData_view.Location = New System.Drawing.Point(106, 2)
        Me.fInventoryLossData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryLossData_view.Name = "fInventoryLossData_view"
        Me.fInventoryLossData_view.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryLossData_view.TabIndex = 4
        Me.fInventoryLossData_view.Text = "Xem DL"
        Me.fInventoryLossData_view.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Ivory
        Me.Panel6.Controls.Add(Me.fInitialData_print)
        Me.Panel6.Controls.Add(Me.fInitialData_post)
        Me.Panel6.Controls.Add(Me.fInitialData_Edit)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.fInitialData_view)
        Me.Panel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel6.Location = New System.Drawing.Point(1, 5)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(370, 19)
        Me.Panel6.TabIndex = 10
        '
        'fInitialData_print
        '
        Me.fInitialData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInitialData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInitialData_print.Location = New System.Drawing.Point(314, 2)
        Me.fInitialData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInitialData_print.Name = "fInitialData_print"
        Me.fInitialData_print.Size = New System.Drawing.Size(45, 15)
        Me.fInitialData_print.TabIndex = 8
        Me.fInitialData_print.Text = "In DL"
        Me.fInitialData_print.UseVisualStyleBackColor = True
        '
        'fInitialData_post
        '
        Me.fInitialData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInitialData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInitialData_post.Location = New System.Drawing.Point(211, 2)
        Me.fInitialData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInitialData_post.Name = "fInitialData_post"
        Me.fInitialData_post.Size = New System.Drawing.Size(93, 15)
        Me.fInitialData_post.TabIndex = 7
        Me.fInitialData_post.Text = "Ghi DL kho vào"
        Me.fInitialData_post.UseVisualStyleBackColor = True
        '
        'fInitialData_Edit
        '
        Me.fInitialData_Edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInitialData_Edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInitialData_Edit.Location = New System.Drawing.Point(158, 2)
        Me.fInitialData_Edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInitialData_Edit.Name = "fInitialData_Edit"
        Me.fInitialData_Edit.Size = New System.Drawing.Size(45, 15)
        Me.fInitialData_Edit.TabIndex = 5
        Me.fInitialData_Edit.Text = "Sửa DL"
        Me.fInitialData_Edit.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Dữ Liệu Khởi Tạo"
        '
        'fInitialData_view
        '
        Me.fInitialData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInitialData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInitialData_view.Location = New System.Drawing.Point(106, 2)
        Me.fInitialData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInitialData_view.Name = "fInitialData_view"
        Me.fInitialData_view.Size = New System.Drawing.Size(45, 15)
        Me.fInitialData_view.TabIndex = 4
        Me.fInitialData_view.Text = "Xem DL"
        Me.fInitialData_view.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Ivory
        Me.Panel9.Controls.Add(Me.fSellData_print)
        Me.Panel9.Controls.Add(Me.fSellData_post)
        Me.Panel9.Controls.Add(Me.fSellData_edit)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.fSellData_view)
        Me.Panel9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel9.Location = New System.Drawing.Point(1, 85)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(370, 19)
        Me.Panel9.TabIndex = 14
        '
        'fSellData_print
        '
        Me.fSellData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSellData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSellData_print.Location = New System.Drawing.Point(314, 2)
        Me.fSellData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSellData_print.Name = "fSellData_print"
        Me.fSellData_print.Size = New System.Drawing.Size(45, 15)
        Me.fSellData_print.TabIndex = 8
        Me.fSellData_print.Text = "In DL"
        Me.fSellData_print.UseVisualStyleBackColor = True
        '
        'fSellData_post
        '
        Me.fSellData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSellData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSellData_post.Location = New System.Drawing.Point(211, 2)
        Me.fSellData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSellData_post.Name = "fSellData_post"
        Me.fSellData_post.Size = New System.Drawing.Size(93, 15)
        Me.fSellData_post.TabIndex = 7
        Me.fSellData_post.Text = "Ghi DL kho vào"
        Me.fSellData_post.UseVisualStyleBackColor = True
        '
        'fSellData_edit
        '
        Me.fSellData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSellData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSellData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fSellData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSellData_edit.Name = "fSellData_edit"
        Me.fSellData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fSellData_edit.TabIndex = 5
        Me.fSellData_edit.Text = "Sửa DL"
        Me.fSellData_edit.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(2, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Bán hàng & GV"
        '
        'fSellData_view
        '
        Me.fSellData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSellData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSellData_view.Location = New System.Drawing.Point(106, 2)
        Me.fSellData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSellData_view.Name = "fSellData_view"
        Me.fSellData_view.Size = New System.Drawing.Size(45, 15)
        Me.fSellData_view.TabIndex = 4
        Me.fSellData_view.Text = "Xem DL"
        Me.fSellData_view.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel14.Controls.Add(Me.fInventoryProfitData_print)
        Me.Panel14.Controls.Add(Me.fInventoryProfitData_post)
        Me.Panel14.Controls.Add(Me.fInventoryProfitData_edit)
        Me.Panel14.Controls.Add(Me.Label14)
        Me.Panel14.Controls.Add(Me.fInventoryProfitData_view)
        Me.Panel14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel14.Location = New System.Drawing.Point(1, 185)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(370, 19)
        Me.Panel14.TabIndex = 19
        '
        'fInventoryProfitData_print
        '
        Me.fInventoryProfitData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryProfitData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryProfitData_print.Location = New System.Drawing.Point(314, 2)
        Me.fInventoryProfitData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryProfitData_print.Name = "fInventoryProfitData_print"
        Me.fInventoryProfitData_print.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryProfitData_print.TabIndex = 8
        Me.fInventoryProfitData_print.Text = "In DL"
        Me.fInventoryProfitData_print.UseVisualStyleBackColor = True
        '
        'fInventoryProfitData_post
        '
        Me.fInventoryProfitData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryProfitData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryProfitData_post.Location = New System.Drawing.Point(211, 2)
        Me.fInventoryProfitData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryProfitData_post.Name = "fInventoryProfitData_post"
        Me.fInventoryProfitData_post.Size = New System.Drawing.Size(93, 15)
        Me.fInventoryProfitData_post.TabIndex = 7
        Me.fInventoryProfitData_post.Text = "Ghi DL kho vào"
        Me.fInventoryProfitData_post.UseVisualStyleBackColor = True
        '
        'fInventoryProfitData_edit
        '
        Me.fInventoryProfitData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryProfitData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryProfitData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fInventoryProfitData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryProfitData_edit.Name = "fInventoryProfitData_edit"
        Me.fInventoryProfitData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryProfitData_edit.TabIndex = 5
        Me.fInventoryProfitData_edit.Text = "Sửa DL"
        Me.fInventoryProfitData_edit.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(2, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Kiểm kê & lời"
        '
        'fInventoryProfitData_view
        '
        Me.fInventoryProfitData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fInventoryProfitData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fInventoryProfitData_view.Location = New System.Drawing.Point(106, 2)
        Me.fInventoryProfitData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fInventoryProfitData_view.Name = "fInventoryProfitData_view"
        Me.fInventoryProfitData_view.Size = New System.Drawing.Size(45, 15)
        Me.fInventoryProfitData_view.TabIndex = 4
        Me.fInventoryProfitData_view.Text = "Xem DL"
        Me.fInventoryProfitData_view.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel10.Controls.Add(Me.fPurchaseData_print)
        Me.Panel10.Controls.Add(Me.fPurchaseData_post)
        Me.Panel10.Controls.Add(Me.fPurchaseData_edit)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Controls.Add(Me.fPurchaseData_view)
        Me.Panel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel10.Location = New System.Drawing.Point(1, 65)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(370, 19)
        Me.Panel10.TabIndex = 13
        '
        'fPurchaseData_print
        '
        Me.fPurchaseData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fPurchaseData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPurchaseData_print.Location = New System.Drawing.Point(314, 2)
        Me.fPurchaseData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fPurchaseData_print.Name = "fPurchaseData_print"
        Me.fPurchaseData_print.Size = New System.Drawing.Size(45, 15)
        Me.fPurchaseData_print.TabIndex = 8
        Me.fPurchaseData_print.Text = "In DL"
        Me.fPurchaseData_print.UseVisualStyleBackColor = True
        '
        'fPurchaseData_post
        '
        Me.fPurchaseData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fPurchaseData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPurchaseData_post.Location = New System.Drawing.Point(211, 2)
        Me.fPurchaseData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fPurchaseData_post.Name = "fPurchaseData_post"
        Me.fPurchaseData_post.Size = New System.Drawing.Size(93, 15)
        Me.fPurchaseData_post.TabIndex = 7
        Me.fPurchaseData_post.Text = "Ghi DL kho vào"
        Me.fPurchaseData_post.UseVisualStyleBackColor = True
        '
        'fPurchaseData_edit
        '
        Me.fPurchaseData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fPurchaseData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPurchaseData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fPurchaseData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fPurchaseData_edit.Name = "fPurchaseData_edit"
        Me.fPurchaseData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fPurchaseData_edit.TabIndex = 5
        Me.fPurchaseData_edit.Text = "Sửa DL"
        Me.fPurchaseData_edit.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Mua hàng & Nhập"
        '
        'fPurchaseData_view
        '
        Me.fPurchaseData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fPurchaseData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPurchaseData_view.Location = New System.Drawing.Point(106, 2)
        Me.fPurchaseData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fPurchaseData_view.Name = "fPurchaseData_view"
        Me.fPurchaseData_view.Size = New System.Drawing.Size(45, 15)
        Me.fPurchaseData_view.TabIndex = 4
        Me.fPurchaseData_view.Text = "Xem DL"
        Me.fPurchaseData_view.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel12.Controls.Add(Me.fFinishGoodData_print)
        Me.Panel12.Controls.Add(Me.fFinishGoodData_post)
        Me.Panel12.Controls.Add(Me.fFinishGoodData_edit)
        Me.Panel12.Controls.Add(Me.Label12)
        Me.Panel12.Controls.Add(Me.fFinishGoodData_view)
        Me.Panel12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel12.Location = New System.Drawing.Point(1, 105)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(370, 19)
        Me.Panel12.TabIndex = 15
        '
        'fFinishGoodData_print
        '
        Me.fFinishGoodData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fFinishGoodData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fFinishGoodData_print.Location = New System.Drawing.Point(314, 2)
        Me.fFinishGoodData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fFinishGoodData_print.Name = "fFinishGoodData_print"
        Me.fFinishGoodData_print.Size = New System.Drawing.Size(45, 15)
        Me.fFinishGoodData_print.TabIndex = 8
        Me.fFinishGoodData_print.Text = "In DL"
        Me.fFinishGoodData_print.UseVisualStyleBackColor = True
        '
        'fFinishGoodData_post
        '
        Me.fFinishGoodData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fFinishGoodData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fFinishGoodData_post.Location = New System.Drawing.Point(211, 2)
        Me.fFinishGoodData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fFinishGoodData_post.Name = "fFinishGoodData_post"
        Me.fFinishGoodData_post.Size = New System.Drawing.Size(93, 15)
        Me.fFinishGoodData_post.TabIndex = 7
        Me.fFinishGoodData_post.Text = "Ghi DL kho vào"
        Me.fFinishGoodData_post.UseVisualStyleBackColor = True
        '
        'fFinishGoodData_edit
        '
        Me.fFinishGoodData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fFinishGoodData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fFinishGoodData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fFinishGoodData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fFinishGoodData_edit.Name = "fFinishGoodData_edit"
        Me.fFinishGoodData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fFinishGoodData_edit.TabIndex = 5
        Me.fFinishGoodData_edit.Text = "Sửa DL"
        Me.fFinishGoodData_edit.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(2, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Nhập thành phẩm"
        '
        'fFinishGoodData_view
        '
        Me.fFinishGoodData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fFinishGoodData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fFinishGoodData_view.Location = New System.Drawing.Point(106, 2)
        Me.fFinishGoodData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fFinishGoodData_view.Name = "fFinishGoodData_view"
        Me.fFinishGoodData_view.Size = New System.Drawing.Size(45, 15)
        Me.fFinishGoodData_view.TabIndex = 4
        Me.fFinishGoodData_view.Text = "Xem DL"
        Me.fFinishGoodData_view.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Ivory
        Me.Panel15.Controls.Add(Me.fOtherOutStockData_print)
        Me.Panel15.Controls.Add(Me.fOtherOutStockData_post)
        Me.Panel15.Controls.Add(Me.fOtherOutStockData_edit)
        Me.Panel15.Controls.Add(Me.Label15)
        Me.Panel15.Controls.Add(Me.fOtherOutStockData_view)
        Me.Panel15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel15.Location = New System.Drawing.Point(1, 165)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(370, 19)
        Me.Panel15.TabIndex = 18
        '
        'fOtherOutStockData_print
        '
        Me.fOtherOutStockData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherOutStockData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherOutStockData_print.Location = New System.Drawing.Point(314, 2)
        Me.fOtherOutStockData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherOutStockData_print.Name = "fOtherOutStockData_print"
        Me.fOtherOutStockData_print.Size = New System.Drawing.Size(45, 15)
        Me.fOtherOutStockData_print.TabIndex = 8
        Me.fOtherOutStockData_print.Text = "In DL"
        Me.fOtherOutStockData_print.UseVisualStyleBackColor = True
        '
        'fOtherOutStockData_post
        '
        Me.fOtherOutStockData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherOutStockData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherOutStockData_post.Location = New System.Drawing.Point(211, 2)
        Me.fOtherOutStockData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherOutStockData_post.Name = "fOtherOutStockData_post"
        Me.fOtherOutStockData_post.Size = New System.Drawing.Size(93, 15)
        Me.fOtherOutStockData_post.TabIndex = 7
        Me.fOtherOutStockData_post.Text = "Ghi DL kho vào"
        Me.fOtherOutStockData_post.UseVisualStyleBackColor = True
        '
        'fOtherOutStockData_edit
        '
        Me.fOtherOutStockData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherOutStockData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherOutStockData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fOtherOutStockData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherOutStockData_edit.Name = "fOtherOutStockData_edit"
        Me.fOtherOutStockData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fOtherOutStockData_edit.TabIndex = 5
        Me.fOtherOutStockData_edit.Text = "Sửa DL"
        Me.fOtherOutStockData_edit.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 12)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Xuất khác"
        '
        'fOtherOutStockData_view
        '
        Me.fOtherOutStockData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherOutStockData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherOutStockData_view.Location = New System.Drawing.Point(106, 2)
        Me.fOtherOutStockData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherOutStockData_view.Name = "fOtherOutStockData_view"
        Me.fOtherOutStockData_view.Size = New System.Drawing.Size(45, 15)
        Me.fOtherOutStockData_view.TabIndex = 4
        Me.fOtherOutStockData_view.Text = "Xem DL"
        Me.fOtherOutStockData_view.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Ivory
        Me.Panel8.Controls.Add(Me.fAssembleDismountData_print)
        Me.Panel8.Controls.Add(Me.fAssembleDismountData_post)
        Me.Panel8.Controls.Add(Me.fAssembleDismountData_edit)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.fAssembleDismountData_view)
        Me.Panel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel8.Location = New System.Drawing.Point(1, 45)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(370, 19)
        Me.Panel8.TabIndex = 12
        '
        'fAssembleDismountData_print
        '
        Me.fAssembleDismountData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fAssembleDismountData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fAssembleDismountData_print.Location = New System.Drawing.Point(314, 2)
        Me.fAssembleDismountData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fAssembleDismountData_print.Name = "fAssembleDismountData_print"
        Me.fAssembleDismountData_print.Size = New System.Drawing.Size(45, 15)
        Me.fAssembleDismountData_print.TabIndex = 8
        Me.fAssembleDismountData_print.Text = "In DL"
        Me.fAssembleDismountData_print.UseVisualStyleBackColor = True
        '
        'fAssembleDismountData_post
        '
        Me.fAssembleDismountData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fAssembleDismountData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fAssembleDismountData_post.Location = New System.Drawing.Point(211, 2)
        Me.fAssembleDismountData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fAssembleDismountData_post.Name = "fAssembleDismountData_post"
        Me.fAssembleDismountData_post.Size = New System.Drawing.Size(93, 15)
        Me.fAssembleDismountData_post.TabIndex = 7
        Me.fAssembleDismountData_post.Text = "Ghi DL kho vào"
        Me.fAssembleDismountData_post.UseVisualStyleBackColor = True
        '
        'fAssembleDismountData_edit
        '
        Me.fAssembleDismountData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fAssembleDismountData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fAssembleDismountData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fAssembleDismountData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fAssembleDismountData_edit.Name = "fAssembleDismountData_edit"
        Me.fAssembleDismountData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fAssembleDismountData_edit.TabIndex = 5
        Me.fAssembleDismountData_edit.Text = "Sửa DL"
        Me.fAssembleDismountData_edit.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Lắp rã & Đơn Kết"
        '
        'fAssembleDismountData_view
        '
        Me.fAssembleDismountData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fAssembleDismountData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fAssembleDismountData_view.Location = New System.Drawing.Point(106, 2)
        Me.fAssembleDismountData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fAssembleDismountData_view.Name = "fAssembleDismountData_view"
        Me.fAssembleDismountData_view.Size = New System.Drawing.Size(45, 15)
        Me.fAssembleDismountData_view.TabIndex = 4
        Me.fAssembleDismountData_view.Text = "Xem DL"
        Me.fAssembleDismountData_view.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Ivory
        Me.Panel11.Controls.Add(Me.fMaterialRequisitionData_print)
        Me.Panel11.Controls.Add(Me.fMaterialRequisitionData_post)
        Me.Panel11.Controls.Add(Me.fMaterialRequisitionData_edit)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Controls.Add(Me.fMaterialRequisitionData_view)
        Me.Panel11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel11.Location = New System.Drawing.Point(1, 125)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(370, 19)
        Me.Panel11.TabIndex = 16
        '
        'fMaterialRequisitionData_print
        '
        Me.fMaterialRequisitionData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialRequisitionData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialRequisitionData_print.Location = New System.Drawing.Point(314, 2)
        Me.fMaterialRequisitionData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialRequisitionData_print.Name = "fMaterialRequisitionData_print"
        Me.fMaterialRequisitionData_print.Size = New System.Drawing.Size(45, 15)
        Me.fMaterialRequisitionData_print.TabIndex = 8
        Me.fMaterialRequisitionData_print.Text = "In DL"
        Me.fMaterialRequisitionData_print.UseVisualStyleBackColor = True
        '
        'fMaterialRequisitionData_post
        '
        Me.fMaterialRequisitionData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialRequisitionData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialRequisitionData_post.Location = New System.Drawing.Point(211, 2)
        Me.fMaterialRequisitionData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialRequisitionData_post.Name = "fMaterialRequisitionData_post"
        Me.fMaterialRequisitionData_post.Size = New System.Drawing.Size(93, 15)
        Me.fMaterialRequisitionData_post.TabIndex = 7
        Me.fMaterialRequisitionData_post.Text = "Ghi DL kho vào"
        Me.fMaterialRequisitionData_post.UseVisualStyleBackColor = True
        '
        'fMaterialRequisitionData_edit
        '
        Me.fMaterialRequisitionData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialRequisitionData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialRequisitionData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fMaterialRequisitionData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialRequisitionData_edit.Name = "fMaterialRequisitionData_edit"
        Me.fMaterialRequisitionData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fMaterialRequisitionData_edit.TabIndex = 5
        Me.fMaterialRequisitionData_edit.Text = "Sửa DL"
        Me.fMaterialRequisitionData_edit.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(2, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Dùng vật liệu"
        '
        'fMaterialRequisitionData_view
        '
        Me.fMaterialRequisitionData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialRequisitionData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialRequisitionData_view.Location = New System.Drawing.Point(106, 2)
        Me.fMaterialRequisitionData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialRequisitionData_view.Name = "fMaterialRequisitionData_view"
        Me.fMaterialRequisitionData_view.Size = New System.Drawing.Size(45, 15)
        Me.fMaterialRequisitionData_view.TabIndex = 4
        Me.fMaterialRequisitionData_view.Text = "Xem DL"
        Me.fMaterialRequisitionData_view.UseVisualStyleBackColor = True
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel16.Controls.Add(Me.fOtherInStockData_print)
        Me.Panel16.Controls.Add(Me.fOtherInStockData_post)
        Me.Panel16.Controls.Add(Me.fOtherInStockData_edit)
        Me.Panel16.Controls.Add(Me.Label16)
        Me.Panel16.Controls.Add(Me.fOtherInStockData_view)
        Me.Panel16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel16.Location = New System.Drawing.Point(1, 145)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(370, 19)
        Me.Panel16.TabIndex = 17
        '
        'fOtherInStockData_print
        '
        Me.fOtherInStockData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherInStockData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherInStockData_print.Location = New System.Drawing.Point(314, 2)
        Me.fOtherInStockData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherInStockData_print.Name = "fOtherInStockData_print"
        Me.fOtherInStockData_print.Size = New System.Drawing.Size(45, 15)
        Me.fOtherInStockData_print.TabIndex = 8
        Me.fOtherInStockData_print.Text = "In DL"
        Me.fOtherInStockData_print.UseVisualStyleBackColor = True
        '
        'fOtherInStockData_post
        '
        Me.fOtherInStockData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherInStockData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherInStockData_post.Location = New System.Drawing.Point(211, 2)
        Me.fOtherInStockData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherInStockData_post.Name = "fOtherInStockData_post"
        Me.fOtherInStockData_post.Size = New System.Drawing.Size(93, 15)
        Me.fOtherInStockData_post.TabIndex = 7
        Me.fOtherInStockData_post.Text = "Ghi DL kho vào"
        Me.fOtherInStockData_post.UseVisualStyleBackColor = True
        '
        'fOtherInStockData_edit
        '
        Me.fOtherInStockData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherInStockData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherInStockData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fOtherInStockData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherInStockData_edit.Name = "fOtherInStockData_edit"
        Me.fOtherInStockData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fOtherInStockData_edit.TabIndex = 5
        Me.fOtherInStockData_edit.Text = "Sửa DL"
        Me.fOtherInStockData_edit.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(2, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 12)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Nhập khác"
        '
        'fOtherInStockData_view
        '
        Me.fOtherInStockData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fOtherInStockData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fOtherInStockData_view.Location = New System.Drawing.Point(106, 2)
        Me.fOtherInStockData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fOtherInStockData_view.Name = "fOtherInStockData_view"
        Me.fOtherInStockData_view.Size = New System.Drawing.Size(45, 15)
        Me.fOtherInStockData_view.TabIndex = 4
        Me.fOtherInStockData_view.Text = "Xem DL"
        Me.fOtherInStockData_view.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel7.Controls.Add(Me.fGoodTransferData_print)
        Me.Panel7.Controls.Add(Me.fGoodTransferData_post)
        Me.Panel7.Controls.Add(Me.fGoodTransferData_edit)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.fGoodTransferData_view)
        Me.Panel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel7.Location = New System.Drawing.Point(1, 25)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(370, 19)
        Me.Panel7.TabIndex = 11
        '
        'fGoodTransferData_print
        '
        Me.fGoodTransferData_print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fGoodTransferData_print.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fGoodTransferData_print.Location = New System.Drawing.Point(314, 2)
        Me.fGoodTransferData_print.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fGoodTransferData_print.Name = "fGoodTransferData_print"
        Me.fGoodTransferData_print.Size = New System.Drawing.Size(45, 15)
        Me.fGoodTransferData_print.TabIndex = 8
        Me.fGoodTransferData_print.Text = "In DL"
        Me.fGoodTransferData_print.UseVisualStyleBackColor = True
        '
        'fGoodTransferData_post
        '
        Me.fGoodTransferData_post.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fGoodTransferData_post.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fGoodTransferData_post.Location = New System.Drawing.Point(211, 2)
        Me.fGoodTransferData_post.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fGoodTransferData_post.Name = "fGoodTransferData_post"
        Me.fGoodTransferData_post.Size = New System.Drawing.Size(93, 15)
        Me.fGoodTransferData_post.TabIndex = 7
        Me.fGoodTransferData_post.Text = "Ghi DL kho vào"
        Me.fGoodTransferData_post.UseVisualStyleBackColor = True
        '
        'fGoodTransferData_edit
        '
        Me.fGoodTransferData_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fGoodTransferData_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fGoodTransferData_edit.Location = New System.Drawing.Point(158, 2)
        Me.fGoodTransferData_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fGoodTransferData_edit.Name = "fGoodTransferData_edit"
        Me.fGoodTransferData_edit.Size = New System.Drawing.Size(45, 15)
        Me.fGoodTransferData_edit.TabIndex = 5
        Me.fGoodTransferData_edit.Text = "Sửa DL"
        Me.fGoodTransferData_edit.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Chuyển kho"
        '
        'fGoodTransferData_view
        '
        Me.fGoodTransferData_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fGoodTransferData_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fGoodTransferData_view.Location = New System.Drawing.Point(106, 2)
        Me.fGoodTransferData_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fGoodTransferData_view.Name = "fGoodTransferData_view"
        Me.fGoodTransferData_view.Size = New System.Drawing.Size(45, 15)
        Me.fGoodTransferData_view.TabIndex = 4
        Me.fGoodTransferData_view.Text = "Xem DL"
        Me.fGoodTransferData_view.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel23)
        Me.TabPage3.Controls.Add(Me.Panel21)
        Me.TabPage3.Controls.Add(Me.Panel20)
        Me.TabPage3.Controls.Add(Me.Panel19)
        Me.TabPage3.Controls.Add(Me.Panel18)
        Me.TabPage3.Controls.Add(Me.Panel17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(372, 228)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "BÁO CÁO"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel21.Controls.Add(Me.fStockIdleMaterial)
        Me.Panel21.Controls.Add(Me.fMaterialLotQuery)
        Me.Panel21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel21.Location = New System.Drawing.Point(1, 89)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(370, 20)
        Me.Panel21.TabIndex = 10
        '
        'fStockIdleMaterial
        '
        Me.fStockIdleMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockIdleMaterial.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockIdleMaterial.Location = New System.Drawing.Point(191, 2)
        Me.fStockIdleMaterial.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockIdleMaterial.Name = "fStockIdleMaterial"
        Me.fStockIdleMaterial.Size = New System.Drawing.Size(123, 15)
        Me.fStockIdleMaterial.TabIndex = 2
        Me.fStockIdleMaterial.Text = "Tồn kho ế(nguyên vật)"
        Me.fStockIdleMaterial.UseVisualStyleBackColor = True
        '
        'fMaterialLotQuery
        '
        Me.fMaterialLotQuery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialLotQuery.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialLotQuery.Location = New System.Drawing.Point(5, 2)
        Me.fMaterialLotQuery.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialLotQuery.Name = "fMaterialLotQuery"
        Me.fMaterialLotQuery.Size = New System.Drawing.Size(123, 15)
        Me.fMaterialLotQuery.TabIndex = 0
        Me.fMaterialLotQuery.Text = "Tra cứu lô nguyên vật L"
        Me.fMaterialLotQuery.UseVisualStyleBackColor = True
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Ivory
        Me.Panel20.Controls.Add(Me.fStockOutCost)
        Me.Panel20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel20.Location = New System.Drawing.Point(1, 68)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(370, 20)
        Me.Panel20.TabIndex = 9
        '
        'fStockOutCost
        '
        Me.fStockOutCost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockOutCost.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockOutCost.Location = New System.Drawing.Point(5, 2)
        Me.fStockOutCost.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockOutCost.Name = "fStockOutCost"
        Me.fStockOutCost.Size = New System.Drawing.Size(170, 15)
        Me.fStockOutCost.TabIndex = 0
        Me.fStockOutCost.Text = "Chy phí vận chuyển & bảo hiểm"
        Me.fStockOutCost.UseVisualStyleBackColor = True
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel19.Controls.Add(Me.fMaterialRequisitionCost)
        Me.Panel19.Controls.Add(Me.fSellCostProfit)
        Me.Panel19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel19.Location = New System.Drawing.Point(1, 47)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(370, 20)
        Me.Panel19.TabIndex = 8
        '
        'fMaterialRequisitionCost
        '
        Me.fMaterialRequisitionCost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMaterialRequisitionCost.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMaterialRequisitionCost.Location = New System.Drawing.Point(191, 2)
        Me.fMaterialRequisitionCost.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMaterialRequisitionCost.Name = "fMaterialRequisitionCost"
        Me.fMaterialRequisitionCost.Size = New System.Drawing.Size(123, 15)
        Me.fMaterialRequisitionCost.TabIndex = 2
        Me.fMaterialRequisitionCost.Text = "Giá thành thực xuất VL"
        Me.fMaterialRequisitionCost.UseVisualStyleBackColor = True
        '
        'fSellCostProfit
        '
        Me.fSellCostProfit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fSellCostProfit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fSellCostProfit.Location = New System.Drawing.Point(5, 2)
        Me.fSellCostProfit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fSellCostProfit.Name = "fSellCostProfit"
        Me.fSellCostProfit.Size = New System.Drawing.Size(123, 15)
        Me.fSellCostProfit.TabIndex = 0
        Me.fSellCostProfit.Text = "Giá của TP & Lời B.hàng"
        Me.fSellCostProfit.UseVisualStyleBackColor = True
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.Ivory
        Me.Panel18.Controls.Add(Me.fStockInOutDetail)
        Me.Panel18.Controls.Add(Me.fStockSubsidiaryLedger)
        Me.Panel18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel18.Location = New System.Drawing.Point(1, 26)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(370, 20)
        Me.Panel18.TabIndex = 7
        '
        'fStockInOutDetail
        '
        Me.fStockInOutDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockInOutDetail.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockInOutDetail.Location = New System.Drawing.Point(191, 2)
        Me.fStockInOutDetail.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockInOutDetail.Name = "fStockInOutDetail"
        Me.fStockInOutDetail.Size = New System.Drawing.Size(93, 15)
        Me.fStockInOutDetail.TabIndex = 2
        Me.fStockInOutDetail.Text = "Nhập xuất chi tiết"
        Me.fStockInOutDetail.UseVisualStyleBackColor = True
        '
        'fStockSubsidiaryLedger
        '
        Me.fStockSubsidiaryLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockSubsidiaryLedger.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockSubsidiaryLedger.Location = New System.Drawing.Point(5, 2)
        Me.fStockSubsidiaryLedger.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockSubsidiaryLedger.Name = "fStockSubsidiaryLedger"
        Me.fStockSubsidiaryLedger.Size = New System.Drawing.Size(93, 15)
        Me.fStockSubsidiaryLedger.TabIndex = 0
        Me.fStockSubsidiaryLedger.Text = "Sổ chi tiết vật tư"
        Me.fStockSubsidiaryLedger.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel17.Controls.Add(Me.fCurrentInventory)
        Me.Panel17.Controls.Add(Me.fStockGeneralLedger)
        Me.Panel17.Controls.Add(Me.fPeriodList)
        Me.Panel17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel17.Location = New System.Drawing.Point(1, 5)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(370, 20)
        Me.Panel17.TabIndex = 6
        '
        'fCurrentInventory
        '
        Me.fCurrentInventory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fCurrentInventory.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fCurrentInventory.Location = New System.Drawing.Point(138, 2)
        Me.fCurrentInventory.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fCurrentInventory.Name = "fCurrentInventory"
        Me.fCurrentInventory.Size = New System.Drawing.Size(82, 15)
        Me.fCurrentInventory.TabIndex = 3
        Me.fCurrentInventory.Text = "Tồn kho hiện tại"
        Me.fCurrentInventory.UseVisualStyleBackColor = True
        '
        'fStockGeneralLedger
        '
        Me.fStockGeneralLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fStockGeneralLedger.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fStockGeneralLedger.Location = New System.Drawing.Point(275, 2)
        Me.fStockGeneralLedger.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fStockGeneralLedger.Name = "fStockGeneralLedger"
        Me.fStockGeneralLedger.Size = New System.Drawing.Size(75, 15)
        Me.fStockGeneralLedger.TabIndex = 2
        Me.fStockGeneralLedger.Text = "Sổ tổng hợp"
        Me.fStockGeneralLedger.UseVisualStyleBackColor = True
        '
        'fPeriodList
        '
        Me.fPeriodList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fPeriodList.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPeriodList.Location = New System.Drawing.Point(5, 2)
        Me.fPeriodList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fPeriodList.Name = "fPeriodList"
        Me.fPeriodList.Size = New System.Drawing.Size(75, 15)
        Me.fPeriodList.TabIndex = 0
        Me.fPeriodList.Text = "Danh sách kỳ"
        Me.fPeriodList.UseVisualStyleBackColor = True
        '
        'btnSaveThisUserPermission
        '
        Me.btnSaveThisUserPermission.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSaveThisUserPermission.Location = New System.Drawing.Point(119, 411)
        Me.btnSaveThisUserPermission.Name = "btnSaveThisUserPermission"
        Me.btnSaveThisUserPermission.Size = New System.Drawing.Size(159, 23)
        Me.btnSaveThisUserPermission.TabIndex = 4
        Me.btnSaveThisUserPermission.Text = "GHI THAY ĐỔI QUYỀN"
        Me.btnSaveThisUserPermission.UseVisualStyleBackColor = True
        '
        'btnNewUser
        '
        Me.btnNewUser.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnNewUser.Location = New System.Drawing.Point(275, 8)
        Me.btnNewUser.Name = "btnNewUser"
        Me.btnNewUser.Size = New System.Drawing.Size(90, 23)
        Me.btnNewUser.TabIndex = 3
        Me.btnNewUser.Text = "THÊM MỚI"
        Me.btnNewUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDeleteUser.Location = New System.Drawing.Point(275, 40)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(90, 23)
        Me.btnDeleteUser.TabIndex = 4
        Me.btnDeleteUser.Text = "XOÁ"
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'btnResetPassword
        '
        Me.btnResetPassword.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnResetPassword.Location = New System.Drawing.Point(275, 72)
        Me.btnResetPassword.Name = "btnResetPassword"
        Me.btnResetPassword.Size = New System.Drawing.Size(90, 23)
        Me.btnResetPassword.TabIndex = 5
        Me.btnResetPassword.Text = "Reset Pass"
        Me.btnResetPassword.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(3, 6)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(380, 128)
        Me.TabControl2.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnResetPassword)
        Me.TabPage2.Controls.Add(Me.dgvUserList)
        Me.TabPage2.Controls.Add(Me.btnDeleteUser)
        Me.TabPage2.Controls.Add(Me.btnNewUser)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(372, 102)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "NGƯỜI DÙNG"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvUserList
        '
        Me.dgvUserList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUserList.Location = New System.Drawing.Point(6, 6)
        Me.dgvUserList.Name = "dgvUserList"
        Me.dgvUserList.RowTemplate.Height = 23
        Me.dgvUserList.Size = New System.Drawing.Size(262, 91)
        Me.dgvUserList.TabIndex = 1
        '
        'Panel23
        '
        Me.Panel23.BackColor = System.Drawing.Color.Ivory
        Me.Panel23.Controls.Add(Me.fMoneyInOut_report)
        Me.Panel23.Controls.Add(Me.fMoneyInOut_edit)
        Me.Panel23.Controls.Add(Me.Label18)
        Me.Panel23.Controls.Add(Me.fMoneyInOut_view)
        Me.Panel23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel23.Location = New System.Drawing.Point(1, 131)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(370, 19)
        Me.Panel23.TabIndex = 21
        '
        'fMoneyInOut_report
        '
        Me.fMoneyInOut_report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMoneyInOut_report.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMoneyInOut_report.Location = New System.Drawing.Point(272, 2)
        Me.fMoneyInOut_report.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMoneyInOut_report.Name = "fMoneyInOut_report"
        Me.fMoneyInOut_report.Size = New System.Drawing.Size(45, 15)
        Me.fMoneyInOut_report.TabIndex = 8
        Me.fMoneyInOut_report.Text = "Report"
        Me.fMoneyInOut_report.UseVisualStyleBackColor = True
        '
        'fMoneyInOut_edit
        '
        Me.fMoneyInOut_edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMoneyInOut_edit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMoneyInOut_edit.Location = New System.Drawing.Point(191, 2)
        Me.fMoneyInOut_edit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMoneyInOut_edit.Name = "fMoneyInOut_edit"
        Me.fMoneyInOut_edit.Size = New System.Drawing.Size(45, 15)
        Me.fMoneyInOut_edit.TabIndex = 5
        Me.fMoneyInOut_edit.Text = "Sửa DL"
        Me.fMoneyInOut_edit.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(2, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Thu chi tiền mặt"
        '
        'fMoneyInOut_view
        '
        Me.fMoneyInOut_view.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fMoneyInOut_view.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fMoneyInOut_view.Location = New System.Drawing.Point(106, 2)
        Me.fMoneyInOut_view.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fMoneyInOut_view.Name = "fMoneyInOut_view"
        Me.fMoneyInOut_view.Size = New System.Drawing.Size(45, 15)
        Me.fMoneyInOut_view.TabIndex = 4
        Me.fMoneyInOut_view.Text = "Xem DL"
        Me.fMoneyInOut_view.UseVisualStyleBackColor = True
        '
        'frmSMUserPermission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 435)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSaveThisUserPermission)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserPermission"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chi tiết quyền người dùng"
        Me.TabControl1.ResumeLayout(False)
        Me.pageCurrentUser.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvUserList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
