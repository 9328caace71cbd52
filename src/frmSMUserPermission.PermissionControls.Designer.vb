Namespace EasyWareHouseManagement
Partial Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fGoodTransferData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents fAssembleDismountData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fAssembleDismountData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fAssembleDismountData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents fAssembleDismountData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents fSellData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fSellData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fSellData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents fSellData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents fPurchaseData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fPurchaseData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fPurchaseData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fPurchaseData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents fMaterialRequisitionData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fMaterialRequisitionData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fMaterialRequisitionData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents fMaterialRequisitionData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents fFinishGoodData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fFinishGoodData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fFinishGoodData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents fFinishGoodData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents fInventoryLossData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fInventoryLossData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fInventoryLossData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents fInventoryLossData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents fInventoryProfitData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fInventoryProfitData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fInventoryProfitData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents fInventoryProfitData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents fOtherOutStockData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fOtherOutStockData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fOtherOutStockData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents fOtherOutStockData_view As System.Windows.Forms.CheckBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
End Class
End Namespace
