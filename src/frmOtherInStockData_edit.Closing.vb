' On closing, passes both grids and then the form itself to shared warehouse helper routines.
Namespace EasyWareHouseManagement
Partial Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler leaves e.Cancel untouched, so it never stops the form closing.
    ''' </summary>
    Private Sub SaveLayoutOnClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub
End Class
End Namespace
