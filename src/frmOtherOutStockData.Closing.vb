' On closing, saves both voucher grids' layouts and the control states through the shared
' warehouse helpers, then the window location.
Namespace EasyWareHouseManagement
Partial Class frmOtherOutStockData
    Inherits System.Windows.Forms.Form


    Private Sub SaveGridLayoutsOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)
        ' Location is saved only in the Normal state, so minimized or maximized bounds are never
        ' stored.
        If WindowState = System.Windows.Forms.FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
End Class
End Namespace
