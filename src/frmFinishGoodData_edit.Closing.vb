' When the form closes, its two grids and then the form itself are passed to shared warehouse
' helpers.
Namespace EasyWareHouseManagement
Partial Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    Private Sub ReleaseGridsOnClose(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form goes with each grid, so the helper gets both the owner and the grid.
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub
End Class
End Namespace
