' Replaces a sell voucher that was opened for editing, and lets the user move a detail line up the
' grid. Saving runs inside one OleDb transaction: it deletes the main-table row found by the
' number still shown on the parent SellDataForm, inserts a new main row from this form's fields,
' and inserts one detail row for each line of _voucherTable that has a material ID. Only after the
' commit does it count the employee, write a history record, patch the parent's cached main table
' in memory and close the form. The move-up handler swaps cell values between the current grid row
' and the row above it.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

#Region "扩展保存事件"

    Private Sub ExpandSaveAsNew()
        Dim sqlconn As OleDbConnection = Nothing
        Dim myTran As OleDbTransaction
        Try
            ' BeginTransaction needs an open connection, so GetConnection must return one already
            ' open. If either call fails, the error is logged and nothing is written.
            sqlconn = AppInfo.AppConfig.GetConnection()
            myTran = sqlconn.BeginTransaction
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & procNamePreText & "ExpandSaveAsNew", MessageBoxIcon.Warning, False)
            If sqlconn IsNot Nothing Then sqlconn.Dispose()
            Exit Sub
        End Try

        Try
            '删除主表
            Dim _sql0 As String = "select * from " & tbl_VoucherMain & " where " & col_StockVoucherID & _
                "='" & Replace(AppUtilities.WarehouseHelpers.SellDataForm.strStockVoucherID.Text, "'", "''") & "'"
            ' The lookup uses the parent form's number, which is the original one, not this form's
            ' possibly edited number. Single quotes are doubled so the value stays inside the
            ' literal: A'1 becomes 'A''1'.
            Dim _da0 As New OleDbDataAdapter(_sql0, sqlconn)
            ' OleDb rejects a command on a connection with a pending transaction unless the
            ' command carries that transaction, so this adapter is configured with myTran.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(_da0, _sql0, sqlconn, myTran)
            Dim _dt0 As New DataTable
            _da0.Fill(_dt0)
            ' If no row matches, Rows(0) throws, and the Catch below rolls back. If several rows
            ' match, only the first one is deleted.
            _dt0.Rows(0).Delete()
            ' The DELETE is sent before the insert, so the new row can reuse the same voucher
            ' number when the user did not change it.
            _da0.Update(_dt0)
            '重新添加新纪录
            Dim _dr As DataRow = _dt0.NewRow
            _dr.Item(col_StockVoucherID) = strStockVoucherID.Text
            _dr.Item(col_VoucherDate) = CDate(dtmVoucherDate.Text)
            _dr.Item(col_OutStockName) = strOutStockName.Text
            ' The main row stores an empty out-stock type. Detail rows take theirs per line below.
            _dr.Item(col_OutStockTypeName) = ""
            _dr.Item(col_OutTarget) = strOutTarget.Text
            _dr.Item(col_RelateEmployee) = strRelateEmployee.Text
            _dr.Item(col_CreateUserName) = Global.Security.FlagTable.Status
            _dr.Item(col_Remark) = strRemark.Text
            ' The creation time is reset to the save time rather than kept from the original row.
            _dr.Item(col_CreateDateTime) = Now
            _dt0.Rows.Add(_dr)
            _da0.Update(_dt0)
            '添加明细表
            Dim _sql As String = "select * from " & tbl_Selldata & " where 1=0"
            Dim _da As New OleDbDataAdapter(_sql, sqlconn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(_da, _sql, sqlconn, myTran)
            Dim _dt As New DataTable
            _da.Fill(_dt)
            For irow As Integer = 0 To (_voucherTable.Rows.Count - 1)
                ' Lines with a null or empty material ID, such as a trailing blank grid row, are
                ' skipped.
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(irow).Item(col_MaterialID)) Then
                    _dr = _dt.NewRow
                    _dr.Item(col_StockVoucherID) = strStockVoucherID.Text
                    _dr.Item(col_VoucherDate) = CDate(dtmVoucherDate.Text)
                    _dr.Item(col_OutStockName) = strOutStockName.Text
                    ' The detail's out-stock type is copied from the grid's in-stock type column.
                    _dr.Item(col_OutStockTypeName) = _voucherTable.Rows(irow).Item(col_InStockTypeName)
                    _dr.Item(col_MaterialID) = _voucherTable.Rows(irow).Item(col_MaterialID)
                    _dr.Item(col_MaterialName) = _voucherTable.Rows(irow).Item(col_MaterialName)
                    _dr.Item(col_Specification) = _voucherTable.Rows(irow).Item(col_Specification)
                    _dr.Item(col_MeasureUnit) = _voucherTable.Rows(irow).Item(col_MeasureUnit)
                    _dr.Item(col_Amount) = _voucherTable.Rows(irow).Item(col_Amount)
                    _dr.Item(col_UnitPrice) = _voucherTable.Rows(irow).Item(col_UnitPrice)
                    _dr.Item(col_TotalAmount) = _voucherTable.Rows(irow).Item(col_TotalAmount)
                    _dr.Item(col_SimpleBarCode) = _voucherTable.Rows(irow).Item(col_SimpleBarCode)
                    _dr.Item(col_BarCode) = _voucherTable.Rows(irow).Item(col_BarCode)
                    _dr.Item(col_CreateDateTime) = Now
                    _dt.Rows.Add(_dr)
                End If
            Next
            ' One Update sends every added detail row. If every line was skipped, nothing is sent.
            _da.Update(_dt)
            ' The employee is counted after the commit, so only a saved voucher counts.
            myTran.Commit()

            ' This call runs after the commit. If it throws, the Catch below still runs: the
            ' rollback fails and is swallowed, and the method exits before the history record is
            ' written and the form is closed.
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text) '-------2012年7月31日---------

        Catch ex As Exception
            Try
                ' Rollback can itself throw, for example on a broken connection; that error is
                ' ignored so the original one is the one logged.
                myTran.Rollback()
            Catch ex2 As Exception

            End Try
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & procNamePreText & "ExpandSaveAsNew", MessageBoxIcon.Warning, False)
            ' Exiting here leaves the form open with the user's edits. Finally still disposes the
            ' transaction and connection.
            Exit Sub
        Finally
            myTran.Dispose()
            sqlconn.Dispose()
        End Try

        ' The record names both the new number and the original one, which the parent's text box
        ' still holds.
        Logging.DatabaseHelper.InsertRecord("修改单据号：" & strStockVoucherID.Text & "，原单据号：" & _
            AppUtilities.WarehouseHelpers.SellDataForm.strStockVoucherID.Text & "。")
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\EW.mdb")

        ' Any error while patching the cache is ignored, so the form still closes.
        Try
            ' The parent's in-memory table is edited to match the saved row rather than reloaded.
            ' Rows are matched by the original number.
            For Each dr As DataRow In AppUtilities.WarehouseHelpers.SellDataForm.mDT_voucherMain.Rows
                If dr.Item(col_StockVoucherID) = AppUtilities.WarehouseHelpers.SellDataForm.strStockVoucherID.Text Then
                    dr.Item(col_StockVoucherID) = strStockVoucherID.Text
                    dr.Item(col_VoucherDate) = CDate(dtmVoucherDate.Text)
                    dr.Item(col_OutStockName) = strOutStockName.Text
                    dr.Item(col_OutStockTypeName) = ""
                    dr.Item(col_OutTarget) = strOutTarget.Text
                    dr.Item(col_RelateEmployee) = strRelateEmployee.Text
                    dr.Item(col_Remark) = strRemark.Text
                    dr.Item(col_CreateUserName) = Global.Security.FlagTable.Status

                    ' AcceptChanges marks these edits as unchanged, so the parent does not see
                    ' them as pending changes to save.
                    AppUtilities.WarehouseHelpers.SellDataForm.mDT_voucherMain.AcceptChanges()

                End If
            Next
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
#End Region

#Region "上移一行"
    ''' <summary>
    ''' Swaps the current grid row with the row above it, one column at a time. Pressing it on the
    ''' first row only beeps.
    ''' </summary>
    Private Sub MoveRowUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' If no row is current, CurrentRow is Nothing; the resulting exception is caught and
            ' logged below.
            If dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            Else
                ' The pending cell edit is committed and the table's changes accepted before
                ' swapping, so the swap works on settled values.
                dgvVoucherContent.EndEdit()
                Me.Validate()
                _voucherTable.AcceptChanges()
                ' The material lookup button and list are hidden, since they belong to the cell
                ' being moved.
                btnFindMaterialID.Visible = False
                dgvMaterialList.Visible = False
                Dim row As Integer = dgvVoucherContent.CurrentRow.Index
                Dim rowUp As Integer = dgvVoucherContent.CurrentRow.Index - 1
                ' Only the columns listed below are swapped. Any other column, such as the
                ' in-stock type read on save, stays with its grid row.
                Dim stemp As Object
                stemp = dgvVoucherContent.Rows(row).Cells(col_MaterialID).Value
                dgvVoucherContent.Rows(row).Cells(col_MaterialID).Value = dgvVoucherContent.Rows(rowUp).Cells(col_MaterialID).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_MaterialID).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_MaterialName).Value
                dgvVoucherContent.Rows(row).Cells(col_MaterialName).Value = dgvVoucherContent.Rows(rowUp).Cells(col_MaterialName).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_MaterialName).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_MaterialAreaName1).Value
                dgvVoucherContent.Rows(row).Cells(col_MaterialAreaName1).Value = dgvVoucherContent.Rows(rowUp).Cells(col_MaterialAreaName1).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_MaterialAreaName1).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_Specification).Value
                dgvVoucherContent.Rows(row).Cells(col_Specification).Value = dgvVoucherContent.Rows(rowUp).Cells(col_Specification).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_Specification).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_MeasureUnit).Value
                dgvVoucherContent.Rows(row).Cells(col_MeasureUnit).Value = dgvVoucherContent.Rows(rowUp).Cells(col_MeasureUnit).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_MeasureUnit).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_Amount).Value
                dgvVoucherContent.Rows(row).Cells(col_Amount).Value = dgvVoucherContent.Rows(rowUp).Cells(col_Amount).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_Amount).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_UnitPrice).Value
                dgvVoucherContent.Rows(row).Cells(col_UnitPrice).Value = dgvVoucherContent.Rows(rowUp).Cells(col_UnitPrice).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_UnitPrice).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_TotalAmount).Value
                dgvVoucherContent.Rows(row).Cells(col_TotalAmount).Value = dgvVoucherContent.Rows(rowUp).Cells(col_TotalAmount).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_TotalAmount).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_BarCode).Value
                dgvVoucherContent.Rows(row).Cells(col_BarCode).Value = dgvVoucherContent.Rows(rowUp).Cells(col_BarCode).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_BarCode).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_SimpleBarCode).Value
                dgvVoucherContent.Rows(row).Cells(col_SimpleBarCode).Value = dgvVoucherContent.Rows(rowUp).Cells(col_SimpleBarCode).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_SimpleBarCode).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_ProduceDate).Value
                dgvVoucherContent.Rows(row).Cells(col_ProduceDate).Value = dgvVoucherContent.Rows(rowUp).Cells(col_ProduceDate).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_ProduceDate).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_GUARANTEEPERIOD).Value
                dgvVoucherContent.Rows(row).Cells(col_GUARANTEEPERIOD).Value = dgvVoucherContent.Rows(rowUp).Cells(col_GUARANTEEPERIOD).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_GUARANTEEPERIOD).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_EFFECTIVEDATE).Value
                dgvVoucherContent.Rows(row).Cells(col_EFFECTIVEDATE).Value = dgvVoucherContent.Rows(rowUp).Cells(col_EFFECTIVEDATE).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_EFFECTIVEDATE).Value = stemp

                stemp = dgvVoucherContent.Rows(row).Cells(col_StockVoucherID).Value
                dgvVoucherContent.Rows(row).Cells(col_StockVoucherID).Value = dgvVoucherContent.Rows(rowUp).Cells(col_StockVoucherID).Value
                dgvVoucherContent.Rows(rowUp).Cells(col_StockVoucherID).Value = stemp

                Try
                    ' Moving the current cell to the upper row lets repeated clicks keep moving
                    ' the same line. A failure here is ignored.
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(rowUp).Cells(col_MaterialID)
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' The log uses the name MoveUpRow, not the method name, so search the log for that
            ' text.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & procNamePreText & "MoveUpRow", MessageBoxIcon.Warning, True)
        End Try
    End Sub
#End Region
End Class
End Namespace
