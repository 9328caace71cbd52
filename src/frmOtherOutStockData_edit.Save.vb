' Writes an "other" outbound stock voucher from this form to the database, either as a new voucher
' or as a replacement for an existing one. Both paths open a connection and a transaction. Each
' writes one voucherMain header row, plus one voucherDetail row for each line in _voucherTable
' that has a stock code. It then commits and increments the related employee's usage count. On
' success it logs, plays OK.wav if present, and mirrors the header into mDT_voucherMain on
' OtherOutStockDataForm so that list shows the change without reloading.
Imports EasyWareHouseManagement.clsVoucherData
Imports EasyWareHouseManagement.CommonData
Imports StrStock = EasyWareHouseManagement.StrStockData.clsStrStock

Namespace EasyWareHouseManagement
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts the voucher as new. A connection failure logs 500501, and any later failure rolls
    ''' back and logs 500502. Either failure exits without touching the list form.
    ''' </summary>
    Private Sub SaveOutStockVoucher()
        Dim conDB As OleDb.OleDbConnection = Nothing
        Dim trans As OleDb.OleDbTransaction

        'Try to create DB connection and begin the transaction
        Try
            ' If getting the connection or beginning the transaction fails, only the connection is
            ' disposed, since no transaction exists yet.
            conDB = AppInfo.AppConfig.GetConnection()
            trans = conDB.BeginTransaction
        Catch
            ' Err.Number and Err.Description hold the caught exception's details, and the code
            ' after DevideSymbol identifies which step failed.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & DevideSymbol & "500501", MessageBoxIcon.Exclamation, False)
            If conDB IsNot Nothing Then conDB.Dispose()
            Exit Sub
        End Try

        Try

            ' Get DB1
            Dim SQLstring1 As String = "SELECT * FROM voucherMain WHERE strStockVoucherID = ''"
            Dim oDBAdapter1 As New OleDb.OleDbDataAdapter(SQLstring1, conDB)
            ' Passes trans so the adapter's commands run inside the transaction, because OleDb
            ' rejects commands on a connection with a pending transaction unless they are enlisted
            ' in it.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(oDBAdapter1, SQLstring1, conDB, trans)
            Dim odt_voucherMain As New DataTable
            ' The fill gives a table with voucherMain's columns, so NewRow carries every field the
            ' assignments below set.
            oDBAdapter1.Fill(odt_voucherMain)

            ' 新增Main
            Dim nRowVoucher_voucherMain As DataRow = odt_voucherMain.NewRow
            nRowVoucher_voucherMain(strStockVoucherID_title) = strStockVoucherID.Text
            ' CDate throws on unparseable date text, which lands in the catch and rolls back.
            nRowVoucher_voucherMain(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
            nRowVoucher_voucherMain(strOutStockName_title) = strOutStockName.Text
            nRowVoucher_voucherMain(strVoucherClass_title) = Strvoucher_Other
            nRowVoucher_voucherMain(strOutTarget_title) = strOutTarget.Text
            nRowVoucher_voucherMain(strRelateEmployee_Title) = strRelateEmployee.Text
            ' The inputting employee comes from Security.FlagTable.Status, not from a field on
            ' this form.
            nRowVoucher_voucherMain(strInputEmployee_title) = Security.FlagTable.Status
            nRowVoucher_voucherMain(strRemark_title) = strRemark.Text
            nRowVoucher_voucherMain(dtmKeyInTime_title) = Now
            odt_voucherMain.Rows.Add(nRowVoucher_voucherMain)
            ' Update sends only rows in the Added state, so this issues a single INSERT for the
            ' header.
            oDBAdapter1.Update(odt_voucherMain)

            ''''DB2
            ' Get DB1&2
            Dim SQLstring2 As String = "SELECT * FROM voucherDetail WHERE strStockVoucherID = ''"
            Dim oDBAdapter2 As New OleDb.OleDbDataAdapter(SQLstring2, conDB)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(oDBAdapter2, SQLstring2, conDB, trans)
            Dim odt_voucherDetail As New DataTable
            oDBAdapter2.Fill(odt_voucherDetail)

            'check 料號修正
            Dim i As Integer
            ' Grid rows with a blank stock code are skipped. For example, five rows with two blank
            ' codes write three detail rows, and an all-blank grid still saves the header.
            For i = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i).Item(StrStock.strStockCode_title)) Then
                    Dim nRowVoucher_voucherDeatil As DataRow = odt_voucherDetail.NewRow
                    nRowVoucher_voucherDeatil(strStockVoucherID_title) = strStockVoucherID.Text
                    nRowVoucher_voucherDeatil(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
                    nRowVoucher_voucherDeatil(strOutStockName_title) = strOutStockName.Text
                    nRowVoucher_voucherDeatil(strStockCode_title) = _voucherTable.Rows(i).Item(StrStock.strStockCode_title)
                    nRowVoucher_voucherDeatil(strVoucherClass_title) = Strvoucher_Other
                    ' The grid's dblStockQuantity_Title column is stored as the outbound quantity
                    ' dblOutStockQuantity_Title, while the other columns map by the same name.
                    nRowVoucher_voucherDeatil(dblOutStockQuantity_Title) = _voucherTable.Rows(i).Item(dblStockQuantity_Title)
                    nRowVoucher_voucherDeatil(strOutUint_Title) = _voucherTable.Rows(i).Item(strOutUint_Title)
                    nRowVoucher_voucherDeatil(strSpec_Title) = _voucherTable.Rows(i).Item(strSpec_Title)
                    nRowVoucher_voucherDeatil(dblPackingQuantity_Title) = _voucherTable.Rows(i).Item(dblPackingQuantity_Title)
                    nRowVoucher_voucherDeatil(strPackingUint_Title) = _voucherTable.Rows(i).Item(strPackingUint_Title)
                    nRowVoucher_voucherDeatil(dblWHTaxUnitPrice_Title) = _voucherTable.Rows(i).Item(dblWHTaxUnitPrice_Title)
                    nRowVoucher_voucherDeatil(strOutNote_Title) = _voucherTable.Rows(i).Item(strOutNote_Title)
                    nRowVoucher_voucherDeatil(strSerialNumber_Title) = _voucherTable.Rows(i).Item(strSerialNumber_Title)
                    nRowVoucher_voucherDeatil(dtmKeyInTime_title) = Now
                    odt_voucherDetail.Rows.Add(nRowVoucher_voucherDeatil)
                End If
            Next
            oDBAdapter2.Update(odt_voucherDetail)

            ' Header and details commit together, so a failure in either INSERT leaves neither in
            ' the database.
            trans.Commit()

            'Recode the buy or sell person to table "Employee"
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch myex As Exception
            Try
                trans.Rollback()
            Catch
            End Try

            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & DevideSymbol & "500502", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            ' Finally runs on every path, including the Exit Sub in the catch, so the transaction
            ' and connection are released once.
            trans.Dispose()
            conDB.Dispose()
        End Try

        ' Reached only after a successful commit.
        Logging.DatabaseHelper.InsertRecord("Update OutStock Data Success " & strStockVoucherID.Text & " ! ")

        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\Sound\OK.wav")

        Try
            ' Adds the same header to the list form's in-memory table. Errors here are swallowed
            ' because the database write has already succeeded.
            Dim nRowVoucher_voucherMain As DataRow = AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mDT_voucherMain.NewRow
            nRowVoucher_voucherMain(strStockVoucherID_title) = strStockVoucherID.Text
            nRowVoucher_voucherMain(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
            nRowVoucher_voucherMain(strOutStockName_title) = strOutStockName.Text
            nRowVoucher_voucherMain(strVoucherClass_title) = Strvoucher_Other
            nRowVoucher_voucherMain(strOutTarget_title) = strOutTarget.Text
            nRowVoucher_voucherMain(strRelateEmployee_Title) = strRelateEmployee.Text
            nRowVoucher_voucherMain(strRemark_title) = strRemark.Text
            nRowVoucher_voucherMain(strInputEmployee_title) = Security.FlagTable.Status
            nRowVoucher_voucherMain(dtmKeyInTime_title) = Now
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mDT_voucherMain.Rows.Add(nRowVoucher_voucherMain)
            ' AcceptChanges marks the new row Unchanged, so the table does not hold it as a
            ' pending insert.
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mDT_voucherMain.AcceptChanges()
        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Replaces the header of the voucher whose ID is shown on OtherOutStockDataForm with this
    ''' form's values, which may carry a new ID. A connection failure logs 500503 and later failures
    ''' log 500504. Only a successful run closes this form.
    ''' </summary>
    Private Sub UpdateOutStockVoucher()
        Dim conDB As OleDb.OleDbConnection = Nothing
        Dim trans As OleDb.OleDbTransaction

        'Try to create DB connection and begin the transaction
        Try
            conDB = AppInfo.AppConfig.GetConnection()
            trans = conDB.BeginTransaction
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & DevideSymbol & "500503", MessageBoxIcon.Exclamation, False)
            If conDB IsNot Nothing Then conDB.Dispose()
            Exit Sub
        End Try

        'Process the Voucher Data and commit

        Try
            'delete Main data
            Dim SQLstring1 As String = "SELECT * FROM voucherMain WHERE strStockVoucherID = '" & Replace(AppUtilities.WarehouseHelpers.OtherOutStockDataForm.strStockVoucherID.Text, "'", "''") & "'"
            ' The original ID is placed in the SQL with each single quote doubled, so an ID such
            ' as A'1 becomes 'A''1'.
            Dim oDBAdapter1 As New OleDb.OleDbDataAdapter(SQLstring1, conDB)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(oDBAdapter1, SQLstring1, conDB, trans)
            Dim odt_voucherMain As New DataTable
            oDBAdapter1.Fill(odt_voucherMain)
            ' Rows(0) expects the original header to exist, and if no row matched, this throws and
            ' the whole update rolls back. Delete marks the row Deleted, so the following Update
            ' issues a DELETE.
            odt_voucherMain.Rows(0).Delete()
            ' The old header is removed before the replacement is added, so the new row does not
            ' meet the old one even when the ID is unchanged. After this Update the deleted row
            ' leaves the table, so the next Update sends only the insert.
            oDBAdapter1.Update(odt_voucherMain)


            ' 新增Main
            Dim nRowVoucher_voucherMain As DataRow = odt_voucherMain.NewRow
            nRowVoucher_voucherMain(strStockVoucherID_title) = strStockVoucherID.Text
            nRowVoucher_voucherMain(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
            nRowVoucher_voucherMain(strOutStockName_title) = strOutStockName.Text
            nRowVoucher_voucherMain(strVoucherClass_title) = Strvoucher_Other
            nRowVoucher_voucherMain(strOutTarget_title) = strOutTarget.Text
            nRowVoucher_voucherMain(strRelateEmployee_Title) = strRelateEmployee.Text
            nRowVoucher_voucherMain(strInputEmployee_title) = Security.FlagTable.Status
            nRowVoucher_voucherMain(strRemark_title) = strRemark.Text
            nRowVoucher_voucherMain(dtmKeyInTime_title) = Now
            odt_voucherMain.Rows.Add(nRowVoucher_voucherMain)
            oDBAdapter1.Update(odt_voucherMain)


            ''''DB2
            ' Get DB1&2
            Dim SQLstring2 As String = "SELECT * FROM voucherDetail WHERE strStockVoucherID = ''"
            Dim oDBAdapter2 As New OleDb.OleDbDataAdapter(SQLstring2, conDB)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(oDBAdapter2, SQLstring2, conDB, trans)
            Dim odt_voucherDetail As New DataTable
            oDBAdapter2.Fill(odt_voucherDetail)

            'check 料號修正
            Dim i As Integer
            ' Detail rows are built exactly as in SaveOutStockVoucher, under the ID currently on
            ' this form.
            For i = 0 To _voucherTable.Rows.Count - 1
                If Not DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i).Item(StrStock.strStockCode_title)) Then
                    Dim nRowVoucher_voucherDeatil As DataRow = odt_voucherDetail.NewRow
                    nRowVoucher_voucherDeatil(strStockVoucherID_title) = strStockVoucherID.Text
                    nRowVoucher_voucherDeatil(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
                    nRowVoucher_voucherDeatil(strOutStockName_title) = strOutStockName.Text
                    nRowVoucher_voucherDeatil(strStockCode_title) = _voucherTable.Rows(i).Item(StrStock.strStockCode_title)
                    nRowVoucher_voucherDeatil(strVoucherClass_title) = Strvoucher_Other
                    nRowVoucher_voucherDeatil(dblOutStockQuantity_Title) = _voucherTable.Rows(i).Item(dblStockQuantity_Title)
                    nRowVoucher_voucherDeatil(strOutUint_Title) = _voucherTable.Rows(i).Item(strOutUint_Title)
                    nRowVoucher_voucherDeatil(strSpec_Title) = _voucherTable.Rows(i).Item(strSpec_Title)
                    nRowVoucher_voucherDeatil(dblPackingQuantity_Title) = _voucherTable.Rows(i).Item(dblPackingQuantity_Title)
                    nRowVoucher_voucherDeatil(strPackingUint_Title) = _voucherTable.Rows(i).Item(strPackingUint_Title)
                    nRowVoucher_voucherDeatil(dblWHTaxUnitPrice_Title) = _voucherTable.Rows(i).Item(dblWHTaxUnitPrice_Title)
                    nRowVoucher_voucherDeatil(strOutNote_Title) = _voucherTable.Rows(i).Item(strOutNote_Title)
                    nRowVoucher_voucherDeatil(strSerialNumber_Title) = _voucherTable.Rows(i).Item(strSerialNumber_Title)
                    nRowVoucher_voucherDeatil(dtmKeyInTime_title) = Now
                    odt_voucherDetail.Rows.Add(nRowVoucher_voucherDeatil)
                End If
            Next
            oDBAdapter2.Update(odt_voucherDetail)

            ' The header replacement and the new details commit as one unit.
            trans.Commit()

            'recode the buy or sell person to table "Employee"
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch myex As Exception
            Try
                trans.Rollback()
            Catch

            End Try

            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & DevideSymbol & "500504", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            trans.Dispose()
            conDB.Dispose()
        End Try


        ' The log entry records both the new ID and the original ID.
        Logging.DatabaseHelper.InsertRecord("Update OutStock Data Success " & strStockVoucherID.Text & " from " & AppUtilities.WarehouseHelpers.OtherOutStockDataForm.strStockVoucherID.Text & " ! ")

        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\Sound\OK.wav")

        Try
            ' Finds the list form's header row by the original ID and overwrites it in place.
            ' Unlike the database row, which gets Now, dtmKeyInTime keeps its earlier value here.
            For Each nRowVoucher_voucherMain As DataRow In AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mDT_voucherMain.Rows
                If nRowVoucher_voucherMain(strStockVoucherID_title) = AppUtilities.WarehouseHelpers.OtherOutStockDataForm.strStockVoucherID.Text Then
                    nRowVoucher_voucherMain(strStockVoucherID_title) = strStockVoucherID.Text
                    nRowVoucher_voucherMain(dtmVoucherDate_title) = CDate(dtmVoucherDate.Text)
                    nRowVoucher_voucherMain(strOutStockName_title) = strOutStockName.Text
                    nRowVoucher_voucherMain(strVoucherClass_title) = Strvoucher_Other
                    nRowVoucher_voucherMain(strOutTarget_title) = strOutTarget.Text
                    nRowVoucher_voucherMain(strRelateEmployee_Title) = strRelateEmployee.Text
                    nRowVoucher_voucherMain(strRemark_title) = strRemark.Text
                    nRowVoucher_voucherMain(strInputEmployee_title) = Security.FlagTable.Status
                    ' Accepting changes on each matched row keeps the edit from appearing as a
                    ' pending modification in that table.
                    AppUtilities.WarehouseHelpers.OtherOutStockDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next

        Catch

        End Try

        ' Failure paths exit earlier, so the form stays open with the user's entries after an
        ' error.
        Me.Close()
    End Sub

End Class
End Namespace
