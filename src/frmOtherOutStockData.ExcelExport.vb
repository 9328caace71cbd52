' Writes the rows selected in dgvVoucherList to a new Excel worksheet when btnExportToExcel is
' clicked. The selected rows' ids are joined into a list and placed in a query. The query result
' is loaded into a DataTable, and each record is written out through late-bound CallByName calls
' whose member names and column keys come from StringTable. The work runs in four guarded phases
' in order: query, starting Excel, writing rows, then formatting. The shared Row counter carries
' the position reached while writing into the formatting ranges, and the waiting form shown once
' Excel has started is hidden on every path after that.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports StringResources
Imports AppUtilities
Imports Text
Imports WarehouseData
Imports Diagnostics

Namespace EasyWareHouseManagement
	Partial Public Class frmOtherOutStockData
		Inherits System.Windows.Forms.Form

		''' <summary>
		''' Click handler for the whole export; it returns early with a message when there is
		''' nothing to export or Excel cannot be created, so nothing is opened in those cases.
		''' </summary>
		Private Sub ExportVoucherListToExcel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
			Dim MyDataSet As New DataTable
			' Current worksheet row: 3 for headers, then one per record, left one past the last
			' written row when writing ends.
			Dim Row As Long
			Dim MyExcel As Excel.Application
			Dim DArt As OleDb.OleDbDataAdapter
			Dim DStr, AtNo As String
			Dim Xrow As DataGridViewRow

			Try
				' An empty grid exits silently, with no message and no query.
				If dgvVoucherList.RowCount = 0 Then
					Exit Sub
				End If

				AtNo = ""
				' Each selected row contributes a prefix, the value of a key cell and a suffix, so
				' two selected rows give prefix+id1+suffix+prefix+id2+suffix.
				For Each Xrow In dgvVoucherList.SelectedRows
					AtNo = AtNo & StringTable.GetString(626906) & Xrow.Cells(StringTable.GetString(626912)).Value & StringTable.GetString(626950)
				Next Xrow

				' With no rows selected the loop appends nothing and AtNo stays at length zero, so
				' the user is warned instead of running a query with an empty list.
				If AtNo.Length = 0 Then
					MessageBox.Show(StringTable.GetString(626958), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If

				' Keeps all but the last character of the accumulated list before it is put into
				' the query, e.g. a 12-character list becomes 11 characters.
				AtNo = StringHelper.TakeLeft(AtNo, AtNo.Length - 1)

				DStr = ""
				' The query text is built by plain concatenation, so the list appears in the SQL
				' exactly as read from the grid cells.
				DStr = StringTable.GetString(626994) & AtNo & StringTable.GetString(628316)
				DArt = New OleDb.OleDbDataAdapter(DStr, AppInfo.AppConfig.GetConnection())
				' Fill runs the query and loads every returned record into MyDataSet, which the
				' writing loop below reads by column key.
				DArt.Fill(MyDataSet)

				' An empty result stops here, before Excel is started, so no blank workbook is
				' left open.
				If MyDataSet.Rows.Count = 0 Then
					MessageBox.Show(StringTable.GetString(628444), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
			Catch
				' Any failure in the query phase is logged and ends the export; this logger call
				' passes True, while the later phases pass False.
				Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(628472), MessageBoxIcon.Exclamation, True)
				Exit Sub
			End Try

			Try
				' Excel is created only after data exists; if creation fails the user is told and
				' the method returns before the waiting form is shown, so nothing needs hiding.
				MyExcel = New Excel.Application
			Catch
				MessageBox.Show(StringTable.GetString(628532), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End Try

			' From here on every exit path hides this form again.
			WarehouseHelpers.ShowWaitingForm(StringTable.GetString(628704))

			Try
				' The workbook is made visible before filling, so the user watches rows appear as
				' they are written.
				MyExcel.Workbooks.Add(System.Reflection.Missing.Value)
				MyExcel.Visible = True

				' The form caption, cut to its first 31 characters, is assigned to a sheet
				' property named in the string table.
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628728), CallType.Let, StringHelper.TakeLeft(Text, 31))
				' The full caption goes into cell (1,1). The next line reaches a sub-object of
				' that item and sets one of its properties to True.
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628740), CallType.Let, 1, 1, Text)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(628754), CallType.Get, 1, 1), StringTable.GetString(628768), CallType.Get), StringTable.GetString(628780), CallType.Let, True)
				' Headers go on row 3, leaving row 2 empty, and seventeen header texts fill
				' columns 1 to 17.
				Row = 3
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628792), CallType.Let, Row, 1, StringTable.GetString(628806))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628818), CallType.Let, Row, 2, StringTable.GetString(628832))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628844), CallType.Let, Row, 3, StringTable.GetString(628858))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628870), CallType.Let, Row, 4, StringTable.GetString(628884))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628894), CallType.Let, Row, 5, StringTable.GetString(628908))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628920), CallType.Let, Row, 6, StringTable.GetString(628934))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628942), CallType.Let, Row, 7, StringTable.GetString(628956))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628964), CallType.Let, Row, 8, StringTable.GetString(628978))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(628986), CallType.Let, Row, 9, StringTable.GetString(629000))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629012), CallType.Let, Row, 10, StringTable.GetString(629026))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629034), CallType.Let, Row, 11, StringTable.GetString(629048))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629056), CallType.Let, Row, 12, StringTable.GetString(629070))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629078), CallType.Let, Row, 13, StringTable.GetString(629092))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629100), CallType.Let, Row, 14, StringTable.GetString(629114))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629126), CallType.Let, Row, 15, StringTable.GetString(629140))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629152), CallType.Let, Row, 16, StringTable.GetString(629166))
				CallByName(MyExcel.ActiveSheet, StringTable.GetString(629174), CallType.Let, Row, 17, StringTable.GetString(629188))
				' Data starts on row 4, so record X lands on row X+4. With 3 records, rows 4 to 6
				' are written and Row ends at 7.
				Row = 4
				For X As Long = 0 To MyDataSet.Rows.Count - 1
					With MyDataSet
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629200), CallType.Let, Row, 1, .Rows(X)(StringTable.GetString(629214)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629252), CallType.Let, Row, 2, .Rows(X)(StringTable.GetString(629266)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629298), CallType.Let, Row, 3, .Rows(X)(StringTable.GetString(629312)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629346), CallType.Let, Row, 4, .Rows(X)(StringTable.GetString(629360)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629388), CallType.Let, Row, 5, .Rows(X)(StringTable.GetString(629402)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629440), CallType.Let, Row, 6, .Rows(X)(StringTable.GetString(629454)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629476), CallType.Let, Row, 7, .Rows(X)(StringTable.GetString(629490)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629524), CallType.Let, Row, 8, .Rows(X)(StringTable.GetString(629538)))
						' Column 9 joins one field, a separator text and the description
						' InventoryData.GetFullDescription returns for another field of the same
						' record.
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629574), CallType.Let, Row, 9, .Rows(X)(StringTable.GetString(629588)) & StringTable.GetString(629618) & InventoryData.GetFullDescription(Convert.ToString(.Rows(X)(StringTable.GetString(629624)))))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629654), CallType.Let, Row, 10, .Rows(X)(StringTable.GetString(629668)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629694), CallType.Let, Row, 11, .Rows(X)(StringTable.GetString(629708)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629748), CallType.Let, Row, 12, .Rows(X)(StringTable.GetString(629762)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629798), CallType.Let, Row, 13, .Rows(X)(StringTable.GetString(629812)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629836), CallType.Let, Row, 14, .Rows(X)(StringTable.GetString(629850)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629884), CallType.Let, Row, 15, .Rows(X)(StringTable.GetString(629898)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629928), CallType.Let, Row, 16, .Rows(X)(StringTable.GetString(629942)))
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(629962), CallType.Let, Row, 17, .Rows(X)(StringTable.GetString(629976)))
					End With
					' After each record, a method named in the string table is invoked on that
					' row's first-column item.
					CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630012), CallType.Get, Row, 1), StringTable.GetString(630026), CallType.Method)
					' DoEvents keeps the form responsive during a long export and lets it be
					' hidden or closed between records.
					Application.DoEvents()
					' If the form is no longer visible, a note is written two rows below the
					' current row, e.g. row 7 when stopping at row 5. The method then returns
					' without the formatting phase.
					If Visible = False Then
						CallByName(MyExcel.ActiveSheet, StringTable.GetString(630046), CallType.Let, Row + 2, 1, StringTable.GetString(630060))
						WarehouseHelpers.HideWaitingForm()
						Exit Sub
					End If
					Row += 1
				Next X
			Catch
				WarehouseHelpers.HideWaitingForm()
				' These listed error numbers show one message and end the export before
				' formatting, leaving the partly filled sheet as it is.
				If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
					MessageBox.Show(StringTable.GetString(630100), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End If
				' This error number shows its own message but, like any other error, which is
				' logged instead, falls through to the formatting phase.
				If Err.Number = 50290 Then
					MessageBox.Show(StringTable.GetString(630136), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Else
					Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(630224), MessageBoxIcon.Exclamation, False)
				End If
			End Try

			Try
				' Seventeen calls each fetch a sheet member by a string key and set one numeric
				' property to its own value (15, 12, 10, 20, 30).
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630274), CallType.Get, StringTable.GetString(630292)), StringTable.GetString(630302), CallType.Let, 15)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630328), CallType.Get, StringTable.GetString(630346)), StringTable.GetString(630356), CallType.Let, 12)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630382), CallType.Get, StringTable.GetString(630400)), StringTable.GetString(630410), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630436), CallType.Get, StringTable.GetString(630454)), StringTable.GetString(630464), CallType.Let, 20)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630490), CallType.Get, StringTable.GetString(630508)), StringTable.GetString(630518), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630544), CallType.Get, StringTable.GetString(630562)), StringTable.GetString(630572), CallType.Let, 20)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630598), CallType.Get, StringTable.GetString(630616)), StringTable.GetString(630626), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630652), CallType.Get, StringTable.GetString(630670)), StringTable.GetString(630680), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630706), CallType.Get, StringTable.GetString(630724)), StringTable.GetString(630734), CallType.Let, 30)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630760), CallType.Get, StringTable.GetString(630778)), StringTable.GetString(630788), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630814), CallType.Get, StringTable.GetString(630832)), StringTable.GetString(630842), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630868), CallType.Get, StringTable.GetString(630886)), StringTable.GetString(630896), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630922), CallType.Get, StringTable.GetString(630940)), StringTable.GetString(630950), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(630976), CallType.Get, StringTable.GetString(630994)), StringTable.GetString(631004), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631030), CallType.Get, StringTable.GetString(631048)), StringTable.GetString(631058), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631084), CallType.Get, StringTable.GetString(631102)), StringTable.GetString(631112), CallType.Let, 10)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631138), CallType.Get, StringTable.GetString(631156)), StringTable.GetString(631166), CallType.Let, 15)
				'----------------------------------------------------------------------
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631192), CallType.Get, StringTable.GetString(631206)), StringTable.GetString(631220), CallType.Method)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631234), CallType.Get, StringTable.GetString(631248)), StringTable.GetString(631262), CallType.Get), StringTable.GetString(631274), CallType.Let, 20)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631286), CallType.Get, StringTable.GetString(631300)), StringTable.GetString(631314), CallType.Let, -4108)
				' These ranges end at Row-1, the last row written. With 3 records Row is 7, so "6"
				' is appended; if writing stopped on its first record, Row-1 is the header row 3.
				' Each call sets a property of item 7 to 12 to 1.
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631356), CallType.Get, StringTable.GetString(631370) & (Row - 1)), StringTable.GetString(631382), CallType.Get, 7), StringTable.GetString(631400), CallType.Let, 1)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631422), CallType.Get, StringTable.GetString(631436) & (Row - 1)), StringTable.GetString(631448), CallType.Get, 8), StringTable.GetString(631466), CallType.Let, 1)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631488), CallType.Get, StringTable.GetString(631502) & (Row - 1)), StringTable.GetString(631514), CallType.Get, 9), StringTable.GetString(631532), CallType.Let, 1)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631554), CallType.Get, StringTable.GetString(631568) & (Row - 1)), StringTable.GetString(631580), CallType.Get, 10), StringTable.GetString(631598), CallType.Let, 1)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631620), CallType.Get, StringTable.GetString(631634) & (Row - 1)), StringTable.GetString(631646), CallType.Get, 11), StringTable.GetString(631664), CallType.Let, 1)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631686), CallType.Get, StringTable.GetString(631700) & (Row - 1)), StringTable.GetString(631712), CallType.Get, 12), StringTable.GetString(631730), CallType.Let, 1)
				' The same Row-1 suffix bounds the ranges below, so their settings cover exactly
				' the rows that were written.
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631752), CallType.Get, StringTable.GetString(631766) & (Row - 1)), StringTable.GetString(631778), CallType.Let, -4160)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631816), CallType.Get, StringTable.GetString(631830) & (Row - 1)), StringTable.GetString(631842), CallType.Let, True)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631862), CallType.Get, StringTable.GetString(631876) & (Row - 1)), StringTable.GetString(631888), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631930), CallType.Get, StringTable.GetString(631944) & (Row - 1)), StringTable.GetString(631956), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(631998), CallType.Get, StringTable.GetString(632012) & (Row - 1)), StringTable.GetString(632024), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632066), CallType.Get, StringTable.GetString(632080) & (Row - 1)), StringTable.GetString(632092), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632134), CallType.Get, StringTable.GetString(632148) & (Row - 1)), StringTable.GetString(632160), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632202), CallType.Get, StringTable.GetString(632216) & (Row - 1)), StringTable.GetString(632228), CallType.Let, -4108)
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632270), CallType.Get, StringTable.GetString(632284)), StringTable.GetString(632298), CallType.Let, -4108)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632340), CallType.Get, StringTable.GetString(632354)), StringTable.GetString(632368), CallType.Get), StringTable.GetString(632380), CallType.Let, True)
				CallByName(CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632392), CallType.Get, StringTable.GetString(632406)), StringTable.GetString(632420), CallType.Get), StringTable.GetString(632440), CallType.Let, 36)
				' A method is invoked on cell (1,1) once the formatting is done.
				CallByName(CallByName(MyExcel.ActiveSheet, StringTable.GetString(632464), CallType.Get, 1, 1), StringTable.GetString(632478), CallType.Method)
				' SplitRow 3 with FreezePanes keeps the title, blank and header rows in view while
				' the data scrolls.
				MyExcel.ActiveWindow.SplitRow = 3
				MyExcel.ActiveWindow.FreezePanes = True
				' Only the Application reference held here is cleared; the workbook itself was
				' already handed to the user by making Excel visible.
				MyExcel = Nothing
			Catch
				' A failure during formatting is logged, but the data already written stays in the
				' open workbook.
				Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(632498), MessageBoxIcon.Exclamation, False)
			End Try
			' Hides the waiting form after a normal finish, after a formatting error, and after
			' writing-phase errors that fell through.
			WarehouseHelpers.HideWaitingForm()
		End Sub
	End Class
End Namespace
