Imports AppUtilities
Imports Diagnostics
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The opening, in, out and closing quantity of each material in each warehouse for a period,
''' computed from the voucher lines (the StockMovement view).
''' </summary>
Partial Class frmStockGeneralLedger
    Inherits frmStockReport

    Public Sub New()
        MyBase.New()
        Me.Name = "frmStockGeneralLedger"
        Me.Text = "Stock general ledger"
    End Sub

    ' The last conditions, handed back to the filter when it is reopened.
    Private mStartDate As String = ""
    Private mEndDate As String = ""
    Private mStockName As String = ""
    Private mMaterialID As String = ""

    ''' <summary>
    ''' strStartDate and strEndDate are the filter's period texts (a date, or "All", "Today",
    ''' "Create Date"); from frmPeriodList they are a period's GUID and name, and the period's
    ''' dFrom and dTo bound the ledger. An empty stock or material takes every one.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strStartDate As String, ByVal strEndDate As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Try
            Dim fromDate As Object = StockMovements.ToDateBound(strStartDate)
            Dim toDate As Object = StockMovements.ToDateBound(strEndDate)
            If fromDate Is Nothing AndAlso IsNumeric(strStartDate) Then
                Dim da As New OleDb.OleDbDataAdapter("SELECT dFrom, dTo FROM Period WHERE iPeriod_GUID = ?", AppInfo.AppConfig.GetConnection())
                da.SelectCommand.Parameters.AddWithValue("?", CInt(strStartDate))
                Dim period As New DataTable
                da.Fill(period)
                If period.Rows.Count > 0 Then
                    fromDate = StockMovements.ToDate(period.Rows(0)("dFrom")).Date
                    toDate = StockMovements.ToDate(period.Rows(0)("dTo")).Date
                    ' The filter lists periods in this form.
                    strStartDate = CDate(fromDate).ToString("dd-MMM-yyyy")
                    strEndDate = CDate(toDate).ToString("dd-MMM-yyyy")
                End If
            End If
            mStartDate = strStartDate
            mEndDate = strEndDate
            mStockName = strStockName
            mMaterialID = strMaterialID

            Dim result As New DataTable
            For Each name As String In New String() {"MaterialID", "MaterialName", "StockName"}
                result.Columns.Add(name, GetType(String))
            Next
            For Each name As String In New String() {"OpeningQty", "InQty", "OutQty", "ClosingQty"}
                result.Columns.Add(name, GetType(Double))
            Next
            ' One row per material and warehouse; what moved before the period opens it.
            Dim rows As New Dictionary(Of String, DataRow)
            For Each dr As DataRow In StockMovements.Load(Nothing, toDate, strStockName, strMaterialID).Rows
                Dim key As String = StockMovements.ToText(dr("MaterialID")) & vbTab & StockMovements.ToText(dr("StockName"))
                Dim row As DataRow = Nothing
                If Not rows.TryGetValue(key, row) Then
                    row = result.NewRow
                    row("MaterialID") = StockMovements.ToText(dr("MaterialID"))
                    row("StockName") = StockMovements.ToText(dr("StockName"))
                    row("OpeningQty") = 0
                    row("InQty") = 0
                    row("OutQty") = 0
                    result.Rows.Add(row)
                    rows(key) = row
                End If
                If StockMovements.ToText(row("MaterialName")).Length = 0 Then row("MaterialName") = StockMovements.ToText(dr("MaterialName"))
                If fromDate IsNot Nothing AndAlso StockMovements.ToDate(dr("VoucherDate")) < CDate(fromDate) Then
                    row("OpeningQty") += StockMovements.ToDouble(dr("InQty")) - StockMovements.ToDouble(dr("OutQty"))
                Else
                    row("InQty") += StockMovements.ToDouble(dr("InQty"))
                    row("OutQty") += StockMovements.ToDouble(dr("OutQty"))
                End If
            Next
            For Each row As DataRow In result.Rows
                row("ClosingQty") = row("OpeningQty") + row("InQty") - row("OutQty")
            Next
            dgvDataList.DataSource = result
            labelCondition.Text = strStartDate & " ~ " & strEndDate & "  " & strStockName & "  " & strMaterialID
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim frm As New frmStockGeneralLedger_filter(mStartDate, mEndDate, mStockName, mMaterialID)
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub
End Class
End Namespace
