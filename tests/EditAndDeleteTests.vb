Imports EasyWareHouseManagement

''' <summary>Deletes on grids bound to a table, the registration dialog and the idle-material report.</summary>
Public Class EditAndDeleteTests
    ''' <summary>A fresh data file whose first user's rights, colours and employees are loaded, as after the login.</summary>
    Private Shared Sub LogInToFreshDataFile()
        UseFreshDataFile()
        Security.FlagTable.LoadSnapshot(Query("SELECT * FROM USER_LIST"))
        AppUtilities.WarehouseHelpers.LoadThemeColors()
        EmployeeData.EmployeeNotifier.ReConnect()
    End Sub

    <Fact>
    Public Sub Employee_DeletedAndSaved_IsGoneFromTheDataFile()
        LogInToFreshDataFile()
        Execute("INSERT INTO Employee (EmployeeName, UsedCount) VALUES ('An', 0), ('Binh', 0)")
        EmployeeData.EmployeeNotifier.ReConnect()
        Using screen As New frmEmployee
            screen.Show()
            screen.dgvDBList.CurrentCell = screen.dgvDBList.Rows(1).Cells(0)
            screen.btnDelete.PerformClick()
            screen.btnSave.PerformClick()
        End Using
        Assert.Equal("An", Query("SELECT EmployeeName FROM Employee").Rows.Cast(Of DataRow)().Single()(0))
    End Sub

    ''' <summary>
    ''' The purchase list's query is hidden text, so the list gets the line table that query reads; the
    ''' Save stops at the posting-date check, so the lines it would write are read.
    ''' </summary>
    <Fact>
    Public Sub PurchaseLine_Deleted_IsNoLongerAmongTheLinesToSave()
        LogInToFreshDataFile()
        Using driver As New FormDriver(), list As New frmPurchaseData, edit As New frmPurchaseData_edit
            AppUtilities.WarehouseHelpers.PurchaseDataForm = list ' as the navigation does
            list.mDT_voucherSub = Query("SELECT * FROM tb_StockVoucherDetail")
            list.mOperation = "New" ' as its New button does
            driver.On("MessageBoxForm", Sub(box) box.DialogResult = DialogResult.Yes) ' the delete asks first
            edit.Show()
            Dim lines = CType(edit.dgvVoucherContent.DataSource, DataTable)
            lines.Rows.Add().Item("QTNO") = "M1"
            lines.Rows.Add().Item("QTNO") = "M2"
            edit.dgvVoucherContent.CurrentCell = edit.dgvVoucherContent.Rows(0).Cells("QTNO")
            edit.btnDeleteCurrentRow.PerformClick()
            edit.btnSave.PerformClick()
            Assert.Equal("M2", lines.Select("QTNO <> ''").Single()("QTNO")) ' the Save skips lines without a material
        End Using
    End Sub

    ''' <summary>
    ''' The material list is filled by hidden text, so the delete button's look-up answers that the material is in use
    ''' and hands it to DeleteMaterialInfo, as here; both questions are answered Yes.
    ''' </summary>
    <Fact>
    Public Sub Material_DeletedWithItsLedger_IsGoneFromTheDataFile()
        LogInToFreshDataFile()
        Execute("INSERT INTO materials (id) VALUES ('M1'), ('M2')")
        Execute("INSERT INTO subsidiaryledger (物料代码, 分类账代码) VALUES ('M1', 'L1'), ('M2', 'L2')")
        Using driver As New FormDriver(), screen As New frmMaterial
            AppUtilities.WarehouseHelpers.MaterialForm = screen ' as the navigation does
            WarehouseData.InventoryData.StockTable = Query("SELECT id FROM materials") ' the list the loader holds
            driver.On("MessageBoxForm", Sub(box) box.DialogResult = DialogResult.Yes)
            GetType(frmMaterial).GetMethod("DeleteMaterialInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(screen, {"M1"})
        End Using
        Assert.Equal("M2", Query("SELECT id FROM materials").Rows.Cast(Of DataRow)().Single()(0))
        Assert.Equal("L2", Query("SELECT 分类账代码 FROM subsidiaryledger").Rows.Cast(Of DataRow)().Single()(0))
    End Sub

    <Fact>
    Public Sub Note_AnEditThatClearsTheAttachmentIsSaved()
        UseFreshDataFile()
        Execute("INSERT INTO ms_MR ([登録番号]) VALUES ('R1')")
        Execute("INSERT INTO ms_SimpleNote ([受付番号], [件名], [ファイル名], [添付], [サイズ]) VALUES ('R1', 'old', 'a.txt', x'01', 1)")
        Using screen As New frmSMNote
            screen.Show() ' the list's first row is entered and its note shown
            screen.strSubject.Text = "new" ' typing puts the note in Edit
            screen.btnClear.PerformClick()
            screen.btnSave.PerformClick()
        End Using
        Dim note As DataRow = Query("SELECT [件名], [添付] FROM ms_SimpleNote").Rows(0)
        Assert.Equal({"new", "True"}, {CStr(note(0)), CStr(IsDBNull(note(1)))})
    End Sub

    <Fact>
    Public Sub Note_WithAnAttachmentIsMarkedInTheList()
        UseFreshDataFile()
        Execute("INSERT INTO ms_MR ([登録番号]) VALUES ('R1')")
        Execute("INSERT INTO ms_SimpleNote ([受付番号], [件名], [ファイル名], [添付], [サイズ]) VALUES ('R1', 'old', 'a.txt', x'01', 1)")
        Using screen As New frmSMNote
            screen.Show()
            Assert.Equal("有", screen.dgvDBList.Rows(0).Cells("FileName").FormattedValue)
        End Using
    End Sub

    <Fact>
    Public Sub Registration_AMadeUpOneIsRefused_AndTheLicenceCheckStays()
        LogInToFreshDataFile()
        Using driver As New FormDriver(), dialog As New frmSMRegisterPay
            dialog.Show()
            dialog.txtRegisterID.Text = "12345"
            dialog.txtPayStartDate.Text = "2026-01-01"
            dialog.txtPayEndDate.Text = "2027-01-01"
            dialog.txtPayCode.Text = "987654"
            dialog.btnOK.PerformClick()
            Assert.True(FormDriver.WaitFor(Function() driver.Messages.Count > 0))
            Assert.Contains("请填写计算机的编号", driver.Messages(0)) ' the registration number, its digits kept by hidden text, is empty
        End Using
        Assert.Empty(Query("SELECT * FROM ClientSoftUseLd").Rows)
        Licensing.LicenseValidator.CheckLicense()
        Assert.Equal(Constants.PasswordHasher.Encode("无授权信息，请联系开发商。"), Licensing.LicenseValidator.GetStatusMessage())
    End Sub

    <Fact>
    Public Sub IdleMaterialReport_ListsAMaterialThatHasNotMoved_WithItsIdleDays()
        LogInToFreshDataFile()
        Execute("INSERT INTO Stock (VoucherDate, Type, Material) VALUES ('2026-01-01', 1, 'Bolt'), ('2025-09-01', 1, 'Screw'), ('2026-01-10', 1, 'Nut')")
        Execute("INSERT INTO vReportStockIdleMaterial (Material, VoucherDate, MaterialID, MaterialTypeID) VALUES ('Bolt', '2026-01-01', 'M1', '00001'), ('Screw', '2025-09-01', 'M2', '00001'), ('Nut', '2026-01-10', 'M3', '00001')")
        Using driver As New FormDriver(), report As New frmStockIdleMaterial ' the material tree's loader stops at hidden text
            report.Show()
            report.CalcShowResult(90)
            ' Idle days count to the last movement of all (Nut, which moved last, is not idle).
            Assert.Equal({"Bolt 9", "Screw 131"}, report.dgvDataList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Material").Value.ToString() & " " & r.Cells("IdleDay").Value.ToString()).OrderBy(Function(t) t))
            ' A material's node, tagged "MT" and its ID as the tree's loader tags it, shows that material alone.
            Dim node As TreeNode = report.treeMaterialType.Nodes.Add("M1 - Bolt")
            node.Tag = "MTM1"
            report.treeMaterialType.SelectedNode = node
            Assert.Equal({"Bolt"}, report.dgvDataList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Material").Value.ToString()))
        End Using
    End Sub

    <Fact>
    Public Sub IdleMaterialFilter_ADayCountBeyondTheCalendarLeavesTheDescription()
        UseFreshDataFile()
        Using dialog As New frmStockIdleMaterial_filter(90)
            dialog.Show()
            Dim shown As String = dialog.rtDescription.Text
            dialog.txtIdleDay.Text = "1000000"
            Assert.Equal(shown, dialog.rtDescription.Text)
        End Using
    End Sub
End Class
