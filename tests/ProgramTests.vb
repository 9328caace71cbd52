Imports EasyWareHouseManagement
Imports AppUtilities

''' <summary>The program from its start: the main window, the login and the navigation.</summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>A fresh data file, listed in a fresh system database, as Link leaves it.</summary>
    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so every test gets its own data
        ' file and system database.
        Dim dataFile As String = UseFreshDataFile()
        ' A random name keeps tests from sharing or locking one system database.
        Dim systemFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "System.mdb"), systemFile)
        ' The path is set first, so the connection opened next belongs to the copy and not to the
        ' shipped file.
        AppInfo.AppConfig.SystemDatabasePath = systemFile
        Using connection = AppInfo.AppConfig.GetConnectionSQL()
            Dim command = connection.CreateCommand()
            ' Registers the fresh data file's path in USERDATAFILE so the program finds it at the
            ' login.
            command.CommandText = "INSERT INTO USERDATAFILE (FILE_PATH) VALUES ('" & dataFile & "')"
            command.ExecuteNonQuery()
        End Using
        ' Cleared so StartProgram waits for this test's navigation window, not one left by an
        ' earlier test.
        WarehouseHelpers.SMNavigationForm = Nothing
    End Sub

    Private Shared Sub LogIn(ByVal dialog As Form, ByVal password As String)
        ' The cast throws if the driver handed over any other dialog.
        Dim f As frmSMLogin = CType(dialog, frmSMLogin)
        f.txtUserName.Text = "admin"
        f.txtPassword.Text = password
        ' PerformClick raises Click at once, so the login has finished when this returns; a
        ' refused login leaves the dialog open for another try.
        f.btnLogin.PerformClick()
    End Sub

    ''' <summary>Starts the main window as the program does; the login dialog that it opens gets the driver's action.</summary>
    Private Shared Function StartProgram() As frmSMNavigation
        ' Showing the main window opens the login dialog, which the driver's frmSMLogin action
        ' answers.
        My.MyProject.Forms.frmMain.Show()
        ' WaitFor returns False on timeout, and the assertion turns that into a failure here
        ' instead of a Nothing return.
        Assert.True(FormDriver.WaitFor(Function() WarehouseHelpers.SMNavigationForm IsNot Nothing AndAlso WarehouseHelpers.SMNavigationForm.Visible))
        Return WarehouseHelpers.SMNavigationForm
    End Function

    <Fact>
    Public Sub Login_FirstUserReachesTheNavigation_AWrongPasswordIsRefused()
        Using driver As New FormDriver()
            driver.On("frmSMLogin", Sub(dialog)
                                        ' The first attempt uses a wrong password, and the dialog
                                        ' must still be visible afterwards.
                                        LogIn(dialog, "wrong")
                                        Assert.True(dialog.Visible)
                                        LogIn(dialog, "admin")
                                    End Sub)
            ' Returns only once the second, correct login has shown the navigation window.
            Dim navigation As frmSMNavigation = StartProgram()
            ' The wrong password's warning comes first; later boxes are the loaders' hidden-text messages.
            Assert.StartsWith(AppInfo.AppConfig.AppTitle & ": M", driver.Messages(0))
            ' Exactly one operator-log row must match after both attempts.
            Assert.Equal(1, Query("SELECT * FROM View_OperatorLog WHERE Operation LIKE '%[admin]%'").Rows.Count)
            ' The navigation window must be an MDI child of the main window.
            Assert.Same(My.MyProject.Forms.frmMain, navigation.MdiParent)
        End Using
    End Sub

    <Fact>
    Public Sub Navigation_OpensEveryDestinationForTheFirstUser()
        Using driver As New FormDriver()
            ' Every login in this test uses the correct password at once.
            driver.On("frmSMLogin", Sub(dialog) LogIn(dialog, "admin"))
            ' Each report filter's OK opens its report; the subsidiary-ledger and lot filters' OK stop at hidden text (README).
            driver.On("frmStockGeneralLedger_filter", Sub(d) CType(d, frmStockGeneralLedger_filter).btnFilter.PerformClick())
            driver.On("frmStockInOutDetail_filter", Sub(d) CType(d, frmStockInOutDetail_filter).btnFilter.PerformClick())
            driver.On("frmSellCostProfit_filter", Sub(d) CType(d, frmSellCostProfit_filter).btnFilter.PerformClick())
            driver.On("frmMaterialRequisitionCost_filter", Sub(d) CType(d, frmMaterialRequisitionCost_filter).btnFilter.PerformClick())
            driver.On("frmStockOutCost_filter", Sub(d) CType(d, frmStockOutCost_filter).btnFilter.PerformClick())
            driver.On("frmStockIdleMaterial_filter", Sub(d) CType(d, frmStockIdleMaterial_filter).btnFilter.PerformClick())
            Dim n As frmSMNavigation = StartProgram()
            ' Each entry pairs a navigation control with the screens it must open, in order; a
            ' report's filter comes before the report it opens.
            Dim destinations As New List(Of Tuple(Of Control, String())) From {
                Tuple.Create(Of Control, String())(n.Button43, {"frmDepartment"}),
                Tuple.Create(Of Control, String())(n.button49, {"frmUnit"}),
                Tuple.Create(Of Control, String())(n.Button48, {"frmContact"}),
                Tuple.Create(Of Control, String())(n.Button47, {"frmEmployee"}),
                Tuple.Create(Of Control, String())(n.Button51, {"frmSMOperationLog"}),
                Tuple.Create(Of Control, String())(n.Button52, {"frmSMSysError"}),
                Tuple.Create(Of Control, String())(n.Button53, {"frmSMSetting"}),
                Tuple.Create(Of Control, String())(n.Button54, {"frmSMUserPermission"}),
                Tuple.Create(Of Control, String())(n.Button55, {"frmSMRegisterPay"}),
                Tuple.Create(Of Control, String())(n.Button56, {"frmSMUserPermission_resetPassword"}),
                Tuple.Create(Of Control, String())(n.Button00, {"frmSMRestoreImportData"}),
                Tuple.Create(Of Control, String())(n.Button81, {"frmStockGeneralLedger_filter", "frmStockGeneralLedger"}),
                Tuple.Create(Of Control, String())(n.Button82, {"frmStockSubsidiaryLedger_filter"}),
                Tuple.Create(Of Control, String())(n.Button83, {"frmStockInOutDetail_filter", "frmStockInOutDetail"}),
                Tuple.Create(Of Control, String())(n.Button86, {"frmSellCostProfit_filter", "frmSellCostProfit"}),
                Tuple.Create(Of Control, String())(n.Button87, {"frmMaterialRequisitionCost_filter", "frmMaterialRequisitionCost"}),
                Tuple.Create(Of Control, String())(n.Button88, {"frmStockOutCost_filter", "frmStockOutCost"}),
                Tuple.Create(Of Control, String())(n.button91, {"frmMaterialLotQuery_filter"}),
                Tuple.Create(Of Control, String())(n.Button93, {"frmStockIdleMaterial_filter", "frmStockIdleMaterial"}),
                Tuple.Create(Of Control, String())(n.Button89, {"frmStockCurrentInventory"}),
                Tuple.Create(Of Control, String())(n.btnPeriodList, {"frmPeriodList"}),
                Tuple.Create(Of Control, String())(n.SecondPicture, {"frmMoneyInOutList"}),
                Tuple.Create(Of Control, String())(n.labelReceiveMoney, {"frmMoney_Receive"}),
                Tuple.Create(Of Control, String())(n.labelPayMoney, {"frmMoney_Pay"}),
                Tuple.Create(Of Control, String())(n.btnMoney_payableReceivable, {"frmMoney_payableReceivable"}),
                Tuple.Create(Of Control, String())(n.btnMoneyInOut_detail, {"frmMoney_payableReceivable_detail"}),
                Tuple.Create(Of Control, String())(n.labelNewUserGuide, {"frmSMOpenWebPage"})}
            Dim missing As New List(Of String)
            For Each destination In destinations
                ' FormDriver.Click takes any Control, since PerformClick exists only on buttons
                ' and several destinations are labels or pictures.
                FormDriver.Click(destination.Item1)
                For Each screen As String In destination.Item2
                    ' A screen not seen before WaitFor gives up is recorded instead of failing at
                    ' once, so one run reports every missing screen.
                    If Not FormDriver.WaitFor(Function() driver.Seen.Contains(screen)) Then missing.Add(screen)
                Next
            Next
            ' Missing screens and driver messages about filter dialogs left open fail the test
            ' together in one list.
            Assert.Empty(missing.Concat(driver.Messages.Where(Function(m) m.StartsWith("left open") AndAlso m.EndsWith("_filter"))))
            ' An open list is brought to the front, not opened again.
            FormDriver.Click(n.Button43)
            ' DoEvents lets the click's queued work finish before the MDI children are counted.
            Application.DoEvents()
            Assert.Single(My.MyProject.Forms.frmMain.MdiChildren.Where(Function(f) TypeOf f Is frmDepartment))
            ' Closing the main window asks the exit dialog first.
            My.MyProject.Forms.frmMain.Close()
            ' Closing must bring up frmSMExit instead of ending the program at once.
            Assert.True(FormDriver.WaitFor(Function() driver.Seen.Contains("frmSMExit")))
        End Using
    End Sub

    <Fact>
    Public Sub Navigation_RefusesAScreenWhoseRightIsTakenAway()
        ' Every user's view right for the department screen is cleared in the data file before the
        ' login reads the rights.
        Using connection = AppInfo.AppConfig.GetConnection()
            Dim command = connection.CreateCommand()
            command.CommandText = "UPDATE USER_LIST SET fDepartment_view = 0"
            command.ExecuteNonQuery()
        End Using
        Using driver As New FormDriver()
            driver.On("frmSMLogin", Sub(dialog) LogIn(dialog, "admin"))
            Dim n As frmSMNavigation = StartProgram()
            ' Messages from the login and the loaders are dropped, so the first message left is
            ' the refusal.
            driver.Messages.Clear()
            FormDriver.Click(n.Button43)
            Assert.True(FormDriver.WaitFor(Function() driver.Messages.Count > 0))
            ' The refusal's text starts with the application title followed by ": B".
            Assert.StartsWith(AppInfo.AppConfig.AppTitle & ": B", driver.Messages(0))
            ' The department list never reaches the driver, so the refused right stops it before
            ' it appears.
            Assert.DoesNotContain("frmDepartment", driver.Seen)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the main window through its My.Forms default instance, so the next test starts
        ' the program afresh.
        My.MyProject.Forms.frmMain = Nothing
    End Sub
End Class
