Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    '10.Event Handle-------------------------------------------------------------------------·-·
    Private Sub ShowSelectedUserPermissions(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUserList.RowEnter
        ' A failure in the load is shown and disables the save button: checkboxes already assigned
        ' keep the new user's values and the rest keep the previously shown user's values, so the
        ' screen can show a mix of two users, which is not saved.
        Try
            'Kiểm tra tồn tại user:
            Dim thisUserName As String = dgvUserList.Rows(e.RowIndex).Cells("UserName").Value
            ' The tab caption is set before the user lookup, so it names the selected user even
            ' when that user turns out to be deleted.
            pageCurrentUser.Text = "Phân quyền cho: " & thisUserName & Global.StringResources.StringTable.GetString(360186)
            ' OLE DB binds "?" placeholders by position, not by name. The "@UserName" name below
            ' is only a label, so parameters must be added in placeholder order.
            Dim query As New OleDbDataAdapter("select * from Users where UserName = ?", AppInfo.AppConfig.GetConnection())
            query.SelectCommand.Parameters.AddWithValue("@UserName", thisUserName)
            Dim dt As New DataTable
            ' Fill opens the connection if it is closed and closes it again afterwards, so this
            ' handler never holds a connection between row changes.
            query.Fill(dt)
            ' Zero rows means the user was deleted after the list was loaded. If several rows
            ' share the name, only the first is shown.
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Người dùng tên '" & thisUserName & "' đã bị xóa!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' The save button is disabled before exiting, so these permission boxes cannot be
                ' written for a missing user. The checkboxes are not cleared and still show the
                ' previous user's values.
                btnSaveThisUserPermission.Enabled = False
                Exit Sub
            End If

            ' A right left empty (a user added from frmSMUserPermission_new) shows unchecked, as
            ' ReadFlag reads it.
            For Each col As DataColumn In dt.Columns
                If col.DataType Is GetType(Boolean) AndAlso IsDBNull(dt.Rows(0)(col)) Then dt.Rows(0)(col) = False
            Next

            '“IFCUsers“, Quản trị hệ thống
            fSMSecurityUser.Checked = dt.Rows(0)("fSMSecurityUser")
            ' Each checkbox takes the column of the same name from Users, so renaming a checkbox
            ' or a column means renaming the other too. The Object-to-Boolean assignment needs
            ' implicit conversion. A value that is not a Boolean throws and jumps to the Catch,
            ' leaving every later checkbox unchanged.
            fSMChangePassword.Checked = dt.Rows(0)("fSMChangePassword")
            fSMRegisterPay.Checked = dt.Rows(0)("fSMRegisterPay")

            fSMOperationLog_view.Checked = dt.Rows(0)("fSMOperationLog_view")
            fSMOperationLog_clear.Checked = dt.Rows(0)("fSMOperationLog_clear")

            fSMSysError_view.Checked = dt.Rows(0)("fSMSysError_view")
            fSMSysError_clear.Checked = dt.Rows(0)("fSMSysError_clear")

            fSMSMRestoreImportData.Checked = dt.Rows(0)("fSMSMRestoreImportData")
            fSMSetting.Checked = dt.Rows(0)("fSMSetting")

            'Từ điển dữ liệu
            fMaterial_view.Checked = dt.Rows(0)("fMaterial_view")
            ' View and edit are loaded as separate columns. Nothing here makes edit imply view, so
            ' both flags are shown exactly as stored.
            fMaterial_edit.Checked = dt.Rows(0)("fMaterial_edit")
            fMaterialType_edit.Checked = dt.Rows(0)("fMaterialType_edit")

            fStockInfo_view.Checked = dt.Rows(0)("fStockInfo_view")
            fStockInfo_edit.Checked = dt.Rows(0)("fStockInfo_edit")

            fDepartment_view.Checked = dt.Rows(0)("fDepartment_view")
            fDepartment_edit.Checked = dt.Rows(0)("fDepartment_edit")

            fContact_view.Checked = dt.Rows(0)("fContact_view")
            fContact_edit.Checked = dt.Rows(0)("fContact_edit")

            fEmployee.Checked = dt.Rows(0)("fEmployee")
            fMeasureUnit.Checked = dt.Rows(0)("fMeasureUnit")
            '“IFCInitialStocks“

            fInitialData_view.Checked = dt.Rows(0)("fInitialData_view")
            ' The column is read as "fInitialData_Edit" with a capital E, matching the checkbox
            ' name rather than the lowercase "_edit" of the other groups.
            fInitialData_Edit.Checked = dt.Rows(0)("fInitialData_Edit")
            fInitialData_post.Checked = dt.Rows(0)("fInitialData_post")
            fInitialData_print.Checked = dt.Rows(0)("fInitialData_print")

            '“IFCGoodTransfers“
            fGoodTransferData_view.Checked = dt.Rows(0)("fGoodTransferData_view")
            ' Document groups all follow the same view, edit, post, print column set. A new
            ' document type needs four columns in Users and four checkboxes here.
            fGoodTransferData_edit.Checked = dt.Rows(0)("fGoodTransferData_edit")
            fGoodTransferData_post.Checked = dt.Rows(0)("fGoodTransferData_post")
            fGoodTransferData_print.Checked = dt.Rows(0)("fGoodTransferData_print")

            '“IFCOUASAssembleDismounts“, fAssembleDismountData
            fAssembleDismountData_view.Checked = dt.Rows(0)("fAssembleDismountData_view")
            fAssembleDismountData_edit.Checked = dt.Rows(0)("fAssembleDismountData_edit")
            fAssembleDismountData_post.Checked = dt.Rows(0)("fAssembleDismountData_post")
            fAssembleDismountData_print.Checked = dt.Rows(0)("fAssembleDismountData_print")

            'Mua
            fPurchaseData_view.Checked = dt.Rows(0)("fPurchaseData_view")
            fPurchaseData_edit.Checked = dt.Rows(0)("fPurchaseData_edit")
            fPurchaseData_post.Checked = dt.Rows(0)("fPurchaseData_post")
            fPurchaseData_print.Checked = dt.Rows(0)("fPurchaseData_print")
            'Bán
            fSellData_view.Checked = dt.Rows(0)("fSellData_view")
            fSellData_edit.Checked = dt.Rows(0)("fSellData_edit")
            fSellData_post.Checked = dt.Rows(0)("fSellData_post")
            fSellData_print.Checked = dt.Rows(0)("fSellData_print")
            'Thành phẩm (Nhập kho thành phẩm từ sản xuất)
            fFinishGoodData_view.Checked = dt.Rows(0)("fFinishGoodData_view")
            fFinishGoodData_edit.Checked = dt.Rows(0)("fFinishGoodData_edit")
            fFinishGoodData_post.Checked = dt.Rows(0)("fFinishGoodData_post")
            fFinishGoodData_print.Checked = dt.Rows(0)("fFinishGoodData_print")
            'Xin lấy vật tư
            fMaterialRequisitionData_view.Checked = dt.Rows(0)("fMaterialRequisitionData_view")
            fMaterialRequisitionData_edit.Checked = dt.Rows(0)("fMaterialRequisitionData_edit")
            fMaterialRequisitionData_post.Checked = dt.Rows(0)("fMaterialRequisitionData_post")
            fMaterialRequisitionData_print.Checked = dt.Rows(0)("fMaterialRequisitionData_print")
            'Phiếu nhập khác
            fOtherInStockData_view.Checked = dt.Rows(0)("fOtherInStockData_view")
            fOtherInStockData_edit.Checked = dt.Rows(0)("fOtherInStockData_edit")
            fOtherInStockData_post.Checked = dt.Rows(0)("fOtherInStockData_post")
            fOtherInStockData_print.Checked = dt.Rows(0)("fOtherInStockData_print")
            'Phiếu xuất khác
            fOtherOutStockData_view.Checked = dt.Rows(0)("fOtherOutStockData_view")
            fOtherOutStockData_edit.Checked = dt.Rows(0)("fOtherOutStockData_edit")
            fOtherOutStockData_post.Checked = dt.Rows(0)("fOtherOutStockData_post")
            fOtherOutStockData_print.Checked = dt.Rows(0)("fOtherOutStockData_print")
            'Dư thừa
            fInventoryProfitData_view.Checked = dt.Rows(0)("fInventoryProfitData_view")
            fInventoryProfitData_edit.Checked = dt.Rows(0)("fInventoryProfitData_edit")
            fInventoryProfitData_post.Checked = dt.Rows(0)("fInventoryProfitData_post")
            fInventoryProfitData_print.Checked = dt.Rows(0)("fInventoryProfitData_print")
            'Hao hụt
            fInventoryLossData_view.Checked = dt.Rows(0)("fInventoryLossData_view")
            fInventoryLossData_edit.Checked = dt.Rows(0)("fInventoryLossData_edit")
            fInventoryLossData_post.Checked = dt.Rows(0)("fInventoryLossData_post")
            fInventoryLossData_print.Checked = dt.Rows(0)("fInventoryLossData_print")
            '“IFCTime“, 'Kỳ kế toán
            fPeriodList.Checked = dt.Rows(0)("fPeriodList")

            'Tồn kho tại thời điểm
            fCurrentInventory.Checked = dt.Rows(0)("fCurrentInventory")
            'Thẻ kho
            fStockGeneralLedger.Checked = dt.Rows(0)("fStockGeneralLedger")
            'Sổ kho chi tiết
            fStockSubsidiaryLedger.Checked = dt.Rows(0)("fStockSubsidiaryLedger")
            'Nhập xuất tồn chi tiết
            fStockInOutDetail.Checked = dt.Rows(0)("fStockInOutDetail")

            'Giá vốn hàng bán
            fSellCostProfit.Checked = dt.Rows(0)("fSellCostProfit")
            'Giá vốn sử dụng
            fMaterialRequisitionCost.Checked = dt.Rows(0)("fMaterialRequisitionCost")
            'Hàng xuất chưa có giá vốn
            fStockOutCost.Checked = dt.Rows(0)("fStockOutCost")
            'Tra cứu tồn kho theo mã hàng
            fMaterialLotQuery.Checked = dt.Rows(0)("fMaterialLotQuery")

            'Vật tư tồn lâu
            fStockIdleMaterial.Checked = dt.Rows(0)("fStockIdleMaterial")

            'Thu chi
            fMoneyInOut_edit.Checked = dt.Rows(0)("fMoneyInOut_edit")
            ' Cash in and out has a report flag instead of the post and print flags of the
            ' document groups.
            fMoneyInOut_report.Checked = dt.Rows(0)("fMoneyInOut_report")
            fMoneyInOut_view.Checked = dt.Rows(0)("fMoneyInOut_view")
            btnSaveThisUserPermission.Enabled = True
        Catch ex As Exception
            ' The log entry is tagged "dgvUserList_RowEnter", not this method's name. Err.Number
            ' and Err.Description hold the exception caught here.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "-dgvUserList_RowEnter", MessageBoxIcon.Hand, True)
            btnSaveThisUserPermission.Enabled = False
        End Try
    End Sub
End Class
End Namespace
