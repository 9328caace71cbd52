-- Template user data file: every table and column that the program's plain SQL names, with the
-- columns its code reads or writes by plain name on the rows of those tables.
-- Built at build time with: sqlite3 UserData.mdb < UserData.sql
-- Types: TEXT String, INTEGER Int64, INT Int32, DOUBLE Double, CURRENCY Decimal,
-- DATETIME DateTime, BOOLEAN Boolean, BLOB Byte().
-- A column named AutoNumber is a key that the code never shows; it is added because the command
-- builder needs a primary key to write rows.
-- The application id marks a data file of this program (AppConfig.CheckFileMD5Hash).
PRAGMA application_id = 20140923;

------------------------------------------------------------------------------------------------
-- Users and permissions
------------------------------------------------------------------------------------------------

-- USER_LIST: frmSMLogin.vb, Security/FlagTable.vb (ReadFlag callers: frmSMNavigation.ListAndReportForms/.MoneyForms, frmDepartment, frmContact, frmStockInfo, frmPeriodList, frmMaterial*, frmGoodTransferData.Commands, Common/VoucherService and others)
CREATE TABLE USER_LIST (
    -- The logged-in user's row is the snapshot that ReadFlag reads: every flag name that plain
    -- code passes to ReadFlag is one of the permission columns below.
    USER_NAME TEXT PRIMARY KEY,
    USER_PASSWORD TEXT,
    -- The permissions that frmSMUserPermission edits, one checkbox each.
    fSMSecurityUser BOOLEAN DEFAULT 1,
    fSMChangePassword BOOLEAN DEFAULT 1,
    fSMRegisterPay BOOLEAN DEFAULT 1,
    fSMOperationLog_view BOOLEAN DEFAULT 1,
    fSMOperationLog_clear BOOLEAN DEFAULT 1,
    fSMSysError_view BOOLEAN DEFAULT 1,
    fSMSysError_clear BOOLEAN DEFAULT 1,
    fSMSMRestoreImportData BOOLEAN DEFAULT 1,
    fSMSetting BOOLEAN DEFAULT 1,
    fMaterial_view BOOLEAN DEFAULT 1,
    fMaterial_edit BOOLEAN DEFAULT 1,
    fMaterialType_edit BOOLEAN DEFAULT 1,
    fStockInfo_view BOOLEAN DEFAULT 1,
    fStockInfo_edit BOOLEAN DEFAULT 1,
    fDepartment_view BOOLEAN DEFAULT 1,
    fDepartment_edit BOOLEAN DEFAULT 1,
    fContact_view BOOLEAN DEFAULT 1,
    fContact_edit BOOLEAN DEFAULT 1,
    fEmployee BOOLEAN DEFAULT 1,
    fMeasureUnit BOOLEAN DEFAULT 1,
    fInitialData_view BOOLEAN DEFAULT 1,
    fInitialData_Edit BOOLEAN DEFAULT 1,
    fInitialData_post BOOLEAN DEFAULT 1,
    fInitialData_print BOOLEAN DEFAULT 1,
    fGoodTransferData_view BOOLEAN DEFAULT 1,
    fGoodTransferData_edit BOOLEAN DEFAULT 1,
    fGoodTransferData_post BOOLEAN DEFAULT 1,
    fGoodTransferData_print BOOLEAN DEFAULT 1,
    fAssembleDismountData_view BOOLEAN DEFAULT 1,
    fAssembleDismountData_edit BOOLEAN DEFAULT 1,
    fAssembleDismountData_post BOOLEAN DEFAULT 1,
    fAssembleDismountData_print BOOLEAN DEFAULT 1,
    fPurchaseData_view BOOLEAN DEFAULT 1,
    fPurchaseData_edit BOOLEAN DEFAULT 1,
    fPurchaseData_post BOOLEAN DEFAULT 1,
    fPurchaseData_print BOOLEAN DEFAULT 1,
    fSellData_view BOOLEAN DEFAULT 1,
    fSellData_edit BOOLEAN DEFAULT 1,
    fSellData_post BOOLEAN DEFAULT 1,
    fSellData_print BOOLEAN DEFAULT 1,
    fFinishGoodData_view BOOLEAN DEFAULT 1,
    fFinishGoodData_edit BOOLEAN DEFAULT 1,
    fFinishGoodData_post BOOLEAN DEFAULT 1,
    fFinishGoodData_print BOOLEAN DEFAULT 1,
    fMaterialRequisitionData_view BOOLEAN DEFAULT 1,
    fMaterialRequisitionData_edit BOOLEAN DEFAULT 1,
    fMaterialRequisitionData_post BOOLEAN DEFAULT 1,
    fMaterialRequisitionData_print BOOLEAN DEFAULT 1,
    fOtherInStockData_view BOOLEAN DEFAULT 1,
    fOtherInStockData_edit BOOLEAN DEFAULT 1,
    fOtherInStockData_post BOOLEAN DEFAULT 1,
    fOtherInStockData_print BOOLEAN DEFAULT 1,
    fOtherOutStockData_view BOOLEAN DEFAULT 1,
    fOtherOutStockData_edit BOOLEAN DEFAULT 1,
    fOtherOutStockData_post BOOLEAN DEFAULT 1,
    fOtherOutStockData_print BOOLEAN DEFAULT 1,
    fInventoryProfitData_view BOOLEAN DEFAULT 1,
    fInventoryProfitData_edit BOOLEAN DEFAULT 1,
    fInventoryProfitData_post BOOLEAN DEFAULT 1,
    fInventoryProfitData_print BOOLEAN DEFAULT 1,
    fInventoryLossData_view BOOLEAN DEFAULT 1,
    fInventoryLossData_edit BOOLEAN DEFAULT 1,
    fInventoryLossData_post BOOLEAN DEFAULT 1,
    fInventoryLossData_print BOOLEAN DEFAULT 1,
    fPeriodList BOOLEAN DEFAULT 1,
    fCurrentInventory BOOLEAN DEFAULT 1,
    fStockGeneralLedger BOOLEAN DEFAULT 1,
    fStockSubsidiaryLedger BOOLEAN DEFAULT 1,
    fStockInOutDetail BOOLEAN DEFAULT 1,
    fSellCostProfit BOOLEAN DEFAULT 1,
    fMaterialRequisitionCost BOOLEAN DEFAULT 1,
    fStockOutCost BOOLEAN DEFAULT 1,
    fMaterialLotQuery BOOLEAN DEFAULT 1,
    fStockIdleMaterial BOOLEAN DEFAULT 1,
    fMoneyInOut_edit BOOLEAN DEFAULT 1,
    fMoneyInOut_report BOOLEAN DEFAULT 1,
    fMoneyInOut_view BOOLEAN DEFAULT 1,
    User_Remark TEXT
);

-- Users (frmSMUserPermission.Permissions.vb; "users" in Common/VoucherService.vb), t_sm_user
-- (frmSMUserPermission_new.vb) and table_user_account (frmSMUserPermission_resetPassword.vb) are
-- USER_LIST under other names: the two that write name USER_LIST in their SQL; Users reads it here.
CREATE VIEW Users AS SELECT USER_NAME AS UserName, * FROM USER_LIST;

-- View_OperatorLog: frmSMOperationLog.vb (reads, deletes), Logging/DatabaseHelper.vb (InsertRecord writes)
CREATE TABLE View_OperatorLog (
    -- A table, not a view: the form deletes its rows. UserSN is the only column the form names.
    UserSN INTEGER PRIMARY KEY AUTOINCREMENT,
    UserName TEXT,
    OperateTime DATETIME,
    Operation TEXT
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

-- DISPLAY_SETTING: frmSMSetting.vb (SQL_Command; its Load reads DesktopBackgroundPicture by name, its
-- Save writes the picture and the five colours as ARGB integers). One row.
CREATE TABLE DISPLAY_SETTING (
    SETTING_ID INTEGER PRIMARY KEY,
    DesktopBackgroundPicture TEXT DEFAULT '',
    ControlBorderColor INTEGER,
    GridLineColor INTEGER,
    GridHeaderBackColor INTEGER,
    GridSelectionBackColor INTEGER,
    GridTotalRowBackColor INTEGER
);
INSERT INTO DISPLAY_SETTING (SETTING_ID) VALUES (1);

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
    fld_CurrencySymbolRight TEXT,
    fld_DetailAmountUSD CURRENCY,
    fld_DetailAmountKHR CURRENCY,
    fld_DetailAmountTHB CURRENCY,
    fld_DetailAmountVND CURRENCY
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

-- Report: frmFRReport_design.vb. The designer opens the reports that frmFRReport_preview shows, whose
-- query tblCRPFormatManagement keeps (QueryMySQL).
CREATE VIEW Report AS SELECT ReportName, QueryMySQL AS CommandText FROM tblCRPFormatManagement;

-- The print formats whose names the code passes in plain text, in their plainest working form: a
-- layout (L below) that holds only the data connection the previews repoint, which the FastReport
-- stand-in loads and whose preview shows the registered rows.
--   tblCRPFormatManagement (frmFRReport_preview): the report windows' prints, with the query of
--   what the window shows. frmMoney_payableReceivable_detail's report name is hidden text.
--   PrintFormat (frmFRVoucher_preview): the voucher lists' prints; their rows come from
--   VoucherPrintView through ReportPrintView, 10 lines a page, one copy.
--   The views named after a format are what frmFRVoucher_design reads ("select * from <format>",
--   its Subject the title): the design of the purchase, finished-goods and requisition lists.
INSERT INTO tblCRPFormatManagement (ReportName, [Description], QueryMySQL, MetaData, DefaultMetaData) VALUES
    ('StockCurrentInventory', 'Current Inventory', 'SELECT * FROM DM_STOCK_HISTORY ORDER BY MaVat ASC', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>'),
    ('rpt_moneyPayable.frx', 'Công nợ phải thu phải trả', 'SELECT * FROM Object_money', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>');
INSERT INTO PrintFormat (PrintFormatName, PrintFormatCaption, PrintFormatFileString, PrintFormatFileDefault, RecordsInOnePage, Copies) VALUES
    ('sp_sl_SimpleVoucher', 'Purchase in-stock', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1),
    ('VoucherID', 'Finished-goods in-stock', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1),
    ('MaterialRequisitionList', 'Material requisition', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1),
    ('GoodTransferData.frx', 'Goods transfer', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1),
    ('Осн. требование', 'Assemble / dismount', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1),
    ('TRN_InventoryProfitVoucherMain', 'Inventory profit', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', '<?xml version="1.0" encoding="utf-8"?><Report><Dictionary><OleDbDataConnection Name="Connection" ConnectionString=""/></Dictionary></Report>', 10, 1);
CREATE VIEW sp_sl_SimpleVoucher AS SELECT 'Purchase in-stock' AS Subject, * FROM tb_voucherMain;
CREATE VIEW VoucherID AS SELECT 'Finished-goods in-stock' AS Subject, * FROM tblStockVoucherMain;
CREATE VIEW MaterialRequisitionList AS SELECT 'Material requisition' AS Subject, * FROM StockVoucher_13_VAT_OutStock_Main;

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

-- Contact: AppServices/ContactRefresher.vb (frmContact, frmContact_edit; the voucher forms' in-source /
-- out-target lists). Vouchers keep the contact's name (tb_voucherMain.strInSource, voucherMain.strOutTarget).
CREATE TABLE Contact (
    -- The key is numbered by ContactRefresher (one past the highest), so a new row knows it at once.
    Contact_ID INT PRIMARY KEY,
    ContactName TEXT,
    ContactPersonMethod TEXT,
    Address TEXT,
    ReMark TEXT,
    Receivable CURRENCY DEFAULT 0,
    Payable CURRENCY DEFAULT 0,
    CreateDate DATETIME,
    PastUsedCount INT DEFAULT 0
);

-- Employee: EmployeeData/EmployeeNotifier.vb (frmEmployee; the voucher forms' employee lists, whose
-- saves count the employee in UsedCount).
CREATE TABLE Employee (
    EmployeeName TEXT PRIMARY KEY,
    UsedCount INT DEFAULT 0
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

-- tb_voucherMain: frmPurchaseData_edit.Save.vb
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
    enterdate DATETIME,
    -- The poster that frmPurchaseData's post and unpost set and clear.
    VoucherPoster TEXT
);

-- tb_StockVoucherDetail: frmPurchaseData_edit.Save.vb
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
    enterdate DATETIME,
    -- The edit form's grid cells (frmPurchaseData_edit.vb, .MaterialList.vb; cls.clsCONST's names).
    UnitID_Tiny TEXT,
    Dis DOUBLE,
    Rate CURRENCY,
    MoneyAmount CURRENCY,
    UnitCap DOUBLE,
    VAT DOUBLE,
    VAT_InList CURRENCY,
    VATMoney_InList CURRENCY,
    sn TEXT,
    rkp_remarks TEXT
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

-- Stock_Voucher: frmSellData.VoucherList.vb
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
    dataGridViewTextBoxColumn2 DATETIME,
    -- Written by frmSellData_edit.Update (ExpandSaveAsNew, the edit save) under SellEditConstants' col_* names.
    OutStockTypeName TEXT,
    CreateDateTime DATETIME
);

-- Stock_Voucher_Detail: frmSellData.VoucherList.vb
CREATE TABLE Stock_Voucher_Detail (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    Voucher_ID TEXT,
    Voucher_CTR INT,
    Item_Code TEXT,
    Quantity_Plan DOUBLE,
    Quantity_Imported DOUBLE,
    Note TEXT,
    -- Written by frmSellData_edit.Update (ExpandSaveAsNew) under SellEditConstants' col_* names.
    Voucher_Date DATETIME,
    Voucher_Based_On_Customer TEXT,
    OutStockTypeName TEXT,
    Input_Item_Code TEXT,
    Input_Item_Name TEXT,
    Specification TEXT,
    Input_Item_Unit TEXT,
    UnitPrice CURRENCY,
    TotalAmount CURRENCY,
    SimpleBarCode TEXT,
    BarCode TEXT,
    CreateDateTime DATETIME
);

-- frmSellData_edit.Update saves a line's material under the list's line name (Input_Item_Code); the list
-- (frmSellData.VoucherList) joins the line to its material by Item_Code.
CREATE TRIGGER Stock_Voucher_Detail_item_code AFTER INSERT ON Stock_Voucher_Detail
WHEN NEW.Item_Code IS NULL
BEGIN
    UPDATE Stock_Voucher_Detail SET Item_Code = NEW.Input_Item_Code WHERE AutoNumber = NEW.AutoNumber;
END;

CREATE TRIGGER Stock_Voucher_delete_lines AFTER DELETE ON Stock_Voucher
BEGIN
    DELETE FROM Stock_Voucher_Detail WHERE Voucher_ID = OLD.Voucher_ID;
END;

-- Stock_Data_Import_Export: frmSellData.VoucherList.vb
CREATE TABLE Stock_Data_Import_Export (
    Input_Item_Code TEXT PRIMARY KEY,
    Input_Item_Name TEXT,
    Input_Item_Type TEXT,
    Input_Item_Unit TEXT
);

-- Stock_Fix: frmSellData.VoucherList.vb
CREATE TABLE Stock_Fix (
    Stock_ID TEXT PRIMARY KEY,
    Stock_Name TEXT
);

-- Customer_Data: frmSellData.VoucherList.vb
CREATE TABLE Customer_Data (
    Customer_ID TEXT PRIMARY KEY
);

------------------------------------------------------------------------------------------------
-- Finished goods in
------------------------------------------------------------------------------------------------

-- tblStockVoucherMain: frmFinishGoodData.VoucherList.vb, frmFinishGoodData.Commands.vb, frmFinishGoodData_filter.vb, frmFinishGoodData_edit.Save.vb
CREATE TABLE tblStockVoucherMain (
    -- colSerial: list grid (frmFinishGoodData.Commands); STATUS ... RELATE: the filter's WHERE text;
    -- voucherDate ... strOperateDate: written into the list rows by frmFinishGoodData_edit.Save.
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

-- frmFinishGoodData_edit.Save saves a voucher under its own names (voucherDate ... strEmployee); the list
-- (frmFinishGoodData.VoucherList) shows and its filter selects the same voucher under theirs.
CREATE TRIGGER tblStockVoucherMain_list_names AFTER INSERT ON tblStockVoucherMain
WHEN NEW.voucherDate IS NOT NULL
BEGIN
    UPDATE tblStockVoucherMain SET InVoucherDate = NEW.voucherDate, InStockName = NEW.stockSpaceName,
        InSource = NEW.supplier, StaffName = NEW.ResignEmployee, ObjectName = NEW.checkPerson,
        Remark = NEW.strRemark, VoucherMaker = NEW.strEmployee, FINISH_DATE = NEW.voucherDate,
        SOURCE = NEW.supplier, IN_STOCK_NAME = NEW.stockSpaceName, RELATE = NEW.ResignEmployee
    WHERE StockVoucherID = NEW.StockVoucherID;
END;

-- tblStockVoucherSub: frmFinishGoodData.VoucherList.vb, frmFinishGoodData_edit.Load/.Save/.GridEditing/.MaterialList.vb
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
    strEmployee TEXT,
    -- The line columns frmFinishGoodData_edit.MaterialList names (its colVoucherSerial ... colVerify fields).
    colVoucherSerial TEXT,
    colPONumber TEXT,
    colBuffalo TEXT,
    colBale TEXT,
    colUnitWeight DOUBLE,
    colBoxCount DOUBLE,
    colHopDongSo TEXT,
    colSONumber TEXT,
    colQty_Start DOUBLE,
    colQty_End DOUBLE,
    colQty_Stock DOUBLE,
    colQty_Adj DOUBLE,
    colQty_Over DOUBLE,
    colUnitPrice_Std CURRENCY,
    colVerify TEXT,
    -- The other line columns that frmFinishGoodData_edit.Save saves.
    voucherDate DATETIME,
    stockSpaceName TEXT,
    inOutQtyCode TEXT,
    unitPrice CURRENCY,
    strOperateDate DATETIME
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

-- voucherMain: frmGoodTransferData.VoucherList/.Commands.vb, frmGoodTransferData_edit.Save.vb, frmInventoryProfitData_edit.vb, frmOtherOutStockData_edit.Save.vb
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
    lastOperateDateTime DATETIME,
    -- frmOtherOutStockData_edit.Save.vb (clsVoucherData names)
    strVoucherClass TEXT,
    strInputEmployee TEXT,
    dtmKeyInTime DATETIME
);

-- voucherDetail: frmOtherOutStockData_edit.Save.vb (strStockVoucherID)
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
    strOperateDate DATETIME,
    -- frmOtherOutStockData_edit.Save.vb (clsVoucherData / clsStrStock names)
    dtmVoucherDate DATETIME,
    strOutStockName TEXT,
    strStockCode TEXT,
    strVoucherClass TEXT,
    dblOutStockQuantity DOUBLE,
    strOutUint TEXT,
    strSpec TEXT,
    dblPackingQuantity DOUBLE,
    strPackingUint TEXT,
    dblWHTaxUnitPrice CURRENCY,
    strOutNote TEXT,
    strSerialNumber TEXT,
    dtmKeyInTime DATETIME
);

-- voucherSub: frmGoodTransferData.VoucherList.vb, frmGoodTransferData_edit.Save/.GridEditing.vb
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
    DELETE FROM dataStockCardInfoSub WHERE stockVoucherID = OLD.stockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Material requisition
------------------------------------------------------------------------------------------------

-- StockVoucher_13_VAT_OutStock_Main: frmMaterialRequisitionData.VoucherList/.Commands.vb, frmMaterialRequisitionData_edit.vb
CREATE TABLE StockVoucher_13_VAT_OutStock_Main (
    -- LaguTranNo: list grid (frmMaterialRequisitionData.Commands); strStockVoucherID ... dtmDateTime:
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

-- StockVoucher_14_VAT_OutStock_Sub: frmMaterialRequisitionData.VoucherList.vb, frmMaterialRequisitionData_edit.vb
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
    strRemark TEXT,
    -- The other line columns of the edit form's grid (MaterialRequisitionConstants' clm* names).
    strProductName TEXT,
    strProductCategoryName TEXT,
    strProductMarkID TEXT,
    strProductMarkName TEXT,
    curProductLastPrice CURRENCY,
    dtmVoucherDate DATETIME,
    strOutStockName TEXT,
    strVoucherMaker TEXT,
    -- The rest of what frmMaterialRequisitionData_edit saves into a line.
    strStockVoucherID TEXT,
    intIn_Count INT,
    dtmDateTime DATETIME
);

-- frmMaterialRequisitionData_edit saves a voucher under its own names (strStockVoucherID ...); the list
-- (frmMaterialRequisitionData.VoucherList) reads the same voucher under its names (VoucherID ...).
CREATE TRIGGER StockVoucher_13_VAT_OutStock_Main_list_names AFTER INSERT ON StockVoucher_13_VAT_OutStock_Main
WHEN NEW.strStockVoucherID IS NOT NULL
BEGIN
    UPDATE StockVoucher_13_VAT_OutStock_Main SET VoucherID = NEW.strStockVoucherID,
        VoucherDate = NEW.dtmVoucherDate, LastEditDate = NEW.dtmDateTime, OutStockName = NEW.strOutStockName,
        OutTarget = NEW.strOutTarget, EmployeeID = NEW.strRelateEmployee, Remark = NEW.strRemark,
        LastEditUser = NEW.strVoucherMaker
    WHERE rowid = NEW.rowid;
END;

CREATE TRIGGER StockVoucher_14_VAT_OutStock_Sub_list_names AFTER INSERT ON StockVoucher_14_VAT_OutStock_Sub
WHEN NEW.strStockVoucherID IS NOT NULL
BEGIN
    UPDATE StockVoucher_14_VAT_OutStock_Sub SET VoucherID = NEW.strStockVoucherID, MaterialID = NEW.strProductID
    WHERE AutoNumber = NEW.AutoNumber;
END;

CREATE TRIGGER StockVoucher_13_VAT_OutStock_Main_delete_lines AFTER DELETE ON StockVoucher_13_VAT_OutStock_Main
BEGIN
    DELETE FROM StockVoucher_14_VAT_OutStock_Sub WHERE VoucherID = OLD.VoucherID;
END;

-- material_requisition: frmMaterialRequisitionData.ExcelExport.vb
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

-- HazmatCodeInfo: frmMaterialRequisitionData.ExcelExport.vb
CREATE TABLE HazmatCodeInfo (
    stock_no TEXT PRIMARY KEY,
    hs_name TEXT
);

------------------------------------------------------------------------------------------------
-- Goods transfer
------------------------------------------------------------------------------------------------

-- BUS_stockVoucher_head_Transfer: frmGoodTransferData_edit.Save.vb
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

-- BUS_stockVoucher_body_Transfer: frmGoodTransferData_edit.Save.vb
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

-- TRN_InventoryProfitVoucherMain: frmInventoryProfitData.VoucherList.vb
CREATE TABLE TRN_InventoryProfitVoucherMain (
    ID TEXT PRIMARY KEY,
    ValuedDate DATETIME,
    RelatedEmployee TEXT,
    CheckPerson TEXT,
    Remark TEXT,
    VoucherMaker TEXT,
    VoucherPoster TEXT
);

-- TRN_InventoryProfitVoucherSub: frmInventoryProfitData.VoucherList.vb, frmInventoryProfitData_edit.vb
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

-- HRM_Employee: frmInventoryProfitData.VoucherList.vb
CREATE TABLE HRM_Employee (
    EmployeeID TEXT PRIMARY KEY,
    FullName TEXT
);

------------------------------------------------------------------------------------------------
-- Other stock in
------------------------------------------------------------------------------------------------

-- BH21_OS_Main: frmOtherInStockData.VoucherList.vb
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

-- BH21_OS_Sub: frmOtherInStockData.VoucherList.vb, frmOtherInStockData_edit.Load/.ColumnMenu.vb
CREATE TABLE BH21_OS_Sub (
    -- The edit form's grid is bound to a copy of these rows, so its cells are columns here.
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    VoucherID TEXT,
    CodeNum TEXT,
    ProductID TEXT,
    MaterialID TEXT,
    [序号] INT,
    [代码] TEXT,
    [数量] DOUBLE,
    -- the other line columns frmOtherInStockData_edit.MaterialList.vb reads and computes (cstr* names)
    MaterialClass TEXT,
    MaterialUnit TEXT,
    MaterialType TEXT,
    MaterialLocation TEXT,
    MaterialNumber TEXT,
    LotNumber TEXT,
    Describe TEXT,
    ReceiPerson TEXT,
    RealValue DOUBLE,
    Money CURRENCY,
    TaxRate DOUBLE,
    VATValue CURRENCY
);

CREATE TRIGGER BH21_OS_Main_delete_lines AFTER DELETE ON BH21_OS_Main
BEGIN
    DELETE FROM BH21_OS_Sub WHERE VoucherID = OLD.VoucherID;
END;

------------------------------------------------------------------------------------------------
-- Assemble / dismount
------------------------------------------------------------------------------------------------

-- tb_AssembleAndDismount_voucher: frmAssembleDismountData_edit.VoucherGrids.vb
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

-- tb_AssembleAndDismount_voucher_Content: frmAssembleDismountData_edit.VoucherGrids.vb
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
    tmCreated DATETIME,
    -- also written by frmAssembleDismountData_edit.Save.vb (SaveVoucherToDatabase)
    strNoUM TEXT,
    strYear TEXT,
    monAmount CURRENCY,
    strRef TEXT,
    strStockCdSys TEXT,
    strRemark TEXT
);

CREATE TRIGGER tb_AssembleAndDismount_voucher_delete_lines AFTER DELETE ON tb_AssembleAndDismount_voucher
BEGIN
    DELETE FROM tb_AssembleAndDismount_voucher_Content WHERE strStockVoucherID = OLD.strStockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Initial stock
------------------------------------------------------------------------------------------------

-- Kho_phieuNK: frmInitialData_edit.vb, frmInitialData.vb (columns: WarehouseData/InitialDataColumns.vb)
CREATE TABLE Kho_phieuNK (
    StockVoucherID TEXT PRIMARY KEY,
    VoucherDate DATETIME,
    InSource TEXT,
    VoucherType TEXT,
    InStockName TEXT,
    VoucherMaker TEXT,
    Remark TEXT,
    MakeTime DATETIME
);

-- Kho_phieuNK_chitiet: frmInitialData_edit.vb, frmInitialData.vb; the edit form's grid is bound
-- to a copy of these rows, so its cells are columns here.
CREATE TABLE Kho_phieuNK_chitiet (
    AutoNumber INTEGER PRIMARY KEY AUTOINCREMENT,
    StockVoucherID TEXT,
    VoucherDate DATETIME,
    InStockName TEXT,
    MaterialID TEXT,
    OperationLog TEXT,
    PackageQty DOUBLE,
    DetailName TEXT,
    Qty DOUBLE,
    UnitPrice CURRENCY,
    Amount CURRENCY,
    Custom11 TEXT,
    Custom12 TEXT,
    Custom13 TEXT,
    Custom14 TEXT,
    Custom15 TEXT,
    EnterTime DATETIME
);

CREATE TRIGGER Kho_phieuNK_delete_lines AFTER DELETE ON Kho_phieuNK
BEGIN
    DELETE FROM Kho_phieuNK_chitiet WHERE StockVoucherID = OLD.StockVoucherID;
END;

------------------------------------------------------------------------------------------------
-- Materials
------------------------------------------------------------------------------------------------

-- tbl_Material_BasicInfo: frmMaterial_edit.Save.vb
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

-- MaterialUnit: MasterData/UnitCatalog.vb (frmMaterial_edit's unit list, frmUnit)
CREATE TABLE MaterialUnit (
    UnitName TEXT PRIMARY KEY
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

-- InventoryLossVoucherMain / InventoryLossVoucherSub: frmInventoryLossData_edit.vb
-- (gSQLString_VoucherMain / gSQLString_VoucherSUB, declared in frmInventoryLossData_edit.Constants.vb)
CREATE TABLE InventoryLossVoucherMain (
    StockVoucherID TEXT PRIMARY KEY,
    ShippingDate DATETIME,
    OutStockName TEXT,
    RelateStockName TEXT,
    VoucherType TEXT,
    RelateEmployeeName TEXT,
    VoucherMakerName TEXT,
    VoucherPoster TEXT,
    Remark TEXT,
    insert_time DATETIME
);

CREATE TABLE InventoryLossVoucherSub (
    DetailID INTEGER PRIMARY KEY AUTOINCREMENT,
    StockVoucherID TEXT,
    ShippingDate DATETIME,
    OutStockName TEXT,
    IndexID TEXT,
    VoucherType TEXT,
    Category TEXT,
    Type TEXT,
    UnitName TEXT,
    AddShippedNum DOUBLE,
    InventoryNum DOUBLE,
    UnitPriceBasic CURRENCY,
    CostPriceSell CURRENCY,
    Remark TEXT,
    insert_time DATETIME,
    -- The edit form's grid is bound to a copy of these rows, so its other cells are columns here.
    MaterialsSpecGridID TEXT,
    VarietyType TEXT,
    Postion TEXT,
    ShippedNum DOUBLE,
    SupplyPriceRate DOUBLE,
    CurrencyRate CURRENCY
);

-- An edit deletes the header row and writes the lines again.
CREATE TRIGGER InventoryLossVoucherMain_delete_lines AFTER DELETE ON InventoryLossVoucherMain
BEGIN
    DELETE FROM InventoryLossVoucherSub WHERE StockVoucherID = OLD.StockVoucherID;
END;

-- view_inventoryLossData: the list's lines grid (frmInventoryLossData.VoucherList.vb) and its export
-- (frmInventoryLossData.ExcelExport.vb) read the vouchers the edit form writes, one row per line, under
-- the list's column names; its lines feed the edit form's grid under the names it saves (the
-- material picked into MaterialsID is stored as IndexID).
CREATE VIEW view_inventoryLossData AS
SELECT s.DetailID, m.StockVoucherID, m.StockVoucherID AS VoucherId,
       m.ShippingDate AS StockVoucherDate, m.OutStockName AS LossWarehouse,
       m.RelateEmployeeName AS RelateEmployee, m.VoucherMakerName AS VoucherMaker, m.VoucherPoster,
       s.IndexID, s.IndexID AS MaterialsID, s.VoucherType, s.Category, s.Type, s.UnitName,
       s.UnitName AS ProductUOM, s.InventoryNum, s.UnitPriceBasic, s.CostPriceSell, s.Remark,
       s.MaterialsSpecGridID, s.VarietyType, s.Postion, s.ShippedNum, s.SupplyPriceRate, s.CurrencyRate
FROM InventoryLossVoucherMain m LEFT JOIN InventoryLossVoucherSub s ON s.StockVoucherID = m.StockVoucherID;

-- view_inventoryLossList: the list itself (frmInventoryLossData.VoucherList.vb, VoucherTable), one row per
-- voucher with the header's remark, and the columns the edit form's save adds to the list's rows.
CREATE VIEW view_inventoryLossList AS
SELECT 0 AS DetailID, StockVoucherID, StockVoucherID AS VoucherId, ShippingDate AS StockVoucherDate,
       OutStockName AS LossWarehouse, RelateEmployeeName AS RelateEmployee, VoucherMakerName AS VoucherMaker,
       VoucherPoster, Remark, RelateStockName, VoucherType, insert_time
FROM InventoryLossVoucherMain;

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
-- StockMovement: the stock reports (frmStockGeneralLedger, frmStockSubsidiaryLedger,
-- frmStockInOutDetail, frmStockOutCost, frmSellCostProfit, frmMaterialRequisitionCost) read
-- every voucher line as one movement into (InQty) or out of (OutQty) one warehouse, from the
-- line tables that the voucher edit forms write, with their headers for source, target,
-- employee and poster (a posted voucher has a poster).
------------------------------------------------------------------------------------------------
CREATE VIEW StockMovement AS
-- purchase in-stock (frmPurchaseData_edit.Save)
SELECT 'PURCHASE' AS VoucherType, d.strStockVoucherID AS VoucherID, d.dtmQTDate AS VoucherDate,
    d.strInStockName AS StockName, d.QTNO AS MaterialID, d.ProductName AS MaterialName, d.Unit AS Unit,
    d.Quantity AS InQty, 0 AS OutQty, 0 AS Price, 0 AS Amount,
    m.strInSource AS InSource, '' AS OutTarget, m.strRelateEmployee AS Employee, m.VoucherPoster AS Poster
FROM tb_StockVoucherDetail d LEFT JOIN tb_voucherMain m ON m.strStockVoucherID = d.strStockVoucherID
UNION ALL
-- finished-goods in-stock (frmFinishGoodData_edit.Save): inOutQtyCode tells the side
SELECT 'FINISHGOOD', d.stockVoucherID, d.voucherDate, d.stockSpaceName, d.sparePartID, d.sparePartName, d.unitID,
    CASE WHEN d.inOutQtyCode = 'IN' THEN d.qty ELSE 0 END, CASE WHEN d.inOutQtyCode = 'IN' THEN 0 ELSE d.qty END,
    d.unitPrice, d.totalPrice, m.supplier, '', m.ResignEmployee, m.VoucherPoster
FROM tblStockVoucherSub d LEFT JOIN tblStockVoucherMain m ON m.StockVoucherID = d.stockVoucherID
UNION ALL
-- sell out-stock (frmSellData_edit.Update; columns Constants/VoucherFormConstants.vb: the out-stock is
-- Voucher_Based_On_Customer, the quantity Quantity_Plan)
SELECT 'SELL', d.Voucher_ID, COALESCE(d.Voucher_Date, h.Voucher_Date), d.Voucher_Based_On_Customer,
    COALESCE(NULLIF(d.Input_Item_Code, ''), d.Item_Code), d.Input_Item_Name, d.Input_Item_Unit,
    0, d.Quantity_Plan, d.UnitPrice, d.TotalAmount, '', h.Voucher_Sell_Target, h.Voucher_Relate_Employee_Name, h.Voucher_Poster
FROM Stock_Voucher_Detail d LEFT JOIN Stock_Voucher h ON h.Voucher_ID = d.Voucher_ID
UNION ALL
-- other out-stock (frmOtherOutStockData_edit.Save; columns Constants/OtherOutStockNames.vb)
SELECT 'OTHEROUT', d.strStockVoucherID, d.dtmVoucherDate, d.strOutStockName, d.strStockCode, '', d.strOutUint,
    0, d.dblOutStockQuantity, d.dblWHTaxUnitPrice, d.dblOutStockQuantity * d.dblWHTaxUnitPrice,
    '', m.strOutTarget, m.strRelateEmployee, m.strVoucherPoster
FROM voucherDetail d LEFT JOIN voucherMain m ON m.strStockVoucherID = d.strStockVoucherID
WHERE d.strStockVoucherID IS NOT NULL
UNION ALL
-- material requisition (frmMaterialRequisitionData_edit)
SELECT 'MATERIALREQ', v.strStockVoucherID, v.dtmVoucherDate, v.strOutStockName, v.strProductID, v.strProductName, v.strProductUnit,
    v.intIn_Count, v.intOut_Count, v.curOutPrice, v.curOutTotalPrice, '', m.strOutTarget, m.strRelateEmployee, m.VoucherPoster
FROM StockVoucher_14_VAT_OutStock_Sub v LEFT JOIN StockVoucher_13_VAT_OutStock_Main m ON m.strStockVoucherID = v.strStockVoucherID
UNION ALL
-- goods transfer (frmGoodTransferData_edit.Save): each line is written as 支出 from the out-stock and 收入 into the in-stock
SELECT 'TRANSFER', b.voucherID, b.voucherDate, CASE WHEN b.transType = '收入' THEN b.inStockName ELSE b.outStockName END,
    b.goodID, b.goodName, b.unit,
    CASE WHEN b.transType = '收入' THEN b.quantity ELSE 0 END, CASE WHEN b.transType = '收入' THEN 0 ELSE b.quantity END,
    b.price, b.amount, CASE WHEN b.transType = '收入' THEN h.outStockName ELSE '' END,
    CASE WHEN b.transType = '收入' THEN '' ELSE h.inStockName END, h.relateEmployee, NULL
FROM BUS_stockVoucher_body_Transfer b LEFT JOIN BUS_stockVoucher_head_Transfer h ON h.voucherID = b.voucherID
UNION ALL
-- inventory profit (frmInventoryProfitData_edit)
SELECT 'INVENTORYPROFIT', s.stockVoucherID, s.accountVoucherID, s.inStockName, s.stockCardName, s.stockCardName, '',
    s.stockCardQuantity, 0, s.stockCardPrice, s.subTotal, '', '', m.personA, m.strVoucherPoster
FROM dataStockCardInfoSub s LEFT JOIN voucherMain m ON m.stockVoucherID = s.stockVoucherID
UNION ALL
-- assemble / dismount (frmAssembleDismountData_edit.VoucherGrids): "before" lines leave the stock, "after" lines enter it
SELECT 'ASSEMBLE', c.strStockVoucherID, c.dtmVoucherDate, c.strStockName, c.strMaterialID, c.strMaterialName, c.strItemUnit,
    CASE WHEN c.strCustom01 = 'after' THEN c.monQuantity ELSE 0 END, CASE WHEN c.strCustom01 = 'after' THEN 0 ELSE c.monQuantity END,
    c.monItemPrice, c.monItemPrice * c.monQuantity, '', '', h.strRelateEmployee, NULL
FROM tb_AssembleAndDismount_voucher_Content c LEFT JOIN tb_AssembleAndDismount_voucher h ON h.strStockVoucherID = c.strStockVoucherID
UNION ALL
-- initial stock (frmInitialData_edit; its lines are dated 1900/01/01, before any period)
SELECT 'INITIAL', d.StockVoucherID, d.VoucherDate, d.InStockName, d.MaterialID, d.DetailName, '',
    d.Qty, 0, d.UnitPrice, d.Amount, m.InSource, '', '', NULL
FROM Kho_phieuNK_chitiet d LEFT JOIN Kho_phieuNK m ON m.StockVoucherID = d.StockVoucherID
UNION ALL
-- inventory loss (frmInventoryLossData_edit)
SELECT 'INVENTORYLOSS', s.StockVoucherID, s.ShippingDate, s.OutStockName, s.IndexID, s.Category, s.UnitName,
    0, s.InventoryNum, s.UnitPriceBasic, s.InventoryNum * s.UnitPriceBasic, '', m.RelateStockName, m.RelateEmployeeName, m.VoucherPoster
FROM InventoryLossVoucherSub s LEFT JOIN InventoryLossVoucherMain m ON m.StockVoucherID = s.StockVoucherID;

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
