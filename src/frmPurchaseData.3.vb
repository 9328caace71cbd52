Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData
    Inherits System.Windows.Forms.Form

    Private Sub PreviewSelectedVouchers(sender As Object, e As EventArgs) Handles btnPrint_format2.Click
        ' Users without this print flag only get a warning and never reach the preview.
        If Not Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(655176)) Then
            MessageBox.Show(StringResources.StringTable.GetString(655218), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' An empty grid exits before any preview window is created.
            If Me.dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim RowIDList As String = ""

            For Each r As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Every selected RowID gets a trailing comma, so rows 5 and 9 give "5,9,".
                RowIDList = RowIDList & r.Cells("RowID").Value & ","
            Next
            Dim rpt_form As New frmFRVoucher_preview()
            rpt_form.MdiParent = MyAppServices.MyFacade.Forms.GetMainForm()
            rpt_form.Show()
            rpt_form.ShowVoucher("sp_sl_SimpleVoucher", RowIDList)
        Catch ex As Exception
            ' In this handler, Err holds the number and message of the caught exception.
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "Sorry, the following error has occured: " & Err.Description, Me.Name & StringResources.StringTable.GetString(655362), MessageBoxIcon.Error, False)
        End Try
    End Sub
End Class
End Namespace
