Imports Microsoft.Office.Interop
Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    Private Sub btnPrint_format2_Click(ByVal e As System.Object, ByVal m As System.EventArgs) Handles btnPrint_format2.Click
        ' Users without PrintVoucher permission get a warning and nothing is printed.
        If Not Global.Security.FlagTable.ReadFlag("PrintVoucher") Then
            Windows.Forms.MessageBox.Show(StringResources.StringTable.GetString(430088), AppInfo.AppConfig.AppTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return
        End If

        Try
            ' An empty grid returns without opening the preview.
            If dgvVoucherList.RowCount = 0 Then
                Return
            End If

            Dim mValue As String = ""
            For Each row As DataGridViewRow In dgvVoucherList.SelectedRows
                ' Each serial gets a trailing comma, so serials 5 and 7 give "5,7,"; a grid with
                ' rows but no selection passes "".
                mValue = mValue & row.Cells("colSerial").Value & ","
            Next

            'Load form preview report voucher
            Dim frm As frmFRVoucher_preview = New frmFRVoucher_preview
            frm.MdiParent = MyAppServices.MyFacade.Forms.m_MainForm
            frm.Show()
            frm.ShowVoucher("VoucherID", mValue)

        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, "btnPrint_Click: " & Err.Description, Me.Name & StringResources.StringTable.GetString(430232), Windows.Forms.MessageBoxIcon.Error, False)
        End Try
    End Sub

End Class
End Namespace
