Namespace EasyWareHouseManagement
Partial Public Class frmSellData
    Inherits System.Windows.Forms.Form

    Private Sub PreviewVouchersClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint_format2.Click
        ' Checked before the Try, so a denied user gets only the warning and nothing is logged.
        If Global.Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(687618)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(687652), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' This counts all rows, not selected ones, so with nothing selected the preview still
            ' opens with an empty list.
            If dgvVoucherList.RowCount = 0 Then Exit Sub
            Dim i_str_voucherList As String = ""
            For Each dgvRow As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each value is followed by the separator, so the list ends with one; an empty
                ' cell adds only the separator.
                i_str_voucherList = i_str_voucherList & dgvRow.Cells(StringResources.StringTable.GetString(687708)).Value & StringResources.StringTable.GetString(687746)
            Next

            Dim x_frmFRVoucher_preview As frmFRVoucher_preview = New frmFRVoucher_preview
            x_frmFRVoucher_preview.MdiParent = frmWareHouse
            x_frmFRVoucher_preview.Show()
            x_frmFRVoucher_preview.ShowVoucher(StringResources.StringTable.GetString(687752), i_str_voucherList)

        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, StringResources.StringTable.GetString(687768) & Err.Description, Me.Name & StringResources.StringTable.GetString(687796), MessageBoxIcon.Error, False)
        End Try
    End Sub
End Class
End Namespace
