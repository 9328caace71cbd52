Namespace EasyWareHouseManagement
''' <summary>
''' The words the purchase edit form builds its messages and its voucher status from
''' (frmPurchaseData_edit.Save.vb); each word is the text it names.
''' </summary>
Module PurchaseWords
    Public Const 寄件人名稱 As String = "寄件人名稱"
    Public Const 不可為空值 As String = "不可為空值"
    Public Const 請在 As String = "請在"
    Public Const 進貨單號 As String = "進貨單號"
    Public Const 欄位輸入值 As String = "欄位輸入值"
    Public Const 欄位值 As String = "欄位值"
    Public Const 不可 As String = "不可"
    Public Const 包含單引號 As String = "包含單引號"
    Public Const 已被使用 As String = "已被使用"
    Public Const 進貨料件 As String = "進貨料件"
    Public Const 進貨單 As String = "進貨單"
    Public Const 已加入到資料庫 As String = "已加入到資料庫"
End Module

''' <summary>
''' The purchase edit form's modes: the values frmPurchaseData puts in mOperation and
''' frmPurchaseData_edit compares with.
''' </summary>
Module wMode
    Public Const btnType_Edit_Add_StockVoucherData As String = "New"
    Public Const btnType_Edit_Copy_StockVoucherData As String = "Copy"
    Public Const btnType_Edit_Edit_StockVoucherData As String = "Edit"
End Module

''' <summary>
''' The line columns of the purchase edit grid, which is bound to the lines the list loads and
''' saves into tb_StockVoucherDetail (frmPurchaseData_edit.Save.vb).
''' </summary>
Module my_dgvPurchaseData_Edit_ColumnIndex
    Public Const strStockVoucherID As String = "strStockVoucherID"
    Public Const strMaterialID As String = "QTNO"
    Public Const strMaterialText As String = "ProductName"
    Public Const dblMnyMaterialNum As String = "Quantity"
    Public Const dblMaterialPrice As String = "dblMaterialPrice"
    Public Const dblTaxPercent As String = "dblTaxPercent"
    Public Const dblMnyMaterialNum_Deduct As String = "dblMnyMaterialNum_Deduct"
    Public Const dblMaterialPrice_Deduct As String = "dblMaterialPrice_Deduct"
    Public Const dblMaterialPriceChangeReason As String = "dblMaterialPriceChangeReason"
    Public Const strMaterialNote As String = "remark"
    Public Const strInputTimeStamp As String = "enterdate"
End Module

''' <summary>
''' Purchase edit: the sound played after a save, and the time stamp a new line starts with (the
''' zero date of the Access engine).
''' </summary>
Module PurchaseEditConstants
    Public Const gl_FILE_MDB As String = "\EW.mdb"
    Public Const NATIVE_INITIAL_TIMESTAMP As Date = #12/30/1899#
End Module

''' <summary>
''' The sell edit form's modes (the values frmSellData puts in mOperation), its display settings,
''' the columns of the tables it binds to and the tables it saves into.
''' </summary>
Module SellEditConstants
    Public Const csCREATE As String = "CREATE"
    Public Const csQUICKCLONE As String = "QUICKCLONE"
    Public Const csUPDATE As String = "UPDATE"

    Public Const gsFormIconPath As String = "/Icons/"
    Public Const gsDateDisplayFormat As String = "yyyy/MM/dd"
    ''' <summary>The code of the sell out-stock vouchers that VoucherService.BuildDocumentNumber numbers.</summary>
    Public Const InVoucherSpecifiedCode As String = "ZCCK"
    Public Const procNamePreText As String = "."

    ' Columns of the look-up tables the header combos are bound to (as frmPurchaseData_edit binds them).
    Public Const gsColAliace_ID As String = "commodityWareName"
    Public Const gsColAliace_EmployeeName As String = "EmployeeName"
    Public Const gsColAliace_FormalName As String = "ContactName"
    Public Const gsCol_Initial As String = "ReMark"

    ' Columns of the voucher lines the list loads (frmSellData.VoucherList.vb).
    Public Const gscDgvProdName As String = "Input_Item_Name"
    Public Const gscDgvQty As String = "Quantity_Plan"

    ' The tables an edited voucher is saved into, the ones frmSellData lists.
    Public Const tbl_VoucherMain As String = "Stock_Voucher"
    Public Const tbl_Selldata As String = "Stock_Voucher_Detail"
    Public Const col_StockVoucherID As String = "Voucher_ID"
    Public Const col_VoucherDate As String = "Voucher_Date"
    Public Const col_OutStockName As String = "Voucher_Based_On_Customer"
    Public Const col_OutTarget As String = "Voucher_Sell_Target"
    Public Const col_RelateEmployee As String = "Voucher_Relate_Employee_Name"
    Public Const col_CreateUserName As String = "Voucher_Maker"
    Public Const col_Remark As String = "Voucher_Remark"
    Public Const col_OutStockTypeName As String = "OutStockTypeName"
    Public Const col_CreateDateTime As String = "CreateDateTime"
    Public Const col_MaterialID As String = "Input_Item_Code"
    Public Const col_MaterialName As String = "Input_Item_Name"
    Public Const col_InStockTypeName As String = "Input_Item_Type"
    Public Const col_MeasureUnit As String = "Input_Item_Unit"
    Public Const col_Amount As String = "Quantity_Plan"
    Public Const col_Specification As String = "Specification"
    Public Const col_UnitPrice As String = "UnitPrice"
    Public Const col_TotalAmount As String = "TotalAmount"
    Public Const col_SimpleBarCode As String = "SimpleBarCode"
    Public Const col_BarCode As String = "BarCode"
    Public Const col_MaterialAreaName1 As String = "MaterialAreaName1"
    Public Const col_ProduceDate As String = "ProduceDate"
    Public Const col_GUARANTEEPERIOD As String = "GUARANTEEPERIOD"
    Public Const col_EFFECTIVEDATE As String = "EFFECTIVEDATE"

    ' Keys of the program's language table, which vLanguage reads.
    Public Const RegularWord168Key As Integer = 168
    Public Const RegularWord169Key As Integer = 169
    Public Const RegularWord327Key As Integer = 327
    Public Const msgCreateSuccess1804Key As Integer = 1804
    Public Const msgQuitCreate1806Key As Integer = 1806

    ''' <summary>
    ''' The program's language table. Like StringResources.StringTable, the table itself is not part
    ''' of the source and is not rebuilt, so every key answers an empty string.
    ''' </summary>
    Public Function vLanguage(ByVal key As Integer) As String
        Return ""
    End Function
End Module

''' <summary>
''' Material requisition: icon folders, the list's voucher number column, the edit grid's line
''' columns, the columns of the grid settings table and the export messages.
''' </summary>
Module MaterialRequisitionConstants
    Public Const gDefaultPathIcon As String = "\Resources\"
    Public Const gDefaultPathFlag As String = "\Resources\Flag\"
    Public Const c_voucher_no As String = "VoucherID"

    ' Line columns of the edit grid, bound to the lines of StockVoucher_14_VAT_OutStock_Sub.
    Public Const clmID As String = "AutoNumber"
    Public Const clmOur_VoucherNumber As String = "VoucherID"
    Public Const clmProduct_ID As String = "strProductID"
    Public Const clmProduct_Name As String = "strProductName"
    Public Const clmProduct_Reg_ID As String = "strProductRegID"
    Public Const clmProduct_Unit As String = "strProductUnit"
    Public Const clmOut_Count As String = "intOut_Count"
    Public Const clmPrice As String = "curOutPrice"
    Public Const clmTotal_Price As String = "curOutTotalPrice"
    Public Const clm_ProductLastPrice As String = "curProductLastPrice"
    Public Const clmRemark As String = "strRemark"
    Public Const clmMaker As String = "strVoucherMaker"
    Public Const clmT_VoucherDate As String = "dtmVoucherDate"
    Public Const clmT_OutStockName As String = "strOutStockName"
    Public Const clmT_ProductCategoryID As String = "strProductCategoryID"
    Public Const clmT_ProductCategoryName As String = "strProductCategoryName"
    Public Const clmT_ProductMarkID As String = "strProductMarkID"
    Public Const clmT_ProductMarkName As String = "strProductMarkName"

    ' Columns of the grid settings (WarehouseHelpers.MainDataTable).
    Public Const _FormName As String = "FormName"
    Public Const _DGVName As String = "DataGridView"
    Public Const _ColumnName As String = "Column"
    Public Const _DispalyName As String = "Caption"
    Public Const _Visible As String = "Display"
    Public Const _VisibleOption As String = "VisibleOption"
    Public Const _PK As String = "ID"

    ' Export to Excel (frmMaterialRequisitionData.ExcelExport.vb).
    Public Const lstrCfrmPurchaseBillList_msg5 As String = "Please select the vouchers to export."
    Public Const lstrCfrmItemCodeList_msg8 As String = "The selected vouchers have no lines to export."
    Public Const lstrCfrmItemCodeList_msg9 As String = "Microsoft Excel could not be started. Please check that it is installed."
    Public Const lstrCfrmCategoryList_msg7 As String = "Excel was closed before the export finished."
    Public Const lstrCfrmCategoryList_msg9 As String = "Excel is busy. Finish editing the cell in Excel and export again."
    Public Const lstrCfrmCategoryList_log6 As String = ".btnExportToExcel_Click"
    Public Const lstrfrmAboutInfo_log1 As String = ".btnExportToExcel_Click"
End Module
End Namespace

' The column names of the purchase edit grid that frmPurchaseData_edit.MaterialList.vb reads.
Namespace cls
Module clsCONST
    Public Const TableCol_Name_MaterialID As String = "QTNO"
    Public Const TableCol_Name_MaterialName As String = "ProductName"
    Public Const TableCol_Name_UnitName_Tiny As String = "Unit"
    Public Const TableCol_Name_UnitID_Tiny As String = "UnitID_Tiny"
    Public Const TableVal_UnitID_Tiny As String = "< null >"
    Public Const TableCol_Name_Dis As String = "Dis"
    Public Const TableCol_Name_Rate As String = "Rate"
    Public Const TableCol_Name_MoneyAmount As String = "MoneyAmount"
    Public Const TableCol_Name_UnitCap As String = "UnitCap"
    Public Const TableCol_Name_VAT As String = "VAT"
    Public Const TableCol_Name_VAT_InList As String = "VAT_InList"
    Public Const TableCol_Name_VATMoney_InList As String = "VATMoney_InList"
End Module
End Namespace
