Imports AppUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The in and out movements of a period, line by line, from the voucher lines (the
''' StockMovement view).
''' </summary>
Partial Class frmStockInOutDetail
    Inherits frmStockReport

    Public Sub New()
        MyBase.New()
        Me.Name = "frmStockInOutDetail"
        Me.Text = "Stock in/out detail"
    End Sub

    ' The last conditions, handed back to the filter when it is reopened.
    Private mIncludeUnpostVoucher As Boolean = False
    Private mStartDate As String = ""
    Private mEndDate As String = ""
    Private mStockName As String = ""
    Private mDirection As String = "全部"
    Private mMaterialID As String = ""
    Private mInSource As String = ""
    Private mOutTarget As String = ""

    ''' <summary>
    ''' strDirection is 全部, 入庫方向 (in lines only) or 出庫方向 (out lines only); without
    ''' fIncludeUnpostVoucher only the lines of posted vouchers (those with a poster) are shown.
    ''' Empty or 全部 filters take every value.
    ''' </summary>
    Public Sub CalcShowResult(ByVal fIncludeUnpostVoucher As Boolean, ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStockName As String, ByVal strDirection As String, ByVal strMaterialID As String, ByVal strInSource As String, ByVal strOutTarget As String)
        Try
            mIncludeUnpostVoucher = fIncludeUnpostVoucher
            mStartDate = strStartDate
            mEndDate = strEndDate
            mStockName = strStockName
            mDirection = strDirection
            mMaterialID = strMaterialID
            mInSource = strInSource
            mOutTarget = strOutTarget

            Dim result As DataTable = StockMovements.Load(StockMovements.ToDateBound(strStartDate), StockMovements.ToDateBound(strEndDate), strStockName, strMaterialID)
            For Each dr As DataRow In result.Select()
                Dim keep As Boolean = True
                If strDirection = "入庫方向" AndAlso StockMovements.ToDouble(dr("InQty")) = 0 Then keep = False
                If strDirection = "出庫方向" AndAlso StockMovements.ToDouble(dr("OutQty")) = 0 Then keep = False
                If Not StockMovements.IsAll(strInSource) AndAlso StockMovements.ToText(dr("InSource")) <> strInSource Then keep = False
                If Not StockMovements.IsAll(strOutTarget) AndAlso StockMovements.ToText(dr("OutTarget")) <> strOutTarget Then keep = False
                If Not fIncludeUnpostVoucher AndAlso StockMovements.ToText(dr("Poster")).Length = 0 Then keep = False
                If Not keep Then dr.Delete()
            Next
            result.AcceptChanges()
            dgvDataList.DataSource = result
            labelCondition.Text = strStartDate & " ~ " & strEndDate & "  " & strStockName & "  " & strDirection & "  " & strMaterialID
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim frm As New frmStockInOutDetail_filter(mIncludeUnpostVoucher, mStartDate, mEndDate, mStockName, mDirection, mMaterialID, mInSource, mOutTarget)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
End Class
End Namespace
