' Edits a stock-transfer voucher by deleting its header row and writing a new header and new
' detail rows, all inside one database transaction. The voucher being replaced is found through
' the list form reached via AppUtilities.WarehouseHelpers, while the new values come from this
' form's controls and its _voucherTable grid data. After the commit, the method writes a log
' record and refreshes the matching header row in the list form's in-memory table, so the list
' shows the edit without reloading. The form then closes.
Imports System.Windows.Forms
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only to the end on success; any failure is logged, any pending work is rolled back, and
    ''' the form stays open.
    ''' </summary>
    Private Sub UpdateGoodTransfer()
        Dim mConnection As OleDbConnection = Nothing
        Dim mAdapter2_Main As OleDbDataAdapter
        Dim mAdapter2_Dtl As OleDbDataAdapter
        Dim mDT_voucherMain As DataTable
        Dim mDT_voucherDtl As DataTable
        Dim i As Integer
        Dim mR_voucherMain As DataRow
        Dim sSQL As String
        Dim mTransaction_main As OleDbTransaction
        Try
            ' The transaction is begun at once because every adapter command below must join it
            ' for the rollback in the Catch to undo all of them.
            mConnection = AppInfo.AppConfig.GetConnection()
            mTransaction_main = mConnection.BeginTransaction
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(472746), MessageBoxIcon.Exclamation, False)
            ' No transaction exists yet, so only the connection needs releasing before giving up.
            If mConnection IsNot Nothing Then mConnection.Dispose()
            Return
        End Try

        Try
            ' Selects by the voucher ID shown on the list form, which may differ from the ID typed
            ' in this form's box; single quotes are doubled so a quote in the ID cannot end the
            ' SQL literal early.
            sSQL = StringResources.StringTable.GetString(472774) & AppUtilities.WarehouseHelpers.GoodTransferDataForm.strStockVoucherID.Text.Replace("'", "''") & StringResources.StringTable.GetString(473304)
            mAdapter2_Main = New OleDbDataAdapter(sSQL, mConnection)
            ' OleDb requires commands on a connection with a pending transaction to be enlisted in
            ' it, so the transaction is passed along with the connection.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapter2_Main, sSQL, mConnection, mTransaction_main)
            mDT_voucherMain = New DataTable
            ' If no row matches the ID, Rows(0) throws, the Catch rolls back and nothing is
            ' changed.
            mAdapter2_Main.Fill(mDT_voucherMain)
            '删除
            mDT_voucherMain.Rows(0).Delete()
            ' The delete goes to the database before the new row is added, so the old and the
            ' replacement headers are never in the table at once; Update also drops the deleted
            ' row from mDT_voucherMain.
            mAdapter2_Main.Update(mDT_voucherMain)
            '插入
            mR_voucherMain = mDT_voucherMain.NewRow
            mR_voucherMain.Item(StringResources.StringTable.GetString(473310)) = strStockVoucherID.Text
            ' CDate throws on text that isn't a date, which aborts and rolls back the whole edit.
            mR_voucherMain.Item(StringResources.StringTable.GetString(473348)) = CDate(dtmVoucherDate.Text)
            mR_voucherMain.Item(StringResources.StringTable.GetString(473380)) = strOutStockName.Text
            mR_voucherMain.Item(StringResources.StringTable.GetString(473414)) = strInStockName.Text
            mR_voucherMain.Item(StringResources.StringTable.GetString(473446)) = StringResources.StringTable.GetString(473478)
            mR_voucherMain.Item(StringResources.StringTable.GetString(473488)) = StringResources.StringTable.GetString(473514)
            mR_voucherMain.Item(StringResources.StringTable.GetString(473526)) = StringResources.StringTable.GetString(473554)
            mR_voucherMain.Item(StringResources.StringTable.GetString(473566)) = strRelateEmployee.Text
            mR_voucherMain.Item(StringResources.StringTable.GetString(473604)) = strCheckPerson.Text
            mR_voucherMain.Item(StringResources.StringTable.GetString(473636)) = Security.FlagTable.Status
            mR_voucherMain.Item(StringResources.StringTable.GetString(473670)) = strRemark.Text
            mR_voucherMain.Item(StringResources.StringTable.GetString(473692)) = Now
            mDT_voucherMain.Rows.Add(mR_voucherMain)
            ' Only the newly added row is pending now, so this Update sends just one insert.
            mAdapter2_Main.Update(mDT_voucherMain)

            '明细的插入
            sSQL = StringResources.StringTable.GetString(473732)
            mAdapter2_Dtl = New OleDbDataAdapter(sSQL, mConnection)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapter2_Dtl, sSQL, mConnection, mTransaction_main)
            mDT_voucherDtl = New DataTable
            ' The filled rows are Unchanged, so they are never resent; the fill mainly gives
            ' mDT_voucherDtl the schema that NewRow needs.
            mAdapter2_Dtl.Fill(mDT_voucherDtl)

            ' First pass: one detail row per grid row, tied to the outgoing warehouse name,
            ' skipping grid rows whose checked column is null or empty.
            For i = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474290))) Then
                    mR_voucherMain = mDT_voucherDtl.NewRow
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474320)) = strStockVoucherID.Text
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474358)) = CDate(dtmVoucherDate.Text)
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474390)) = strOutStockName.Text
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474418)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474448))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474478)) = StringResources.StringTable.GetString(474506)
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474526)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474552))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474578)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474618))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474658)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474694))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474730)) = 0
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474754)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474788))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474828)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474858))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474894)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474914))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474934)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(474956))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(474978)) = Now
                    mDT_voucherDtl.Rows.Add(mR_voucherMain)
                End If
            Next
            ' Second pass over the same grid rows, this time tied to the incoming warehouse name
            ' and checking a different column, so one grid row can yield up to two detail rows.
            For i = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475018))) Then
                    mR_voucherMain = mDT_voucherDtl.NewRow
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475048)) = strStockVoucherID.Text
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475086)) = CDate(dtmVoucherDate.Text)
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475118)) = strInStockName.Text
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475146)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475176))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475206)) = StringResources.StringTable.GetString(475234)
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475252)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475278))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475304)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475344))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475384)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475420))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475456)) = 0
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475480)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475514))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475554)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475584))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475620)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475640))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475660)) = _voucherTable.Rows(i).Item(StringResources.StringTable.GetString(475682))
                    mR_voucherMain.Item(StringResources.StringTable.GetString(475704)) = Now
                    mDT_voucherDtl.Rows.Add(mR_voucherMain)
                End If
            Next
            ' All added rows go out in one Update: a grid of 3 rows filled in both checked columns
            ' gives 6 inserts, and one row empty in the second column gives 5.
            mAdapter2_Dtl.Update(mDT_voucherDtl)
            mTransaction_main.Commit()
            ' Called only after the commit succeeds, so a rolled-back edit does not raise the
            ' count; it runs outside the transaction.
            Call EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch ex As Exception
            ' Rollback can itself fail, for example on a broken connection; swallowing that error
            ' keeps the original error the one that gets logged.
            Try
                mTransaction_main.Rollback()
            Catch
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(475744), MessageBoxIcon.Exclamation, False)
            Return
        Finally
            ' Finally runs on the Return in the Catch as well, so the transaction and connection
            ' are always released.
            mTransaction_main.Dispose()
            mConnection.Dispose()
        End Try

        ' Reached only when the commit succeeded; the log text joins this form's voucher ID and
        ' the list form's voucher ID.
        Call Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(475774) & strStockVoucherID.Text & StringResources.StringTable.GetString(475794) & AppUtilities.WarehouseHelpers.GoodTransferDataForm.strStockVoucherID.Text & StringResources.StringTable.GetString(475812))

        '刷新主表的内存
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & StringResources.StringTable.GetString(475820))
        Try
            ' Matches on the list form's ID, not the possibly new one, then rewrites the row's
            ' fields with this form's values, ID included.
            For Each row As DataRow In AppUtilities.WarehouseHelpers.GoodTransferDataForm.mDT_voucherMain.Rows
                If row.Item(StringResources.StringTable.GetString(475872)) = AppUtilities.WarehouseHelpers.GoodTransferDataForm.strStockVoucherID.Text Then
                    row.Item(StringResources.StringTable.GetString(475910)) = strStockVoucherID.Text
                    row.Item(StringResources.StringTable.GetString(475948)) = CDate(dtmVoucherDate.Text)
                    row.Item(StringResources.StringTable.GetString(475980)) = strOutStockName.Text
                    row.Item(StringResources.StringTable.GetString(476014)) = strInStockName.Text
                    row.Item(StringResources.StringTable.GetString(476046)) = StringResources.StringTable.GetString(476078)
                    row.Item(StringResources.StringTable.GetString(476088)) = StringResources.StringTable.GetString(476114)
                    row.Item(StringResources.StringTable.GetString(476126)) = StringResources.StringTable.GetString(476154)
                    row.Item(StringResources.StringTable.GetString(476166)) = strRelateEmployee.Text
                    row.Item(StringResources.StringTable.GetString(476204)) = strCheckPerson.Text
                    row.Item(StringResources.StringTable.GetString(476236)) = strRemark.Text
                    row.Item(StringResources.StringTable.GetString(476258)) = Security.FlagTable.Status
                    ' Accepting the changes marks the edited row as Unchanged, so a later Update
                    ' on the list form's table won't try to write these edits back again.
                    AppUtilities.WarehouseHelpers.GoodTransferDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch
        End Try

        ' Any error during the refresh is ignored, so the form closes even if the list's row could
        ' not be updated.
        Me.Close()
    End Sub
End Class
End Namespace
