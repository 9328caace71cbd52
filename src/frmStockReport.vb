Imports AppUtilities

Namespace EasyWareHouseManagement
''' <summary>
''' The stock reports' window: the report's grid under a tool strip with Filter, Close and the
''' conditions shown. Each report (frmStockGeneralLedger ...) computes its grid and reopens its filter.
''' </summary>
Partial Class frmStockReport

    Private Sub frmStockReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
    End Sub

    Private Sub frmStockReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
