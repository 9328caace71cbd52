Namespace EasyWareHouseManagement
''' <summary>
''' Shown by WarehouseHelpers.OpenWebPage when no browser opens the address: the address is shown
''' (selected, ready to copy) so the user can open it by hand.
''' </summary>
Partial Public Class frmSMOpenWebPage

    Public Sub New(ByVal url As String)
        InitializeComponent()
        Me.Text = AppInfo.AppConfig.AppTitle
        txtUrl.Text = url
    End Sub

    Private Sub frmSMOpenWebPage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtUrl.SelectAll()
        txtUrl.Focus()
    End Sub
End Class
End Namespace
