' Validates and saves a sell voucher from the edit form. CheckData_Add checks the posting date,
' the out-stock name and the voucher ID text, then applies a duplicate-ID rule chosen by the
' operation mode held on SellDataForm, focusing the field at fault when a check fails.
' SaveSellVoucher writes one master row and its detail rows inside a single OleDb transaction.
' Only after that succeeds does it log the action, mirror the master row into SellDataForm's
' in-memory mDT_voucherMain table and reset the form for the next voucher with a freshly generated
' ID.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits Form

    ''' <summary>
    ''' Returns True only when every check passes. Each failing check except the date check shows a
    ''' message here, and every failing check moves focus to the control to correct.
    ''' </summary>
    Private Function CheckData_Add() As Boolean
        Try
            If (Common.VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False) Then
                dtmVoucherDate.Focus() : Return False
            End If

            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strOutStockName.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(697192),
                    AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strOutStockName.Focus() : strOutStockName.DroppedDown = True : Return False
            End If

            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(697212),
                    AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus() : Return False
            End If
            ' Rejects an ID that contains any character from a set loaded from the string table.
            If Global.Text.StringHelper.ContainsAnyChar(strStockVoucherID.Text, StringResources.StringTable.GetString(697232)) Then
                MessageBox.Show(StringResources.StringTable.GetString(697240),
                    AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus() : Return False
            End If

            ' The mode string on SellDataForm picks the duplicate rule. A mode matching neither
            ' case skips the duplicate check and reaches Return True.
            Select Case AppUtilities.WarehouseHelpers.SellDataForm.mOperation
                Case StringResources.StringTable.GetString(697270)
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) = True Then
                        MessageBox.Show(StringResources.StringTable.GetString(697280) & strStockVoucherID.Text & StringResources.StringTable.GetString(697294),
                                        AppInfo.AppConfig.AppTitle,
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If

                Case StringResources.StringTable.GetString(697322)
                    ' In this mode an existing ID is accepted only when it equals the ID shown on
                    ' SellDataForm, so a voucher may keep its own number. Because And does not
                    ' short-circuit, RecordExists runs even when the IDs match.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) = True And Not (strStockVoucherID.Text = AppUtilities.WarehouseHelpers.SellDataForm.strStockVoucherID.Text) Then
                        MessageBox.Show(StringResources.StringTable.GetString(697334) & strStockVoucherID.Text & StringResources.StringTable.GetString(697348),
                                        AppInfo.AppConfig.AppTitle,
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If

            End Select

            Return True
        Catch ex As Exception
            ' After logging, control leaves the Try without a Return, so the function yields
            ' False, the Boolean default.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(697376),
                            MessageBoxIcon.Exclamation, False)
        End Try
    End Function

    ''' <summary>
    ''' The master and detail inserts share one transaction and are committed together, so a failure
    ''' in either leaves neither saved.
    ''' </summary>
    Private Sub SaveSellVoucher()
        'BEGIN TRANSACTION
        Dim sCon As OleDbConnection = Nothing
        Dim tran As OleDbTransaction
        Try
            sCon = AppInfo.AppConfig.GetConnection()
            'transaction
            tran = sCon.BeginTransaction
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(697400),
                            MessageBoxIcon.Exclamation, False)
            ' If opening the connection or starting the transaction fails, the connection is
            ' released and nothing below runs.
            If sCon IsNot Nothing Then sCon.Dispose()
            Exit Sub
        End Try

        Dim daMain As OleDbDataAdapter
        Dim dtMain As DataTable
        Dim i As Integer
        Dim dr As DataRow
        Dim strSQL As String
        Try
            strSQL = StringResources.StringTable.GetString(697428)
            daMain = New OleDbDataAdapter(strSQL, sCon)
            ' tran is passed in because OleDb refuses commands on a connection with a pending
            ' local transaction unless the command carries that transaction.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(daMain, strSQL, sCon, tran)

            dtMain = New DataTable
            ' Fill gives dtMain the query's columns so NewRow has them. Only the new row is in the
            ' Added state, so Update inserts just that row.
            daMain.Fill(dtMain)

            'add master
            dr = dtMain.NewRow
            dr(StringResources.StringTable.GetString(697936)) = strStockVoucherID.Text
            dr(StringResources.StringTable.GetString(697974)) = CDate(dtmVoucherDate.Text)
            dr(StringResources.StringTable.GetString(698006)) = strOutStockName.Text
            dr(StringResources.StringTable.GetString(698040)) = StringResources.StringTable.GetString(698072)
            dr(StringResources.StringTable.GetString(698082)) = strOutTarget.Text
            dr(StringResources.StringTable.GetString(698110)) = strRelateEmployee.Text
            dr(StringResources.StringTable.GetString(698148)) = Security.FlagTable.Status
            dr(StringResources.StringTable.GetString(698182)) = strRemark.Text
            dr(StringResources.StringTable.GetString(698204)) = Now()

            dtMain.Rows.Add(dr)
            daMain.Update(dtMain)

            'add details
            strSQL = StringResources.StringTable.GetString(698244)
            Dim daDetails As New OleDbDataAdapter(strSQL, sCon)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(daDetails, strSQL, sCon, tran)

            Dim dtDetails As New DataTable
            daDetails.Fill(dtDetails)

            ' Grid rows whose key column is null or empty are skipped. For example, five rows with
            ' two blank ones produce three detail rows.
            For i = 0 To _voucherTable.Rows.Count - 1
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i)(StringResources.StringTable.GetString(698802))) = False Then
                    dr = dtDetails.NewRow
                    dr(StringResources.StringTable.GetString(698832)) = strStockVoucherID.Text
                    dr(StringResources.StringTable.GetString(698870)) = CDate(dtmVoucherDate.Text)
                    dr(StringResources.StringTable.GetString(698902)) = strOutStockName.Text
                    dr(StringResources.StringTable.GetString(698930)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(698960))
                    dr(StringResources.StringTable.GetString(698990)) = StringResources.StringTable.GetString(699018)
                    dr(StringResources.StringTable.GetString(699038)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699064))
                    dr(StringResources.StringTable.GetString(699090)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699130))
                    dr(StringResources.StringTable.GetString(699170)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699206))
                    dr(StringResources.StringTable.GetString(699242)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699266))
                    dr(StringResources.StringTable.GetString(699290)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699324))
                    dr(StringResources.StringTable.GetString(699358)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699388))
                    dr(StringResources.StringTable.GetString(699418)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699438))
                    dr(StringResources.StringTable.GetString(699458)) = _voucherTable.Rows(i)(StringResources.StringTable.GetString(699480))
                    dr(StringResources.StringTable.GetString(699502)) = Now()
                    dtDetails.Rows.Add(dr)
                End If
            Next
            ' One Update call inserts every detail row added in the loop.
            daDetails.Update(dtDetails)
            'commit
            tran.Commit()

            ' Runs only after a successful commit.
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch ex As Exception
            Try
                ' Rollback has its own guard so that a failure while rolling back cannot stop the
                ' original error from being logged.
                tran.Rollback()
            Catch ex2 As Exception

            End Try

            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Name & StringResources.StringTable.GetString(699542),
                            MessageBoxIcon.Exclamation, False)
            ' Exit Sub still runs the Finally block, but it skips the logging, the in-memory
            ' update and the form reset below.
            Exit Sub
        Finally
            ' The transaction and connection are disposed on success and failure alike.
            tran.Dispose()
            sCon.Dispose()
        End Try

        'cai dat log
        Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(699570) & strStockVoucherID.Text & StringResources.StringTable.GetString(699590))

        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & StringResources.StringTable.GetString(699598))

        'them tren ram datatable
        Try
            ' Mirrors the saved master row into the list form's table so it shows without a
            ' reload. Any error here is swallowed because the database save has already been
            ' committed.
            dr = AppUtilities.WarehouseHelpers.SellDataForm.mDT_voucherMain.NewRow
            dr(StringResources.StringTable.GetString(699650)) = strStockVoucherID.Text
            dr(StringResources.StringTable.GetString(699688)) = CDate(dtmVoucherDate.Text)
            dr(StringResources.StringTable.GetString(699720)) = strOutStockName.Text
            dr(StringResources.StringTable.GetString(699754)) = StringResources.StringTable.GetString(699786)
            dr(StringResources.StringTable.GetString(699796)) = strOutTarget.Text
            dr(StringResources.StringTable.GetString(699824)) = strRelateEmployee.Text
            dr(StringResources.StringTable.GetString(699862)) = strRemark.Text
            dr(StringResources.StringTable.GetString(699884)) = Security.FlagTable.Status
            dr(StringResources.StringTable.GetString(699918)) = Now()
            AppUtilities.WarehouseHelpers.SellDataForm.mDT_voucherMain.Rows.Add(dr)
            ' AcceptChanges marks the mirrored row Unchanged, so it is not treated as a pending
            ' insert if that table is later passed to an adapter's Update.
            AppUtilities.WarehouseHelpers.SellDataForm.mDT_voucherMain.AcceptChanges()
        Catch ex As Exception
        End Try

        ' Clears the entered lines and recomputes the grid summary for the next voucher.
        _voucherTable.Clear()
        txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)

        strRemark.Text = ""


        ' Places the caret at the end of the retained target and employee text.
        strOutTarget.SelectionStart = strOutTarget.Text.Length
        strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
        dtmVoucherDate.Focus()
        ' Builds the next voucher ID from a prefix in the string table and the current voucher
        ' date.
        strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber(StringResources.StringTable.GetString(699958), CDate(dtmVoucherDate.Text))
    End Sub

End Class
End Namespace
