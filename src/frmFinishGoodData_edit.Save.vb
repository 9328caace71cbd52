' Saves a goods-in voucher entered on this form. SaveVoucher inserts a new header row into
' tblStockVoucherMain and a tblStockVoucherSub row for each filled line of _contentTable.
' UpdateVoucher deletes the header found under the number shown on FinishGoodDataForm, inserts a
' replacement and adds the detail rows. Both do all their database writes on one connection under
' one transaction. Only after the commit do they pass a statement to
' Logging.DatabaseHelper.InsertRecord, call PlaySoundIfExists and update the shared
' FinishGoodDataForm.mDT_voucherMain table. Any failure before that point rolls back, logs and
' returns early.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header values come from this form's controls and detail lines come from _contentTable. If
    ''' dtmVoucherDate.Text is not a valid date, CDate throws inside the second Try, so nothing is
    ''' saved and the error is logged.
    ''' </summary>
    Private Sub SaveVoucher()

        ' Starts as Nothing so the Catch below can tell whether GetConnection returned a
        ' connection before the failure.
        Dim iCn As OleDbConnection = Nothing
        Dim iDa As OleDbDataAdapter
        Dim dt As DataTable
        Dim i As Integer
        Dim iRow As DataRow
        Dim Sql As String
        Dim iTran As OleDbTransaction

        '保存该数据到数据库

        Try
            iCn = AppInfo.AppConfig.GetConnection()
            iTran = iCn.BeginTransaction
        Catch ex As Exception
            ' Err.Number and Err.Description carry the caught exception's details. The method then
            ' leaves without writing anything.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "/" & "打开数据库失败，未能保存数据", MessageBoxIcon.Exclamation, False)
            If iCn IsNot Nothing Then iCn.Dispose()
            Exit Sub
        End Try

        Try

            '保存主表

            Sql = "Select * from tblStockVoucherMain where stockVoucherID='XXXXXXX'"
            ' The ID in this query matches no voucher, so Fill returns only the table's columns
            ' and NewRow gets the tblStockVoucherMain layout with no existing rows.
            iDa = New OleDbDataAdapter(Sql, iCn)
            ' The same transaction iTran is handed over with each adapter, so both tables' writes
            ' belong to the one transaction committed further down.
            Call DataHelpers.ConversionUtilities.ConfigureAdapterCommands(iDa, Sql, iCn, iTran)
            dt = New DataTable

            iDa.Fill(dt)
            iRow = dt.NewRow

            iRow("stockVoucherID") = strStockVoucherID.Text        '单号
            iRow("voucherDate") = CDate(dtmVoucherDate.Text)       '日期
            iRow("stockSpaceName") = strInStockName.Text           '仓库名称
            iRow("voucherTitle") = "零配件入库单"                  '单证标题
            iRow("supplier") = strInSource.Text             '来源
            iRow("ResignEmployee") = strRelateEmployee.Text '联系人
            iRow("CheckPerson") = strCheckPerson.Text             '审核人
            iRow("strRemark") = strRemark.Text                     '备注
            ' The operator recorded on the header comes from Security.FlagTable.Status, not from a
            ' control on this form.
            iRow("strEmployee") = Security.FlagTable.Status '操作员
            iRow("strOperateDate") = Now()                          '操作时间

            dt.Rows.Add(iRow)

            iDa.Update(dt)

            '保存明细表
            Sql = "select * from tblStockVoucherSub where stockVoucherID='XXXXX'"   '初始为一个不存在的值，一则可读出表结构，二则新增一个空行
            iDa = New OleDbDataAdapter(Sql, iCn)
            Call DataHelpers.ConversionUtilities.ConfigureAdapterCommands(iDa, Sql, iCn, iTran)
            dt = New DataTable
            iDa.Fill(dt)

            ' Lines whose sparePartID is null or empty are skipped. For example, a grid of 5 rows
            ' with 2 blank parts yields 3 detail rows. If every line is blank, the Update below
            ' sends nothing but the header is still committed.
            For i = 0 To _contentTable.Rows.Count - 1    '_contentTable 此动态表包含了所有所选零件信息

                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_contentTable.Rows(i)("sparePartID")) = False Then         '如果零件部品代号不为空

                    iRow = dt.NewRow

                    iRow("stockVoucherID") = strStockVoucherID.Text      '单号
                    iRow("voucherDate") = CDate(dtmVoucherDate.Text)    '时间
                    iRow("stockSpaceName") = strInStockName.Text   '仓位名称
                    iRow("sparePartID") = _contentTable.Rows(i)("sparePartID") '零件代码
                    iRow("inOutQtyCode") = "IN"           '出入库代码
                    iRow("unitID") = _contentTable.Rows(i)("unitID")  '单位名称
                    iRow("modelTypeName") = _contentTable.Rows(i)("modelTypeName") '型号
                    iRow("sparePartName") = _contentTable.Rows(i)("sparePartName") '零件名称
                    ' unitPrice is always stored as 0, while totalPrice is copied from the line.
                    iRow("unitPrice") = 0                              '单价
                    iRow("totalPrice") = _contentTable.Rows(i)("totalPrice") '总价
                    iRow("matterRemark") = _contentTable.Rows(i)("matterRemark") '备注
                    iRow("qty") = _contentTable.Rows(i)("qty")    '数量
                    ' Unlike the header, each detail row takes its operator from the line's own
                    ' strEmployee value.
                    iRow("strEmployee") = _contentTable.Rows(i)("strEmployee")    '操作员
                    iRow("strOperateDate") = Now()     '操作时间
                    dt.Rows.Add(iRow)
                End If
            Next
            iDa.Update(dt)

            ' Commit is reached only after both Update calls succeed.
            iTran.Commit()

            '每次存入数据库才更新displayX表
            Call EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)


        Catch ex As Exception

            ' Rollback sits in its own Try because it can throw, for example when the failure came
            ' from IncrementUsedCount after Commit. The empty Catch lets the log entry still be
            ' written.
            Try
                iTran.Rollback()
            Catch
            End Try

            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "/" & "新增入库单发生错误", MessageBoxIcon.Exclamation, False)
            ' Exit Sub inside Catch still runs Finally, and it skips every in-memory step below.
            Exit Sub

        Finally
            ' iTran is always assigned here, because a failure in BeginTransaction already left
            ' the method in the first Catch.
            iTran.Dispose()
            iCn.Dispose()
        End Try

        '保存到内存表中
        Logging.DatabaseHelper.InsertRecord("INSERT INTO voucherMain(stockVoucherID,voucherDate,stockSpaceName,supplier,ResignEmployee,checkPerson,strRemark) VALUES ('" & strStockVoucherID.Text.Replace("'", "''") & "')")

        ' Reached only after a successful commit.
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(System.Windows.Forms.Application.StartupPath & "\零配件入库单.frx")

        ' Adds a matching row to the shared mDT_voucherMain table. AcceptChanges marks the row
        ' unchanged, so it is not left as a pending insert. Errors here are swallowed because the
        ' database is already committed.
        Try

            '填入主表记录
            iRow = AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherMain.NewRow


            iRow("stockVoucherID") = strStockVoucherID.Text
            iRow("voucherDate") = CDate(dtmVoucherDate.Text)       '日期
            iRow("stockSpaceName") = strInStockName.Text                       '仓库名称
            iRow("voucherTitle") = "零配件入库单"                            '单证标题
            iRow("supplier") = strInSource.Text                             '来源
            iRow("ResignEmployee") = strRelateEmployee.Text                    '联系人
            iRow("checkPerson") = strCheckPerson.Text                     '审核人
            iRow("strRemark") = strRemark.Text
            iRow("strEmployee") = Security.FlagTable.Status '操作员
            iRow("strOperateDate") = Now()

            AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherMain.Rows.Add(iRow)

            AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherMain.AcceptChanges()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The voucher's current number is read from FinishGoodDataForm.strStockVoucherID, and the new
    ''' values come from this form. The number itself may change.
    ''' </summary>
    Private Sub UpdateVoucher()

        Dim iCn As OleDbConnection = Nothing
        Dim iDa As OleDbDataAdapter
        Dim dt As DataTable
        Dim i As Integer
        Dim iRow As DataRow
        Dim Sql As String
        Dim iTran As OleDbTransaction

        '保存该数据到数据库

        Try
            iCn = AppInfo.AppConfig.GetConnection()
            iTran = iCn.BeginTransaction
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "/" & "打开数据库失败，未能保存数据", MessageBoxIcon.Exclamation, False)
            If iCn IsNot Nothing Then iCn.Dispose()
            Exit Sub
        End Try

        Try

            '保存主表

            Sql = "select * from tblStockVoucherMain where stockVoucherID='" & AppUtilities.WarehouseHelpers.FinishGoodDataForm.strStockVoucherID.Text.Replace("'", "''") & "'"
            ' The lookup uses the current number with single quotes doubled, so AB'1 becomes
            ' 'AB''1'.
            iDa = New OleDbDataAdapter(Sql, iCn)
            Call DataHelpers.ConversionUtilities.ConfigureAdapterCommands(iDa, Sql, iCn, iTran)
            dt = New DataTable

            iDa.Fill(dt)

            ' If no header matches, Rows(0) throws, the transaction rolls back and the error is
            ' logged. Otherwise the delete is sent to the database before the replacement row is
            ' built.
            dt.Rows(0).Delete()
            iDa.Update(dt)

            ' dt keeps its column layout after the delete, so NewRow still builds a
            ' tblStockVoucherMain row.
            iRow = dt.NewRow

            iRow("stockVoucherID") = strStockVoucherID.Text            '单号
            iRow("voucherDate") = CDate(dtmVoucherDate.Text)                   '日期
            iRow("stockSpaceName") = strInStockName.Text                       '仓库名称
            iRow("voucherTitle") = "零配件入库单"                          '单证标题
            iRow("supplier") = strInSource.Text                         '来源
            iRow("ResignEmployee") = strRelateEmployee.Text                    '联系人
            iRow("checkPerson") = strCheckPerson.Text                   '审核人
            iRow("strEmployee") = Security.FlagTable.Status      '操作员
            iRow("strRemark") = strRemark.Text
            iRow("strOperateDate") = Now()

            dt.Rows.Add(iRow)

            ' The earlier Update accepted the deletion, so this call sends only the newly added
            ' row as an insert.
            iDa.Update(dt)

            '保存明细表
            Sql = "select * from tblStockVoucherSub where stockVoucherID='XXXXX'"
            iDa = New OleDbDataAdapter(Sql, iCn)
            Call DataHelpers.ConversionUtilities.ConfigureAdapterCommands(iDa, Sql, iCn, iTran)
            dt = New DataTable
            iDa.Fill(dt)

            ' Uses the same filter as SaveVoucher: lines with an empty sparePartID are skipped.
            For i = 0 To _contentTable.Rows.Count - 1

                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_contentTable.Rows(i)("sparePartID")) = False Then

                    iRow = dt.NewRow

                    iRow("stockVoucherID") = strStockVoucherID.Text
                    iRow("voucherDate") = CDate(dtmVoucherDate.Text)
                    iRow("stockSpaceName") = strInStockName.Text
                    iRow("sparePartID") = _contentTable.Rows(i)("sparePartID")
                    iRow("inOutQtyCode") = "IN"
                    iRow("unitID") = _contentTable.Rows(i)("unitID")
                    iRow("modelTypeName") = _contentTable.Rows(i)("modelTypeName")
                    iRow("sparePartName") = _contentTable.Rows(i)("sparePartName")
                    iRow("unitPrice") = 0
                    iRow("totalPrice") = _contentTable.Rows(i)("totalPrice")
                    iRow("matterRemark") = _contentTable.Rows(i)("matterRemark")
                    iRow("qty") = _contentTable.Rows(i)("qty")
                    iRow("strEmployee") = _contentTable.Rows(i)("strEmployee")
                    iRow("strOperateDate") = Now()
                    dt.Rows.Add(iRow)
                End If
            Next
            iDa.Update(dt)

            ' Both tables are committed together here, and the employee count is incremented only
            ' afterwards.
            iTran.Commit()

            '每次存入数据库才更新displayX表
            Call EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch ex As Exception

            Try
                iTran.Rollback()
            Catch
            End Try

            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "/" & "新增入库单发生错误", MessageBoxIcon.Exclamation, False)
            Exit Sub

        Finally
            iTran.Dispose()
            iCn.Dispose()
        End Try

        '数据更新于临时表中
        Logging.DatabaseHelper.InsertRecord("delete * from voucherMain  where stockVoucherID='" & strStockVoucherID.Text.Replace("'", "''") & "' and stockvoucherid='" & AppUtilities.WarehouseHelpers.FinishGoodDataForm.strStockVoucherID.Text.Replace("'", "''") & "'")

        AppUtilities.WarehouseHelpers.PlaySoundIfExists(System.Windows.Forms.Application.StartupPath & "\零配件入库单.frx")

        Try
            ' Finds rows holding the previous voucher number and overwrites their fields in place,
            ' so the list shows the edited values without a reload. Any error is ignored.
            For Each iRow In AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherMain.Rows
                If iRow("stockVoucherID") = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strStockVoucherID.Text Then

                    iRow("stockVoucherID") = strStockVoucherID.Text          '单号
                    iRow("voucherDate") = CDate(dtmVoucherDate.Text)                 '日期
                    iRow("stockSpaceName") = strInStockName.Text                       '仓库名称
                    iRow("voucherTitle") = "零配件入库单"                          '单证标题
                    iRow("Supplier") = strInSource.Text                         '来源
                    iRow("ResignEmployee") = strRelateEmployee.Text                    '联系人
                    iRow("checkPerson") = strCheckPerson.Text                   '审核人
                    iRow("strRemark") = strRemark.Text
                    iRow("strEmployee") = Security.FlagTable.Status      '操作员

                    ' Called after each matching row, so the edited rows are left with no pending
                    ' changes.
                    AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next

        Catch
        End Try


        ' The form closes only on the success path; a database failure exits earlier and leaves it
        ' open.
        Me.Close()

    End Sub

End Class
End Namespace
