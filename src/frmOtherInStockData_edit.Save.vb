' Saves the voucher entered on this edit form to the database, then mirrors it into the voucher
' list held by AppUtilities.WarehouseHelpers.OtherInStockDataForm. SaveInStock inserts a new
' header row and its detail rows. UpdateInStock deletes the header found by the list form's
' current voucher ID, inserts a rebuilt header, then inserts the detail rows. Both open a
' connection and transaction, write through OleDbDataAdapter updates, commit, and bump the related
' employee's used count. Then they log, play a sound and patch the in-memory list. A database
' failure rolls back, logs and returns before those later steps.
Imports System.Data.OleDb

Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData_edit
    Inherits Form

    ''' <summary>
    ''' Inserts the header row and one detail row for each filled grid line in a single transaction.
    ''' After the commit it records the action and appends a matching row to the list form's table.
    ''' The form stays open afterwards.
    ''' </summary>
    Private Sub SaveInStock()
        Dim conn As OleDbConnection = Nothing
        Dim trans As OleDbTransaction
        Try
            ' If opening the connection or starting the transaction throws, the error is logged
            ' and the method returns, disposing the connection only if it was obtained. Nothing is
            ' written in that case.
            conn = AppInfo.AppConfig.GetConnection()
            trans = conn.BeginTransaction
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(607582), MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Exit Sub
        End Try
        Try
            Dim strSql As String
            'Update voucher main
            strSql = StringResources.StringTable.GetString(607610)
            Dim da As New OleDbDataAdapter(strSql, conn)
            ' OleDb refuses to run commands on a connection with a pending local transaction
            ' unless they carry it, so the helper is given both conn and trans.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(da, strSql, conn, trans)
            Dim dt As New DataTable
            ' Fill serves to give the table the query's schema. Any rows it loads stay Unchanged,
            ' so the Update below sends only the one row added here.
            da.Fill(dt)
            Dim dr As DataRow = dt.NewRow
            dr(StringResources.StringTable.GetString(608150)) = strStockVoucherID.Text
            ' CDate parses the date text with the current culture. Text that is not a date throws
            ' here, which leads to the rollback path below, so nothing is saved.
            dr(StringResources.StringTable.GetString(608188)) = CDate(dtmVoucherDate.Text)
            dr(StringResources.StringTable.GetString(608220)) = strInStockName.Text
            dr(StringResources.StringTable.GetString(608252)) = StringResources.StringTable.GetString(608284)
            dr(StringResources.StringTable.GetString(608294)) = strInSource.Text
            dr(StringResources.StringTable.GetString(608320)) = strRelateEmployee.Text
            dr(StringResources.StringTable.GetString(608358)) = strCheckPerson.Text
            dr(StringResources.StringTable.GetString(608390)) = Security.FlagTable.Status
            dr(StringResources.StringTable.GetString(608424)) = strRemark.Text
            dr(StringResources.StringTable.GetString(608446)) = Now()
            dt.Rows.Add(dr)
            ' Inserts the header before the details. A failure here skips the detail loop and
            ' rolls back.
            da.Update(dt)
            'Update voucher sub
            strSql = StringResources.StringTable.GetString(608486)
            Dim daSub As New OleDbDataAdapter(strSql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(daSub, strSql, conn, trans)
            Dim dtSub As New DataTable
            daSub.Fill(dtSub)
            ' Grid lines whose checked column is null or empty are skipped. For example, five grid
            ' rows with two blank in that column produce three detail rows.
            For iLoop As Integer = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609044))) Then
                    Dim drSub As DataRow = dtSub.NewRow
                    ' Each detail row repeats the header's voucher ID, date and name, so the
                    ' details can be matched to the header.
                    drSub(StringResources.StringTable.GetString(609074)) = strStockVoucherID.Text
                    drSub(StringResources.StringTable.GetString(609112)) = CDate(dtmVoucherDate.Text)
                    drSub(StringResources.StringTable.GetString(609144)) = strInStockName.Text
                    drSub(StringResources.StringTable.GetString(609172)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609202))
                    drSub(StringResources.StringTable.GetString(609232)) = StringResources.StringTable.GetString(609260)
                    drSub(StringResources.StringTable.GetString(609278)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609304))
                    drSub(StringResources.StringTable.GetString(609330)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609370))
                    drSub(StringResources.StringTable.GetString(609410)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609446))
                    drSub(StringResources.StringTable.GetString(609482)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609506))
                    drSub(StringResources.StringTable.GetString(609530)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609564))
                    drSub(StringResources.StringTable.GetString(609598)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609628))
                    drSub(StringResources.StringTable.GetString(609658)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609678))
                    drSub(StringResources.StringTable.GetString(609698)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(609720))
                    drSub(StringResources.StringTable.GetString(609742)) = Now()
                    dtSub.Rows.Add(drSub)
                End If
            Next
            daSub.Update(dtSub)
            ' Commit happens only after both updates succeed. The employee counter is bumped after
            ' the commit, so a rolled-back save does not count.
            trans.Commit()
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            ' Rollback sits in its own Try so that a rollback failure cannot replace the original
            ' error before it is logged.
            Try
                trans.Rollback()
            Catch set_ex As Exception

            End Try
            ' Err.Number and Err.Description still describe the exception caught here. Exit Sub
            ' skips the logging and list update, while Finally still disposes the transaction and
            ' connection.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(609782), MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            trans.Dispose()
            conn.Dispose()
        End Try
        ' Reached only after a successful commit. The stored record is built around the new
        ' voucher ID.
        Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(609810) & strStockVoucherID.Text & StringResources.StringTable.GetString(609830))
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & StringResources.StringTable.GetString(609838))
        Try
            Dim drDst As DataRow
            ' Adds the saved header to the list form's table so it shows without a reload.
            ' AcceptChanges marks the row Unchanged rather than Added, so that table will not try
            ' to insert it again.
            drDst = AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherMain.NewRow
            drDst(StringResources.StringTable.GetString(609890)) = strStockVoucherID.Text
            drDst(StringResources.StringTable.GetString(609928)) = CDate(dtmVoucherDate.Text)
            drDst(StringResources.StringTable.GetString(609960)) = strInStockName.Text
            drDst(StringResources.StringTable.GetString(609992)) = StringResources.StringTable.GetString(610024)
            drDst(StringResources.StringTable.GetString(610034)) = strInSource.Text
            drDst(StringResources.StringTable.GetString(610060)) = strRelateEmployee.Text
            drDst(StringResources.StringTable.GetString(610098)) = strCheckPerson.Text
            drDst(StringResources.StringTable.GetString(610130)) = strRemark.Text
            drDst(StringResources.StringTable.GetString(610152)) = Security.FlagTable.Status
            drDst(StringResources.StringTable.GetString(610186)) = Now()
            AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherMain.Rows.Add(drDst)
            AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherMain.AcceptChanges()
        Catch set_ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites an existing voucher, whose ID may have changed. The old header is found by the ID
    ''' still shown on the list form, and strStockVoucherID holds the edited ID. The old header is
    ''' deleted and a new one inserted in the same transaction. The list row is then patched and the
    ''' form closed.
    ''' </summary>
    Private Sub UpdateInStock()
        Dim conn As OleDbConnection = Nothing
        Dim trans As OleDbTransaction
        Try
            conn = AppInfo.AppConfig.GetConnection()
            ' Same guard as in SaveInStock: a failure to open or begin is logged, and the method
            ' returns without writing.
            trans = conn.BeginTransaction
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(610226), MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Exit Sub
        End Try
        Try
            Dim strSql As String
            'Update voucher main
            strSql = StringResources.StringTable.GetString(610254) & AppUtilities.WarehouseHelpers.OtherInStockDataForm.strStockVoucherID.Text.Replace("'", "''") & StringResources.StringTable.GetString(610784)
            Dim da As New OleDbDataAdapter(strSql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(da, strSql, conn, trans)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Marks the first loaded row as Deleted, and Update then sends the DELETE through the
            ' transaction.
            dt.Rows(0).Delete()
            da.Update(dt)

            ' The replacement header is added to the same table. After the previous Update the
            ' deleted row is gone from it, so this Update sends only the insert.
            Dim dr As DataRow = dt.NewRow
            dr(StringResources.StringTable.GetString(610790)) = strStockVoucherID.Text
            dr(StringResources.StringTable.GetString(610828)) = CDate(dtmVoucherDate.Text)
            dr(StringResources.StringTable.GetString(610860)) = strInStockName.Text
            dr(StringResources.StringTable.GetString(610892)) = StringResources.StringTable.GetString(610924)
            dr(StringResources.StringTable.GetString(610934)) = strInSource.Text
            dr(StringResources.StringTable.GetString(610960)) = strRelateEmployee.Text
            dr(StringResources.StringTable.GetString(610998)) = strCheckPerson.Text
            dr(StringResources.StringTable.GetString(611030)) = Security.FlagTable.Status
            dr(StringResources.StringTable.GetString(611064)) = strRemark.Text
            dr(StringResources.StringTable.GetString(611086)) = Now()
            dt.Rows.Add(dr)
            da.Update(dt)
            'Update voucher sub
            strSql = StringResources.StringTable.GetString(611126)
            Dim daSub As New OleDbDataAdapter(strSql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(daSub, strSql, conn, trans)
            Dim dtSub As New DataTable
            daSub.Fill(dtSub)
            ' Detail rows are built as in SaveInStock. Blank grid lines are skipped, and each row
            ' carries the edited header values.
            For iLoop As Integer = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(611684))) Then
                    Dim drSub As DataRow = dtSub.NewRow
                    drSub(StringResources.StringTable.GetString(611714)) = strStockVoucherID.Text
                    drSub(StringResources.StringTable.GetString(611752)) = CDate(dtmVoucherDate.Text)
                    drSub(StringResources.StringTable.GetString(611784)) = strInStockName.Text
                    drSub(StringResources.StringTable.GetString(611812)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(611842))
                    drSub(StringResources.StringTable.GetString(611872)) = StringResources.StringTable.GetString(611900)
                    drSub(StringResources.StringTable.GetString(611918)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(611944))
                    drSub(StringResources.StringTable.GetString(611970)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612010))
                    drSub(StringResources.StringTable.GetString(612050)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612086))
                    drSub(StringResources.StringTable.GetString(612122)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612146))
                    drSub(StringResources.StringTable.GetString(612170)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612204))
                    drSub(StringResources.StringTable.GetString(612238)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612268))
                    drSub(StringResources.StringTable.GetString(612298)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612318))
                    drSub(StringResources.StringTable.GetString(612338)) = _voucherTable.Rows(iLoop)(StringResources.StringTable.GetString(612360))
                    drSub(StringResources.StringTable.GetString(612382)) = Now()
                    dtSub.Rows.Add(drSub)
                End If
            Next
            daSub.Update(dtSub)
            ' Commits the delete and both inserts together. The employee counter changes only
            ' after they all succeed.
            trans.Commit()
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            ' Any failure above undoes the header delete as well, leaving the old voucher as it
            ' was.
            Try
                trans.Rollback()
            Catch set_ex As Exception

            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(612422), MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            trans.Dispose()
            conn.Dispose()
        End Try
        ' The stored record includes both the new ID and the original ID from the list form.
        Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(612450) & strStockVoucherID.Text & StringResources.StringTable.GetString(612470) & AppUtilities.WarehouseHelpers.OtherInStockDataForm.strStockVoucherID.Text & StringResources.StringTable.GetString(612488))
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & StringResources.StringTable.GetString(612496))

        Try
            ' Finds the list rows whose ID equals the original ID and overwrites their fields with
            ' the edited values. AcceptChanges after each match keeps those rows from showing as
            ' pending changes.
            For Each dr_tag As DataRow In AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherMain.Rows
                If dr_tag(StringResources.StringTable.GetString(612548)) = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strStockVoucherID.Text Then
                    dr_tag(StringResources.StringTable.GetString(612586)) = strStockVoucherID.Text
                    dr_tag(StringResources.StringTable.GetString(612624)) = CDate(dtmVoucherDate.Text)
                    dr_tag(StringResources.StringTable.GetString(612656)) = strInStockName.Text
                    dr_tag(StringResources.StringTable.GetString(612688)) = StringResources.StringTable.GetString(612720)
                    dr_tag(StringResources.StringTable.GetString(612730)) = strInSource.Text
                    dr_tag(StringResources.StringTable.GetString(612756)) = strRelateEmployee.Text
                    dr_tag(StringResources.StringTable.GetString(612794)) = strCheckPerson.Text
                    dr_tag(StringResources.StringTable.GetString(612826)) = strRemark.Text
                    dr_tag(StringResources.StringTable.GetString(612848)) = Security.FlagTable.Status
                    AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch set_ex As Exception

        End Try
        ' The form closes whether or not the list patch succeeded, but not when the database write
        ' failed, since that path exits earlier.
        Me.Close()

    End Sub

End Class
End Namespace
