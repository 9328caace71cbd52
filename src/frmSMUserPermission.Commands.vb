' Handles the buttons of the user permission form: saving the checked permission boxes to the
' selected user's database row, deleting a user, opening the new-user and reset-password dialogs,
' and repainting while the grid scrolls. Each action takes the user name from the current row of
' dgvUserList. Save and delete both load that user's row through an OleDbDataAdapter whose write
' commands come from an OleDbCommandBuilder. Both show the waiting form first and hide it again on
' their early exits as well as at the end. Both compare the selected name with
' Security.FlagTable.Status: delete refuses to go on when they match, while save reloads FlagTable
' from the saved row.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads one row for the selected user, copies each permission checkbox's Checked value into
    ''' the column named by the string table entry beside it, and writes the row back. Failures
    ''' inside Try, including the lack of a current grid row, go to ActivityLogger, and the waiting
    ''' form is hidden after End Try.
    ''' </summary>
    Private Sub SaveUserPermission(sender As Object, e As EventArgs) Handles btnSaveThisUserPermission.Click
        Call AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(363716))
        Try
            Dim u As String = CStr(dgvUserList.CurrentRow.Cells(StringResources.StringTable.GetString(363728)).Value)
            ' The user name sits between two fixed query pieces with each single quote doubled, so
            ' a name such as O'Neil becomes O''Neil and stays one string literal.
            Dim sql As String = StringResources.StringTable.GetString(363754) & u.Replace("'", "''") & StringResources.StringTable.GetString(363856)
            Dim tbl As New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            ' Constructing the builder ties it to the adapter so tbl.Update can generate an UPDATE
            ' statement from the select query. Without it, Update has no command to run. The
            ' generated command needs the query's result to include a key column.
            Dim cmd As New OleDbCommandBuilder(tbl)
            Dim dt As New DataTable
            tbl.Fill(dt)
            ''Kiem tra xem co user hay khong
            If dt.Rows.Count = 0 Then
                ' Exit Sub inside Try skips the HideWaitingForm call after End Try, so the form is
                ' hidden here, before the warning appears.
                Call AppUtilities.WarehouseHelpers.HideWaitingForm()
                MessageBox.Show(StringResources.StringTable.GetString(363862) & u & StringResources.StringTable.GetString(363874),
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ''Lan luot gan thong tin
            dt.Rows(0).Item(StringResources.StringTable.GetString(363908)) = fSMSecurityUser.Checked
            ' Only the first returned row is changed, and each column receives a Boolean. The
            ' column key and checkbox pairs must stay matched line by line. A key that names no
            ' column throws, which lands in the Catch before Update runs, so nothing is saved.
            dt.Rows(0).Item(StringResources.StringTable.GetString(363942)) = fSMChangePassword.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(363980)) = fSMRegisterPay.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364012)) = fSMOperationLog_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364056)) = fSMOperationLog_clear.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364102)) = fSMSysError_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364138)) = fSMSysError_clear.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364176)) = fSMSMRestoreImportData.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364224)) = fSMSetting.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364248)) = fMaterial_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364280)) = fMaterial_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364312)) = fMaterialType_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364352)) = fStockInfo_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364386)) = fStockInfo_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364420)) = fDepartment_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364456)) = fDepartment_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364492)) = fContact_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364522)) = fContact_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364552)) = fEmployee.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364574)) = fMeasureUnit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364602)) = fInitialData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364640)) = fInitialData_Edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364678)) = fInitialData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364716)) = fInitialData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364756)) = fGoodTransferData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364804)) = fGoodTransferData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364852)) = fGoodTransferData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364900)) = fGoodTransferData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(364950)) = fAssembleDismountData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365006)) = fAssembleDismountData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365062)) = fAssembleDismountData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365118)) = fAssembleDismountData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365176)) = fPurchaseData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365216)) = fPurchaseData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365256)) = fPurchaseData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365296)) = fPurchaseData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365338)) = fSellData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365370)) = fSellData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365402)) = fSellData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365434)) = fSellData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365468)) = fFinishGoodData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365512)) = fFinishGoodData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365556)) = fFinishGoodData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365600)) = fFinishGoodData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365646)) = fMaterialRequisitionData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365708)) = fMaterialRequisitionData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365770)) = fMaterialRequisitionData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365832)) = fMaterialRequisitionData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365896)) = fOtherInStockData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365944)) = fOtherInStockData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(365992)) = fOtherInStockData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366040)) = fOtherInStockData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366090)) = fOtherOutStockData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366140)) = fOtherOutStockData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366190)) = fOtherOutStockData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366240)) = fOtherOutStockData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366292)) = fInventoryProfitData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366346)) = fInventoryProfitData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366400)) = fInventoryProfitData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366454)) = fInventoryProfitData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366510)) = fInventoryLossData_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366560)) = fInventoryLossData_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366610)) = fInventoryLossData_post.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366660)) = fInventoryLossData_print.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366712)) = fPeriodList.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366738)) = fCurrentInventory.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366776)) = fStockGeneralLedger.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366818)) = fStockSubsidiaryLedger.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366866)) = fStockInOutDetail.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366904)) = fSellCostProfit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366938)) = fMaterialRequisitionCost.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(366990)) = fStockOutCost.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(367020)) = fMaterialLotQuery.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(367058)) = fStockIdleMaterial.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(367098)) = fMoneyInOut_view.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(367134)) = fMoneyInOut_edit.Checked
            dt.Rows(0).Item(StringResources.StringTable.GetString(367170)) = fMoneyInOut_report.Checked
            ' Sends the edited row to the database through the builder's UPDATE. If this throws,
            ' the FlagTable refresh below is skipped and FlagTable keeps its earlier values.
            tbl.Update(dt)
            dt.AcceptChanges()
            ''Kiem tra xem neu user hien tai thay doi thi gan thong tin cho no
            If u = Security.FlagTable.Status Then
                ' The same table, now holding the saved values, is handed to LoadSnapshot, so
                ' FlagTable picks up the change without a new query. For any other user nothing in
                ' memory is touched.
                Security.FlagTable.LoadSnapshot(dt)
            End If
        Catch
            ' The error number and description are logged, tagged with the form name plus a fixed
            ' suffix, and execution then continues to hide the waiting form.
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(367210), MessageBoxIcon.Error, False)
        End Try
        Call AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Deletes the selected user's row after two checks made before any database work. A name equal
    ''' to Security.FlagTable.Status is refused with a warning, and any other name needs a Yes to
    ''' the confirmation. This read of the current row sits outside Try, so a row must be selected.
    ''' </summary>
    Private Sub DeleteUser(sender As Object, e As EventArgs) Handles btnDeleteUser.Click
        Dim userName As String = CStr(dgvUserList.CurrentRow.Cells(StringResources.StringTable.GetString(367278)).Value)
        If Security.FlagTable.Status = userName Then
            MessageBox.Show(StringResources.StringTable.GetString(367304) & userName & StringResources.StringTable.GetString(367316), AppInfo.AppConfig.AppTitle,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            If MessageBox.Show(StringResources.StringTable.GetString(367346) & userName & StringResources.StringTable.GetString(367362), AppInfo.AppConfig.AppTitle,
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If
        Call AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(367370))
        Try
            ''Lay bang user duoc chon
            Dim sqlStatement As String = StringResources.StringTable.GetString(367384) & userName.Replace("'", "''") & StringResources.StringTable.GetString(367486)
            Dim tblUser As New OleDbDataAdapter(sqlStatement, AppInfo.AppConfig.GetConnection())
            ' As in the save path, the builder supplies the DELETE command that tblUser.Update
            ' uses.
            Dim cmbUser As New OleDbCommandBuilder(tblUser)
            Dim userTable As New DataTable
            tblUser.Fill(userTable)
            ''Kiem tra xem co lay du lieu ra khong
            If userTable.Rows.Count = 0 Then
                ' Hidden here because Exit Sub skips both the list reload and the final hide
                ' below.
                Call AppUtilities.WarehouseHelpers.HideWaitingForm()
                MessageBox.Show(StringResources.StringTable.GetString(367492) & userName & StringResources.StringTable.GetString(367504),
                                AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Delete only marks the row as deleted; the database row is removed when Update runs
            ' on the next line.
            userTable.Rows(0).Delete()
            tblUser.Update(userTable)
            ' This record, built from the user name, is written only after Update returns, because
            ' an exception in Update jumps straight to Catch.
            Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(367538) & userName & StringResources.StringTable.GetString(367554))
        Catch
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(367562), MessageBoxIcon.Error, False)
        End Try
        ' The grid is rebuilt whether the delete succeeded or the error was logged. It is not
        ' rebuilt on the early exit for a missing user.
        Call LoadUserList()
        Call AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Opens the new-user dialog modally and reloads the list once it closes, whatever the dialog
    ''' did.
    ''' </summary>
    Private Sub AddUser(sender As Object, e As EventArgs) Handles btnNewUser.Click
        ''Thêm 1 user vào danh sách
        Dim f As New frmSMUserPermission_new
        f.ShowDialog(Me)
        Call LoadUserList()
    End Sub

    ''' <summary>
    ''' Passes the selected name to the reset dialog's constructor and shows the dialog modally; the
    ''' list is not reloaded afterward.
    ''' </summary>
    Private Sub ResetPassword(sender As Object, e As EventArgs) Handles btnResetPassword.Click
        Dim f As frmSMUserPermission_resetPassword
        Dim userName As String = CStr(dgvUserList.CurrentRow.Cells(StringResources.StringTable.GetString(367606)).Value)
        f = New frmSMUserPermission_resetPassword(userName)
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Repaints the whole form on each scroll event of the user grid.
    ''' </summary>
    Private Sub ScrollRefresh(sender As Object, e As ScrollEventArgs) Handles dgvUserList.Scroll
        Me.Refresh()
    End Sub
End Class
End Namespace
