-- Template user data file: every table and column that the program's plain SQL names, with the
-- columns its code reads or writes by plain name on the rows of those tables.
-- Built at build time with: sqlite3 UserData.mdb < UserData.sql
-- Types: TEXT String, INTEGER Int64, INT Int32, DOUBLE Double, CURRENCY Decimal,
-- DATETIME DateTime, BOOLEAN Boolean, BLOB Byte().
-- A column named AutoNumber is a key that the code never shows; it is added because the command
-- builder needs a primary key to write rows.

------------------------------------------------------------------------------------------------
-- Users and permissions
------------------------------------------------------------------------------------------------

-- USER_LIST: frmSMLogin.vb, Security/FlagTable.vb (ReadFlag callers: frmSMNavigation.3/.4, frmDepartment, frmContact, frmStockInfo, frmPeriodList, frmMaterial*, frmGoodTransferData.3, Common/VoucherService and others)
CREATE TABLE USER_LIST (
    -- One BOOLEAN column per permission flag name that plain code passes to ReadFlag; the
    -- logged-in user's row is the snapshot that ReadFlag reads.
    USER_NAME TEXT PRIMARY KEY,
    USER_PASSWORD TEXT,
    [101,102,103,104,200,201,204,205,206,208] BOOLEAN DEFAULT 1,
    [101,102,103,104,200,201,204,205,206,208,5000] BOOLEAN DEFAULT 1,
    [101,102,103,104,200,204,205,206,208,5000] BOOLEAN DEFAULT 1,
    [1110000000] BOOLEAN DEFAULT 1,
    [1120000000] BOOLEAN DEFAULT 1,
    [1150000000] BOOLEAN DEFAULT 1,
    [1180] BOOLEAN DEFAULT 1,
    [1210000000] BOOLEAN DEFAULT 1,
    [1410000000] BOOLEAN DEFAULT 1,
    [2110000000] BOOLEAN DEFAULT 1,
    [2400201240] BOOLEAN DEFAULT 1,
    [2400202120] BOOLEAN DEFAULT 1,
    [2400210000] BOOLEAN DEFAULT 1,
    [2400211120] BOOLEAN DEFAULT 1,
    [2400213000] BOOLEAN DEFAULT 1,
    [2400500000] BOOLEAN DEFAULT 1,
    [2400600000] BOOLEAN DEFAULT 1,
    [2400700000] BOOLEAN DEFAULT 1,
    [5110000000] BOOLEAN DEFAULT 1,
    [5110510000] BOOLEAN DEFAULT 1,
    [5120000000] BOOLEAN DEFAULT 1,
    [5121000000] BOOLEAN DEFAULT 1,
    [5121100000] BOOLEAN DEFAULT 1,
    [5130000000] BOOLEAN DEFAULT 1,
    Do_GoodTransferData BOOLEAN DEFAULT 1,
    Do_GoodTransferPrint BOOLEAN DEFAULT 1,
    [E] BOOLEAN DEFAULT 1,
    [INVENTORYLOSS.F05] BOOLEAN DEFAULT 1,
    [INVENTORYPROFIT.F05] BOOLEAN DEFAULT 1,
    IsAdmin BOOLEAN DEFAULT 1,
    [MATERIALREQ.F05] BOOLEAN DEFAULT 1,
    Manager BOOLEAN DEFAULT 1,
    Material_Management BOOLEAN DEFAULT 1,
    [OTHERSTOCKIN.F05] BOOLEAN DEFAULT 1,
    [OTHERSTOCKOUT.F05] BOOLEAN DEFAULT 1,
    [PURCHASE.F00] BOOLEAN DEFAULT 1,
    [PURCHASE.F10] BOOLEAN DEFAULT 1,
    [PURCHASE.F15] BOOLEAN DEFAULT 1,
    PrintVoucher BOOLEAN DEFAULT 1,
    [SALE.F00] BOOLEAN DEFAULT 1,
    [SALE.F15] BOOLEAN DEFAULT 1,
    [SALE.F20] BOOLEAN DEFAULT 1,
    [V] BOOLEAN DEFAULT 1,
    btnDelete BOOLEAN DEFAULT 1,
    btnEditVoucher BOOLEAN DEFAULT 1,
    btnMoneyPay_new BOOLEAN DEFAULT 1,
    btnMoneyReceive_new BOOLEAN DEFAULT 1,
    btnNewVoucher BOOLEAN DEFAULT 1,
    btnStockSubsidiaryLedgerViewDetail BOOLEAN DEFAULT 1,
    [c] BOOLEAN DEFAULT 1,
    [d] BOOLEAN DEFAULT 1,
    [u] BOOLEAN DEFAULT 1,
    frmDeclaration_cod BOOLEAN DEFAULT 1,
    frmDeclaration_codEDIT BOOLEAN DEFAULT 1,
    frmDeclaration_codDELETE BOOLEAN DEFAULT 1,
    [庫存流水帳查詢] BOOLEAN DEFAULT 1,
    [设备管理后台系统] BOOLEAN DEFAULT 1
);

-- Users: frmSMUserPermission.3.vb, Common/VoucherService.vb (as "users")
CREATE TABLE Users (
    -- "Users" and "users" are one table (names are case-insensitive); the columns that
    -- Common/VoucherService.vb uses were lost to "??". Each flag is one permission checkbox.
    UserName TEXT PRIMARY KEY,
    fSMSecurityUser BOOLEAN,
    fSMChangePassword BOOLEAN,
    fSMRegisterPay BOOLEAN,
    fSMOperationLog_view BOOLEAN,
    fSMOperationLog_clear BOOLEAN,
    fSMSysError_view BOOLEAN,
    fSMSysError_clear BOOLEAN,
    fSMSMRestoreImportData BOOLEAN,
    fSMSetting BOOLEAN,
    fMaterial_view BOOLEAN,
    fMaterial_edit BOOLEAN,
    fMaterialType_edit BOOLEAN,
    fStockInfo_view BOOLEAN,
    fStockInfo_edit BOOLEAN,
    fDepartment_view BOOLEAN,
    fDepartment_edit BOOLEAN,
    fContact_view BOOLEAN,
    fContact_edit BOOLEAN,
    fEmployee BOOLEAN,
    fMeasureUnit BOOLEAN,
    fInitialData_view BOOLEAN,
    fInitialData_Edit BOOLEAN,
    fInitialData_post BOOLEAN,
    fInitialData_print BOOLEAN,
    fGoodTransferData_view BOOLEAN,
    fGoodTransferData_edit BOOLEAN,
    fGoodTransferData_post BOOLEAN,
    fGoodTransferData_print BOOLEAN,
    fAssembleDismountData_view BOOLEAN,
    fAssembleDismountData_edit BOOLEAN,
    fAssembleDismountData_post BOOLEAN,
    fAssembleDismountData_print BOOLEAN,
    fPurchaseData_view BOOLEAN,
    fPurchaseData_edit BOOLEAN,
    fPurchaseData_post BOOLEAN,
    fPurchaseData_print BOOLEAN,
    fSellData_view BOOLEAN,
    fSellData_edit BOOLEAN,
    fSellData_post BOOLEAN,
    fSellData_print BOOLEAN,
    fFinishGoodData_view BOOLEAN,
    fFinishGoodData_edit BOOLEAN,
    fFinishGoodData_post BOOLEAN,
    fFinishGoodData_print BOOLEAN,
    fMaterialRequisitionData_view BOOLEAN,
    fMaterialRequisitionData_edit BOOLEAN,
    fMaterialRequisitionData_post BOOLEAN,
    fMaterialRequisitionData_print BOOLEAN,
    fOtherInStockData_view BOOLEAN,
    fOtherInStockData_edit BOOLEAN,
    fOtherInStockData_post BOOLEAN,
    fOtherInStockData_print BOOLEAN,
    fOtherOutStockData_view BOOLEAN,
    fOtherOutStockData_edit BOOLEAN,
    fOtherOutStockData_post BOOLEAN,
    fOtherOutStockData_print BOOLEAN,
    fInventoryProfitData_view BOOLEAN,
    fInventoryProfitData_edit BOOLEAN,
    fInventoryProfitData_post BOOLEAN,
    fInventoryProfitData_print BOOLEAN,
    fInventoryLossData_view BOOLEAN,
    fInventoryLossData_edit BOOLEAN,
    fInventoryLossData_post BOOLEAN,
    fInventoryLossData_print BOOLEAN,
    fPeriodList BOOLEAN,
    fCurrentInventory BOOLEAN,
    fStockGeneralLedger BOOLEAN,
    fStockSubsidiaryLedger BOOLEAN,
    fStockInOutDetail BOOLEAN,
    fSellCostProfit BOOLEAN,
    fMaterialRequisitionCost BOOLEAN,
    fStockOutCost BOOLEAN,
    fMaterialLotQuery BOOLEAN,
    fStockIdleMaterial BOOLEAN,
    fMoneyInOut_edit BOOLEAN,
    fMoneyInOut_report BOOLEAN,
    fMoneyInOut_view BOOLEAN
);

-- table_user_account: frmSMUserPermission_resetPassword.vb
CREATE TABLE table_user_account (
    USER_NAME TEXT PRIMARY KEY,
    [PASSWORD] TEXT
);

-- t_sm_user: frmSMUserPermission_new.vb
CREATE TABLE t_sm_user (
    User_Name TEXT PRIMARY KEY,
    User_Pwd TEXT,
    User_Remark TEXT
);

-- View_OperatorLog: frmSMOperationLog.vb
CREATE TABLE View_OperatorLog (
    -- A table, not a view: the form deletes its rows. UserSN is the only column the code names.
    UserSN INTEGER PRIMARY KEY AUTOINCREMENT
);

------------------------------------------------------------------------------------------------
-- Licence (left empty: the licence check reads these tables)
------------------------------------------------------------------------------------------------

-- AuthInfo: Licensing/LicenseValidator.vb
CREATE TABLE AuthInfo (
    Account TEXT PRIMARY KEY,
    authStartTime DATETIME,
    OlCrz3j DATETIME,
    wdTialCode1 TEXT
);

-- ShopList: Licensing/LicenseValidator.vb
CREATE TABLE ShopList (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    authStartTime DATETIME,
    ShopEndDate DATETIME
);

-- ClientSoftUseLd: frmSMRegisterPay.vb
CREATE TABLE ClientSoftUseLd (
    SManageRegID TEXT PRIMARY KEY,
    SManagePayStart DATETIME,
    SManagePayEnd DATETIME,
    SManagePayCode TEXT
);

------------------------------------------------------------------------------------------------
-- Settings, printing and reports
------------------------------------------------------------------------------------------------

-- tblLocationOfBackupFILE: frmSMExit.vb
CREATE TABLE tblLocationOfBackupFILE (
    ID TEXT PRIMARY KEY,
    cDISK TEXT
);
-- The settings row frmSMExit reads; a NULL cDISK makes it fall back to the Desktop folder.
INSERT INTO tblLocationOfBackupFILE (ID, cDISK) VALUES ('A01', NULL);

-- PrintFormat: frmFRVoucher_preview.vb
CREATE TABLE PrintFormat (
    PrintFormatName TEXT PRIMARY KEY,
    PrintFormatCaption TEXT,
    PrintFormatFileString TEXT,
    PrintFormatFileDefault TEXT,
    RecordsInOnePage INT,
    Copies INT
);

-- VoucherPrintView: frmFRVoucher_preview.vb
CREATE TABLE VoucherPrintView (
    -- A plain table, not a view: nothing in the code shows which tables feed it (no other
    -- table has these fld_ columns).
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    fld_Voucher_ID TEXT,
    fld_Ref_Voucher_ID TEXT,
    fld_Code TEXT,
    fld_Printed BOOLEAN,
    fld_Checked BOOLEAN,
    fld_Approved BOOLEAN,
    fld_Contact_Name TEXT,
    fld_Nationality_Code TEXT,
    fld_Vat_RegNo TEXT,
    fld_ContactCustomerGroup_Code TEXT,
    fld_Contact_Address TEXT,
    fld_Contact_Suite_Unit TEXT,
    fld_ContactTitle_Code TEXT,
    fld_Contact_TelProper TEXT,
    fld_ContactGender_Code TEXT,
    fld_Contact_Photo TEXT,
    fld_Contact_Telephone TEXT,
    fld_Contact_Fax TEXT,
    fld_Contact_Email TEXT,
    fld_Dispatched_To TEXT,
    fld_Dispatched_By TEXT,
    fld_Contact_TRN TEXT,
    fld_Contact_Web TEXT,
    fld_Contact_Remark TEXT,
    fld_Location_Name TEXT,
    fld_Vat_Series TEXT,
    fld_CurrencySymbolLeft TEXT,
    fld_CurrencySymbolRight TEXT
);

-- ReportPrintView: frmFRVoucher_preview.vb
CREATE TABLE ReportPrintView (
    -- A table: the form deletes and inserts its rows.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    fld_Code TEXT,
    fld_Voucher_ID TEXT,
    fld_Printed BOOLEAN,
    fld_Checked BOOLEAN,
    fld_Approved BOOLEAN,
    fld_Contact_Name TEXT,
    fld_Nationality_Code TEXT,
    fld_Vat_RegNo TEXT,
    fld_ContactCustomerGroup_Code TEXT,
    fld_Contact_Address TEXT,
    fld_Contact_Suite_Unit TEXT,
    fld_ContactTitle_Code TEXT,
    fld_Contact_TelProper TEXT,
    fld_ContactGender_Code TEXT,
    fld_Contact_Photo TEXT,
    fld_Contact_Telephone TEXT,
    fld_Date TEXT,
    fld_InvoiceTime TEXT,
    fld_Contact_Fax TEXT,
    fld_Price_IncludeVAT TEXT,
    fld_Contact_Email TEXT,
    fld_Dispatched_To TEXT,
    fld_Dispatched_By TEXT,
    fld_Contact_TRN TEXT,
    fld_Contact_Web TEXT,
    fld_Contact_Remark TEXT,
    fld_Location_Name TEXT,
    fld_Vat_Series TEXT,
    fld_CurrencySymbolLeft TEXT,
    fld_CurrencySymbolRight TEXT,
    fld_Counter INT,
    fld_DisplayPageNumber TEXT,
    fld_DetailAmountUSD CURRENCY,
    fld_DetailAmountKHR CURRENCY,
    fld_DetailAmountTHB CURRENCY,
    fld_DetailAmountVND CURRENCY,
    fld_Copies INT,
    fld_report_name TEXT
);

-- Voucher_Miter_Trailer: frmFRVoucher_design.vb
CREATE TABLE Voucher_Miter_Trailer (
    -- Read with SELECT *; the code names none of its columns.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT
);

-- tblCRPFormatManagement: frmFRReport_preview.vb
CREATE TABLE tblCRPFormatManagement (
    ReportName TEXT PRIMARY KEY,
    [Description] TEXT,
    QueryMySQL TEXT,
    MetaData TEXT,
    DefaultMetaData TEXT
);

-- Report: frmFRReport_design.vb
CREATE TABLE Report (
    ReportName TEXT PRIMARY KEY,
    CommandText TEXT
);

-- Period: frmPeriodList.vb
CREATE TABLE Period (
    iPeriod_GUID INTEGER PRIMARY KEY AUTOINCREMENT,
    sPeriodName TEXT,
    dFrom DATETIME,
    dTo DATETIME,
    bIsActive BOOLEAN,
    iFiscalYear_GUID INT
);

------------------------------------------------------------------------------------------------
-- Money
------------------------------------------------------------------------------------------------

-- tblMoneyInOut: frmMoneyInOutList.vb
CREATE TABLE tblMoneyInOut (
    RecordID INTEGER PRIMARY KEY AUTOINCREMENT,
    DocDate DATETIME,
    InvoiceType TEXT
);

-- Object_money: frmMoney_payableReceivable.vb
CREATE TABLE Object_money (
    -- [Số đối tượng] is read from the grid bound to "Select OM.* From Object_money OM".
    OM_ID TEXT PRIMARY KEY,
    OM_name TEXT,
    OM_monney_customer CURRENCY,
    OM_monney_provider CURRENCY,
    OM_monney_HTKD_customer CURRENCY,
    OM_monney_HTKD_provider CURRENCY,
    OM_monney_customer_owed CURRENCY,
    OM_monney_provider_owed CURRENCY,
    OM_PR_show_columns TEXT,
    OM_PR_form_name TEXT,
    OM_PR_dataGridview_name TEXT,
    [Số đối tượng] TEXT
);

-- bill_sell: frmMoney_payableReceivable.vb
CREATE TABLE bill_sell (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    BillS_customer TEXT,
    Bill_moneyTotal CURRENCY,
    Bill_swap_toMoney CURRENCY,
    billS_swap_toMoney CURRENCY
);

-- bill_buy: frmMoney_payableReceivable.vb
CREATE TABLE bill_buy (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    BillB_provider TEXT,
    Bill_moneyTotal CURRENCY,
    Bill_swap_toMoney CURRENCY
);

------------------------------------------------------------------------------------------------
-- Notes
------------------------------------------------------------------------------------------------

-- ms_SimpleNote: frmSMNote.vb
CREATE TABLE ms_SimpleNote (
    FID INTEGER PRIMARY KEY AUTOINCREMENT,
    [受付番号] TEXT,
    [件名] TEXT,
    [内容] TEXT,
    [期日] DATETIME,
    [ファイル名] TEXT,
    [添付] BLOB,
    [サイズ] INT
);

-- ms_MR: frmSMNote.vb
CREATE TABLE ms_MR (
    [登録番号] TEXT PRIMARY KEY,
    [ERPコード] TEXT,
    [MR名] TEXT
);

------------------------------------------------------------------------------------------------
-- Purchase
------------------------------------------------------------------------------------------------

-- tb_voucherMain: frmPurchaseData_edit.2.vb
CREATE TABLE tb_voucherMain (
    strStockVoucherID TEXT PRIMARY KEY,
    dtmQTDate DATETIME,
    strInStockName TEXT,
    strStatus TEXT,
    strInSource TEXT,
    strRelateEmployee TEXT,
    strCheckPerson TEXT,
    SerialNum TEXT,
    strRemark TEXT,
    enterdate DATETIME
);

-- tb_StockVoucherDetail: frmPurchaseData_edit.2.vb
CREATE TABLE tb_StockVoucherDetail (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    strStockVoucherID TEXT,
    dtmQTDate DATETIME,
    strInStockName TEXT,
    QTNO TEXT,
    PO TEXT,
    PONO TEXT,
    LotNumber TEXT,
    ProductName TEXT,
    Spec TEXT,
    Quantity DOUBLE,
    Unit TEXT,
    arrivaldate DATETIME,
    remark TEXT,
    enterdate DATETIME
);

CREATE TRIGGER tb_voucherMain_delete_lines AFTER DELETE ON tb_voucherMain
BEGIN
    DELETE FROM tb_StockVoucherDetail WHERE strStockVoucherID = OLD.strStockVoucherID;
END;

-- tbInVoucher: frmPurchaseData_filter.vb
CREATE TABLE tbInVoucher (
    -- Named only in the filter's WHERE conditions.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    InVoucherDate DATETIME,
    SourceID TEXT,
    InStock TEXT,
    EmployeeID TEXT,
    InVoucherRemark TEXT
);

-- tbInVoucher_Source: frmPurchaseData_filter.vb
CREATE TABLE tbInVoucher_Source (
    SourceID TEXT PRIMARY KEY,
    SourceName TEXT
);

-- tbStock: frmPurchaseData_filter.vb
CREATE TABLE tbStock (
    StockID TEXT PRIMARY KEY,
    EmployeeId TEXT,
    EmployeeName TEXT
);

------------------------------------------------------------------------------------------------
-- Sell
------------------------------------------------------------------------------------------------

-- Stock_Voucher: frmSellData.2.vb
CREATE TABLE Stock_Voucher (
    -- dataGridViewTextBoxColumn2 is read (through CDate) from the list grid bound to the join.
    Voucher_ID TEXT PRIMARY KEY,
    Voucher_Date DATETIME,
    Voucher_Sell_Target TEXT,
    Voucher_Based_On_Customer TEXT,
    Voucher_Relate_Employee_Name TEXT,
    Voucher_Remark TEXT,
    Voucher_Maker TEXT,
    Voucher_Poster TEXT,
    dataGridViewTextBoxColumn2 DATETIME
);

-- Stock_Voucher_Detail: frmSellData.2.vb
CREATE TABLE Stock_Voucher_Detail (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Voucher_ID TEXT,
    Voucher_CTR INT,
    Item_Code TEXT,
    Quantity_Plan DOUBLE,
    Quantity_Imported DOUBLE,
    Note TEXT
);

CREATE TRIGGER Stock_Voucher_delete_lines AFTER DELETE ON Stock_Voucher
BEGIN
    DELETE FROM Stock_Voucher_Detail WHERE Voucher_ID = OLD.Voucher_ID;
END;

-- Stock_Data_Import_Export: frmSellData.2.vb
CREATE TABLE Stock_Data_Import_Export (
    Input_Item_Code TEXT PRIMARY KEY,
    Input_Item_Name TEXT,
    Input_Item_Type TEXT,
    Input_Item_Unit TEXT
);

-- Stock_Fix: frmSellData.2.vb
CREATE TABLE Stock_Fix (
    Stock_ID TEXT PRIMARY KEY,
    Stock_Name TEXT
);

-- Customer_Data: frmSellData.2.vb
CREATE TABLE Customer_Data (
    Customer_ID TEXT PRIMARY KEY
);

-- sell_data: frmSellData_filter.vb
CREATE TABLE sell_data (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    create_date DATETIME,
    sell_target TEXT,
    sell_stock TEXT,
    ten_nv TEXT,
    remark TEXT
);

------------------------------------------------------------------------------------------------
-- Finished goods in
------------------------------------------------------------------------------------------------

-- tblStockVoucherMain: frmFinishGoodData.2.vb, frmFinishGoodData.3.vb, frmFinishGoodData_filter.vb, frmFinishGoodData_edit.4.vb
CREATE TABLE tblStockVoucherMain (
    -- colSerial: list grid (frmFinishGoodData.3); STATUS ... RELATE: the filter's WHERE text;
    -- voucherDate ... strOperateDate: written into the list rows by frmFinishGoodData_edit.4.
    StockVoucherID TEXT PRIMARY KEY,
    InVoucherDate DATETIME,
    InVoucherIndex INT,
    InStockName TEXT,
    InSource TEXT,
    StaffName TEXT,
    ObjectName TEXT,
    Remark TEXT,
    VoucherMaker TEXT,
    VoucherPoster TEXT,
    colSerial TEXT,
    STATUS INT,
    FINISH_DATE DATETIME,
    SOURCE TEXT,
    IN_STOCK_NAME TEXT,
    RELATE TEXT,
    voucherDate DATETIME,
    stockSpaceName TEXT,
    voucherTitle TEXT,
    supplier TEXT,
    ResignEmployee TEXT,
    checkPerson TEXT,
    strRemark TEXT,
    strEmployee TEXT,
    strOperateDate DATETIME
);

-- tblStockVoucherSub: frmFinishGoodData.2.vb, frmFinishGoodData_edit.3/.4/.5/.6.vb
CREATE TABLE tblStockVoucherSub (
    -- The edit form's grid is bound to a copy of these rows, so its cells are columns here.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    StockVoucherID TEXT,
    [NO] TEXT,
    [Material ID] TEXT,
    strMaterialID TEXT,
    strMaterialName TEXT,
    strClassifyID TEXT,
    strUnit TEXT,
    strLotID TEXT,
    dtmManufacturingDate DATETIME,
    strProviderID TEXT,
    strShelfID TEXT,
    strShelfName TEXT,
    strWareHouseID TEXT,
    strWareHouseName TEXT,
    dbMaterialQuantity DOUBLE,
    dbConvertedQuantity DOUBLE,
    strDescription TEXT,
    strStockVoucherID TEXT,
    boolIsLocked BOOLEAN,
    colItemCode TEXT,
    sparePartID TEXT,
    sparePartName TEXT,
    unitID TEXT,
    modelTypeName TEXT,
    qty DOUBLE,
    totalPrice CURRENCY,
    matterRemark TEXT,
    strEmployee TEXT
);

CREATE TRIGGER tblStockVoucherMain_delete_lines AFTER DELETE ON tblStockVoucherMain
BEGIN
    DELETE FROM tblStockVoucherSub WHERE StockVoucherID = OLD.StockVoucherID;
END;

-- ESYS_CATEGORY: frmFinishGoodData_filter.vb
CREATE TABLE ESYS_CATEGORY (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CAT_TYPE TEXT,
    CAT_NAME TEXT
);

-- ESYS_ENTERPRISE: frmFinishGoodData_filter.vb
CREATE TABLE ESYS_ENTERPRISE (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CATEGORY_TYPE TEXT,
    [VALUE] TEXT
);

------------------------------------------------------------------------------------------------
-- Shared voucher tables: voucherMain with its line tables
------------------------------------------------------------------------------------------------

-- voucherMain: frmMaterialRequisitionData_edit.vb, frmFinishGoodData_edit.4.vb, frmGoodTransferData.2/.3.vb, frmGoodTransferData_edit.4.vb, frmInventoryProfitData_edit.vb, frmOtherOutStockData_edit.4.vb
CREATE TABLE voucherMain (
    -- Shared by several forms, each with its own columns and its own id column
    -- (strStockVoucherID, strVoucherID, stockVoucherID, voucherID), so the key is an AutoNumber.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    strStockVoucherID TEXT,
    strVoucherID TEXT,
    stockVoucherID TEXT,
    voucherID TEXT,
    voucher_code TEXT,
    dtmVoucherDate DATETIME,
    voucherDate DATETIME,
    accountVoucherID DATETIME,
    dtmCreate DATETIME,
    strStockName TEXT,
    strOutStockName TEXT,
    strInStockName TEXT,
    outStockName TEXT,
    inStockName TEXT,
    stockSpaceName TEXT,
    strOutTarget TEXT,
    strRelateEmployee TEXT,
    relateEmployee TEXT,
    ResignEmployee TEXT,
    strCheckPerson TEXT,
    checkPerson TEXT,
    personA TEXT,
    personB TEXT,
    supplier TEXT,
    voucherTitle TEXT,
    stockCardId TEXT,
    strRemark TEXT,
    remark TEXT,
    memo TEXT,
    strVoucherMaker TEXT,
    voucherMaker TEXT,
    strVoucherPoster TEXT,
    post TEXT,
    strEmployee TEXT,
    lastOperatePerson TEXT,
    KBD_0 TEXT,
    btnState TEXT,
    dgvState TEXT,
    dtmDateTime DATETIME,
    strOperateDate DATETIME,
    creationTime DATETIME,
    lastOperateDateTime DATETIME
);

-- voucherDetail: frmFinishGoodData_edit.4.vb, frmOtherOutStockData_edit.4.vb (strStockVoucherID)
CREATE TABLE voucherDetail (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    stockVoucherID TEXT,
    strStockVoucherID TEXT,
    voucherDate DATETIME,
    stockSpaceName TEXT,
    sparePartID TEXT,
    inOutQtyCode TEXT,
    unitID TEXT,
    modelTypeName TEXT,
    sparePartName TEXT,
    unitPrice CURRENCY,
    totalPrice CURRENCY,
    matterRemark TEXT,
    qty DOUBLE,
    strEmployee TEXT,
    strOperateDate DATETIME
);

-- voucherSub: frmGoodTransferData.2.vb, frmGoodTransferData_edit.4/.6.vb
CREATE TABLE voucherSub (
    -- The edit form's grid is bound to a copy of these rows, so its cells are columns here.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    strStockVoucherID TEXT,
    StockVoucherID TEXT,
    strUnitID TEXT,
    goodID TEXT,
    goodName TEXT,
    goodModel TEXT,
    unit TEXT,
    quantity DOUBLE,
    amount CURRENCY,
    remark TEXT,
    relateEmployee TEXT,
    MaterialID TEXT,
    MaterialGroupID TEXT,
    MaterialName TEXT,
    ResidualQuantity DOUBLE,
    ActualResidualQuantity DOUBLE,
    Notes TEXT,
    StockID TEXT,
    RefInvoice TEXT,
    InLotNoNotes1 TEXT,
    InLotNoNotes2 TEXT,
    InLotNoNotes3 TEXT,
    LotNo TEXT,
    DrillHubCode TEXT
);

-- voucher: frmMaterialRequisitionData_edit.vb
CREATE TABLE voucher (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    strStockVoucherID TEXT,
    dtmVoucherDate DATETIME,
    strOutStockName TEXT,
    strProductID TEXT,
    strProductName TEXT,
    strProductCategoryID TEXT,
    strProductRegID TEXT,
    strProductUnit TEXT,
    curOutPrice CURRENCY,
    curOutTotalPrice CURRENCY,
    intIn_Count INT,
    intOut_Count INT,
    strRemark TEXT,
    dtmDateTime DATETIME
);

-- dataStockCardInfoSub: frmInventoryProfitData_edit.vb
CREATE TABLE dataStockCardInfoSub (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    stockVoucherID TEXT,
    accountVoucherID DATETIME,
    inStockName TEXT,
    stockCardName TEXT,
    stockCardMemo TEXT,
    stockCardQuantity DOUBLE,
    stockCardPrice CURRENCY,
    subTotal CURRENCY,
    units DOUBLE,
    warranty DOUBLE,
    replacementLimited DOUBLE,
    repairLimited DOUBLE,
    totalLimited DOUBLE,
    creationTime DATETIME
);

-- Each form pairs voucherMain with its lines on its own id column.
CREATE TRIGGER voucherMain_delete_lines AFTER DELETE ON voucherMain
BEGIN
    DELETE FROM voucherDetail WHERE stockVoucherID = OLD.stockVoucherID;
    DELETE FROM voucherDetail WHERE strStockVoucherID = OLD.strStockVoucherID;
    DELETE FROM voucherSub WHERE strStockVoucherID = OLD.strStockVoucherID;
    DELETE FROM voucher WHERE strStockVoucherID = OLD.strStockVoucherID;
    DELETE FROM dataStockCardInfoSub WHERE stockVoucherID = OLD.stockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Material requisition
------------------------------------------------------------------------------------------------

-- StockVoucher_13_VAT_OutStock_Main: frmMaterialRequisitionData.2/.3.vb, frmMaterialRequisitionData_edit.vb
CREATE TABLE StockVoucher_13_VAT_OutStock_Main (
    -- LaguTranNo: list grid (frmMaterialRequisitionData.3); strStockVoucherID ... dtmDateTime:
    -- written into the list rows by frmMaterialRequisitionData_edit.
    VoucherID TEXT PRIMARY KEY,
    MaterialRequisitionReceiptVoucherID TEXT,
    VoucherDate DATETIME,
    LastEditDate DATETIME,
    OutStockName TEXT,
    OutTarget TEXT,
    EmployeeID TEXT,
    Remark TEXT,
    LastEditUser TEXT,
    VoucherPoster TEXT,
    LaguTranNo TEXT,
    strStockVoucherID TEXT,
    dtmVoucherDate DATETIME,
    strOutStockName TEXT,
    strStockName TEXT,
    strOutTarget TEXT,
    strRelateEmployee TEXT,
    strVoucherMaker TEXT,
    strRemark TEXT,
    dtmDateTime DATETIME
);

-- StockVoucher_14_VAT_OutStock_Sub: frmMaterialRequisitionData.2.vb, frmMaterialRequisitionData_edit.vb
CREATE TABLE StockVoucher_14_VAT_OutStock_Sub (
    -- The edit form reads its lines from a copy of these rows (strProductID ... strRemark).
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    VoucherID TEXT,
    MaterialID TEXT,
    strProductID TEXT,
    strProductCategoryID TEXT,
    strProductRegID TEXT,
    strProductUnit TEXT,
    curOutPrice CURRENCY,
    curOutTotalPrice CURRENCY,
    intOut_Count INT,
    strRemark TEXT
);

CREATE TRIGGER StockVoucher_13_VAT_OutStock_Main_delete_lines AFTER DELETE ON StockVoucher_13_VAT_OutStock_Main
BEGIN
    DELETE FROM StockVoucher_14_VAT_OutStock_Sub WHERE VoucherID = OLD.VoucherID;
END;

-- material_requisition: frmMaterialRequisitionData.4.vb
CREATE TABLE material_requisition (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    voucher_no TEXT,
    item_id TEXT,
    item_name TEXT,
    [description] TEXT,
    unit_description TEXT,
    u_o_m TEXT,
    qty DOUBLE,
    item_value CURRENCY,
    amount CURRENCY,
    stock TEXT,
    material_out DOUBLE,
    reg_date DATETIME,
    remarks TEXT,
    request_by TEXT
);

-- HazmatCodeInfo: frmMaterialRequisitionData.4.vb
CREATE TABLE HazmatCodeInfo (
    stock_no TEXT PRIMARY KEY,
    hs_name TEXT
);

------------------------------------------------------------------------------------------------
-- Goods transfer
------------------------------------------------------------------------------------------------

-- sys_Voucher_GoodTransferDataSub: frmGoodTransferData.3.vb
CREATE TABLE sys_Voucher_GoodTransferDataSub (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    voucher_code TEXT
);

-- BUS_stockVoucher_head_Transfer: frmGoodTransferData_edit.4.vb
CREATE TABLE BUS_stockVoucher_head_Transfer (
    voucherID TEXT PRIMARY KEY,
    voucherDate DATETIME,
    outStockName TEXT,
    inStockName TEXT,
    KBD_0 TEXT,
    btnState TEXT,
    dgvState TEXT,
    relateEmployee TEXT,
    checkPerson TEXT,
    remark TEXT,
    lastOperatePerson TEXT,
    lastOperateDateTime DATETIME
);

-- BUS_stockVoucher_body_Transfer: frmGoodTransferData_edit.4.vb
CREATE TABLE BUS_stockVoucher_body_Transfer (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    voucherID TEXT,
    voucherDate DATETIME,
    outStockName TEXT,
    inStockName TEXT,
    goodID TEXT,
    transType TEXT,
    goodName TEXT,
    goodModel TEXT,
    unit TEXT,
    price CURRENCY,
    quantity DOUBLE,
    amount CURRENCY,
    refuse TEXT,
    relateEmployee TEXT,
    lastOperateDateTime DATETIME
);

CREATE TRIGGER BUS_stockVoucher_head_Transfer_delete_lines AFTER DELETE ON BUS_stockVoucher_head_Transfer
BEGIN
    DELETE FROM BUS_stockVoucher_body_Transfer WHERE voucherID = OLD.voucherID;
END;

------------------------------------------------------------------------------------------------
-- Inventory profit
------------------------------------------------------------------------------------------------

-- TRN_InventoryProfitVoucherMain: frmInventoryProfitData.3.vb
CREATE TABLE TRN_InventoryProfitVoucherMain (
    ID TEXT PRIMARY KEY,
    ValuedDate DATETIME,
    RelatedEmployee TEXT,
    CheckPerson TEXT,
    Remark TEXT,
    VoucherMaker TEXT,
    VoucherPoster TEXT
);

-- TRN_InventoryProfitVoucherSub: frmInventoryProfitData.3.vb, frmInventoryProfitData_edit.vb
CREATE TABLE TRN_InventoryProfitVoucherSub (
    -- The edit form's grid is bound to a copy of these rows, so its cells are columns here.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    InventoryProfitVoucherID TEXT,
    DocumentNo TEXT,
    stockVoucherID TEXT,
    accountVoucherID DATETIME,
    inStockName TEXT,
    movingTypeId TEXT,
    addStockCard TEXT,
    stockCardName TEXT,
    stockCardMemo TEXT,
    stockCardQuantity DOUBLE,
    stockCardPrice CURRENCY,
    subTotal CURRENCY,
    units DOUBLE,
    warranty DOUBLE,
    replacementLimited DOUBLE,
    repairLimited DOUBLE,
    totalLimited DOUBLE,
    diffDays TEXT,
    voucherMakeTime DATETIME,
    creationTime DATETIME
);

CREATE TRIGGER TRN_InventoryProfitVoucherMain_delete_lines AFTER DELETE ON TRN_InventoryProfitVoucherMain
BEGIN
    DELETE FROM TRN_InventoryProfitVoucherSub WHERE InventoryProfitVoucherID = OLD.ID;
END;

-- HRM_Employee: frmInventoryProfitData.3.vb
CREATE TABLE HRM_Employee (
    EmployeeID TEXT PRIMARY KEY,
    FullName TEXT
);

------------------------------------------------------------------------------------------------
-- Other stock in
------------------------------------------------------------------------------------------------

-- BH21_OS_Main: frmOtherInStockData.2.vb
CREATE TABLE BH21_OS_Main (
    VoucherID TEXT PRIMARY KEY,
    [Format] DATETIME,
    NVID DATETIME,
    TPGN TEXT,
    VNDID TEXT,
    NguoiCHK TEXT,
    Remark TEXT,
    MakerID TEXT,
    EnterDate DATETIME
);

-- BH21_OS_Sub: frmOtherInStockData.2.vb, frmOtherInStockData_edit.3/.7.vb
CREATE TABLE BH21_OS_Sub (
    -- The edit form's grid is bound to a copy of these rows, so its cells are columns here.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    VoucherID TEXT,
    CodeNum TEXT,
    ProductID TEXT,
    MaterialID TEXT,
    [序号] INT,
    [代码] TEXT,
    [数量] DOUBLE
);

CREATE TRIGGER BH21_OS_Main_delete_lines AFTER DELETE ON BH21_OS_Main
BEGIN
    DELETE FROM BH21_OS_Sub WHERE VoucherID = OLD.VoucherID;
END;

------------------------------------------------------------------------------------------------
-- Assemble / dismount
------------------------------------------------------------------------------------------------

-- tb_AssembleAndDismount_voucher: frmAssembleDismountData_edit.4.vb
CREATE TABLE tb_AssembleAndDismount_voucher (
    strStockVoucherID TEXT PRIMARY KEY,
    dtmVoucherDate DATETIME,
    strStockName TEXT,
    strSubStockName TEXT,
    strCustom01 TEXT,
    strCustom02 TEXT,
    strCustom03 TEXT,
    strRelateEmployee TEXT,
    strCheckperson TEXT,
    strStorePerson TEXT,
    strRemark TEXT,
    tmCreated DATETIME
);

-- tb_AssembleAndDismount_voucher_Content: frmAssembleDismountData_edit.4.vb
CREATE TABLE tb_AssembleAndDismount_voucher_Content (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    strStockVoucherID TEXT,
    dtmVoucherDate DATETIME,
    strStockName TEXT,
    strMaterialID TEXT,
    strCustom01 TEXT,
    strMaterialName TEXT,
    strItemModel TEXT,
    strItemUnit TEXT,
    monItemPrice CURRENCY,
    monQuantity DOUBLE,
    strDepot TEXT,
    strShelfName TEXT,
    strlayerName TEXT,
    tmCreated DATETIME
);

CREATE TRIGGER tb_AssembleAndDismount_voucher_delete_lines AFTER DELETE ON tb_AssembleAndDismount_voucher
BEGIN
    DELETE FROM tb_AssembleAndDismount_voucher_Content WHERE strStockVoucherID = OLD.strStockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Initial stock
------------------------------------------------------------------------------------------------

-- Kho_phieuNK: frmInitialData_edit.vb
CREATE TABLE Kho_phieuNK (
    -- Its other column names are held in constants that the source does not declare.
    StockVoucherID TEXT PRIMARY KEY
);

-- Kho_phieuNK_chitiet: frmInitialData_edit.vb
CREATE TABLE Kho_phieuNK_chitiet (
    -- Its column names are held in constants that the source does not declare. StockVoucherID
    -- is the header's voucher id column, taken as the column both share for the trigger.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    StockVoucherID TEXT
);

CREATE TRIGGER Kho_phieuNK_delete_lines AFTER DELETE ON Kho_phieuNK
BEGIN
    DELETE FROM Kho_phieuNK_chitiet WHERE StockVoucherID = OLD.StockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Materials
------------------------------------------------------------------------------------------------

-- tbl_Material_BasicInfo: frmMaterial_edit.5.vb
CREATE TABLE tbl_Material_BasicInfo (
    MaterialID TEXT PRIMARY KEY,
    MaterialName TEXT,
    MaterialSpy TEXT,
    MaterialTypeCode TEXT,
    Debrand TEXT,
    Unit TEXT,
    ProductPlace TEXT,
    Color TEXT,
    Dimension TEXT,
    BarCode TEXT,
    CostMethod TEXT,
    Valid BOOLEAN,
    PinYinAbbr TEXT,
    MaxStockQty DOUBLE,
    MinStockQty DOUBLE,
    ShelfLife INT,
    Remark TEXT,
    PhotoPath TEXT,
    UserDate DATETIME
);

-- materials: frmMaterial.vb
CREATE TABLE materials (
    id TEXT PRIMARY KEY,
    [上级id] TEXT,
    [物料名称] TEXT
);

-- allocations: frmMaterial.vb
CREATE TABLE allocations (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [物料代码] TEXT
);

-- subsidiaryledger: frmMaterial.vb
CREATE TABLE subsidiaryledger (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [物料代码] TEXT,
    [分类账代码] TEXT
);

-- 出库指令: frmMaterial.vb
CREATE TABLE [出库指令] (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [物料代码] TEXT
);

-- 入库指令: frmMaterial.vb
CREATE TABLE [入库指令] (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [物料代码] TEXT
);

-- 库存余量表: frmMaterial.vb
CREATE TABLE [库存余量表] (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [物料代码] TEXT
);

------------------------------------------------------------------------------------------------
-- Lots
------------------------------------------------------------------------------------------------

-- Material_Lot_Stock: frmMaterialLotQuery_filter.vb
CREATE TABLE Material_Lot_Stock (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    LOT_ID TEXT,
    Material_ID TEXT
);

-- t_MatLotList: frmMaterialLotDetail.vb
CREATE TABLE t_MatLotList (
    -- Stock, Number, LotID: the WHERE clause; the others are read from the grid bound to the
    -- query's SELECT * (the rest of its FROM clause is in an undeclared constant).
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Stock TEXT,
    Number TEXT,
    LotID TEXT,
    LeadTime INT,
    StartDate TEXT,
    SuggestDate DATETIME,
    AdjustDate DATETIME,
    Amount CURRENCY,
    Quantity DOUBLE,
    InOut DOUBLE,
    OnOrder DOUBLE,
    OnHand DOUBLE
);

-- 批號材料視圖: frmMaterialLotQuery.vb
CREATE TABLE [批號材料視圖] (
    -- A plain table, not a view: nothing in the code shows which tables feed it (no other
    -- table has these columns).
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [批號] TEXT,
    [庫別] TEXT,
    [材料代號] TEXT,
    [材料批號] TEXT,
    [流水帳類別] TEXT,
    [異動人員] TEXT,
    [異動量] DOUBLE
);

------------------------------------------------------------------------------------------------
-- Stock reports
------------------------------------------------------------------------------------------------

-- DM_FORMULA: frmStockCurrentInventory.vb
CREATE TABLE DM_FORMULA (
    Serial INTEGER PRIMARY KEY AUTOINCREMENT
);

-- DM_WORKING: frmStockCurrentInventory.vb
CREATE TABLE DM_WORKING (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [Date] DATETIME
);

-- DM_STOCK_HISTORY: frmStockCurrentInventory.vb
CREATE TABLE DM_STOCK_HISTORY (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [Date] DATETIME,
    MaVat TEXT,
    MaVatTu TEXT,
    [Description] TEXT,
    MaKho TEXT,
    MaLoai TEXT,
    TenLoai TEXT,
    NgayCapNhat DATETIME,
    Qty_Begin DOUBLE,
    Qty_Import DOUBLE,
    Qty_Export DOUBLE,
    Qty_End DOUBLE,
    Qty_Min DOUBLE
);

-- VoucherListing_DailyReport: frmStockGeneralLedger_filter.vb
CREATE TABLE VoucherListing_DailyReport (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [Date] DATETIME,
    DocNo TEXT,
    RecordStatus TEXT
);

-- invtran_vchgatemain: frmStockInOutDetail_filter.vb
CREATE TABLE invtran_vchgatemain (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    datInvMStart DATETIME,
    vchVouchCodeIn TEXT,
    vchVouchCodeOut TEXT,
    strAccountIn TEXT
);

-- StockOutCostOutTargetTB: frmStockOutCost_filter.vb
CREATE TABLE StockOutCostOutTargetTB (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    OutTarget TEXT
);

-- StockOutCostRelateEmployeeTB: frmStockOutCost_filter.vb
CREATE TABLE StockOutCostRelateEmployeeTB (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    RelateEmployee TEXT
);

-- giaodichknotb: frmStockOutCost_filter.vb
CREATE TABLE giaodichknotb (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    expInDate DATETIME
);

-- Stock: frmStockIdleMaterial.vb
CREATE TABLE Stock (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    VoucherDate DATETIME,
    [Type] INT,
    Material TEXT
);

-- vReportStockIdleMaterial: frmStockIdleMaterial.vb
CREATE TABLE vReportStockIdleMaterial (
    -- A plain table, not a view: the code does not show how its rows derive from Stock (which
    -- shares only VoucherDate and Material) nor where MaterialID and MaterialTypeID come from.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Material TEXT,
    VoucherDate DATETIME,
    MaterialID TEXT,
    MaterialTypeID TEXT
);

-- view_inventoryLossData: frmInventoryLossData.5.vb
CREATE TABLE view_inventoryLossData (
    -- A plain table, not a view: the inventory loss voucher tables are named only through
    -- constants the source does not declare, so nothing evident feeds it.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    VoucherId TEXT
);

-- tblOutTarget: frmMaterialRequisitionCost_filter.vb
CREATE TABLE tblOutTarget (
    OutTarget TEXT PRIMARY KEY
);

-- tblRelateEmployee: frmMaterialRequisitionCost_filter.vb
CREATE TABLE tblRelateEmployee (
    RelateEmployee TEXT PRIMARY KEY
);

-- tblStockDetail: frmMaterialRequisitionCost_filter.vb
CREATE TABLE tblStockDetail (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    [Date] DATETIME
);

-- OutTarget: frmSellCostProfit_filter.vb
CREATE TABLE OutTarget (
    iID INTEGER PRIMARY KEY AUTOINCREMENT,
    OutTarget TEXT,
    Available BOOLEAN
);

-- RelatedEmployee: frmSellCostProfit_filter.vb
CREATE TABLE RelatedEmployee (
    iID INTEGER PRIMARY KEY AUTOINCREMENT,
    RelatedEmployee TEXT,
    Available BOOLEAN
);

-- FIFOData: frmSellCostProfit_filter.vb
CREATE TABLE FIFOData (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    tHistoryDate DATETIME
);

------------------------------------------------------------------------------------------------
-- Cost flow (Common/VoucherService.vb). Every column these tables use there was lost to "??"
-- (see the schema notes), so they hold only a key.
------------------------------------------------------------------------------------------------

-- transfer: Common/VoucherService.vb
CREATE TABLE transfer (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT
);

-- flowdata: Common/VoucherService.vb
CREATE TABLE flowdata (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT
);

-- inventory: Common/VoucherService.vb
CREATE TABLE inventory (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT
);

------------------------------------------------------------------------------------------------
-- The one user that can log in before any other can be entered: admin / admin, all flags set.
------------------------------------------------------------------------------------------------
INSERT INTO USER_LIST (USER_NAME, USER_PASSWORD) VALUES ('admin', '00B100A500C000BC00C5');
