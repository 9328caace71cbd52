<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ModuleTests
    <Fact>
    Public Sub ReadFlag_AnswersTheSnapshotsFlag_AndNoForAMissingColumn()
        ' The snapshot comes from a one-row table whose single Boolean column is named after the
        ' flag.
        Dim t As New DataTable
        t.Columns.Add("fSMSysError_view", GetType(Boolean))
        t.Rows.Add(True)
        Security.FlagTable.LoadSnapshot(t)
        ' The source row changes after loading, so ReadFlag must answer from what LoadSnapshot
        ' took when it was called, not from the live table.
        t.Rows(0)(0) = False
        Assert.True(Security.FlagTable.ReadFlag("fSMSysError_view"))
        ' A flag name with no column in the snapshot reads as False rather than throwing.
        Assert.False(Security.FlagTable.ReadFlag("fSMSysError_clear"))
    End Sub

    <Fact>
    Public Sub TakeLeftAndTakeRight_CutOrReturnTheWhole_AndEmptyOnBadInput()
        Assert.Equal("AB", Text.StringHelper.TakeLeft("ABCD", 2))
        Assert.Equal("CD", Text.StringHelper.TakeRight("ABCD", 2))
        ' A count past the length (9 against 4 characters) gives back the whole string instead of
        ' failing.
        Assert.Equal("ABCD", Text.StringHelper.TakeRight("ABCD", 9))
        ' Nothing as the text gives the empty string, and so does a negative count below.
        Assert.Equal("", Text.StringHelper.TakeLeft(Nothing, 2))
        Assert.Equal("", Text.StringHelper.TakeRight("ABCD", -1))
    End Sub

    <Fact>
    Public Sub ReadFileBytes_AFileThatCannotBeReadIsAnError_NotData()
        ' A fresh GUID under the temp folder names a file that does not exist; ThrowsAny also
        ' accepts IOException subtypes such as FileNotFoundException.
        Assert.ThrowsAny(Of IO.IOException)(Function() FileAndText.FileHelper.ReadFileBytes(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))))
    End Sub

    <Fact>
    Public Sub IncrementTrailingNumber_ReturnsACodeWithoutDigitsUnchanged()
        Assert.Equal("PN-ABC", Text.StringHelper.IncrementTrailingNumber("PN-ABC"))
    End Sub

    <Fact>
    Public Sub Calculator_HonoursPriority_AndRefusesAMissingOperand()
        ' Traced with priority: 3*4 = 12 first, then 2 + 12 = 14, where left to right would give
        ' 20.
        Assert.Equal(14D, EasyWareHouseManagement.clsCalculator.Eval("2+3*4", Nothing)(0))
        Assert.Equal(-1D, EasyWareHouseManagement.clsCalculator.Eval("5-2*3", Nothing)(0)) ' the product before the difference
        Assert.Equal(-2D, EasyWareHouseManagement.clsCalculator.Eval("-5+3", Nothing)(0)) ' a leading minus
        ' An operator with no right operand must throw, of any exception type.
        Assert.ThrowsAny(Of Exception)(Function() EasyWareHouseManagement.clsCalculator.Eval("2*", Nothing))
    End Sub

    <Fact>
    Public Sub PasswordHasher_DecodeReturnsWhatEncodeTook()
        Dim encoded As String = Constants.PasswordHasher.Encode("授权完毕 ok")
        Assert.NotEqual("授权完毕 ok", encoded)
        Assert.Equal("授权完毕 ok", Constants.PasswordHasher.Decode(encoded))
        ' The same password with two different second arguments must encode to different texts.
        Assert.NotEqual(Constants.PasswordHasher.EncodePassword("secret", "a"), Constants.PasswordHasher.EncodePassword("secret", "b"))
    End Sub

    <Fact>
    Public Sub IsLicenseValid_RefusesMoreBranchesThanLicensed()
        Using closer As New ModalCloser()
            ' One over the maximum must fail and raise exactly one message box, which
            ' ModalCloser's timer closes so the modal call returns and its text is kept.
            Licensing.LicenseValidator.UsageCount = Licensing.LicenseValidator.MaxUsageCount + 1
            Assert.False(Licensing.LicenseValidator.IsLicenseValid())
            Assert.Single(closer.Texts)
            ' Exactly at the maximum is accepted, so the limit is inclusive.
            Licensing.LicenseValidator.UsageCount = Licensing.LicenseValidator.MaxUsageCount
            Assert.True(Licensing.LicenseValidator.IsLicenseValid())
        End Using
    End Sub

    <Fact>
    Public Sub VerifyDevice_AnswersNoDongleOnThisMachine()
        ' Passes only on a machine with no matching HID device attached.
        Assert.False(HidSecureChannel.HidDeviceHelper.VerifyDevice())
    End Sub
End Class
