Imports EasyWareHouseManagement
Imports AppUtilities

''' <summary>
''' The jobs that run from the program's start: the data files at the login, the exit's backup and
''' the restore, the users and passwords, contacts, employees, the operation log and the settings.
''' </summary>
Public Class JobTests
    Implements IDisposable
    Private ReadOnly dataFile As String

    ''' <summary>A fresh data file, listed in a fresh system database, as Link leaves it.</summary>
    Public Sub New()
        ' xUnit builds a new instance of this class for each test and calls Dispose after it, so
        ' every test starts from its own data file and its own copy of the system database.
        dataFile = UseFreshDataFile()
        ' A unique temporary path, so tests never share or overwrite a system database.
        AppInfo.AppConfig.SystemDatabasePath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        ' The copy is taken from the Data folder beside the test binaries, so each test edits a
        ' pristine copy and never the shipped file.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "System.mdb"), AppInfo.AppConfig.SystemDatabasePath)
        ' The data file is listed here, so the login's list already holds it; the Link test
        ' expects it first, ahead of the file that test adds.
        Execute("INSERT INTO USERDATAFILE (FILE_PATH) VALUES ('" & dataFile & "')", True)
        ' Cleared so that StartProgram and LogIn see Nothing until a login in this test sets it
        ' again.
        WarehouseHelpers.SMNavigationForm = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first column of every row as an object array, in row order, so Assert.Equal can
    ''' compare it with an expected array; an empty table gives an empty array.
    ''' </summary>
    Private Shared Function Column(ByVal table As DataTable) As Object()
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToArray()
    End Function

    ''' <summary>Logs in; after a login the dialog is closed with its close box, as the README says (under Mono the loaders' message box keeps it on screen).</summary>
    Private Shared Sub LogIn(ByVal dialog As Form, ByVal user As String, ByVal password As String)
        ' The driver passes the dialog as a Form, so the cast only fails if the action is
        ' registered under a name that is not this form.
        Dim f As frmSMLogin = CType(dialog, frmSMLogin)
        f.txtUserName.Text = user
        f.txtPassword.Text = password
        f.btnLogin.PerformClick()
        ' Only after a successful login does the loop call Close on each pass until the dialog is
        ' hidden, for up to 5 s; after a refused login the dialog stays open, so callers can read
        ' dialog.Visible to see the refusal.
        If WarehouseHelpers.SMNavigationForm IsNot Nothing Then FormDriver.WaitFor(Function()
                                                                                  f.Close()
                                                                                  Return Not f.Visible
                                                                              End Function)
    End Sub

    ''' <summary>Starts the main window as the program does; its login dialog gets the driver's action.</summary>
    Private Shared Function StartProgram(ByVal driver As FormDriver, ByVal user As String, ByVal password As String) As frmSMNavigation
        ' Setting the My.Forms default instance to Nothing disposes it, and the next access below
        ' creates a fresh main window, so each start runs the window's loading steps again.
        My.MyProject.Forms.frmMain = Nothing
        WarehouseHelpers.SMNavigationForm = Nothing
        ' With a Nothing user no action is registered, and whatever frmSMLogin action the caller
        ' set earlier stays in force; On replaces an action of the same name because it assigns
        ' into a dictionary.
        If user IsNot Nothing Then driver.On("frmSMLogin", Sub(dialog) LogIn(dialog, user, password))
        My.MyProject.Forms.frmMain.Show()
        ' Fails the test if, within WaitFor's 5 s, no login has produced a visible navigation
        ' window.
        Assert.True(FormDriver.WaitFor(Function() WarehouseHelpers.SMNavigationForm IsNot Nothing AndAlso WarehouseHelpers.SMNavigationForm.Visible), "no login reached the navigation")
        Return WarehouseHelpers.SMNavigationForm
    End Function

    ''' <summary>Answers a question box with its Yes button (Mono's message box is a form); other boxes are closed.</summary>
    Private Shared Sub AnswerYes(ByVal box As Form)
        ' The button is found by its caption "Yes"; a box with no such button (a plain notice) is
        ' closed, which dismisses it without answering.
        Dim yes As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
        If yes Is Nothing Then box.Close() Else yes.PerformClick()
    End Sub

    ''' <summary>
    ''' Links a second data file from the login dialog, first with an empty path, then checks both
    ''' list entries and removes the new one on a Yes answer.
    ''' </summary>
    <Fact>
    Public Sub DataFiles_LinkRefusesAnEmptyPath_AddsAnExistingFile_AndYesRemovesAnEntry()
        Dim other As String = UseFreshDataFile()
        Dim emptyRefused As Boolean = False
        Dim listedAfterLink As Object() = Nothing
        Dim done As Boolean = False
        Using driver As New FormDriver()
            ' Every message box on the way, including the removal's confirmation, gets its Yes
            ' button.
            driver.On("MessageBoxForm", AddressOf AnswerYes)
            driver.On("frmSMUserDataFile_link", Sub(dialog)
                                                    Dim link As frmSMUserDataFile_link = CType(dialog, frmSMUserDataFile_link)
                                                    link.btnOK.PerformClick()
                                                    ' The first OK click has an empty path; the dialog
                                                    ' still being visible afterwards is taken as the
                                                    ' refusal.
                                                    emptyRefused = link.Visible
                                                    link.txtDataFile.Text = other
                                                    link.btnOK.PerformClick()
                                                End Sub)
            ' btnLink opens the link dialog modally; the driver's timer keeps ticking in that
            ' dialog's loop and runs the link action, so the click returns only after both OK
            ' clicks, and the list is read after them.
            driver.On("frmSMLogin", Sub(dialog)
                                        Dim login As frmSMLogin = CType(dialog, frmSMLogin)
                                        login.btnLink.PerformClick()
                                        listedAfterLink = Column(Query("SELECT FILE_PATH FROM USERDATAFILE", True))
                                        ' Equals compares the cell's Object value with the path
                                        ' string; when no row matches, nothing is removed and the
                                        ' final assertion fails.
                                        Dim row As DataGridViewRow = login.dgvDBList.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) Equals(r.Cells("FILE_PATH").Value, other))
                                        If row IsNot Nothing Then
                                            login.dgvDBList.CurrentCell = row.Cells("FILE_PATH")
                                            login.btnDeleteFromList.PerformClick()
                                        End If
                                        login.Close()
                                        done = True
                                    End Sub)
            My.MyProject.Forms.frmMain.Show()
            ' The login action sets done last, so the wait ends only after the removal and the
            ' dialog's close.
            Assert.True(FormDriver.WaitFor(Function() done), "the login dialog's steps did not finish")
        End Using
        Assert.True(emptyRefused, "Link took an empty path")
        ' Expected order: the constructor's file first, then the linked one.
        Assert.Equal(New Object() {dataFile, other}, listedAfterLink)
        Assert.Equal(New Object() {dataFile}, Column(Query("SELECT FILE_PATH FROM USERDATAFILE", True)))
    End Sub

    ''' <summary>
    ''' Both file names are expected to end in the same stock.sdf in the chosen folder, so a name
    ''' typed without the extension and one typed with it must both give that path.
    ''' </summary>
    <Theory>
    <InlineData("stock")>
    <InlineData("stock.sdf")>
    Public Sub Exit_BackupWritesAFileHoldingTheDataFilesRows(ByVal fileName As String)
        ' One contact row, so the backup can be told apart from an empty data file.
        Execute("INSERT INTO Contact (Contact_ID, ContactName) VALUES (1, 'Acme')")
        ' A new empty folder per run, so a backup from another run cannot satisfy the assertions.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using driver As New FormDriver()
            driver.On("frmSMExit", Sub(dialog)
                                       Dim f As frmSMExit = CType(dialog, frmSMExit)
                                       f.txtBackupPath.Text = folder
                                       f.txtBackupFileName.Text = fileName
                                       f.btnBackup.PerformClick()
                                       f.btnExit.PerformClick()
                                   End Sub)
            StartProgram(driver, "admin", "admin")
            ' Closing the main window is what brings up frmSMExit here; its action backs up into
            ' the folder and then exits.
            My.MyProject.Forms.frmMain.Close()
        End Using
        ' The assertions below then query the backup's path rather than the test's data file, so
        ' they check what the backup holds.
        AppInfo.AppConfig.ConnectionString = IO.Path.Combine(folder, "stock.sdf")
        Assert.Equal(New Object() {"Acme"}, Column(Query("SELECT ContactName FROM Contact")))
        ' The backup is expected to hold the user list as well, with admin as its only user.
        Assert.Equal(New Object() {"admin"}, Column(Query("SELECT USER_NAME FROM USER_LIST")))
    End Sub

    ''' <summary>
    ''' Copies the data file while it holds one contact, empties the table, then restores the copy
    ''' through the program.
    ''' </summary>
    <Fact>
    Public Sub Restore_BringsBackTheDataAsTheBackupHeldIt()
        Execute("INSERT INTO Contact (Contact_ID, ContactName) VALUES (1, 'Acme')")
        Dim backup As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".sdf")
        ' The copy is made before the delete, so the contact comes back only if the restore really
        ' replaces the data.
        IO.File.Copy(dataFile, backup)
        Execute("DELETE FROM Contact")
        Using driver As New FormDriver()
            driver.On("MessageBoxForm", AddressOf AnswerYes)
            driver.On("frmSMRestoreImportData", Sub(dialog)
                                                    Dim f As frmSMRestoreImportData = CType(dialog, frmSMRestoreImportData)
                                                    f.txtBackupFile.Text = backup
                                                    f.btnRestore.PerformClick()
                                                End Sub)
            ' The restore action runs when this button's dialog opens; the Yes answers let any
            ' confirmation the restore asks for go through.
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button00)
        End Using
        Assert.Equal(New Object() {"Acme"}, Column(Query("SELECT ContactName FROM Contact")))
    End Sub

    ''' <summary>
    ''' Creates a user through the permission screens, first with no name, then as clerk, and logs
    ''' in as that user.
    ''' </summary>
    <Fact>
    Public Sub NewUser_RefusesAnEmptyName_AndTheNewUserLogsIn()
        Dim emptyRefused As Boolean = False
        Using driver As New FormDriver()
            driver.On("frmSMUserPermission", Sub(dialog)
                                                 CType(dialog, frmSMUserPermission).btnNewUser.PerformClick()
                                                 ' btnNewUser opens the new-user dialog modally and
                                                 ' returns only once that dialog's action has
                                                 ' finished, so the close comes after the save.
                                                 dialog.Close()
                                             End Sub)
            driver.On("frmSMUserPermission_new", Sub(dialog)
                                                     Dim f As frmSMUserPermission_new = CType(dialog, frmSMUserPermission_new)
                                                     f.txtPassword.Text = "pw"
                                                     f.txtConfirmPassword.Text = "pw"
                                                     f.btnSave.PerformClick()
                                                     ' A password and its confirmation are set but no
                                                     ' name; the dialog staying visible after Save is
                                                     ' taken as the refusal.
                                                     emptyRefused = f.Visible
                                                     f.txtUserName.Text = "clerk"
                                                     f.btnSave.PerformClick()
                                                 End Sub)
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button54)
            Assert.True(emptyRefused, "a user without a name was taken")
            ' A second start with the new credentials; StartProgram fails unless this login
            ' reaches the navigation window.
            StartProgram(driver, "clerk", "pw")
        End Using
        ' The status field is expected to hold the name of the user who logged in last.
        Assert.Equal("clerk", Security.FlagTable.Status)
    End Sub

    <Fact>
    Public Sub ResetPassword_TheNewPasswordLogsIn_TheOldOneIsRefused()
        ' Set inside the login action when the old password leaves the dialog open.
        Dim oldRefused As Boolean = False
        Using driver As New FormDriver()
            driver.On("frmSMUserPermission_resetPassword", Sub(dialog)
                                                               Dim f As frmSMUserPermission_resetPassword = CType(dialog, frmSMUserPermission_resetPassword)
                                                               f.txtPassword.Text = "new"
                                                               f.txtConfirmPassword.Text = "new"
                                                               f.btnSave.PerformClick()
                                                           End Sub)
            ' This start registered a frmSMLogin action for admin/admin; the On call below
            ' replaces it, and the Nothing user passed to the next start keeps the replacement in
            ' place.
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button56)
            driver.On("frmSMLogin", Sub(dialog)
                                        LogIn(dialog, "admin", "admin")
                                        ' LogIn closes the dialog only after a successful login,
                                        ' so a dialog still visible here means the old password
                                        ' was refused.
                                        oldRefused = dialog.Visible
                                        LogIn(dialog, "admin", "new")
                                    End Sub)
            ' Login attempts from the action registered above: the old password, then the new one.
            StartProgram(driver, Nothing, Nothing)
        End Using
        Assert.True(oldRefused, "the old password logged in")
        ' The user left logged in is admin, reached with the new password.
        Assert.Equal("admin", Security.FlagTable.Status)
    End Sub

    ''' <summary>
    ''' The edit dialog serves both new and edit; its name box being read-only marks the edit case.
    ''' </summary>
    <Fact>
    Public Sub Contacts_NewRefusesAnEmptyName_NewEditAndDeleteReachTheContactTable()
        Dim emptyRefused As Boolean = False
        Using driver As New FormDriver()
            driver.On("MessageBoxForm", AddressOf AnswerYes)
            driver.On("frmContact_edit", Sub(dialog)
                                             Dim f As frmContact_edit = CType(dialog, frmContact_edit)
                                             If f.strContactUnitName.ReadOnly Then
                                                 f.strAddress.Text = "2 Quay Street"
                                             Else
                                                 f.btnSave.PerformClick()
                                                 ' Save with an empty name must leave the dialog
                                                 ' open.
                                                 emptyRefused = f.Visible
                                                 f.strContactUnitName.Text = "Acme"
                                                 f.strContactPersonMethod.Text = "0912345678" ' a phone number keeps its leading zero through the edit
                                             End If
                                             ' Saves the new contact with its name, or the edited
                                             ' contact with its changed address.
                                             f.btnSave.PerformClick()
                                         End Sub)
            Dim navigation As frmSMNavigation = StartProgram(driver, "admin", "admin")
            ' The licence check's registration dialog opens first, as a user sees it, and is closed.
            Assert.True(FormDriver.WaitFor(Function() driver.Seen.Contains("frmSMRegisterPay")), "no registration dialog")
            ' The click is expected to open the contact list screen.
            FormDriver.Click(navigation.Button48)
            Dim list As frmContact = WarehouseHelpers.ContactForm
            list.btnNew.PerformClick()
            Assert.True(emptyRefused, "a contact without a name was taken")
            Assert.Equal(New Object() {"Acme"}, Column(Query("SELECT ContactName FROM Contact")))
            ' The first visible cell of the first row, so that a hidden leading column cannot be
            ' chosen.
            list.dgvDBList.CurrentCell = list.dgvDBList.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
            list.btnEdit.PerformClick()
            ' The address and the contact method joined with a space in SQL; the expected text
            ' needs the new address and the contact method's leading zero, so the contact method
            ' must be stored as text.
            Assert.Equal(New Object() {"2 Quay Street 0912345678"}, Column(Query("SELECT Address || ' ' || ContactPersonMethod FROM Contact")))
            list.btnDelete.PerformClick()
            ' The delete's confirmation gets Yes, and the table must then be empty.
            Assert.Empty(Query("SELECT * FROM Contact").Rows)
        End Using
    End Sub

    ''' <summary>
    ''' Adds two employees through the grid's new row, then renames one to a name already taken and
    ''' expects a refusal.
    ''' </summary>
    <Fact>
    Public Sub Employees_TwoTypedIntoTheNewRowAreSaved_ARenameToATakenNameIsRefused()
        Execute("INSERT INTO Employee (EmployeeName) VALUES ('1')") ' a name that reads as a number is still a name
        Execute("INSERT INTO Employee (EmployeeName) VALUES ('Ann')")
        Execute("INSERT INTO Employee (EmployeeName) VALUES ('Bob')")
        Using driver As New FormDriver()
            Dim navigation As frmSMNavigation = StartProgram(driver, "admin", "admin")
            ' The licence check's registration dialog opens first, as a user sees it, and is closed.
            Assert.True(FormDriver.WaitFor(Function() driver.Seen.Contains("frmSMRegisterPay")), "no registration dialog")
            FormDriver.Click(navigation.Button47)
            ' Single fails unless exactly one employee screen is open in the main window.
            Dim screen As frmEmployee = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmEmployee)().Single()
            Dim grid As DataGridView = screen.dgvDBList
            ' Each name is typed into the new row and saved on its own, so the second save starts
            ' from a fresh new row.
            For Each name As String In {"Cid", "Dan"}
                FormDriver.TypeIntoNewRow(grid, name)
                screen.btnSave.PerformClick()
            Next
            ' ORDER BY 1 sorts on the name column, so the digit name comes first and the five
            ' names show in this order.
            Assert.Equal(New Object() {"1", "Ann", "Bob", "Cid", "Dan"}, Column(Query("SELECT EmployeeName FROM Employee ORDER BY 1")))
            ' Bob's name typed over with Ann's, then Save.
            grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value & "") = "Bob").Cells(0)
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Ann"
            ' Cleared so that only the message from this rename is counted.
            driver.Messages.Clear()
            screen.btnSave.PerformClick()
            Assert.True(FormDriver.WaitFor(Function() driver.Messages.Count > 0), "no message")
            ' The driver closes the box and records its title, a colon and its string fields; the
            ' title is expected to be the app title, and the message is compared as stored,
            ' trimmed.
            Assert.Equal(AppInfo.AppConfig.AppTitle & ": Phát hiện dữ liệu nhập sai", driver.Messages.Single().Trim())
            ' The refused rename leaves the table as it was.
            Assert.Equal(New Object() {"1", "Ann", "Bob", "Cid", "Dan"}, Column(Query("SELECT EmployeeName FROM Employee ORDER BY 1")))
        End Using
    End Sub

    ''' <summary>
    ''' Deletes a row whose cell is in edit, then deletes the last row, checking the table and the
    ''' grid after each save.
    ''' </summary>
    <Fact>
    Public Sub Employees_ARowDeletedInEditGoesAlone_AndTheGridMovesAfterTheLastIsDeleted()
        ' Three employees, sorted in the grid in the order the next steps assume.
        Execute("INSERT INTO Employee (EmployeeName) VALUES ('Ann'), ('Bob'), ('Cid')")
        Using driver As New FormDriver()
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button47)
            Dim screen As frmEmployee = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmEmployee)().Single()
            Dim grid As DataGridView = screen.dgvDBList
            grid.CurrentCell = grid.Rows(1).Cells(0) ' Bob, clicked again: its cell is in edit
            grid.BeginEdit(True)
            ' The delete comes while the cell is in edit; only that row is expected to go when
            ' Save runs.
            screen.btnDelete.PerformClick()
            screen.btnSave.PerformClick()
            Assert.Equal(New Object() {"Ann", "Cid"}, Column(Query("SELECT EmployeeName FROM Employee ORDER BY 1")))
            grid.CurrentCell = grid.Rows(1).Cells(0) ' Cid, the last
            ' Deletes the last row, the case in which the current row has no next row to move to.
            screen.btnDelete.PerformClick()
            screen.btnSave.PerformClick()
            grid.CurrentCell = grid.Rows(0).Cells(0)
            ' After the save the grid still reads its first row, the one employee left.
            Assert.Equal("Ann", grid.CurrentCell.Value)
            Assert.Equal(New Object() {"Ann"}, Column(Query("SELECT EmployeeName FROM Employee")))
        End Using
    End Sub

    ''' <summary>
    ''' Clears the operation log on a Yes answer and expects the clear itself to be the one entry
    ''' left.
    ''' </summary>
    <Fact>
    Public Sub OperationLog_ClearOnYesEmptiesIt_AndLogsTheClearing()
        Using driver As New FormDriver()
            driver.On("MessageBoxForm", AddressOf AnswerYes)
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button51)
            Dim screen As frmSMOperationLog = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmSMOperationLog)().Single()
            ' An entry with this operation text is expected in the log before the clear.
            Assert.Contains("frmDBField", Column(Query("SELECT Operation FROM View_OperatorLog")))
            screen.btnClear.PerformClick()
            ' The one row left is the entry logged by the clear itself.
            Assert.Equal(New Object() {"資料清除成功 !"}, Column(Query("SELECT Operation FROM View_OperatorLog")))
            ' The grid must be reloaded to show that single row.
            Assert.Equal(1, screen.dgvDBList.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub OperationLog_AClearThatTheDataFileRefusesKeepsTheRowsShown_AndSaysSo()
        Dim boxes As New List(Of String)
        Using driver As New FormDriver()
            ' Because this action takes every message box, the driver records none of them in
            ' Messages; the action collects each box's string fields itself, the way the driver
            ' does.
            driver.On("MessageBoxForm", Sub(box)
                                            boxes.Add(String.Join(" ", box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(box)))))
                                            AnswerYes(box)
                                        End Sub)
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button51)
            Dim screen As frmSMOperationLog = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmSMOperationLog)().Single()
            ' The trigger aborts every delete on the log with the text locked, so the clear fails
            ' at the data file.
            Execute("CREATE TRIGGER KeepLog BEFORE DELETE ON View_OperatorLog BEGIN SELECT RAISE(ABORT, 'locked'); END")
            screen.btnClear.PerformClick()
            ' The grid still shows as many rows as the log holds, since nothing was removed.
            Assert.Equal(Query("SELECT * FROM View_OperatorLog").Rows.Count, screen.dgvDBList.RowCount)
            ' The failure text must reach the user in a message box.
            Assert.Contains(boxes, Function(m) m.Contains("locked"))
        End Using
    End Sub

    ''' <summary>
    ''' Carries the latest balance of a material into the working day and checks that only one
    ''' carried row is written.
    ''' </summary>
    <Fact>
    Public Sub CurrentInventory_CarriesEachMaterialsLastBalanceIntoTheWorkingDayOnce()
        ' The working day that the balance is carried into.
        Execute("INSERT INTO DM_WORKING ([Date]) VALUES ('2026-01-05 00:00:00')")
        ' Two earlier balances of one material, 40 the later and 30 the earlier, so the carry has
        ' to pick the later one.
        Execute("INSERT INTO DM_STOCK_HISTORY ([Date], MaVatTu, Description, Qty_End) VALUES ('2026-01-01 00:00:00', 'M1', 'Bolt', 40), ('2025-12-01 00:00:00', 'M1', 'Bolt', 30)")
        Using driver As New FormDriver()
            FormDriver.Click(StartProgram(driver, "admin", "admin").Button89)
            Dim screen As frmStockCurrentInventory = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmStockCurrentInventory)().Single()
            ' Refresh on a screen that is already open, so a second carry would show up as an
            ' extra row.
            screen.btnRefresh.PerformClick()
            Assert.Equal(3, screen.dgvDataList.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)) ' the root node, all materials, shows every row
        End Using
        ' Three rows expected: the two seeded balances plus one carried row.
        Assert.Equal(3, Query("SELECT * FROM DM_STOCK_HISTORY").Rows.Count)
        ' The carried row's opening quantity is 40, the later Qty_End, not 30.
        Assert.Equal(New Object() {40.0}, Column(Query("SELECT Qty_Begin FROM DM_STOCK_HISTORY WHERE [Date] >= '2026-01-05'")))
    End Sub

    ''' <summary>
    ''' Saves a company name and a tax rate in the settings dialog, then reopens it to check what it
    ''' shows.
    ''' </summary>
    <Fact>
    Public Sub Settings_ACompanyNameAndVatRateAreStored_AndShownWhenTheScreenOpensAgain()
        Dim shown As String() = Nothing
        Using driver As New FormDriver()
            driver.On("frmSMSetting", Sub(dialog)
                                          Dim f As frmSMSetting = CType(dialog, frmSMSetting)
                                          f.txtCompanyName.Text = "Acme Trading"
                                          f.txtTaxRate.Text = "8"
                                          f.btnSave.PerformClick()
                                      End Sub)
            Dim navigation As frmSMNavigation = StartProgram(driver, "admin", "admin")
            ' The licence check's registration dialog opens first, as a user sees it, and is closed.
            Assert.True(FormDriver.WaitFor(Function() driver.Seen.Contains("frmSMRegisterPay")), "no registration dialog")
            FormDriver.Click(navigation.Button53)
            ' Replaces the saving action with one that reads the fields; the reopened dialog is a
            ' new form, so the driver acts on it again.
            driver.On("frmSMSetting", Sub(dialog)
                                          Dim f As frmSMSetting = CType(dialog, frmSMSetting)
                                          shown = {f.txtCompanyName.Text, f.txtTaxRate.Text}
                                          f.Close()
                                      End Sub)
            FormDriver.Click(navigation.Button53)
        End Using
        ' The tax rate typed as the text 8 is expected to be stored as the number 8.0.
        Assert.Equal(New Object() {"Acme Trading", 8.0}, Query("SELECT Company_Name, Tax_Rate FROM SYSTEM_SETTING", True).Rows(0).ItemArray)
        ' The reopened dialog shows the stored values as text.
        Assert.Equal({"Acme Trading", "8"}, shown)
    End Sub

    ''' <summary>Ten bolts bought in January (a purchase holds no price), four sold in February at 5, three issued to the workshop in March.</summary>
    Private Shared Sub BuyTenSellFourIssueThree()
        ' Purchase P1: its detail brings 10 units of M1 in, with no price.
        Execute("INSERT INTO tb_voucherMain (strStockVoucherID, dtmQTDate, strInStockName, strInSource) VALUES ('P1', '2026-01-05 00:00:00', 'Main', 'Supplier')")
        Execute("INSERT INTO tb_StockVoucherDetail (strStockVoucherID, dtmQTDate, strInStockName, QTNO, ProductName, Quantity) VALUES ('P1', '2026-01-05 00:00:00', 'Main', 'M1', 'Bolt', 10)")
        ' Sale S1: 4 units at 5, a total of 20.
        Execute("INSERT INTO Stock_Voucher (Voucher_ID, Voucher_Date, Voucher_Sell_Target) VALUES ('S1', '2026-02-01 00:00:00', 'Customer')")
        Execute("INSERT INTO Stock_Voucher_Detail (Voucher_ID, Voucher_Date, Voucher_Based_On_Customer, Item_Code, Input_Item_Name, Quantity_Plan, UnitPrice, TotalAmount) VALUES ('S1', '2026-02-01 00:00:00', 'Main', 'M1', 'Bolt', 4, 5, 20)")
        ' Requisition R1 to the workshop: 3 units out, none in.
        Execute("INSERT INTO StockVoucher_13_VAT_OutStock_Main (VoucherID, strStockVoucherID, dtmVoucherDate, strOutStockName, strOutTarget) VALUES ('R1', 'R1', '2026-03-01 00:00:00', 'Main', 'Workshop')")
        Execute("INSERT INTO StockVoucher_14_VAT_OutStock_Sub (strStockVoucherID, dtmVoucherDate, strOutStockName, strProductID, strProductName, intIn_Count, intOut_Count) VALUES ('R1', '2026-03-01 00:00:00', 'Main', 'M1', 'Bolt', 0, 3)")
    End Sub

    ''' <summary>Opens a stock report from the navigation; its filter dialog gets the action. Answers the grid's rows as "column=value ..." texts.</summary>
    Private Shared Function Report(Of T As frmStockReport)(ByVal open As Func(Of frmSMNavigation, Control), ByVal filter As String, ByVal fill As Action(Of Form), ByVal columns As String()) As String()
        ' Seeds the three vouchers into this test's fresh data file before the report opens.
        BuyTenSellFourIssueThree()
        Using driver As New FormDriver()
            ' The filter action runs when the report's filter dialog opens, after the button click
            ' below.
            driver.On(filter, fill)
            FormDriver.Click(open(StartProgram(driver, "admin", "admin")))
            ' Rows are read from the grid's DataTable, not from its cells.
            Dim table As DataTable = CType(My.MyProject.Forms.frmMain.MdiChildren.OfType(Of T)().Single().dgvDataList.DataSource, DataTable)
            ' Each row becomes the named columns in order, joined by spaces, such as VoucherID=S1
            ' InQty=0 OutQty=4; ToArray runs before the driver is disposed.
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", columns.Select(Function(c) c & "=" & CStr(r(c))))).ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Out direction over the whole year, unposted vouchers included.
    ''' </summary>
    <Fact>
    Public Sub InOutDetail_TheOutDirectionShowsTheSaleAndTheRequisition()
        Dim rows As String() = Report(Of frmStockInOutDetail)(Function(n) n.Button83, "frmStockInOutDetail_filter",
            Sub(dialog)
                Dim f As frmStockInOutDetail_filter = CType(dialog, frmStockInOutDetail_filter)
                f.comboStartDate.Text = "2026/01/01"
                f.comboEndDate.Text = "2026/12/31"
                f.cbIncludeUnpostVoucher.Checked = True
                f.comboDirection.Text = "出庫方向"
                f.btnFilter.PerformClick()
            End Sub, {"VoucherID", "InQty", "OutQty"})
        ' Purchase P1 is left out; S1 leaves 4 and R1 leaves 3, in that order.
        Assert.Equal({"VoucherID=S1 InQty=0 OutQty=4", "VoucherID=R1 InQty=0 OutQty=3"}, rows)
    End Sub

    ''' <summary>
    ''' Costs both issues at the average purchase price.
    ''' </summary>
    <Fact>
    Public Sub OutStockCost_CostsTheSaleAndTheRequisitionAtTheAverageInPrice()
        Dim rows As String() = Report(Of frmStockOutCost)(Function(n) n.Button88, "frmStockOutCost_filter",
            Sub(dialog)
                Dim f As frmStockOutCost_filter = CType(dialog, frmStockOutCost_filter)
                f.comboStartDate.Text = "2026/01/01"
                f.comboEndDate.Text = "2026/12/31"
                f.btnFilter.PerformClick()
            End Sub, {"VoucherID", "OutTarget", "OutQty", "UnitCost", "Cost"})
        ' The purchase has no price, so the average unit cost is 0, and 4 × 0 and 3 × 0 both give
        ' a cost of 0.
        Assert.Equal({"VoucherID=S1 OutTarget=Customer OutQty=4 UnitCost=0 Cost=0", "VoucherID=R1 OutTarget=Workshop OutQty=3 UnitCost=0 Cost=0"}, rows)
    End Sub

    ''' <summary>
    ''' Profit is the sale amount less its cost.
    ''' </summary>
    <Fact>
    Public Sub SellCostProfit_TheSaleLessItsCost()
        Dim rows As String() = Report(Of frmSellCostProfit)(Function(n) n.Button86, "frmSellCostProfit_filter",
            Sub(dialog)
                Dim f As frmSellCostProfit_filter = CType(dialog, frmSellCostProfit_filter)
                f.comboStartDate.Text = "2026/01/01"
                f.comboEndDate.Text = "2026/12/31"
                f.btnFilter.PerformClick()
            End Sub, {"VoucherID", "OutQty", "Cost", "Amount", "Profit"})
        ' Amount 4 × 5 = 20, cost 0, profit 20 − 0 = 20; the requisition is not a sale and is left
        ' out.
        Assert.Equal({"VoucherID=S1 OutQty=4 Cost=0 Amount=20 Profit=20"}, rows)
    End Sub

    ''' <summary>
    ''' Costs the requisition only.
    ''' </summary>
    <Fact>
    Public Sub RequisitionCost_CostsTheRequisitionOnly()
        Dim rows As String() = Report(Of frmMaterialRequisitionCost)(Function(n) n.Button87, "frmMaterialRequisitionCost_filter",
            Sub(dialog)
                Dim f As frmMaterialRequisitionCost_filter = CType(dialog, frmMaterialRequisitionCost_filter)
                f.comboStartDate.Text = "2026/01/01"
                f.comboEndDate.Text = "2026/12/31"
                f.btnFilter.PerformClick()
            End Sub, {"VoucherID", "OutTarget", "OutQty", "Cost"})
        ' Only R1 is listed; the sale S1 does not appear.
        Assert.Equal({"VoucherID=R1 OutTarget=Workshop OutQty=3 Cost=0"}, rows)
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the test's main window so the next test creates a new one.
        My.MyProject.Forms.frmMain = Nothing
        ' Resets this flag so a value set during one test does not carry into the next.
        AppInfo.AppConfig.FlagCloseSqlCe = False
    End Sub
End Class
