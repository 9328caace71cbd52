' Saves an edited purchase voucher and lets the user reorder its line grid. UpdateVoucher runs in
' one transaction: it deletes the master row found by the voucher ID the parent form still shows,
' inserts a new master row from the header fields, and appends one detail row per non-blank entry
' in _voucherLineTable. Only after commit does it log the change, play a sound, patch the parent
' form's cached mDT_voucherMain row and close. MoveRowUp swaps the current grid row's cell values
' with the row above, after committing any pending edit.
Imports System.Data.OleDb
Imports StringResources.StringTable

Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    Private Sub UpdateVoucher()
        ' conn starts as Nothing so the first Catch can tell whether a connection was obtained
        ' before disposing it.
        Dim conn As OleDbConnection = Nothing, k As Integer
        Dim adp, adp1 As OleDbDataAdapter, Sqlstr As String, dtb, dtb1 As DataTable
        Dim dtr As DataRow
        Dim trans As OleDbTransaction

        Try
            conn = AppInfo.AppConfig.GetConnection()
            'Using transaction to update Master and Detail data together
            trans = conn.BeginTransaction
        Catch ex As Exception
            ' If the connection or transaction cannot be opened, the error is logged and nothing
            ' is written to the database.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & GetString(667950), MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Exit Sub
        End Try

        Try
            'Update master data using dataadapter to support transaction
            Sqlstr = GetString(667978) & AppUtilities.WarehouseHelpers.PurchaseDataForm.strStockVoucherID.Text.Replace("'", "''") & GetString(668508)
            adp = New OleDbDataAdapter(Sqlstr, conn)
            ' The adapter's commands are bound to the open transaction, so its deletes and inserts
            ' commit or roll back together with the detail rows.
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(adp, Sqlstr, conn, trans)
            dtb = New DataTable()
            adp.Fill(dtb)
            ' Rows(0) needs the query to return at least one row. An empty result throws here and
            ' is handled by the rollback path.
            dtb.Rows(0).Delete()
            ' The old master row is deleted first and the replacement inserted second. This lets
            ' the header, including a changed voucher ID, be saved as a fresh row.
            adp.Update(dtb)
            dtr = dtb.NewRow
            dtr(GetString(668514)) = strStockVoucherID.Text
            dtr(GetString(668552)) = CDate(dtmVoucherDate.Text)
            dtr(GetString(668584)) = strInStockName.Text
            dtr(GetString(668616)) = GetString(668648)
            dtr(GetString(668658)) = strInSource.Text
            dtr(GetString(668684)) = strRelateEmployee.Text
            dtr(GetString(668722)) = strCheckPerson.Text
            dtr(GetString(668754)) = Security.FlagTable.Status
            dtr(GetString(668788)) = strRemark.Text
            dtr(GetString(668810)) = Now
            dtb.Rows.Add(dtr)
            ' This second Update sends only the newly added row as an insert, because the delete
            ' was already pushed.
            adp.Update(dtb)

            'Update detail data using dataadapter
            Sqlstr = GetString(668850)
            adp1 = New OleDbDataAdapter(Sqlstr, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(adp1, Sqlstr, conn, trans)
            dtb1 = New DataTable()
            adp1.Fill(dtb1)
            ' Each detail row takes its voucher ID, date and stock name from the header fields,
            ' not from the line, so every line matches the new master row.
            For k = 0 To _voucherLineTable.Rows.Count - 1
                'Blank records are not appended into database
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(_voucherLineTable.Rows(k).Item(GetString(669408))) Then Continue For
                dtr = dtb1.NewRow
                dtr(GetString(669438)) = strStockVoucherID.Text
                dtr(GetString(669476)) = CDate(dtmVoucherDate.Text)
                dtr(GetString(669508)) = strInStockName.Text
                dtr(GetString(669536)) = _voucherLineTable.Rows(k).Item(GetString(669566))
                dtr(GetString(669596)) = GetString(669624)
                dtr(GetString(669642)) = _voucherLineTable.Rows(k).Item(GetString(669668))
                dtr(GetString(669694)) = _voucherLineTable.Rows(k).Item(GetString(669734))
                dtr(GetString(669774)) = _voucherLineTable.Rows(k).Item(GetString(669810))
                dtr(GetString(669846)) = _voucherLineTable.Rows(k).Item(GetString(669870))
                dtr(GetString(669894)) = _voucherLineTable.Rows(k).Item(GetString(669928))
                dtr(GetString(669962)) = _voucherLineTable.Rows(k).Item(GetString(669992))
                dtr(GetString(670022)) = _voucherLineTable.Rows(k).Item(GetString(670042))
                dtr(GetString(670062)) = _voucherLineTable.Rows(k).Item(GetString(670084))
                dtr(GetString(670106)) = Now
                dtb1.Rows.Add(dtr)
            Next
            ' All accumulated detail rows go out in one Update call inside the same transaction.
            adp1.Update(dtb1)

            'Commit master and detail data together
            trans.Commit()
            ' The employee's used count is raised only after a successful commit, so a rolled-back
            ' save leaves it unchanged.
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            'Rollback the data if anything goes wrong
            Try
                ' The rollback's own failure is swallowed, so the original error is still the one
                ' that gets logged.
                trans.Rollback()
            Catch      'When rollback failed might be the connection was broken
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & GetString(670146), MessageBoxIcon.Exclamation, False)
            ' Exit Sub still runs the Finally block, and it skips the audit log and Close, so the
            ' form stays open with the user's edits.
            Exit Sub
        Finally
            ' Finally runs on both the success path and the failure path, releasing the
            ' transaction and the connection.
            trans.Dispose()
            conn.Dispose()
        End Try

        ' The audit entry records both the new voucher ID and the old one taken from the parent
        ' form.
        Logging.DatabaseHelper.InsertRecord(GetString(670174) & strStockVoucherID.Text.Replace("'", "''") & GetString(670194) & AppUtilities.WarehouseHelpers.PurchaseDataForm.strStockVoucherID.Text.Replace("'", "''") & GetString(670212))
        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & GetString(670220))

        Try
            'update value in datatable for parent form
            For Each dtr In AppUtilities.WarehouseHelpers.PurchaseDataForm.mDT_voucherMain.Rows
                ' The parent form's ID field still holds the old ID, so it is the key that finds
                ' the cached row even when the ID was edited.
                If dtr(GetString(670272)) = AppUtilities.WarehouseHelpers.PurchaseDataForm.strStockVoucherID.Text Then    'Find the record and update info
                    dtr(GetString(670310)) = strStockVoucherID.Text
                    dtr(GetString(670348)) = CDate(dtmVoucherDate.Text)
                    dtr(GetString(670380)) = strInStockName.Text
                    dtr(GetString(670412)) = GetString(670444)
                    dtr(GetString(670454)) = strInSource.Text
                    dtr(GetString(670480)) = strRelateEmployee.Text
                    dtr(GetString(670518)) = strCheckPerson.Text
                    dtr(GetString(670550)) = strRemark.Text
                    ' Writing the cached row here lets the parent list show the new values without
                    ' reading from the database again.
                    dtr(GetString(670572)) = Security.FlagTable.Status
                    'Save all pending records without verifying
                    AppUtilities.WarehouseHelpers.PurchaseDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch      'If datatable had not been initialized then nothing is done
        End Try

        ' Reached only when the commit succeeded.
        Close()
    End Sub

    ''' <summary>
    ''' Moves the selected voucher line up one row by exchanging cell values. The grid rows
    ''' themselves stay in place.
    ''' </summary>
    Private Sub MoveRowUp(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        ' With no current row, CurrentRow is Nothing and reading its Index throws; that error
        ' falls through to the logging Catch below.
        Try
            'The first row cannot be moved up
            If dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            End If

            ' EndEdit and Validate push a cell still being edited into its value before the swap.
            ' Otherwise the swap would carry the old value.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherLineTable.AcceptChanges()
            ' The material lookup button and list are hidden before the rows change.
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
            ' Example: with the cursor on row 3, row is 3 and rowUp is 2, and each three-line
            ' group below exchanges one column between rows 3 and 2.
            Dim row As Integer = dgvVoucherContent.CurrentRow.Index
            Dim rowUp As Integer = row - 1
            Dim rowBuffer As Object
            'Switching Value with row
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(670606)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(670644)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(670682)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(670720)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(670758)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(670790)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(670822)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(670854)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(670886)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(670914)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(670942)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(670970)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(670998)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671028)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671058)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671088)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671118)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671146)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671174)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671202)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671230)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671256)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671282)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671308)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671334)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671374)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671414)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671454)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671494)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671530)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671566)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671602)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671638)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671662)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671686)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671710)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671734)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671768)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671802)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671836)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671870)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(671900)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(671930)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(671960)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(671990)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(672010)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(672030)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(672050)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(672070)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(672092)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(672114)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(672136)).Value = rowBuffer
            rowBuffer = dgvVoucherContent.Rows(row).Cells(GetString(672158)).Value
            dgvVoucherContent.Rows(row).Cells(GetString(672174)).Value = dgvVoucherContent.Rows(rowUp).Cells(GetString(672190)).Value
            dgvVoucherContent.Rows(rowUp).Cells(GetString(672206)).Value = rowBuffer

            Try
                ' Moving the current cell to the upper row means repeated clicks keep moving the
                ' same line upward. A failure here is ignored, so the swap already made stays.
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(rowUp).Cells(GetString(672222))
            Catch
            End Try
        Catch
            ' The final argument differs from the logging calls in UpdateVoucher, which pass
            ' False.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & GetString(672252), MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

End Class
End Namespace
