Imports EasyWareHouseManagement

''' <summary>The program from its start: the main window, the login and the navigation.</summary>
Public Class ProgramTests
    ''' <summary>A fresh data file, listed in a fresh system database, as Link leaves it.</summary>
    Private Shared Function ListFreshDataFile() As String
        Dim dataFile As String = UseFreshDataFile()
        Dim systemFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "System.mdb"), systemFile)
        AppInfo.AppConfig.SystemDatabasePath = systemFile
        Using connection = AppInfo.AppConfig.GetConnectionSQL()
            Dim command = connection.CreateCommand()
            command.CommandText = "INSERT INTO USERDATAFILE (FILE_PATH) VALUES ('" & dataFile & "')"
            command.ExecuteNonQuery()
        End Using
        Return dataFile
    End Function

    Private Shared Sub LogIn(ByVal login As Form, ByVal password As String)
        Dim f As frmSMLogin = CType(login, frmSMLogin)
        f.txtUserName.Text = "admin"
        f.txtPassword.Text = password
        f.btnLogin.PerformClick()
    End Sub

    <Fact>
    Public Sub Login_FirstUserReachesTheNavigation_AWrongPasswordIsRefused()
        ListFreshDataFile()
        Using driver As New FormDriver()
            driver.On("frmSMLogin", Sub(dialog)
                                        LogIn(dialog, "wrong")
                                        Assert.True(dialog.Visible)
                                        LogIn(dialog, "admin")
                                    End Sub)
            My.MyProject.Forms.frmMain.Show()
            Assert.True(FormDriver.WaitFor(Function() AppUtilities.WarehouseHelpers.SMNavigationForm IsNot Nothing AndAlso AppUtilities.WarehouseHelpers.SMNavigationForm.Visible))
            ' The wrong password's warning comes first; later boxes are the loaders' hidden-text messages.
            Assert.StartsWith(AppInfo.AppConfig.AppTitle & ": M", driver.Messages(0))
            Assert.Equal(1, Query("SELECT * FROM View_OperatorLog").Rows.Count)
            Assert.Same(My.MyProject.Forms.frmMain, AppUtilities.WarehouseHelpers.SMNavigationForm.MdiParent)
        End Using
    End Sub
End Class
