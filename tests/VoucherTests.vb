Imports EasyWareHouseManagement

''' <summary>The voucher and master-data screens: deletes, lines saved under the grid's names, the loss list, the unit screen.</summary>
Public Class VoucherTests
    ''' <summary>What the login and the navigation set up: the first user's rights, colours and look-up lists.</summary>
    Private Shared Sub AfterLogin()
        ' Rights are snapshotted from all rows of USER_LIST.
        Security.FlagTable.LoadSnapshot(Query("SELECT * FROM USER_LIST"))
        AppUtilities.WarehouseHelpers.LoadThemeColors()
        EmployeeData.EmployeeNotifier.ReConnect()
        ' Both loaders run in the background; the wait below fails the test if either table is
        ' still Nothing when it gives up.
        DataAccess.OleDbLoader.LoadDataAsync()
        DataAccess2.AccessTableLoader.StartLoad()
        Assert.True(FormDriver.WaitFor(Function() DataAccess.OleDbLoader.Table IsNot Nothing AndAlso DataAccess2.AccessTableLoader.LoadedTable IsNot Nothing))
    End Sub

    ''' <summary>Shows a form; an error that stops its Load goes to a thread-exception handler (the program leaves it to Windows Forms' dialog), so the form stays open.</summary>
    Private Shared Sub ShowForm(ByVal form As Form)
        ' The handler writes the form's name and the error to the console, so a failing Load shows
        ' in the test output without a dialog.
        Dim handler As New Threading.ThreadExceptionEventHandler(Sub(sender, e) Console.WriteLine(form.Name & " Load: " & e.Exception.Message))
        AddHandler Application.ThreadException, handler
        form.Show()
        ' Removed right after Show, since ThreadException is a shared event and a handler left
        ' attached would outlive this form and this test.
        RemoveHandler Application.ThreadException, handler
    End Sub

    ''' <summary>Calls a form's private method (a save, or a handler as its event calls it) with these arguments.</summary>
    Private Shared Sub Invoke(ByVal target As Object, ByVal method As String, ParamArray ByVal args As Object())
        ' Searches only non-public instance methods, matched by name and argument count; Single
        ' throws when none or several match, and an error inside the method arrives wrapped in a
        ' TargetInvocationException.
        target.GetType().GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Single(Function(m) m.Name = method AndAlso m.GetParameters().Length = args.Length).Invoke(target, args)
    End Sub

    <Fact>
    Public Sub Loaders_ATableReadRightAfterTheLoadStartsIsTheOneItFills()
        UseFreshDataFile()
        DataAccess.OleDbLoader.LoadDataAsync()
        ' Both tables are taken at once, before the background loads can finish.
        Dim stock As DataTable = DataAccess.OleDbLoader.Table ' read at once, as a screen opened right after the login does
        DataAccess2.AccessTableLoader.StartLoad()
        Dim departments As DataTable = DataAccess2.AccessTableLoader.LoadedTable
        ' Half a second lets both loads complete before the tables are compared.
        Threading.Thread.Sleep(500)
        ' The same instance means the loader filled the table it had already handed out rather
        ' than replacing it, so a screen bound early still sees the rows.
        Assert.Same(DataAccess.OleDbLoader.Table, stock)
        Assert.Same(DataAccess2.AccessTableLoader.LoadedTable, departments)
    End Sub

    <Fact>
    Public Sub OtherOutStockEdit_DeletesTheOldVoucherWithItsLines()
        UseFreshDataFile()
        ' The old voucher X1 has the remark old and two lines below.
        Execute("INSERT INTO voucherMain (strStockVoucherID, strRemark) VALUES ('X1', 'old')")
        Execute("INSERT INTO voucherDetail (strStockVoucherID, strStockCode) VALUES ('X1', 'M1'), ('X1', 'M2')")
        AfterLogin()
        Using list As New frmOtherOutStockData, edit As New frmOtherOutStockData_edit
            ' The edit form reaches the list through WarehouseHelpers, so the list is registered
            ' before the edit is shown.
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm = list
            list.strStockVoucherID.Text = "X1" ' the voucher chosen in the list
            ShowForm(edit) ' its Load stops at a grid row that the hidden operation name leaves out
            ' Date, number and remark are set after Show, so they are the values the save reads.
            edit.dtmVoucherDate.Text = "2026-03-01"
            edit.strStockVoucherID.Text = "X1"
            edit.strRemark.Text = "new"
            Invoke(edit, "UpdateOutStockVoucher") ' the edit's save; the save button first stops at the posting-date check (README)
        End Using
        ' The main row is rewritten in place: one X1 row with the new remark.
        Assert.Equal("new", Query("SELECT strRemark FROM voucherMain WHERE strStockVoucherID = 'X1'").Rows.Cast(Of DataRow)().Single()(0))
        ' The edit's grid holds no lines, so once X1's old lines are deleted nothing is written
        ' back.
        Assert.Equal(0, Query("SELECT * FROM voucherDetail").Rows.Count)
    End Sub

    <Fact>
    Public Sub GoodTransferList_DeletesTheVoucherWithItsLines()
        UseFreshDataFile()
        ' voucher_code and strStockVoucherID both hold T1.
        Execute("INSERT INTO voucherMain (voucher_code, strStockVoucherID) VALUES ('T1', 'T1')")
        Execute("INSERT INTO voucherSub (strStockVoucherID, MaterialID) VALUES ('T1', 'M1'), ('T1', 'M2')")
        AfterLogin()
        Using driver As New FormDriver(), list As New frmGoodTransferData
            driver.On("MessageBoxForm", Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = "Yes").PerformClick()) ' the delete asks first
            list.Show()
            list.LoadParameterVoucher("")
            Assert.Equal(2, list.mDT_voucherSub.Rows.Count) ' the selected voucher's lines
            list.LoadSpecialVoucher("T1") ' as a link to the voucher's number opens it
            ' After LoadSpecialVoucher only T1 is listed.
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            ' The delete's question is answered Yes by the driver, and the row must then leave the
            ' list.
            list.btnDeleteVoucher.PerformClick()
            Assert.Equal(0, list.dgvVoucherList.RowCount)
        End Using
        ' Both the main row and its two lines must be gone from the data file.
        Assert.Equal(0, Query("SELECT * FROM voucherMain").Rows.Count)
        Assert.Equal(0, Query("SELECT * FROM voucherSub").Rows.Count)
    End Sub

    <Fact>
    Public Sub FinishedGoods_KeepsEveryLinePickedInTheGrid()
        UseFreshDataFile()
        AfterLogin()
        ' Each opening of the find dialog takes the next code, so the first pick is M1 and the
        ' second M2.
        Dim codes As New Queue(Of String)({"M1", "M2"})
        Using driver As New FormDriver(), list As New frmFinishGoodData, edit As New frmFinishGoodData_edit
            driver.On("frmMaterial_find", Sub(find)
                                              CType(find, frmMaterial_find).txtCurrentMaterialID.Text = codes.Dequeue()
                                              FormDriver.Click(CType(find, frmMaterial_find).btnSave)
                                          End Sub)
            ' The list is registered so the edit form can reach it through WarehouseHelpers.
            AppUtilities.WarehouseHelpers.FinishGoodDataForm = list
            list.Show()
            list.LoadParameterVoucher("")
            list.mOperation = "Add_Voucher" ' as its New button sets before it opens the edit form
            edit.Show()
            edit.strStockVoucherID.Text = "FG1"
            Dim grid As DataGridView = edit.dgvVoucherContent
            ' The first pick fills the current row; before the second, the current cell moves to
            ' the new row so M2 does not overwrite M1.
            For Each quantity As Double In {5.0, 7.0}
                If quantity > 5 Then grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("sparePartID")
                FormDriver.Click(edit.btnFindMaterialID)
                ' The quantity goes on whichever row the pick left current.
                grid.CurrentRow.Cells("qty").Value = quantity
            Next
            ' The save runs as the private method, without the button.
            Invoke(edit, "SaveVoucher")
        End Using
        ' Lines are read back sorted by code, each joined with its quantity as an integer, giving
        ' M1 5 and M2 7.
        Assert.Equal({"M1 5", "M2 7"}, Query("SELECT sparePartID || ' ' || CAST(qty AS INTEGER) FROM tblStockVoucherSub ORDER BY sparePartID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
        ' The stock movements of FG1 must add up to 5 + 7 = 12 received.
        Assert.Equal(12.0, CDbl(Query("SELECT SUM(InQty) FROM StockMovement WHERE VoucherType = 'FINISHGOOD' AND VoucherID = 'FG1'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub FinishedGoodsEdit_TheMaterialListPutsTheBestMatchFirst()
        UseFreshDataFile()
        AfterLogin()
        Dim stock As New DataTable ' the list the material loader holds
        ' A four-column table in which A1 comes before M2, so a match that kept the list's order
        ' would pick A1.
        For Each name As String In {"strMaterialID", "strMaterialName", "strClassify", "UnsignedSearchString"} : stock.Columns.Add(name) : Next
        stock.Rows.Add("A1", "Bolt", "", "A1")
        stock.Rows.Add("M2", "Nut", "", "M2")
        ' Replaces the material loader's table, so the edit's list holds exactly these two rows.
        WarehouseData.InventoryData.StockTable = stock
        Using driver As New FormDriver(), list As New frmFinishGoodData, edit As New frmFinishGoodData_edit
            AppUtilities.WarehouseHelpers.FinishGoodDataForm = list
            list.Show()
            list.LoadParameterVoucher("")
            list.mOperation = "Add_Voucher" ' as its New button sets before it opens the edit form
            edit.Show()
            Dim grid As DataGridView = edit.dgvVoucherContent
            ' The new row's sparePartID cell is made current and put in edit, so an editing
            ' control exists for the key press.
            grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("sparePartID")
            grid.BeginEdit(True)
            ' A key press on the editing control opens the material list, as a user's first key
            ' would.
            Invoke(edit, "HandleEditorKeyDown", grid.EditingControl, New KeyEventArgs(Keys.M))
            ' Typing M2 must move the list's current row to M2, ahead of A1.
            grid.EditingControl.Text = "M2"
            ' Read before the edit is cancelled below.
            Dim picked As String = CStr(edit.dgvMaterialList.CurrentRow.Cells("strMaterialID").Value)
            grid.CancelEdit() ' Mono's grid throws when it is disposed with a new row in edit
            ' Clearing the current cell leaves no row in edit when the form is disposed.
            grid.CurrentCell = Nothing
            Assert.Equal("M2", picked)
        End Using
    End Sub

    <Fact>
    Public Sub OtherInStockEdit_AVatRateEditKeepsTheMoneyAndTakesTheValueBeforeVat()
        UseFreshDataFile()
        AfterLogin()
        Using driver As New FormDriver(), list As New frmOtherInStockData, edit As New frmOtherInStockData_edit
            AppUtilities.WarehouseHelpers.OtherInStockDataForm = list
            Dim lines As New DataTable ' the lines the list's hidden query would read
            For Each name As String In {"MaterialID", "ProductID"} : lines.Columns.Add(name) : Next
            For Each name As String In {"Money", "TaxRate", "RealValue", "VATValue"} : lines.Columns.Add(name, GetType(Double)) : Next
            ' The line holds money 110 at rate 10, with 100 before VAT and 10 of VAT.
            lines.Rows.Add("M1", "Bolt", 110.0, 10.0, 100.0, 10.0)
            ' The lines are given to the list directly instead of being read from the data file.
            list.mDT_voucherSub = lines
            list.mOperation = "继续添加" ' as its Copy button sets before it opens the edit form
            ShowForm(edit)
            Dim grid As DataGridView = edit.dgvVoucherContent
            ' Entering and leaving the VATValue cell without changing it runs the edit's
            ' recalculation.
            grid.CurrentCell = grid.Rows(0).Cells("VATValue")
            grid.BeginEdit(False)
            grid.EndEdit()
            ' The money stays 110 and the value before VAT is taken as 110 - 10 = 100.
            Assert.Equal({110.0, 100.0}, {CDbl(grid.Rows(0).Cells("Money").Value), CDbl(grid.Rows(0).Cells("RealValue").Value)})
        End Using
    End Sub

    <Fact>
    Public Sub RequisitionCorrection_KeepsTheSlipsOwnNumber_AndALinesQuantityAndPickedProduct()
        UseFreshDataFile()
        ' One line of R1 priced at 2.5.
        Execute("INSERT INTO StockVoucher_14_VAT_OutStock_Sub (VoucherID, strProductID, curOutPrice) VALUES ('R1', 'M1', 2.5)")
        AfterLogin()
        Using list As New frmMaterialRequisitionData, edit As New frmMaterialRequisitionData_edit
            AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm = list
            list.strStockVoucherID.Text = "R1" ' the slip chosen in the list
            list.dtmVoucherDate.Text = "2026/03/01"
            ' The list's lines are the row just inserted.
            list.mDT_voucherSub = Query("SELECT * FROM StockVoucher_14_VAT_OutStock_Sub") ' its lines
            list.mOperation = "更正" ' as its Edit button sets before it opens the edit form
            ShowForm(edit)
            ' The correction must keep R1 rather than build a new number.
            Assert.Equal("R1", edit.strStockVoucherID.Text)
            Dim grid As DataGridView = edit.dgvVoucherContent, line As DataGridViewRow = grid.Rows(0)
            grid.CurrentCell = line.Cells("intOut_Count")
            ' The quantity is set directly, then the end-edit handler runs as if the user had left
            ' the cell.
            line.Cells("intOut_Count").Value = 4
            Invoke(edit, "dgvVoucherContent_CellEndEdit", grid, New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, 0))
            ' The price stays 2.5 and the line total becomes 4 × 2.5 = 10.
            Assert.Equal({2.5, 10.0}, {CDbl(line.Cells("curOutPrice").Value), CDbl(line.Cells("curOutTotalPrice").Value)})
            ' a product clicked in the list that typing in the name cell opens
            edit.dgvMaterialList.DataSource = Query("SELECT 'M2' AS strProductID, 'Nut' AS strProductName")
            ' The name cell is current, so the click below puts the product on this line.
            grid.CurrentCell = line.Cells("strProductName")
            Invoke(edit, "dgvMaterialList_CellClick", edit.dgvMaterialList, New DataGridViewCellEventArgs(0, 0))
            ' The id from the clicked row must replace M1.
            Assert.Equal("M2", line.Cells("strProductID").Value)
        End Using
    End Sub

    <Fact>
    Public Sub InventoryProfitEdit_ANewQuantityRepricesTheLine()
        UseFreshDataFile()
        ' One line: 2 at 1.5, subtotal 3.
        Execute("INSERT INTO TRN_InventoryProfitVoucherSub (InventoryProfitVoucherID, stockCardName, stockCardQuantity, stockCardPrice, subTotal) VALUES ('P1', 'Bolt', 2, 1.5, 3)")
        AfterLogin()
        Using list As New frmInventoryProfitData, edit As New frmInventoryProfitData_edit
            AppUtilities.WarehouseHelpers.InventoryProfitDataForm = list
            list.mDT_voucherSub = Query("SELECT * FROM TRN_InventoryProfitVoucherSub") ' the voucher's lines
            list.mOperation = "edit" ' as its Edit button sets before it opens the edit form
            ShowForm(edit)
            Dim grid As DataGridView = edit.dgvVoucherContent, line As DataGridViewRow = grid.Rows(0)
            grid.CurrentCell = line.Cells("stockCardQuantity")
            ' The quantity changes from 2 to 4, then the end-edit handler runs.
            line.Cells("stockCardQuantity").Value = 4
            Invoke(edit, "dgvVoucherContent_CellEndEdit", grid, New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, 0))
            ' 4 × 1.5 = 6 must replace the old subtotal of 3.
            Assert.Equal(6.0, CDbl(line.Cells("subTotal").Value))
        End Using
    End Sub

    ''' <summary>Types into a contact combo as a user does (a key opens the list, the text scores it), then Enter; returns the combo's text.</summary>
    Private Shared Function TypeAndEnter(ByVal edit As Form, ByVal combo As ComboBox, ByVal keyDownHandler As String, ByVal text As String) As String
        ' The T key opens the contact list.
        Invoke(edit, keyDownHandler, combo, New KeyEventArgs(Keys.T))
        ' The text set here is what the entries are scored against.
        combo.Text = text
        ' Enter takes the best-scored entry into the combo.
        Invoke(edit, keyDownHandler, combo, New KeyEventArgs(Keys.Enter))
        Return combo.Text
    End Function

    <Fact>
    Public Sub SellAndPurchaseEdit_EnterInTheContactListTakesTheBestMatch()
        UseFreshDataFile()
        AfterLogin()
        ' Tra Nam and Tran both start like the typed Tran; the exact name must win.
        Execute("INSERT INTO Contact (Contact_ID, ContactName) VALUES (1, 'An'), (2, 'Tra Nam'), (3, 'Tran')")
        ' The contacts were inserted after AfterLogin, so the cached contact list is refreshed
        ' before the edit forms open.
        AppServices.ContactRefresher.ReconnectOrCreate()
        Using driver As New FormDriver(), list As New frmSellData, edit As New frmSellData_edit
            AppUtilities.WarehouseHelpers.SellDataForm = list
            list.mDT_voucherSub = Query("SELECT * FROM Stock_Voucher_Detail")
            list.mOperation = "CREATE" ' as its New button sets before it opens the edit form
            ShowForm(edit)
            ' The sell edit's key handler is strOutTarget_KeyDown.
            Assert.Equal("Tran", TypeAndEnter(edit, edit.strOutTarget, "strOutTarget_KeyDown", "Tran"))
        End Using
        Using driver As New FormDriver(), list As New frmPurchaseData, edit As New frmPurchaseData_edit
            AppUtilities.WarehouseHelpers.PurchaseDataForm = list
            list.mDT_voucherSub = Query("SELECT * FROM tb_StockVoucherDetail")
            list.mOperation = "New" ' as its New button sets before it opens the edit form
            ShowForm(edit)
            ' The purchase edit uses HandleContactListKeyDown, and both forms must pick Tran.
            Assert.Equal("Tran", TypeAndEnter(edit, edit.strInSource, "HandleContactListKeyDown", "Tran"))
        End Using
    End Sub

    <Fact>
    Public Sub SellFilter_ListsTheVouchersTargetsAndEmployees()
        UseFreshDataFile()
        AfterLogin()
        ' One voucher gives one warehouse and one employee to list.
        Execute("INSERT INTO Stock_Voucher (Voucher_ID, Voucher_Based_On_Customer, Voucher_Relate_Employee_Name) VALUES ('S1', 'Main', 'An')")
        Using driver As New FormDriver(), dialog As New frmSellData_filter
            ShowForm(dialog)
            ' The first item is a blank entry, then Main.
            Assert.Equal({" ", "Main"}, dialog.comboOutTarget.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("stock_name"))))
            ' Again the blank entry comes first, then An.
            Assert.Equal({" ", "An"}, dialog.comboRelateEmployee.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ten_nv"))))
            Assert.Single(driver.Messages) ' the warehouse list's loader stops at hidden text, and says so
        End Using
    End Sub

    <Fact>
    Public Sub SellFilter_ADayFirstDateFindsThatDaysVoucher()
        UseFreshDataFile()
        AfterLogin()
        ' S1 and S2 fall on dates whose day and month are swapped, so only the order a typed date
        ' is read in tells them apart.
        Execute("INSERT INTO Stock_Fix (Stock_ID) VALUES ('Main')")
        Execute("INSERT INTO Customer_Data (Customer_ID) VALUES ('C1')")
        Execute("INSERT INTO Stock_Voucher (Voucher_ID, Voucher_Date, Voucher_Sell_Target, Voucher_Based_On_Customer) VALUES ('S1', '2026-02-05 00:00:00', 'Main', 'C1'), ('S2', '2026-05-02 00:00:00', 'Main', 'C1')")
        ' The culture is saved here and restored in Finally, so a failing assertion does not leave
        ' later tests reading dates day first.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-GB reads dates day first.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Using driver As New FormDriver(), list As New frmSellData, dialog As New frmSellData_filter
                AppUtilities.WarehouseHelpers.SellDataForm = list
                list.Show()
                ShowForm(dialog)
                ' The selected-range option makes the typed dates apply.
                dialog.rbSelected.Checked = True
                ' Read day first this is S1's day; read month first it would be S2's.
                dialog.txtStartDate.Text = "05/02/2026"
                dialog.txtEndDate.Text = "05/02/2026"
                FormDriver.Click(dialog.btnFilter)
                ' Only S1 may be listed.
                Assert.Equal({"S1"}, list.mDT_voucherMain.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Voucher_ID"))))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub SellList_AnExportWhoseQueryFailsWritesNoWorkbook_AndSaysSo()
        UseFreshDataFile()
        AfterLogin()
        Execute("INSERT INTO Stock_Fix (Stock_ID) VALUES ('Main')")
        Execute("INSERT INTO Customer_Data (Customer_ID) VALUES ('C1')")
        Execute("INSERT INTO Stock_Voucher (Voucher_ID, Voucher_Date, Voucher_Sell_Target, Voucher_Based_On_Customer) VALUES ('S1', '2026-02-01 00:00:00', 'Main', 'C1')")
        ' A fresh folder name that does not exist yet.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The output is pointed at this unused folder, so the folder still missing afterwards
        ' shows nothing was written.
        Microsoft.Office.Interop.Excel.Application.CsvFolder = folder
        Using driver As New FormDriver(), list As New frmSellData
            list.Show()
            list.LoadSpecialVoucher("S1")
            ' The export works on the selected voucher row.
            list.dgvVoucherList.Rows(0).Selected = True
            ' Earlier messages are dropped, so only the export's own message is counted.
            driver.Messages.Clear()
            list.btnExportToExcel.PerformClick() ' its export query is hidden text, so it fails
            Assert.False(IO.Directory.Exists(folder))
            ' The failure is reported with exactly one message.
            Assert.Single(driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub InventoryLossList_ShowsASavedVoucherWithBothLinesAndItsRemark()
        UseFreshDataFile()
        AfterLogin()
        ' As in the finished-goods test: M1 for the first pick, M2 for the second.
        Dim codes As New Queue(Of String)({"M1", "M2"})
        Using driver As New FormDriver(), list As New frmInventoryLossData, edit As New frmInventoryLossData_edit
            driver.On("frmMaterial_find", Sub(find)
                                              CType(find, frmMaterial_find).txtCurrentMaterialID.Text = codes.Dequeue()
                                              FormDriver.Click(CType(find, frmMaterial_find).btnSave)
                                          End Sub)
            ' Registered so the save can refresh this list.
            AppUtilities.WarehouseHelpers.InventoryLossDataForm = list
            list.Show()
            list.LoadSpecialVoucher("") ' as a ledger opens it on a voucher; none yet
            list.mOperation = "新增" ' as its New button sets before it opens the edit form
            edit.Show()
            edit.dtmVoucherDate.Text = "2026-03-01" ' first: a new date builds a new number
            edit.strStockVoucherID.Text = "L1"
            edit.strRemark.Text = "count of March"
            Dim grid As DataGridView = edit.dgvVoucherContent
            For Each quantity As Double In {2.0, 3.0}
                ' For the second line the new row is made current, so the first line is kept.
                If quantity > 2 Then grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("MaterialsID")
                FormDriver.Click(edit.btnFindMaterialID)
                grid.CurrentRow.Cells("InventoryNum").Value = quantity
                grid.CurrentRow.Cells("Remark").Value = "line " & quantity
            Next
            ' The add's save runs as the private method, then the list is checked.
            Invoke(edit, "Saving_DataBaseForAdd")
            ' The list must show one voucher, with its remark and both lines.
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            Assert.Equal("count of March", list.strRemark.Text)
            Assert.Equal(2, list.mDT_voucherSub.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UnitScreen_RefusesAnEmptiedName()
        UseFreshDataFile()
        Execute("INSERT INTO MaterialUnit (UnitName) VALUES ('Box'), ('Kg')")
        Using screen As New frmUnit
            screen.Show()
            Dim grid As DataGridView = screen.dgvUnitList
            ' The first row holds Box.
            grid.CurrentCell = grid.Rows(0).Cells(0)
            grid.BeginEdit(True)
            ' Emptying the name must be refused at EndEdit with an error text on the row.
            grid.EditingControl.Text = ""
            grid.EndEdit()
            Assert.NotEqual("", grid.Rows(0).ErrorText)
            ' Kg's row is made current before saving.
            grid.CurrentCell = grid.Rows(1).Cells(0)
            screen.btnSave.PerformClick()
            ' The refused edit added and removed no rows.
            Assert.Equal(3, grid.Rows.Count) ' the two units, and the new row
        End Using
        ' The data file still holds Box and Kg, so the empty name was never saved.
        Assert.Equal({"Box", "Kg"}, Query("SELECT UnitName FROM MaterialUnit ORDER BY UnitName").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub UnitScreen_TwoUnitsTypedIntoTheNewRowAfterADeleteAreSaved()
        UseFreshDataFile()
        Execute("INSERT INTO MaterialUnit (UnitName) VALUES ('Box')")
        Using screen As New frmUnit
            screen.Show()
            screen.dgvUnitList.CurrentCell = screen.dgvUnitList.Rows(0).Cells(0)
            ' Box is deleted before any unit is typed.
            screen.btnDelete.PerformClick()
            For Each unit As String In {"Bao", "Cuon"}
                ' Each unit is typed into the grid's new row and saved before the next one.
                FormDriver.TypeIntoNewRow(screen.dgvUnitList, unit)
                screen.btnSave.PerformClick()
            Next
        End Using
        ' Box's deletion and both new units must reach the data file.
        Assert.Equal({"Bao", "Cuon"}, Query("SELECT UnitName FROM MaterialUnit ORDER BY UnitName").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub
End Class
