Imports AppUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The stock card of a material: its balance before the period, then each voucher line's in and
''' out quantity with the running balance, computed from the voucher lines (the StockMovement
''' view). A double-click opens the voucher.
''' </summary>
Partial Class frmStockSubsidiaryLedger
    Inherits frmStockReport

    Public Sub New()
        MyBase.New()
        Me.Name = "frmStockSubsidiaryLedger"
        Me.Text = "Stock subsidiary ledger"
    End Sub

    ' The last conditions, handed back to the filter when it is reopened.
    Private mStartDate As String = ""
    Private mEndDate As String = ""
    Private mStockName As String = ""
    Private mMaterialID As String = ""

    ''' <summary>
    ''' A date text bounds the period; any other text ("", "&lt;&gt;", "All" ...) leaves it open, as
    ''' an empty or "&lt;&gt;" stock or material takes every one. Each material gets its own card.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Try
            mStartDate = strStartDate
            mEndDate = strEndDate
            mStockName = strStockName
            mMaterialID = strMaterialID
            Dim fromDate As Object = StockMovements.ToDateBound(strStartDate)

            Dim result As New DataTable
            result.Columns.Add("VoucherDate", GetType(Date))
            For Each name As String In New String() {"VoucherID", "VoucherType", "MaterialID", "MaterialName", "StockName", "InSource", "OutTarget"}
                result.Columns.Add(name, GetType(String))
            Next
            For Each name As String In New String() {"InQty", "OutQty", "Balance"}
                result.Columns.Add(name, GetType(Double))
            Next
            Dim material As String = ""
            Dim first As Boolean = True
            Dim balance As Double = 0
            Dim opening As DataRow = Nothing
            ' The view is ordered by material and date, so each material's lines follow its
            ' opening row.
            For Each dr As DataRow In StockMovements.Load(Nothing, StockMovements.ToDateBound(strEndDate), strStockName, strMaterialID).Rows
                Dim quantity As Double = StockMovements.ToDouble(dr("InQty")) - StockMovements.ToDouble(dr("OutQty"))
                If first OrElse StockMovements.ToText(dr("MaterialID")) <> material Then
                    first = False
                    material = StockMovements.ToText(dr("MaterialID"))
                    balance = 0
                    opening = Nothing
                    If fromDate IsNot Nothing Then
                        opening = result.NewRow
                        opening("VoucherDate") = CDate(fromDate)
                        opening("MaterialID") = material
                        opening("MaterialName") = StockMovements.ToText(dr("MaterialName"))
                        opening("Balance") = 0
                        result.Rows.Add(opening)
                    End If
                End If
                balance += quantity
                If fromDate IsNot Nothing AndAlso StockMovements.ToDate(dr("VoucherDate")) < CDate(fromDate) Then
                    opening("Balance") = balance
                Else
                    Dim row As DataRow = result.NewRow
                    row("VoucherDate") = StockMovements.ToDate(dr("VoucherDate"))
                    For Each name As String In New String() {"VoucherID", "VoucherType", "MaterialID", "MaterialName", "StockName", "InSource", "OutTarget"}
                        row(name) = StockMovements.ToText(dr(name))
                    Next
                    row("InQty") = StockMovements.ToDouble(dr("InQty"))
                    row("OutQty") = StockMovements.ToDouble(dr("OutQty"))
                    row("Balance") = balance
                    result.Rows.Add(row)
                End If
            Next
            dgvDataList.DataSource = result
            labelCondition.Text = strStartDate & " ~ " & strEndDate & "  " & strStockName & "  " & strMaterialID
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        ' A header or an opening row has no voucher to open.
        If e.RowIndex < 0 Then Exit Sub
        Dim voucherID As String = StockMovements.ToText(dgvDataList.Rows(e.RowIndex).Cells("VoucherID").Value)
        If voucherID.Length = 0 Then Exit Sub
        Global.Common.VoucherService.OpenVoucherForm(voucherID)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim frm As New frmStockSubsidiaryLedger_filter(mStartDate, mEndDate, mStockName, mMaterialID)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
End Class
End Namespace
