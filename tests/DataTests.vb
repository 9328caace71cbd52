''' <summary>
''' Tests the data-access helper and the licence check against a fresh copy of the data file. Each
''' test first calls UseFreshDataFile, so rows written by earlier tests never carry over. Rows are
''' inserted with OleDbHelper.TryExecuteCommand on a connection that is closed before anything is
''' checked. Results are then read back through DataFiles.Query, or through what LicenseValidator
''' reports after CheckLicense. Expected status messages are compared in the form that
''' PasswordHasher.Encode gives.
''' </summary>
Public Class DataTests
    <Fact>
    Public Sub TryExecuteCommand_WritesToTheDataFile_AndAnswersFalseOnBadSql()
        DataFiles.UseFreshDataFile()
        Using connection = AppInfo.AppConfig.GetConnection()
            Assert.True(OleDbUtilities.OleDbHelper.TryExecuteCommand("INSERT INTO ShopList (ShopEndDate) VALUES (#12/31/2026#)", connection))
            Assert.False(OleDbUtilities.OleDbHelper.TryExecuteCommand("INSERT INTO NoSuchTable VALUES (1)", connection))
        End Using
        ' The read opens a new connection after the writing one is closed, so the date it finds
        ' proves the insert reached the file itself.
        Assert.Equal(#12/31/2026#, CDate(DataFiles.Query("SELECT TOP 1 ShopEndDate FROM ShopList").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub CheckLicense_CountsShopsOtherThanTheUnstartedOne_AndStaysInForceWithoutLicenceData()
        DataFiles.UseFreshDataFile()
        Using connection = AppInfo.AppConfig.GetConnection()
            OleDbUtilities.OleDbHelper.TryExecuteCommand("INSERT INTO ShopList (ShopEndDate) VALUES (#5/30/2004#)", connection)
            OleDbUtilities.OleDbHelper.TryExecuteCommand("INSERT INTO ShopList (ShopEndDate) VALUES (#1/1/2027#)", connection)
        End Using
        Assert.True(Licensing.LicenseValidator.CheckLicense())
        Assert.Equal(1, Licensing.LicenseValidator.UsageCount)
        Assert.Equal(Constants.PasswordHasher.Encode("无授权信息，请联系开发商。"), Licensing.LicenseValidator.GetStatusMessage())
    End Sub

    <Fact>
    Public Sub CheckLicense_RefusesAnAccountThatIsNotThisMachines()
        DataFiles.UseFreshDataFile()
        Using connection = AppInfo.AppConfig.GetConnection()
            OleDbUtilities.OleDbHelper.TryExecuteCommand("INSERT INTO AuthInfo (Account, authStartTime, OlCrz3j, wdTialCode1) VALUES ('12345678', '2026-01-01', '2027-01-01', '1')", connection)
        End Using
        Licensing.LicenseValidator.CheckLicense()
        Assert.Equal(Constants.PasswordHasher.Encode("授权验证错误，请联系开发商。"), Licensing.LicenseValidator.GetStatusMessage())
    End Sub
End Class
