Namespace EasyWareHouseManagement
Partial Public Class frmInventoryLossData_edit

    ' The inventory loss voucher's header and line tables (src/Data/UserData.sql). The header select
    ' ends in a space, because the edit appends its WHERE clause to it.
    Private Const gSQLString_VoucherMain As String = "SELECT * FROM InventoryLossVoucherMain "
    Private Const gSQLString_VoucherSUB As String = "SELECT * FROM InventoryLossVoucherSub "
    ' What a loss voucher stores as its related warehouse and voucher type.
    Private Const gstrLossStockName As String = "盘亏"
    Private Const gstrLossVoucherName As String = "盘亏单"
    ' The sound played from \VoucherTemplateFile\ once a voucher is saved, when it exists.
    Private Const gstrSubOutStockVoucherFileName As String = "SubOutStockVoucher.wav"

    ' Where an error happened, appended to the form name in the error log.
    Private Const gMsgString_Anxu1 As String = "->IsSaveOk"
    Private Const gMsgString_Anxu3 As String = "->dgvVoucherContent"
    Private Const gMsgString_Anxu4 As String = "->数据处理"
    Private Const gMsgString_Anxu5 As String = "->保存"
    Private Const gMsgString_Anxu217 As String = "->表格初始化"
    ' Asked before a line that holds data is removed.
    Private Const gMsgString_Anxu19 As String = "此行已有数据, 确定删除吗?"
    ' The help button's text: the form's shortcut keys.
    Private Const gMsgString_Anxu22 As String = "快捷键提示:" & vbNewLine & "F7(保存)" & vbNewLine & "Ctrl+S(保存)" & vbNewLine & "Esc(关闭材料列表)"

End Class
End Namespace
