' On closing, the form saves both grids and its control states through shared warehouse helpers,
' and saves its location only when the window is in its normal state.
Namespace EasyWareHouseManagement
Partial Class frmInventoryLossData
    Inherits System.Windows.Forms.Form

    Private Sub SaveLayoutOnClose(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)
        ' A minimized or maximized window's position is not stored.
        If WindowState = System.Windows.Forms.FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
End Class
End Namespace
