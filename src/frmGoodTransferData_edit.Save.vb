' Saves a goods-transfer voucher. Inside one database transaction it inserts a header row, then
' inserts two body rows for every grid line that has a goodID: a 支出 (outgoing) row tagged with the
' source stock and a 收入 (incoming) row tagged with the destination stock. Only after the commit
' does it log the action, copy the header into the list form's in-memory table, clear the entry
' grid and prepare a new voucher number. If any step before the commit fails, the transaction is
' rolled back and the form is left as it was.
Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits System.Windows.Forms.Form

    Private Sub SaveTransfer()
        Dim dbConn_ As OleDb.OleDbConnection = Nothing
        Dim strSelect_ As String
        Dim dbAdapter_ As OleDb.OleDbDataAdapter
        Dim dlt_a As DataTable
        Dim new_row As DataRow
        Dim dbAdapter_b As OleDb.OleDbDataAdapter
        Dim dlt_b As DataTable
        Dim i As Integer
        Dim stmTransaction As OleDb.OleDbTransaction
        Dim ex As Exception

        Try
            ' If getting the connection or starting the transaction throws, the error is logged
            ' and the method returns before any table is touched.
            dbConn_ = AppInfo.AppConfig.GetConnection()
            stmTransaction = dbConn_.BeginTransaction()
        Catch
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "的保存事件", MessageBoxIcon.Exclamation, False)
            ' The connection is still Nothing when GetConnection itself threw, which is why it is
            ' checked before disposing.
            If dbConn_ IsNot Nothing Then dbConn_.Dispose()
            Exit Sub
        End Try

        Try
            strSelect_ = "select * from BUS_stockVoucher_head_Transfer"
            dbAdapter_ = New OleDb.OleDbDataAdapter(strSelect_, dbConn_)
            ' Building the adapter's commands with the open transaction ties this header insert to
            ' the body inserts, so they are committed or rolled back together.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(dbAdapter_, strSelect_, dbConn_, stmTransaction) '添加库存表主表写数据功能
            dlt_a = New DataTable
            ' The whole table is loaded only to give NewRow the right columns. Loaded rows stay
            ' Unchanged, so Update writes only the added row.
            dbAdapter_.Fill(dlt_a)
            new_row = dlt_a.NewRow
            new_row("voucherID") = strStockVoucherID.Text
            ' CDate throws on date text it cannot parse. That sends control to the Catch and
            ' triggers the rollback.
            new_row("voucherDate") = CDate(dtmVoucherDate.Text)
            new_row("outStockName") = strOutStockName.Text
            new_row("inStockName") = strInStockName.Text
            ' These three fixed state markers are the same values written again into the mirrored
            ' row further down.
            new_row("KBD_0") = "optKBD"
            new_row("btnState") = "btnAdd"
            new_row("dgvState") = "dgvAdd"
            new_row("relateEmployee") = strRelateEmployee.Text
            new_row("checkPerson") = strCheckPerson.Text
            new_row("remark") = strRemark.Text
            new_row("lastOperatePerson") = Security.FlagTable.Status
            new_row("lastOperateDateTime") = Now()
            dlt_a.Rows.Add(new_row)
            ' This is an INSERT of the single Added row.
            dbAdapter_.Update(dlt_a)

            strSelect_ = "select * from BUS_stockVoucher_body_Transfer"
            dbAdapter_b = New OleDb.OleDbDataAdapter(strSelect_, dbConn_)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(dbAdapter_b, strSelect_, dbConn_, stmTransaction)
            dlt_b = New DataTable
            dbAdapter_b.Fill(dlt_b)
            '添加支出记录
            For i = 0 To _voucherTable.Rows.Count - 1
                ' Lines with a null or empty goodID, such as a blank trailing grid row, are
                ' skipped in both loops. Each kept line therefore yields exactly two body rows: 3
                ' filled lines plus 1 blank line give 6 inserts.
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i)("goodID")) = False Then
                    new_row = dlt_b.NewRow
                    new_row("voucherID") = strStockVoucherID.Text
                    new_row("voucherDate") = CDate(dtmVoucherDate.Text)
                    ' The outgoing row carries only outStockName. The incoming rows in the second
                    ' loop carry only inStockName.
                    new_row("outStockName") = strOutStockName.Text
                    new_row("goodID") = _voucherTable.Rows(i)("goodID")
                    new_row("transType") = "支出"
                    new_row("goodName") = _voucherTable.Rows(i)("goodName")
                    new_row("goodModel") = _voucherTable.Rows(i)("goodModel")
                    new_row("unit") = _voucherTable.Rows(i)("unit")
                    ' The price is forced to 0 while the amount is copied from the grid line
                    ' unchanged.
                    new_row("price") = 0
                    new_row("quantity") = _voucherTable.Rows(i)("quantity")
                    new_row("amount") = _voucherTable.Rows(i)("amount")
                    new_row("refuse") = _voucherTable.Rows(i)("remark")
                    new_row("relateEmployee") = _voucherTable.Rows(i)("relateEmployee")
                    new_row("lastOperateDateTime") = Now()
                    dlt_b.Rows.Add(new_row)
                End If
            Next
            '添加收入记录
            For i = 0 To _voucherTable.Rows.Count - 1
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i)("goodID")) = False Then
                    new_row = dlt_b.NewRow
                    new_row("voucherID") = strStockVoucherID.Text
                    new_row("voucherDate") = CDate(dtmVoucherDate.Text)
                    new_row("inStockName") = strInStockName.Text
                    new_row("goodID") = _voucherTable.Rows(i)("goodID")
                    new_row("transType") = "收入"
                    new_row("goodName") = _voucherTable.Rows(i)("goodName")
                    new_row("goodModel") = _voucherTable.Rows(i)("goodModel")
                    new_row("unit") = _voucherTable.Rows(i)("unit")
                    new_row("price") = 0
                    new_row("quantity") = _voucherTable.Rows(i)("quantity")
                    new_row("amount") = _voucherTable.Rows(i)("amount")
                    new_row("refuse") = _voucherTable.Rows(i)("remark")
                    new_row("relateEmployee") = _voucherTable.Rows(i)("relateEmployee")
                    new_row("lastOperateDateTime") = Now()
                    dlt_b.Rows.Add(new_row)
                End If
            Next
            ' All outgoing and incoming rows go out in this one Update, still inside the
            ' transaction.
            dbAdapter_b.Update(dlt_b)
            stmTransaction.Commit()
            ' This runs only after a successful commit.
            Call EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex
            Try
                ' A failing rollback is swallowed so that logging and the early exit still happen.
                stmTransaction.Rollback()
            Catch ex2 As Exception
            End Try
            Call Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "的保存事件", MessageBoxIcon.Exclamation, False)
            ' Exit Sub from the Catch still runs the Finally, and the grid keeps its lines so the
            ' user can save again.
            Exit Sub
        Finally
            ' This runs on both the success and the failure path and releases the transaction
            ' before the connection.
            stmTransaction.Dispose()
            dbConn_.Dispose()
        End Try
        ' This is reached only after the commit, so the log entry is written only for a voucher
        ' that was actually saved.
        Call Logging.DatabaseHelper.InsertRecord("新增单号为" & strStockVoucherID.Text & "的出入单" & "，并做支出、收入登记")
        Call AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\ReportTemplate\TMSet.frx")
        '自动添加到出入单主表
        Try
            ' Any error here is ignored, because the voucher is already committed and only the
            ' other form's view would be out of date.
            new_row = AppUtilities.WarehouseHelpers.GoodTransferDataForm.mDT_voucherMain.NewRow
            new_row("voucherID") = strStockVoucherID.Text
            new_row("voucherDate") = CDate(dtmVoucherDate.Text)
            new_row("outStockName") = strOutStockName.Text
            new_row("inStockName") = strInStockName.Text
            new_row("KBD_0") = "optKBD"
            new_row("btnState") = "btnAdd"
            new_row("dgvState") = "dgvAdd"
            new_row("relateEmployee") = strRelateEmployee.Text
            new_row("checkPerson") = strCheckPerson.Text
            new_row("remark") = strRemark.Text
            new_row("lastOperatePerson") = Security.FlagTable.Status
            new_row("lastOperateDateTime") = Now()
            AppUtilities.WarehouseHelpers.GoodTransferDataForm.mDT_voucherMain.Rows.Add(new_row)
            ' AcceptChanges marks the mirrored row as Unchanged, so a later update of that table
            ' will not insert it a second time.
            AppUtilities.WarehouseHelpers.GoodTransferDataForm.mDT_voucherMain.AcceptChanges()
        Catch ex3 As Exception
        End Try
        '清除原有的数据
        _voucherTable.Clear()
        '调整单据的项数
        Me.txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
        '某些控件的处理
        strRemark.Text = ""
        ' Unlike the remark, the employee and check-person texts are kept for the next voucher.
        ' Their caret is placed at the end of the text.
        strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
        strCheckPerson.SelectionStart = strCheckPerson.Text.Length
        dtmVoucherDate.Focus()
        ' The next number is built from the header table name and the voucher date still shown,
        ' after the fields have been reset.
        strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("BUS_stockVoucher_head_Transfer", CDate(dtmVoucherDate.Text))
    End Sub

End Class
End Namespace
