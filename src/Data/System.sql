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
