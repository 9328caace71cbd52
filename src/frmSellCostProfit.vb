Imports AppUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The cost and profit of the sell out-stock lines of a period: the sale amount, the cost (quantity times the material's average in-price) and their difference, from the voucher lines (the StockMovement view).
''' </summary>
Partial Class frmSellCostProfit
    Inherits frmStockReport

    Public Sub New()
        MyBase.New()
        Me.Name = "frmSellCostProfit"
        Me.Text = "Sell cost and profit"
    End Sub

    ' The last conditions, handed back to the filter when it is reopened.
    Private mStartDate As String = ""
    Private mEndDate As String = ""
    Private mOutTarget As String = ""
    Private mRelateEmployee As String = ""
    Private mStockName As String = ""
    Private mMaterialID As String = ""

    ''' <summary>
    ''' A date text bounds the period, any other text leaves it open; an empty or "all" filter
    ''' (All, 全部, :: Lấy tất cả ::) takes every value.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strOutTarget As String, ByVal strRelateEmployee As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Try
            mStartDate = strStartDate
            mEndDate = strEndDate
            mOutTarget = strOutTarget
            mRelateEmployee = strRelateEmployee
            mStockName = strStockName
            mMaterialID = strMaterialID
            dgvDataList.DataSource = StockMovements.OutCost(strStartDate, strEndDate, strOutTarget, strRelateEmployee, strStockName, strMaterialID, "SELL", True)
            labelCondition.Text = strStartDate & " ~ " & strEndDate & "  " & strOutTarget & "  " & strRelateEmployee & "  " & strStockName & "  " & strMaterialID
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim frm As New frmSellCostProfit_filter(mStartDate, mEndDate, mOutTarget, mRelateEmployee, mStockName, mMaterialID)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
End Class
End Namespace
