Namespace WarehouseData
''' <summary>
''' Column names of the opening-stock vouchers: the header table Kho_phieuNK (strVoucherMain_*) and
''' its lines Kho_phieuNK_chitiet (strVoucherSub_*). The edit form's grid holds the line rows as
''' read, so a grid column (strVoucherSub_N) and the line column it is saved to (strVoucherSub_C_N)
''' share one name.
''' </summary>
Module InitialDataColumns
    Public Const strVoucherMain_1 As String = "StockVoucherID"
    Public Const strVoucherMain_2 As String = "VoucherDate"
    Public Const strVoucherMain_3 As String = "InSource"
    Public Const strVoucherMain_4 As String = "VoucherType"
    Public Const strVoucherMain_5 As String = "InStockName"
    Public Const strVoucherMain_6 As String = "VoucherMaker"
    Public Const strVoucherMain_7 As String = "Remark"
    Public Const strVoucherMain_8 As String = "MakeTime"

    Public Const strVoucherSub_C_ID As String = "StockVoucherID"
    Public Const strVoucherSub_C_2 As String = "VoucherDate"
    Public Const strVoucherSub_C_3 As String = "InStockName"
    Public Const strVoucherSub_C_4_MaterialID As String = "MaterialID"
    Public Const strVoucherSub_C_20_OperationLOG As String = "OperationLog"
    Public Const strVoucherSub_C_6 As String = "PackageQty"
    Public Const strVoucherSub_C_7 As String = "DetailName"
    Public Const strVoucherSub_C_8 As String = "Qty"
    Public Const strVoucherSub_C_10 As String = "Amount"
    Public Const strVoucherSub_C_11 As String = "Custom11"
    Public Const strVoucherSub_C_12 As String = "Custom12"
    Public Const strVoucherSub_C_13 As String = "Custom13"
    Public Const strVoucherSub_C_14 As String = "Custom14"
    Public Const strVoucherSub_C_16_DATE As String = "EnterTime"

    Public Const strVoucherSub_1 As String = strVoucherSub_C_ID
    Public Const strVoucherSub_2_Date As String = strVoucherSub_C_2
    Public Const strVoucherSub_4_MaterialID As String = strVoucherSub_C_4_MaterialID
    Public Const strVoucherSub_5 As String = strVoucherSub_C_20_OperationLOG
    Public Const strVoucherSub_6_PackageQty As String = strVoucherSub_C_6
    Public Const strVoucherSub_7_DetailName As String = strVoucherSub_C_7
    Public Const strVoucherSub_8_Qty As String = strVoucherSub_C_8
    Public Const strVoucherSub_9_Unit As String = "UnitPrice"
    Public Const strVoucherSub_10 As String = strVoucherSub_C_10
    Public Const strVoucherSub_11 As String = strVoucherSub_C_11
    Public Const strVoucherSub_12 As String = strVoucherSub_C_12
    Public Const strVoucherSub_13 As String = strVoucherSub_C_13
    Public Const strVoucherSub_14 As String = strVoucherSub_C_14
    Public Const strVoucherSub_15 As String = "Custom15"
    Public Const strVoucherSub_16_DATE As String = strVoucherSub_C_16_DATE

    ''' <summary>The voucher type that an opening-stock line is logged under (VoucherService: "ZCRK").</summary>
    Public Const strVoucherOperationLog As String = "ZCRK"

    ''' <summary>Columns of the material look-up list (a copy of InventoryData.StockTable).</summary>
    Public Const mdgGrdColHeaderTextMaterialID As String = "MaterialID"
    Public Const mdgGrdColHeaderTextMaterialName As String = "MaterialName"
    Public Const mdgGrdColHeaderTextPROMaterialIDMAXLENGTH As String = "PinYinAbbr"
    Public Const mdgGrdColHeaderTextLOGICTOSEARCH As String = "Similarity"

    ''' <summary>The voucher template that a save plays when it exists (WarehouseHelpers.PlaySoundIfExists).</summary>
    Public Const RP004_QC_FRX As String = "\RP004_QC.frx"
End Module
End Namespace
