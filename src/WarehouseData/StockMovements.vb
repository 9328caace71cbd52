Imports System.Data.OleDb
Imports System.Globalization

Namespace WarehouseData
''' <summary>
''' What the stock reports share: the StockMovement view of UserData.sql (each voucher line as one
''' movement into (InQty) or out of (OutQty) one warehouse), the texts their callers pass for
''' "no filter", and the cost of issued goods.
''' </summary>
Public Module StockMovements

    ''' <summary>
    ''' The texts that mean every value: "" and "&lt;&gt;" (frmMaterial), and the "all" rows of the
    ''' report filters' lists.
    ''' </summary>
    Public Function IsAll(ByVal value As String) As Boolean
        If value Is Nothing Then Return True
        Select Case value.Trim()
            Case "", "<>", "All", "全部", ":: Lấy tất cả ::"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The day a filter text names ("Today" is today), or Nothing for no bound ("All", "Create
    ''' Date", "").
    ''' </summary>
    Public Function ToDateBound(ByVal value As String) As Object
        If value Is Nothing Then Return Nothing
        If IsDate(value) Then Return CDate(value).Date
        If value = "Today" Then Return Date.Today
        Return Nothing
    End Function

    Public Function ToDouble(ByVal value As Object) As Double
        If value Is Nothing OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then Return 0
        Return CDbl(value)
    End Function

    Public Function ToText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    ''' <summary>A movement's date; the view may hand it over as the stored text.</summary>
    Public Function ToDate(ByVal value As Object) As Date
        If value Is Nothing OrElse IsDBNull(value) Then Return Date.MinValue
        If TypeOf value Is Date Then Return CDate(value)
        Return Date.Parse(CStr(value), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The movements from fromDate to the end of toDate (Nothing: no bound) of one warehouse and
    ''' one material (IsAll: every one), ordered by material, date and voucher.
    ''' </summary>
    Public Function Load(ByVal fromDate As Object, ByVal toDate As Object, ByVal stockName As String, ByVal materialID As String) As DataTable
        Dim sql As String = "SELECT * FROM StockMovement WHERE 1=1"
        Dim values As New List(Of Object)
        ' Dates are stored as "yyyy-MM-dd HH:mm:ss" text, so the bounds are passed in that form.
        If fromDate IsNot Nothing Then
            sql &= " AND VoucherDate >= ?"
            values.Add(CDate(fromDate).Date.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
        End If
        ' The last day of the calendar ("9999/12/31", the sell filter's "all") bounds nothing.
        If toDate IsNot Nothing AndAlso CDate(toDate).Date < Date.MaxValue.Date Then
            sql &= " AND VoucherDate < ?"
            values.Add(CDate(toDate).Date.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
        End If
        If Not IsAll(stockName) Then
            sql &= " AND StockName = ?"
            values.Add(stockName.Trim())
        End If
        If Not IsAll(materialID) Then
            sql &= " AND MaterialID = ?"
            values.Add(materialID.Trim())
        End If
        sql &= " ORDER BY MaterialID, VoucherDate, VoucherID"
        Dim da As New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
        For Each value As Object In values
            da.SelectCommand.Parameters.AddWithValue("?", value)
        Next
        ' The columns are laid out first: the view's literal columns carry no type, and Fill would
        ' take the type of the first row's value (an integer 0 would round the quantities after it).
        Dim dt As New DataTable
        For Each name As String In New String() {"VoucherType", "VoucherID", "VoucherDate", "StockName", "MaterialID", "MaterialName", "Unit", "InQty", "OutQty", "Price", "Amount", "InSource", "OutTarget", "Employee", "Poster"}
            Select Case name
                Case "VoucherDate"
                    dt.Columns.Add(name, GetType(Date))
                Case "InQty", "OutQty", "Price", "Amount"
                    dt.Columns.Add(name, GetType(Double))
                Case Else
                    dt.Columns.Add(name, GetType(String))
            End Select
        Next
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Each material's average in-price up to the end of toDate, over every warehouse: the in
    ''' amounts (or quantity times price where a line holds no amount) over the in quantities.
    ''' </summary>
    Public Function AverageInPrices(ByVal toDate As Object) As Dictionary(Of String, Double)
        Dim qty As New Dictionary(Of String, Double)
        Dim amount As New Dictionary(Of String, Double)
        For Each dr As DataRow In Load(Nothing, toDate, "", "").Rows
            Dim inQty As Double = ToDouble(dr("InQty"))
            If inQty = 0 Then Continue For
            Dim key As String = ToText(dr("MaterialID"))
            Dim lineAmount As Double = ToDouble(dr("Amount"))
            If lineAmount = 0 Then lineAmount = inQty * ToDouble(dr("Price"))
            If Not qty.ContainsKey(key) Then
                qty(key) = 0
                amount(key) = 0
            End If
            qty(key) += inQty
            amount(key) += lineAmount
        Next
        Dim prices As New Dictionary(Of String, Double)
        For Each key As String In qty.Keys
            prices(key) = amount(key) / qty(key)
        Next
        Return prices
    End Function

    ''' <summary>
    ''' The out movements of the period with their cost: the out quantity times the material's
    ''' average in-price up to the period end. voucherType "" takes every issue but the transfers
    ''' between warehouses; withProfit adds the line's amount (the sale) and that amount less the
    ''' cost.
    ''' </summary>
    Public Function OutCost(ByVal strFrom As String, ByVal strTo As String, ByVal outTarget As String, ByVal employee As String, ByVal stockName As String, ByVal materialID As String, ByVal voucherType As String, ByVal withProfit As Boolean) As DataTable
        Dim periodEnd As Object = ToDateBound(strTo)
        Dim prices As Dictionary(Of String, Double) = AverageInPrices(periodEnd)
        Dim result As New DataTable
        result.Columns.Add("VoucherDate", GetType(Date))
        For Each name As String In New String() {"VoucherID", "VoucherType", "StockName", "OutTarget", "Employee", "MaterialID", "MaterialName", "Unit"}
            result.Columns.Add(name, GetType(String))
        Next
        For Each name As String In New String() {"OutQty", "UnitCost", "Cost"}
            result.Columns.Add(name, GetType(Double))
        Next
        If withProfit Then
            For Each name As String In New String() {"Price", "Amount", "Profit"}
                result.Columns.Add(name, GetType(Double))
            Next
        End If
        For Each dr As DataRow In Load(ToDateBound(strFrom), periodEnd, stockName, materialID).Rows
            Dim outQty As Double = ToDouble(dr("OutQty"))
            Dim kind As String = ToText(dr("VoucherType"))
            If outQty = 0 Then Continue For
            If voucherType.Length > 0 AndAlso kind <> voucherType Then Continue For
            If voucherType.Length = 0 AndAlso kind = "TRANSFER" Then Continue For
            If Not IsAll(outTarget) AndAlso ToText(dr("OutTarget")) <> outTarget Then Continue For
            If Not IsAll(employee) AndAlso ToText(dr("Employee")) <> employee Then Continue For
            Dim unitCost As Double = 0
            prices.TryGetValue(ToText(dr("MaterialID")), unitCost)
            Dim row As DataRow = result.NewRow
            row("VoucherDate") = ToDate(dr("VoucherDate"))
            For Each name As String In New String() {"VoucherID", "VoucherType", "StockName", "OutTarget", "Employee", "MaterialID", "MaterialName", "Unit"}
                row(name) = ToText(dr(name))
            Next
            row("OutQty") = outQty
            row("UnitCost") = Math.Round(unitCost, 4)
            row("Cost") = Math.Round(outQty * unitCost, 2)
            If withProfit Then
                Dim lineAmount As Double = ToDouble(dr("Amount"))
                If lineAmount = 0 Then lineAmount = outQty * ToDouble(dr("Price"))
                row("Price") = ToDouble(dr("Price"))
                row("Amount") = lineAmount
                row("Profit") = Math.Round(lineAmount - outQty * unitCost, 2)
            End If
            result.Rows.Add(row)
        Next
        Return result
    End Function
End Module
End Namespace
