Imports EasyWareHouseManagement

''' <summary>The stock reports, computed from the voucher lines that the voucher forms write, and the unit and money screens.</summary>
Public Class ReportTests
    ''' <summary>Ten bolts bought in January, four sold in February.</summary>
    Private Shared Sub BuyTenSellFour()
        ' Each call starts from a new data file, so the two lines below are the only stock
        ' movements.
        UseFreshDataFile()
        Execute("INSERT INTO tb_StockVoucherDetail (strStockVoucherID, dtmQTDate, strInStockName, QTNO, ProductName, Quantity) VALUES ('P1', '2026-01-05 00:00:00', 'Main', 'M1', 'Bolt', 10)")
        ' The sale of 4 at 5 each is stored with its total, 4 × 5 = 20.
        Execute("INSERT INTO Stock_Voucher_Detail (Voucher_ID, Voucher_Date, Voucher_Based_On_Customer, Item_Code, Input_Item_Name, Quantity_Plan, UnitPrice, TotalAmount) VALUES ('S1', '2026-02-01 00:00:00', 'Main', 'M1', 'Bolt', 4, 5, 20)")
    End Sub

    Private Shared Function Grid(ByVal view As DataGridView) As DataTable
        ' The cast throws if the report bound its grid to anything other than a DataTable.
        Return CType(view.DataSource, DataTable)
    End Function

    <Fact>
    Public Sub GeneralLedger_OpensWithWhatCameBefore_AndClosesWithInLessOut()
        BuyTenSellFour()
        Using report As New frmStockGeneralLedger
            ' The purchase falls before this period and the sale on its first day: opening 10, in
            ' 0, out 4, closing 10 + 0 - 4 = 6; M1 is the only material, hence Single.
            report.CalcShowResult("2026/02/01", "2026/12/31", "", "")
            Dim row As DataRow = Grid(report.dgvDataList).Rows.Cast(Of DataRow)().Single()
            Assert.Equal({10.0, 0.0, 4.0, 6.0}, {row("OpeningQty"), row("InQty"), row("OutQty"), row("ClosingQty")})
        End Using
    End Sub

    <Fact>
    Public Sub SubsidiaryLedger_KeepsARunningBalanceOfOneMaterial()
        BuyTenSellFour()
        Using report As New frmStockSubsidiaryLedger
            ' Empty date texts with "<>" and M1 must cover both movements of M1.
            report.CalcShowResult("", "", "<>", "M1")
            Dim balances = Grid(report.dgvDataList).Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r("Balance"))).ToList()
            ' The running balance reads 10 after the purchase, then 10 - 4 = 6 after the sale,
            ' which must be the last row.
            Assert.Equal(6.0, balances.Last())
            Assert.Contains(10.0, balances)
        End Using
    End Sub

    <Fact>
    Public Sub RequisitionList_ShowsAVoucherSavedUnderTheEditFormsNames()
        UseFreshDataFile()
        Execute("INSERT INTO StockVoucher_13_VAT_OutStock_Main (strStockVoucherID, dtmVoucherDate, strOutStockName, strOutTarget) VALUES ('R1', '2026-03-01 00:00:00', 'Main', 'Workshop')")
        AppUtilities.WarehouseHelpers.LoadThemeColors() ' as the login does
        Using list As New frmMaterialRequisitionData
            list.Show()
            list.LoadParameterVoucher("")
            ' An empty parameter lists the one voucher in the data file.
            Assert.Equal(1, list.dgvVoucherList.RowCount)
            ' The detail fields follow the current voucher row, so they show R1's target.
            Assert.Equal("Workshop", list.strOutTarget.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnitScreen_SavesANewUnitToTheDataFile()
        UseFreshDataFile()
        Using screen As New frmUnit
            screen.Show()
            ' The row goes straight into the shared UnitTable, as typing into the grid would add
            ' it, and Save must write it out.
            UnitCatalog.UnitTable.Rows.Add("Box")
            screen.btnSave.PerformClick()
        End Using
        Assert.Equal(1, Query("SELECT * FROM MaterialUnit WHERE UnitName = 'Box'").Rows.Count)
    End Sub

    <Fact>
    Public Sub MoneyReceipt_IsWrittenAsAReceipt()
        UseFreshDataFile()
        Using dialog As New frmMoney_Receive
            dialog.Show()
            ' Saving with nothing filled in still writes one row, and its InvoiceType must be 0.
            dialog.btnSave.PerformClick()
        End Using
        Assert.Equal("0", Query("SELECT InvoiceType FROM tblMoneyInOut").Rows(0)(0).ToString())
    End Sub
End Class
