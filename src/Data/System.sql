-- System database, read before login: the list of user data files.
-- Built at build time with: sqlite3 System.mdb < System.sql

-- USERDATAFILE: frmSMLogin.vb (SELECT *, grid columns 0 and 1, FILE_PATH, FILE_ID, LAST_LOGIN_BY,
-- LAST_LOGIN_WHEN), frmSMUserDataFile_new.vb (adds a row; its column names are hidden strings).
-- Column 0 is the id and column 1 the file path, as the grid reads them by position.
CREATE TABLE USERDATAFILE (
    FILE_ID INTEGER PRIMARY KEY AUTOINCREMENT,
    FILE_PATH TEXT,
    LAST_LOGIN_BY TEXT,
    LAST_LOGIN_WHEN DATETIME
);

-- SYSTEM_SETTING: the main window's start fills AppConfig.SystemTable from it (the VAT rate becomes
-- VoucherService.DefaultRate, the company name AppConfig.Company_Name, the costing method
-- InventoryData.SelectedItemCode); frmSMSetting writes it back through AppConfig.SystemAdapter.
-- One row.
CREATE TABLE SYSTEM_SETTING (
    SETTING_ID INTEGER PRIMARY KEY,
    Tax_Rate DOUBLE DEFAULT 0,
    Company_Name TEXT DEFAULT '',
    Default_Costing_Method TEXT DEFAULT 'FIFO'
);
INSERT INTO SYSTEM_SETTING (SETTING_ID) VALUES (1);
