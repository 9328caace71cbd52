Namespace EasyWareHouseManagement
Partial Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents DateLabel01 As System.Windows.Forms.Label
    Friend WithEvents DateLabel02 As System.Windows.Forms.Label
    Friend WithEvents DateLabel03 As System.Windows.Forms.Label
    Friend WithEvents DateLabel04 As System.Windows.Forms.Label
    Friend WithEvents DateLabel05 As System.Windows.Forms.Label
    Friend WithEvents DateLabel06 As System.Windows.Forms.Label
    Friend WithEvents DateLabel07 As System.Windows.Forms.Label
    Friend WithEvents DateLabel14 As System.Windows.Forms.Label
    Friend WithEvents DateLabel13 As System.Windows.Forms.Label
    Friend WithEvents DateLabel12 As System.Windows.Forms.Label
    Friend WithEvents DateLabel11 As System.Windows.Forms.Label
    Friend WithEvents DateLabel10 As System.Windows.Forms.Label
    Friend WithEvents DateLabel09 As System.Windows.Forms.Label
    Friend WithEvents DateLabel08 As System.Windows.Forms.Label
    Friend WithEvents DateLabel21 As System.Windows.Forms.Label
    Friend WithEvents DateLabel20 As System.Windows.Forms.Label
    Friend WithEvents DateLabel19 As System.Windows.Forms.Label
    Friend WithEvents DateLabel18 As System.Windows.Forms.Label
    Friend WithEvents DateLabel17 As System.Windows.Forms.Label
    Friend WithEvents DateLabel16 As System.Windows.Forms.Label
    Friend WithEvents DateLabel15 As System.Windows.Forms.Label
    Friend WithEvents DateLabel42 As System.Windows.Forms.Label
    Friend WithEvents DateLabel41 As System.Windows.Forms.Label
End Class
End Namespace
