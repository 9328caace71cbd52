Option Explicit On

Namespace EasyWareHouseManagement
Partial Public Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form

    Private Sub PreviewSelectedVouchers(sender As Object, e As EventArgs) Handles btnPrint_format2.Click

        ' This check runs outside the Try, so errors raised here are not logged by this handler.
        If Global.Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(568198)) = False Then
            MessageBox.Show("Your License does not allow this feature.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim VoucherNoList As String = ""
            For Each dr As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each selected voucher number is followed by a comma, so two rows give "A,B,"
                ' with a trailing comma. With no rows selected the list stays empty and the
                ' preview still opens.
                VoucherNoList = VoucherNoList & dr.Cells("LaguTranNo").Value & ","
            Next

            Dim fview As New frmFRVoucher_preview()
            fview.MdiParent = MyAppServices.MyFacade.Forms.GetMDIForm()
            fview.Show()
            fview.ShowVoucher("MaterialRequisitionList", VoucherNoList)
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "Print Preview : " & Err.Description, Me.Name & ".btnPrint_format2_Click", MessageBoxIcon.Error, False)
        End Try

    End Sub
End Class
End Namespace
