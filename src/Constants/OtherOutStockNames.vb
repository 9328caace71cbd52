Namespace EasyWareHouseManagement.StrStockData
    ''' <summary>
    ''' Column names of a stock line, as frmOtherOutStockData_edit reads them from its line grid and
    ''' writes them to voucherDetail (each *_title constant is the column name without the suffix).
    ''' </summary>
    Public Class clsStrStock
        Public Const strStockCode_title As String = "strStockCode"
        Public Const dblStockQuantity_Title As String = "dblStockQuantity"
        Public Const strOutUint_Title As String = "strOutUint"
        Public Const strSpec_Title As String = "strSpec"
        Public Const dblPackingQuantity_Title As String = "dblPackingQuantity"
        Public Const strPackingUint_Title As String = "strPackingUint"
        Public Const dblWHTaxUnitPrice_Title As String = "dblWHTaxUnitPrice"
        Public Const strOutNote_Title As String = "strOutNote"
        Public Const strSerialNumber_Title As String = "strSerialNumber"
        ''' <summary>Between the form name and the error code in the error log.</summary>
        Public Const DevideSymbol As String = "->"
    End Class
End Namespace

Namespace EasyWareHouseManagement
    ''' <summary>
    ''' Column names of an out-stock voucher in voucherMain and voucherDetail, beside the stock-line
    ''' names it takes over from clsStrStock.
    ''' </summary>
    Public Class clsVoucherData
        Inherits StrStockData.clsStrStock

        Public Const strStockVoucherID_title As String = "strStockVoucherID"
        Public Const dtmVoucherDate_title As String = "dtmVoucherDate"
        Public Const strOutStockName_title As String = "strOutStockName"
        Public Const strVoucherClass_title As String = "strVoucherClass"
        Public Const strOutTarget_title As String = "strOutTarget"
        Public Const strRelateEmployee_Title As String = "strRelateEmployee"
        Public Const strInputEmployee_title As String = "strInputEmployee"
        Public Const strRemark_title As String = "strRemark"
        Public Const dtmKeyInTime_title As String = "dtmKeyInTime"
        Public Const dblOutStockQuantity_Title As String = "dblOutStockQuantity"
    End Class

    ''' <summary>Values the vouchers store.</summary>
    Public NotInheritable Class CommonData
        ''' <summary>The voucher class of an other out-stock voucher (the edit form's title).</summary>
        Public Const Strvoucher_Other As String = "其它出库单"
    End Class

    ''' <summary>Column names of frmOtherOutStockData_edit's line grid.</summary>
    Public NotInheritable Class clsColumnName
        Public Const MaterialID As String = "MaterialID"
        Public Const MaterialName As String = "MaterialName"
        Public Const UnitName As String = "UnitName"
        Public Const Quantity As String = "Quantity"
        Public Const UnitPrice As String = "UnitPrice"
        Public Const TradeDiscountRate As String = "TradeDiscountRate"
        Public Const AfterTradeDiscount As String = "AfterTradeDiscount"
        Public Const VATRate As String = "VATRate"
        Public Const VATAmount As String = "VATAmount"
        Public Const AfterVAT As String = "AfterVAT"
        Public Const DiscountRate As String = "DiscountRate"
        Public Const AmountDiscount As String = "AmountDiscount"
        Public Const Remark As String = "Remark"
        Public Const Note As String = "Note"
        Public Const Comment As String = "Comment"
    End Class
End Namespace
