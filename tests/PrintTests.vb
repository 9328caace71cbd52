Imports EasyWareHouseManagement

''' <summary>Report windows that read what the vouchers and periods hold, and the prints that reach the preview.</summary>
Public Class PrintTests
    Implements IDisposable
    ''' <summary>The folders that the previews write their layouts into, beside the program.</summary>
    Private Shared Sub MakeLayoutFolders()
        ' CreateDirectory succeeds when the folder already exists, so every test may call this.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "Resource"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "English", "Report"))
    End Sub

    ''' <summary>The rows that a preview window of the main window shows (the stand-in's grid).</summary>
    Private Shared Function PreviewRows(Of T As Form)() As DataTable
        ' Single throws when the main window holds no preview of this type or more than one, so
        ' each test must leave at most one such preview open.
        Dim preview As Form = My.MyProject.Forms.frmMain.MdiChildren.OfType(Of T)().Single()
        ' The cast fails if the grid is bound to anything other than a DataTable.
        Return CType(FindGrid(preview).DataSource, DataTable)
    End Function

    ''' <summary>
    ''' Depth-first search: the first DataGridView whose direct parent is a TabPage wins; grids
    ''' elsewhere are passed over but their children are still searched.
    ''' </summary>
    Private Shared Function FindGrid(ByVal parent As Control) As DataGridView
        For Each child As Control In parent.Controls
            If TypeOf child Is DataGridView AndAlso TypeOf child.Parent Is TabPage Then Return CType(child, DataGridView)
            Dim found As DataGridView = FindGrid(child)
            If found IsNot Nothing Then Return found
        Next
        ' Nothing tells the caller that this branch held no matching grid, so the loop above moves
        ' on to the next child.
        Return Nothing
    End Function

    <Fact>
    Public Sub InOutDetail_PostedOnly_ListsThePostedPurchase()
        UseFreshDataFile()
        ' P1 has a poster and P2 has none; their lines below share warehouse, material and
        ' product, so only the posting tells them apart.
        Execute("INSERT INTO tb_voucherMain (strStockVoucherID, VoucherPoster) VALUES ('P1', 'admin')")
        Execute("INSERT INTO tb_voucherMain (strStockVoucherID) VALUES ('P2')")
        Execute("INSERT INTO tb_StockVoucherDetail (strStockVoucherID, dtmQTDate, strInStockName, QTNO, ProductName, Quantity) VALUES ('P1', '2026-01-05 00:00:00', 'Main', 'M1', 'Bolt', 10)")
        Execute("INSERT INTO tb_StockVoucherDetail (strStockVoucherID, dtmQTDate, strInStockName, QTNO, ProductName, Quantity) VALUES ('P2', '2026-01-06 00:00:00', 'Main', 'M1', 'Bolt', 3)")
        Using report As New frmStockInOutDetail
            ' With every filter text empty, the report must still list P1 alone.
            report.CalcShowResult(False, "", "", "", "", "", "", "")
            Dim ids = CType(report.dgvDataList.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("VoucherID"))).ToList()
            Assert.Equal({"P1"}, ids)
        End Using
    End Sub

    <Fact>
    Public Sub LotQuery_SumsALotReceivedTwice_ShowsANegativeBalance_AndAMaterialsLots()
        UseFreshDataFile()
        ' L1 is received twice, 10 and then 5, so its 入庫 column must sum to 10 + 5 = 15.
        Execute("INSERT INTO [批號材料視圖] ([批號], [庫別], [材料代號], [材料批號], [流水帳類別], [異動量]) VALUES ('L1', 'Main', 'M1', 'L1', '入庫', 10)")
        Execute("INSERT INTO [批號材料視圖] ([批號], [庫別], [材料代號], [材料批號], [流水帳類別], [異動量]) VALUES ('L1', 'Main', 'M1', 'L1', '入庫', 5)")
        ' L2 only goes out, 3, so with nothing received its stock comes to 0 - 3 = -3.
        Execute("INSERT INTO [批號材料視圖] ([批號], [庫別], [材料代號], [材料批號], [流水帳類別], [異動量]) VALUES ('L2', 'Main', 'M2', 'L2', '出庫', 3)")
        AppUtilities.WarehouseHelpers.LoadThemeColors() ' as the login does
        Using driver As New FormDriver, query As New frmMaterialLotQuery
            query.Show()
            ' The first argument 不指定 lists both lots here.
            query.CalcShowResult("不指定", "", "")
            Dim lot = Function(id As String) query.dgvDataList.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("批號").Value) = id)
            Assert.Equal(15.0, lot("L1").Cells("入庫").Value)
            Assert.Equal("-3", lot("L2").Cells("庫存").FormattedValue)
            ' a material's leaf in the tree, as its AfterSelect gets it
            query.GetType().GetMethod("treeMaterialType_AfterSelect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(query, {query.treeMaterialType, New TreeViewEventArgs(New TreeNode With {.Tag = "MM2"})})
            ' After the private AfterSelect handler runs with a node tagged MM2, only L2, the lot
            ' of material M2, remains in the grid.
            Assert.Equal({"L2"}, query.dgvDataList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("批號").Value)))
        End Using
    End Sub

    <Fact>
    Public Sub LotQuery_TheDetailButtonOpensTheRowsLot()
        UseFreshDataFile()
        Execute("INSERT INTO [批號材料視圖] ([批號], [庫別], [材料代號], [材料批號], [流水帳類別], [異動量]) VALUES ('L1', 'Main', 'M1', 'L1', '入庫', 10)")
        ' The lot-list row for the same warehouse, material and lot is what the detail window must
        ' show.
        Execute("INSERT INTO t_MatLotList (Stock, Number, LotID) VALUES ('Main', 'M1', 'L1')")
        AppUtilities.WarehouseHelpers.LoadThemeColors()
        Using driver As New FormDriver, query As New frmMaterialLotQuery
            query.Show()
            query.CalcShowResult("L1", "", "")
            ' The detail button works from the current row, so a cell of the first row is made
            ' current first.
            query.dgvDataList.CurrentCell = query.dgvDataList.Rows(0).Cells(0)
            query.btnEnterDetail.PerformClick()
            ' The detail form is reached through WarehouseHelpers, and its grid is bound through a
            ' BindingSource that must hold one row.
            Assert.Equal(1, CType(AppUtilities.WarehouseHelpers.MaterialLotDetailForm.dgvDataList.DataSource, BindingSource).Count)
        End Using
    End Sub

    <Fact>
    Public Sub Payables_StoreEachContactsBillsOnce_AndThePrintOpensThePreviewWithTheWindowsRows()
        UseFreshDataFile()
        Execute("INSERT INTO Object_money (OM_ID, OM_name) VALUES ('C1', 'Acme')")
        ' Sales to C1 total 100 + 200 = 300, of which 40 is settled through billS_swap_toMoney.
        Execute("INSERT INTO bill_sell (BillS_customer, Bill_moneyTotal, Bill_swap_toMoney, billS_swap_toMoney) VALUES ('C1', 100, 0, 40), ('C1', 200, 0, 0)")
        ' Purchases from C1 total 50 + 70 + 30 = 150, of which 10 is settled.
        Execute("INSERT INTO bill_buy (BillB_provider, Bill_moneyTotal, Bill_swap_toMoney) VALUES ('C1', 50, 10), ('C1', 70, 0), ('C1', 30, 0)")
        ' The preview writes its layout beside the program, so these folders must exist before the
        ' print.
        MakeLayoutFolders()
        AppUtilities.WarehouseHelpers.LoadThemeColors()
        Using driver As New FormDriver, window As New frmMoney_payableReceivable
            ' Showing the window writes the totals into Object_money: 300 - 40 = 260 still to
            ' collect and 150 - 10 = 140 still to pay, each read back through CDbl so the column's
            ' numeric type does not matter.
            window.Show()
            ' to collect, to pay, and each less its settled part
            Assert.Equal(New Object() {300.0, 150.0, 260.0, 140.0}, Query("SELECT OM_monney_customer, OM_monney_provider, OM_monney_customer_owed, OM_monney_provider_owed FROM Object_money").Rows(0).ItemArray.Select(Function(x) CObj(CDbl(x))).ToArray())
            ' The preview must list C1 once, so the two sales and three purchases end up as one
            ' row for their contact.
            window.btnPrint.PerformClick()
            Assert.Equal({"C1"}, PreviewRows(Of frmFRReport_preview)().Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("OM_ID"))))
        End Using
    End Sub

    <Fact>
    Public Sub RequisitionPrint_PreviewsTheTwoSelectedVouchersEachWithItsTotal_AndADesignLeavingNoLayoutStops()
        UseFreshDataFile()
        For Each id As String In {"R1", "R2"}
            ' Both vouchers share one date, so the list loaded with an empty parameter shows both.
            Execute("INSERT INTO StockVoucher_13_VAT_OutStock_Main (strStockVoucherID, dtmVoucherDate) VALUES ('" & id & "', '2026-03-01 00:00:00')")
        Next
        ' R1's lines are a VCH voucher's that refer to no other voucher
        Execute("INSERT INTO VoucherPrintView (fld_Voucher_ID, fld_Code, fld_Contact_Name, fld_DetailAmountUSD) VALUES ('R1', 'VCH', 'Workshop', 10), ('R1', 'VCH', 'Workshop', 5), ('R2', 'REQ', 'Workshop', 1)")
        MakeLayoutFolders()
        AppUtilities.WarehouseHelpers.LoadThemeColors() ' as the login does
        ' Loads the admin row's rights into the flag snapshot before the list opens.
        Security.FlagTable.LoadSnapshot(Query("SELECT * FROM USER_LIST WHERE USER_NAME = 'admin'"))
        Using driver As New FormDriver, list As New frmMaterialRequisitionData
            list.Show()
            list.LoadParameterVoucher("")
            ' Selecting every row sends both vouchers to the print.
            list.dgvVoucherList.SelectAll()
            list.btnPrint.PerformClick()
            Dim rows = PreviewRows(Of frmFRVoucher_preview)().Rows.Cast(Of DataRow)()
            ' Distinct and OrderBy make the check independent of how many rows each voucher has
            ' and in what order they arrive.
            Assert.Equal({"R1", "R2"}, rows.Select(Function(r) CStr(r("fld_Voucher_ID"))).Distinct().OrderBy(Function(x) x))
            ' R1's two lines of 10 and 5 must show as one amount, 10 + 5 = 15, on its first
            ' preview row.
            Assert.Equal(15.0, CDbl(rows.First(Function(r) CStr(r("fld_Voucher_ID")) = "R1")("fld_DetailAmountUSD")))
            ' the layout's designer closes and leaves no layout file: the store says so and stops
            For Each layout As String In IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "English", "Report"))
                ' Every saved layout is removed, so the designer, once closed, leaves the folder
                ' empty.
                IO.File.Delete(layout)
            Next
            ' The driver closes the designer as soon as it appears, without saving anything.
            driver.On("frmFRVoucher_design", Sub(design) design.Close())
            ' No assertion follows this click; the test passes if the design path returns without
            ' an exception.
            My.MyProject.Forms.frmMain.MdiChildren.OfType(Of frmFRVoucher_preview)().Single().btnDesignPrintFormat.PerformClick()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a My.Forms default instance to Nothing disposes it, so the next test gets a new
        ' main window with no previews left over.
        My.MyProject.Forms.frmMain = Nothing
    End Sub
End Class
