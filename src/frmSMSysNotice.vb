Namespace EasyWareHouseManagement
''' <summary>
''' The system notice: an MDI child that the navigation opens after login. WarehouseHelpers.ShowNotice
''' puts a new notice in it, in the given colour, and ClearNotice empties it.
''' </summary>
Partial Public Class frmSMSysNotice

    Public Sub ShowNewNotice(ByVal strContent As String, ByVal newColor As Color)
        labelNotice.ForeColor = newColor
        labelNotice.Text = strContent
    End Sub

    Public Sub ClearNotice()
        labelNotice.Text = ""
    End Sub
End Class
End Namespace
