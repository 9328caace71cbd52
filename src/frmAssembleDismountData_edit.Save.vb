' Saves an assemble/dismount voucher from this edit form, in the mode read from mOperation on the
' list form that WarehouseHelpers holds. The save button finishes grid edits, then ValidateInput
' runs its checks in a fixed order and stops at the first one that fails. For add and copy,
' SaveVoucherToDatabase writes a header row and the content rows from both grids in one
' transaction. It then appends the header to the list form's mDT_voucherMain and resets this form
' for the next voucher; edit hands the save to SaveVoucher.
Imports System.Data.OleDb
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Security
Imports Text

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Pending cell edits are committed first, so typed values reach _voucherTable and
	''' _afterContentTable before they are read. A failure in this block is only logged, and the
	''' save goes on.
	''' </summary>
	Private Sub SubmitButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		Try
			HidePickerControls()
			dgvVoucherContent_after.EndEdit()
			dgvVoucherContent_before.EndEdit()
			Me.Validate()
			' AcceptChanges marks the grid rows Unchanged. The save copies their values into new
			' rows, so this row state does not change what is written.
			_voucherTable.AcceptChanges()
			_afterContentTable.AcceptChanges()
		Catch ex As Exception
			ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->btnSave_Click", MessageBoxIcon.Exclamation, True)
		End Try


		Select Case WarehouseHelpers.AssembleDismountDataForm.mOperation
			Case constCopy
				If ValidateInput() Then
					WarehouseHelpers.ShowWaitingForm(constCopy & "chứng từ thành công")
					' On success the copy mode keeps the form open and clears it for another
					' voucher, with a new number built from the current voucher date.
					If SaveVoucherToDatabase() Then
						_afterContentTable.Clear()
						_voucherTable.Clear()
						RecalculateTotals()

						strRemark.Text = ""
						strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
						strCheckPerson.SelectionStart = strCheckPerson.Text.Length

						dtmVoucherDate.Focus()

						strStockVoucherID.Text = VoucherService.BuildDocumentNumber(constSTOCKVOUCHER_ID_PRE, CDate(dtmVoucherDate.Text))
					End If

					WarehouseHelpers.HideWaitingForm()
				End If
			Case constAdd
				If ValidateInput() Then
					WarehouseHelpers.ShowWaitingForm(constAdd & "chứng từ thành công")
					' In add mode the form closes only after a successful save. On failure it
					' stays open with the entries intact.
					If SaveVoucherToDatabase() Then Me.Close()
					WarehouseHelpers.HideWaitingForm()
				End If
			Case constEdit
				If ValidateInput() Then
					' Edit shows no waiting form and leaves the whole save to SaveVoucher.
					SaveVoucher()
				End If
		End Select

	End Sub

	''' <summary>
	''' Returns True only when every check passes. Each failing check focuses the offending field
	''' and returns False. An exception is logged, and since the return value was never set, the
	''' result is then False.
	''' </summary>
	Private Function ValidateInput() As Boolean
		Try

			If Not VoucherService.ValidatePostingDate(dtmVoucherDate.Text) Then
				dtmVoucherDate.Focus()
				ValidateInput = False
				Exit Function
			End If
			If ConversionUtilities.IsNullOrEmptyValue(strStockName.Text) Then
				MessageBox.Show("Mã kho trống. Vui lòng nhập mã kho", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				strStockName.Focus()
				' Opens the stock list so the user can pick a stock right away.
				strStockName.DroppedDown = True
				ValidateInput = False
				Exit Function
			End If
			If ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
				MessageBox.Show("Số chứng từ trống. Vui lòng nhập số chứng từ mới", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				strStockVoucherID.Focus()
				ValidateInput = False
				Exit Function
			End If

			' A number that contains any character from QuoteChars is rejected.
			If StringHelper.ContainsAnyChar(strStockVoucherID.Text, QuoteChars) Then
				MessageBox.Show("Số chứng từ này đã tồn tại. Vui lòng nhập số chứng từ khác", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				strStockVoucherID.Focus()
				ValidateInput = False
				Exit Function
			End If

			Select Case WarehouseHelpers.AssembleDismountDataForm.mOperation
				Case constEdit
					' Both sides of And are always evaluated. Example: editing voucher N and
					' keeping N finds a record, but the numbers match, so it passes. Renaming N to
					' an existing M is blocked.
					If VoucherService.RecordExists(strStockVoucherID.Text) And strStockVoucherID.Text <> WarehouseHelpers.AssembleDismountDataForm.strStockVoucherID.Text Then
						MessageBox.Show("Số chứng từ " & strStockVoucherID.Text & " đã tồn tại", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						strStockVoucherID.Focus()
						ValidateInput = False
						Exit Function
					End If

				Case constAdd, constCopy

					' A new voucher or a copy is saved as a new voucher, so any existing number blocks it.
					If VoucherService.RecordExists(strStockVoucherID.Text) Then
						MessageBox.Show("Số chứng từ " & strStockVoucherID.Text & " đã tồn tại", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						strStockVoucherID.Focus()
						ValidateInput = False
						Exit Function

					End If

			End Select


			ValidateInput = True
		Catch ex As Exception
			ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->save_data", MessageBoxIcon.Exclamation, False)
		End Try
	End Function
	''' <summary>
	''' Header and content lines are written in one transaction, so a failure leaves neither. The
	''' log entry, main list row and form reset follow only after a commit, and only then is the
	''' answer True.
	''' </summary>
	Private Function SaveVoucherToDatabase() As Boolean
		Dim mySTOCK_CARD As DataRow
		Dim myConnect As OleDbConnection = Nothing
		Dim headerQuery As String
		Dim transaction As OleDbTransaction
		Try
			' If opening the connection or starting the transaction fails, the connection is
			' disposed and the function returns False with nothing written.
			myConnect = AppInfo.AppConfig.GetConnection()
			transaction = myConnect.BeginTransaction()
		Catch ex As Exception
			ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->update_data", MessageBoxIcon.Exclamation, False)
			If myConnect IsNot Nothing Then myConnect.Dispose()
			Exit Function
		End Try
		Try

			headerQuery = constSTOCK_CARD
			Dim myDA_STOCK_VOUCHER As New OleDbDataAdapter(headerQuery, myConnect)
			' The adapter commands must be attached to transaction. OleDb refuses to run a
			' command without it while the connection has a pending transaction.
			ConversionUtilities.ConfigureAdapterCommands(myDA_STOCK_VOUCHER, headerQuery, myConnect, transaction)

			Dim myDT_STOCK_VOUCHER As New DataTable
			' Fill gives the table the columns of headerQuery, so NewRow has the right schema. The
			' loaded rows stay Unchanged, so Update inserts only the added header row.
			myDA_STOCK_VOUCHER.Fill(myDT_STOCK_VOUCHER)

			mySTOCK_CARD = myDT_STOCK_VOUCHER.NewRow
			mySTOCK_CARD(STOCKVOUCHER_ID) = strStockVoucherID.Text
			mySTOCK_CARD(VOUCHER_DATE) = CDate(dtmVoucherDate.Text)
			mySTOCK_CARD(VOUCHER_TYPE) = strStockName.Text
			mySTOCK_CARD(PARTNER_ID) = strStockName.Text
			mySTOCK_CARD(EMPLOYEE_ID) = " "
			mySTOCK_CARD(EMPLOYEE_NAME) = " "
			' Both the column name and its value come from the resource string table.
			mySTOCK_CARD(ResourceStrings.StringTable.GetString(409212)) = ResourceStrings.StringTable.GetString(409240)
			mySTOCK_CARD(RELATE_EMPLOYEE) = strRelateEmployee.Text
			mySTOCK_CARD(CHECK_PERSON) = strCheckPerson.Text
			mySTOCK_CARD(NOTE) = strRemark.Text
			mySTOCK_CARD(USER_CREATED) = FlagTable.Status
			mySTOCK_CARD(MODIFIED_DATE) = Now
			myDT_STOCK_VOUCHER.Rows.Add(mySTOCK_CARD)
			myDA_STOCK_VOUCHER.Update(myDT_STOCK_VOUCHER)


			Dim myDT_CTV_AFTER As New DataTable
			Dim myDA_CTV_AFTER As New OleDbDataAdapter(constSTOCK_VOUCHER_CONTENT_AFTER, myConnect)
			ConversionUtilities.ConfigureAdapterCommands(myDA_CTV_AFTER, constSTOCK_VOUCHER_CONTENT_AFTER, myConnect, transaction)
			myDA_CTV_AFTER.Fill(myDT_CTV_AFTER)

			' Lines from both grids go into one content table, and rows with an empty STOCK_ID are
			' skipped. Example: 3 rows here, one of them blank, plus 2 rows in _afterContentTable
			' give 4 inserted rows.
			For i As Integer = 0 To _voucherTable.Rows.Count - 1
				If Not ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i)(STOCK_ID)) Then
					mySTOCK_CARD = myDT_CTV_AFTER.NewRow
					mySTOCK_CARD(STOCKVOUCHER_ID) = strStockVoucherID.Text
					mySTOCK_CARD(VOUCHER_DATE) = CDate(dtmVoucherDate.Text)
					mySTOCK_CARD(VOUCHER_TYPE) = strStockName.Text

					mySTOCK_CARD(STOCK_ID) = _voucherTable.Rows(i)(STOCK_ID)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_UM) = " "
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_NO_UM) = _voucherTable.Rows(i)(STOCK_VOUCHER_CONTENT_NO_UM)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_QUANTITY) = _voucherTable.Rows(i)(STOCK_VOUCHER_CONTENT_QUANTITY)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_YEAR) = _voucherTable.Rows(i)(STOCK_VOUCHER_CONTENT_YEAR)
					' Unit price is always written as 0 and the unit as a single space; only the
					' amount is copied from the grid.
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_UNIT_PRICE) = 0
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_AMOUNT) = _voucherTable.Rows(i)(STOCK_VOUCHER_CONTENT_AMOUNT)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_REF) = _voucherTable.Rows(i)(STOCK_VOUCHER_CONTENT_REF)
					mySTOCK_CARD(NOTE) = _voucherTable.Rows(i)(NOTE)
					mySTOCK_CARD(STOCK_CD_SYS) = _voucherTable.Rows(i)(STOCK_CD_SYS)
					mySTOCK_CARD(MODIFIED_DATE) = Now
					myDT_CTV_AFTER.Rows.Add(mySTOCK_CARD)
				End If
			Next


			For j As Integer = 0 To _afterContentTable.Rows.Count - 1
				If Not ConversionUtilities.IsNullOrEmptyValue(_afterContentTable.Rows(j)(STOCK_ID)) Then
					mySTOCK_CARD = myDT_CTV_AFTER.NewRow
					mySTOCK_CARD(STOCKVOUCHER_ID) = strStockVoucherID.Text
					mySTOCK_CARD(VOUCHER_DATE) = CDate(dtmVoucherDate.Text)
					mySTOCK_CARD(VOUCHER_TYPE) = strStockName.Text

					mySTOCK_CARD(STOCK_ID) = _afterContentTable.Rows(j)(STOCK_ID)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_UM) = " "
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_NO_UM) = _afterContentTable.Rows(j)(STOCK_VOUCHER_CONTENT_NO_UM)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_QUANTITY) = _afterContentTable.Rows(j)(STOCK_VOUCHER_CONTENT_QUANTITY)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_YEAR) = _afterContentTable.Rows(j)(STOCK_VOUCHER_CONTENT_YEAR)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_UNIT_PRICE) = 0
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_AMOUNT) = _afterContentTable.Rows(j)(STOCK_VOUCHER_CONTENT_AMOUNT)
					mySTOCK_CARD(STOCK_VOUCHER_CONTENT_REF) = _afterContentTable.Rows(j)(STOCK_VOUCHER_CONTENT_REF)
					mySTOCK_CARD(NOTE) = _afterContentTable.Rows(j)(NOTE)
					mySTOCK_CARD(STOCK_CD_SYS) = _afterContentTable.Rows(j)(STOCK_CD_SYS)
					mySTOCK_CARD(MODIFIED_DATE) = Now
					myDT_CTV_AFTER.Rows.Add(mySTOCK_CARD)
				End If
			Next


			' One Update inserts every collected content row inside the same transaction as the
			' header.
			myDA_CTV_AFTER.Update(myDT_CTV_AFTER)


			' The commit is reached only after both Updates succeed, so the header and its lines
			' are stored together or not at all.
			transaction.Commit()

		Catch ex As Exception
			' Errors from Rollback are swallowed so the original error is still logged. The
			' function then returns False.
			Try
				transaction.Rollback()
			Catch
			End Try
			ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->update_data", MessageBoxIcon.Exclamation, False)

			Exit Function
		Finally
			' Finally also runs on the Exit Function path, so the transaction and connection are
			' released on success and on failure alike.
			transaction.Dispose()
			myConnect.Dispose()
		End Try

		' Reached only after a commit, so the activity log never records a save that was rolled
		' back.
		DatabaseHelper.InsertRecord("Đã cập nhật thành công chứng từ " & strStockVoucherID.Text & ResourceStrings.StringTable.GetString(411478))

		Try
			' mySTOCK_CARD is reused here for a row of the list form's table, which mirrors the
			' header just stored.
			mySTOCK_CARD = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherMain.NewRow
			mySTOCK_CARD(STOCKVOUCHER_ID) = strStockVoucherID.Text
			mySTOCK_CARD(VOUCHER_DATE) = CDate(dtmVoucherDate.Text)
			mySTOCK_CARD(VOUCHER_TYPE) = strStockName.Text
			mySTOCK_CARD(PARTNER_ID) = strStockName.Text
			mySTOCK_CARD(EMPLOYEE_ID) = " "
			mySTOCK_CARD(EMPLOYEE_NAME) = " "
			mySTOCK_CARD(ResourceStrings.StringTable.GetString(411702)) = ResourceStrings.StringTable.GetString(411730)
			mySTOCK_CARD(RELATE_EMPLOYEE) = strRelateEmployee.Text
			mySTOCK_CARD(CHECK_PERSON) = strCheckPerson.Text
			mySTOCK_CARD(NOTE) = strRemark.Text
			mySTOCK_CARD(USER_CREATED) = FlagTable.Status
			mySTOCK_CARD(MODIFIED_DATE) = Now
			WarehouseHelpers.AssembleDismountDataForm.mDT_voucherMain.Rows.Add(mySTOCK_CARD)
			' AcceptChanges keeps the list table from treating the new row as a pending insert.
			' Errors in this block are swallowed, so True is still returned once the database has
			' committed.
			WarehouseHelpers.AssembleDismountDataForm.mDT_voucherMain.AcceptChanges()
		Catch
		End Try
		'reset form

		_afterContentTable.Clear()
		_voucherTable.Clear()
		RecalculateTotals()

		strRemark.Text = ""
		strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
		strCheckPerson.SelectionStart = strCheckPerson.Text.Length

		dtmVoucherDate.Focus()

		' The next number is built from constSTOCKVOUCHER_ID_PRE and the voucher date still on the
		' form, ready for another entry.
		strStockVoucherID.Text = VoucherService.BuildDocumentNumber(constSTOCKVOUCHER_ID_PRE, CDate(dtmVoucherDate.Text))
		Return True
	End Function


End Class
End Namespace
