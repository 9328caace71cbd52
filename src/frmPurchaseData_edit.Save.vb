' Validates a purchase voucher entered on this form, then saves its header and its detail lines in
' one database transaction. ValidateInput reads the form's controls and the shared
' PurchaseDataForm state, where mOperation selects how the voucher-number uniqueness check is
' done. SaveVoucher writes one tb_voucherMain row, then one tb_StockVoucherDetail row for each
' line in _voucherLineTable that has a QTNO. After the commit it logs the insert and copies the
' header into the purchase form's in-memory mDT_voucherMain table.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each check returns False at its first failure and puts focus on the control at fault; the
    ''' date check shows no message here. If anything throws, the error is logged and the function
    ''' reaches its end without a Return, so it yields the Boolean default, False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try
            ' 檢查日期

            If Not Common.VoucherService.ValidatePostingDate(dtmVoucherDate.Text) Then
                dtmVoucherDate.Focus()
                Return False
            End If

            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) Then
                MessageBox.Show(PurchaseWords.寄件人名稱 + PurchaseWords.不可為空值, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strInStockName.Focus()
                ' Opens the dropdown so the user can pick a name straight away.
                strInStockName.DroppedDown = True
                Return False
            End If

            '檢查輸入進貨單號不可為空值
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show(PurchaseWords.請在 + PurchaseWords.進貨單號 + PurchaseWords.欄位輸入值 + PurchaseWords.不可為空值, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If

            '檢查'進貨單號'欄位值是否有引號
            If Global.Text.StringHelper.ContainsAnyChar(strStockVoucherID.Text, _quoteChars) Then
                MessageBox.Show(PurchaseWords.進貨單號 + PurchaseWords.欄位值 + PurchaseWords.不可 + PurchaseWords.包含單引號 + "(')", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If

            '檢查進貨單號是否已存在
            Select Case AppUtilities.WarehouseHelpers.PurchaseDataForm.mOperation
                Case wMode.btnType_Edit_Add_StockVoucherData, wMode.btnType_Edit_Copy_StockVoucherData
                    ' In add and copy mode, any existing voucher with this number blocks the save.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) Then
                        MessageBox.Show(PurchaseWords.進貨單號 + strStockVoucherID.Text + PurchaseWords.已被使用, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If
                Case wMode.btnType_Edit_Edit_StockVoucherData
                    ' In edit mode a voucher number that already exists is accepted only if it
                    ' equals the number shown on the purchase data form. For example, editing
                    ' voucher A and keeping A passes, but changing it to an existing B fails.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) And Not strStockVoucherID.Text = AppUtilities.WarehouseHelpers.PurchaseDataForm.strStockVoucherID.Text Then
                        MessageBox.Show(PurchaseWords.進貨單號 + strStockVoucherID.Text + PurchaseWords.已被使用, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If

            End Select
            ' Any other operation mode skips the uniqueness check entirely.
            Return True
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":dataIsValid()", MessageBoxIcon.Exclamation, False)
        End Try

    End Function

    Private Sub SaveVoucher()
        Dim Cnt As OleDbConnection = Nothing, mda As OleDbDataAdapter, mdb As OleDbDataAdapter, tableA As DataTable, tableB As DataTable, i As Int32, mdaRow As DataRow, SqlStr As String, SQLTran As OleDbTransaction
        Try
            Cnt = AppInfo.AppConfig.GetConnection()
            ' If getting the connection or starting the transaction fails, the error is logged and
            ' nothing is written.
            SQLTran = Cnt.BeginTransaction()
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":cmdUpdate()", MessageBoxIcon.Exclamation, False)
            If Cnt IsNot Nothing Then Cnt.Dispose()
            Exit Sub
        End Try

        Try

            SqlStr = "SELECT * FROM tb_voucherMain"
            mda = New OleDbDataAdapter(SqlStr, Cnt)
            ' The adapter receives the transaction, so the later Update runs inside it together
            ' with the detail update.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mda, SqlStr, Cnt, SQLTran)
            tableA = New DataTable
            ' Filling gives tableA the table's columns for NewRow. The filled rows are Unchanged,
            ' so Update sends only the one added row.
            mda.Fill(tableA)
            mdaRow = tableA.NewRow
            mdaRow("strStockVoucherID") = strStockVoucherID.Text  '傳票編號
            mdaRow("dtmQTDate") = CDate(dtmVoucherDate.Text)
            mdaRow("strInStockName") = strInStockName.Text
            mdaRow("strStatus") = PurchaseWords.進貨料件   '狀態(借入/借出，進貨/退貨)
            mdaRow("strInSource") = strInSource.Text
            mdaRow("strRelateEmployee") = strRelateEmployee.Text
            mdaRow("strCheckPerson") = strCheckPerson.Text
            mdaRow("SerialNum") = Security.FlagTable.Status
            mdaRow("strRemark") = strRemark.Text
            mdaRow("enterdate") = Now
            tableA.Rows.Add(mdaRow)
            mda.Update(tableA)

            '更新tb_StockVoucherDetail
            SqlStr = "SELECT * FROM tb_StockVoucherDetail"
            mdb = New OleDbDataAdapter(SqlStr, Cnt)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mdb, SqlStr, Cnt, SQLTran)
            tableB = New DataTable
            mdb.Fill(tableB)

            ' Grid rows with an empty QTNO are skipped. For example, three grid rows where the
            ' third has no QTNO produce two detail rows.
            For i = 0 To _voucherLineTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherLineTable.Rows(i).Item("QTNO")) Then
                    mdaRow = tableB.NewRow
                    mdaRow("strStockVoucherID") = strStockVoucherID.Text  '傳票編號
                    mdaRow("dtmQTDate") = CDate(dtmVoucherDate.Text)
                    mdaRow("strInStockName") = strInStockName.Text
                    mdaRow("QTNO") = _voucherLineTable.Rows(i).Item("QTNO")
                    ' PO is always stored as an empty string, while PONO is copied from the line.
                    mdaRow("PO") = ""
                    mdaRow("PONO") = _voucherLineTable.Rows(i).Item("PONO")
                    mdaRow("LotNumber") = _voucherLineTable.Rows(i).Item("LotNumber")
                    mdaRow("ProductName") = _voucherLineTable.Rows(i).Item("ProductName")
                    mdaRow("Spec") = _voucherLineTable.Rows(i).Item("Spec")
                    mdaRow("Quantity") = _voucherLineTable.Rows(i).Item("Quantity")
                    mdaRow("Unit") = _voucherLineTable.Rows(i).Item("Unit")
                    mdaRow("arrivaldate") = _voucherLineTable.Rows(i).Item("arrivaldate")
                    mdaRow("remark") = _voucherLineTable.Rows(i).Item("remark")
                    mdaRow("enterdate") = Now
                    tableB.Rows.Add(mdaRow)
                End If
            Next i
            mdb.Update(tableB)
            ' The commit happens only after both the header and detail updates succeed. An
            ' exception before it rolls back both together.
            SQLTran.Commit()
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            ' The rollback has its own empty Try, so a failed rollback cannot stop the original
            ' error from being logged.
            Try
                SQLTran.Rollback()
            Catch
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":cmdUpdate()", MessageBoxIcon.Exclamation, False)
            ' Exit Sub inside Catch still runs Finally, so the transaction and connection are
            ' disposed. The post-save steps below run only after a successful commit.
            Exit Sub
        Finally
            SQLTran.Dispose()
            Cnt.Dispose()
        End Try
        Logging.DatabaseHelper.InsertRecord(PurchaseWords.進貨單 & ":" & strStockVoucherID.Text & PurchaseWords.已加入到資料庫)
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & gl_FILE_MDB)
        '同時也載入'傳票主檔'內.
        Try
            ' Mirrors the saved header into the purchase form's table. Failures are swallowed
            ' because the database write has already committed. Its enterdate comes from a second
            ' call to Now, so it can differ slightly from the stored row.
            mdaRow = AppUtilities.WarehouseHelpers.PurchaseDataForm.mDT_voucherMain.NewRow
            mdaRow("strStockVoucherID") = strStockVoucherID.Text  '傳票編號
            mdaRow("dtmQTDate") = CDate(dtmVoucherDate.Text)
            mdaRow("strInStockName") = strInStockName.Text
            mdaRow("strStatus") = PurchaseWords.進貨料件
            mdaRow("strInSource") = strInSource.Text
            mdaRow("strRelateEmployee") = strRelateEmployee.Text
            mdaRow("strCheckPerson") = strCheckPerson.Text
            mdaRow("strRemark") = strRemark.Text
            mdaRow("SerialNum") = Security.FlagTable.Status
            mdaRow("enterdate") = Now
            AppUtilities.WarehouseHelpers.PurchaseDataForm.mDT_voucherMain.Rows.Add(mdaRow)
            ' AcceptChanges marks the new row Unchanged, so that table does not hold it as a
            ' pending insert.
            AppUtilities.WarehouseHelpers.PurchaseDataForm.mDT_voucherMain.AcceptChanges()
        Catch
        End Try
    End Sub


End Class
End Namespace
