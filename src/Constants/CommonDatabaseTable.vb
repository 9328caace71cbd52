Namespace EasyWareHouseManagement
''' <summary>
''' Table names the voucher lists read and delete from (frmInventoryProfitData.Commands.vb). The
''' inventory profit head table also names the print format of its vouchers.
''' </summary>
Module CommonDatabaseTable
    Public Const V_INV_PROFIT_HEAD_TABLE As String = "TRN_InventoryProfitVoucherMain"
End Module
End Namespace
