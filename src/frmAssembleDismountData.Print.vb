' Handles the print button by checking a permission flag, joining the DocNum of each selected
' voucher row, and opening a preview child form of the main window for them. Errors are logged,
' not rethrown.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form

    Private Sub PreviewSelectedVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frm As frmFRVoucher_preview
        Dim lDocNum As String

        Dim dg As DataGridViewRow
        ' A denied permission shows the message and exits before the grid is read.
        If Global.Security.FlagTable.ReadFlag("fAssembleDismountData_print") = False Then
            MessageBox.Show(gvls(1178), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            lDocNum = ""
            ' Each number gets a trailing comma, so rows 5 and 7 give "5,7,". No selection gives
            ' "".
            For Each dg In dgvVoucherList.SelectedRows
                lDocNum = lDocNum & dg.Cells("DocNum").Value & ","
            Next

            frm = New frmFRVoucher_preview
            frm.MdiParent = My.Forms.frmMain
            frm.Show()
            Call frm.ShowVoucher("Осн. требование", lDocNum)

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, gvls(289) & Err.Description, Me.Name & gvls(332), MessageBoxIcon.Error, False)
        End Try


    End Sub


End Class
End Namespace
