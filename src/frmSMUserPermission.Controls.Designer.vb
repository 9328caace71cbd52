Namespace EasyWareHouseManagement
Partial Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvUserList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents pageCurrentUser As TabPage
    Friend WithEvents btnNewUser As Button
    Friend WithEvents btnDeleteUser As Button
    Friend WithEvents btnResetPassword As Button
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnSaveThisUserPermission As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents fMaterial_edit As CheckBox
    Friend WithEvents fMaterial_view As CheckBox
    Friend WithEvents fSMSetting As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents fSMChangePassword As CheckBox
    Friend WithEvents fSMRegisterPay As CheckBox
    Friend WithEvents fSMSecurityUser As CheckBox
    Friend WithEvents fSMOperationLog_clear As CheckBox
    Friend WithEvents fSMOperationLog_view As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents fSMSysError_clear As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents fSMSysError_view As CheckBox
    Friend WithEvents fMaterialType_edit As CheckBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents fMeasureUnit As CheckBox
    Friend WithEvents fEmployee As CheckBox
    Friend WithEvents fContact_edit As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents fContact_view As CheckBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents fDepartment_edit As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents fDepartment_view As CheckBox
    Friend WithEvents fStockInfo_edit As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents fStockInfo_view As CheckBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents fInitialData_print As CheckBox
    Friend WithEvents fInitialData_post As CheckBox
    Friend WithEvents fInitialData_Edit As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents fInitialData_view As CheckBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents fGoodTransferData_print As CheckBox
    Friend WithEvents fGoodTransferData_post As CheckBox
    Friend WithEvents fGoodTransferData_edit As CheckBox
End Class
End Namespace
