Namespace EasyWareHouseManagement
Partial Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

End Class
End Namespace
