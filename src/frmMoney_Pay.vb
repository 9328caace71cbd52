Namespace EasyWareHouseManagement
''' <summary>
''' Enters one payment into tblMoneyInOut: frmMoney_Receive's dialog with InvoiceType "1", which
''' frmMoneyInOutList shows as "Chi tiền". Opened as a dialog by frmMoneyInOutList.Money_Pay_new.
''' </summary>
Public Class frmMoney_Pay
    Inherits frmMoney_Receive

    Public Sub New()
        MyBase.New()
        invoiceType = "1"
        Me.Name = "frmMoney_Pay"
        Me.Text = "Chi tiền"
    End Sub
End Class
End Namespace
