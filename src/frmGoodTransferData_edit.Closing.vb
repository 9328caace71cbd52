' On closing, both grids and then the form itself are passed to shared warehouse helpers for
' saving.
Namespace EasyWareHouseManagement
Partial Class frmGoodTransferData_edit
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close attempt, since e.Cancel is never checked.
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub
End Class
End Namespace
