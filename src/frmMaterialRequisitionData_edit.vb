' Edits one material requisition slip: header fields in combo and text boxes, and detail lines in
' dgvVoucherContent bound to the table mdtVoucher. At Load, the operation stored in
' WarehouseHelpers.MaterialRequisitionDataForm.mOperation decides three things: whether the detail
' table starts empty or as a copy of the caller's lines, whether the slip number is built with the
' MR or MB prefix or copied, and which header fields are prefilled. Saving first runs
' InspectSaveDataContainer. It then either inserts a main row plus detail rows in one OleDb
' transaction (Sub_SaveDataContainer) or replaces the main row (Update_mDT_voucher), and mirrors
' the result into the caller's mDT_voucherMain. While the user types in the product-name cell, a
' popup grid ranks a copy of InventoryData.StockTable by similarity, and arrow, Enter and Escape
' handlers steer it. A floating Find button is kept over the current product-name cell through
' cell enter, scroll and column changes.
Imports AppInfo
Imports AppUtilities
Imports Common
Imports DataAccess
Imports DataAccess2
Imports DataHelpers
Imports Diagnostics
Imports EmployeeData
Imports Logging
Imports Security
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' Shares state with WarehouseHelpers.MaterialRequisitionDataForm. It reads mOperation,
''' mDT_voucherSub and that form's header controls at Load, and writes back into its mDT_voucherMain
''' after a save. That form must therefore be populated before this one is shown.
''' </summary>
Public Class frmMaterialRequisitionData_edit
    ''' <summary>
    ''' Pairs with RestoreFormLocation in Load: pending edits in both grids and the window position
    ''' are stored as the form closes, so the next open starts where this one ended.
    ''' </summary>
    Private Sub frmData_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        Call WarehouseHelpers.SaveFormLocation(Me)
    End Sub

#Region " Private Variables "
    ''' <summary>
    ''' Detail lines shown in dgvVoucherContent. Load replaces it with a Clone (schema only) of the
    ''' caller's mDT_voucherSub for a new slip, or a Copy (schema and rows) for a return or
    ''' correction. Both save paths read it row by row in table order.
    ''' </summary>
    Dim mdtVoucher As DataTable
    Private Const GSCREGEXPATTERN As String = "'" & ControlChars.Quote ' 處理欄位內容 過濾掉特殊符號字元
    Private mdtMaterialList As DataTable

    Private mbs As New BindingSource
    ''' <summary>
    ''' Sits between mdtMaterialList_filter and dgvMaterialList; its Sort puts the highest
    ''' intSimilarity first, so rewriting that column on each keystroke reorders the popup.
    ''' </summary>
    Private mbsMaterialList As New BindingSource
    ''' <summary>
    ''' The text editing control of the detail grid currently in edit. Its TextChanged and KeyDown
    ''' handlers are attached by hand in EditingControlShowing, only for the product-name column,
    ''' and removed again in CellLeave.
    ''' </summary>
    Private WithEvents mdgvTextBox As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Per-edit copy of InventoryData.StockTable. The popup filter overwrites its intSimilarity
    ''' column on every keystroke, and because it is a copy, those writes never touch the shared
    ''' stock table.
    ''' </summary>
    Private mdtMaterialList_filter As DataTable
    ''' <summary>
    ''' Grid whose column-header context menu was opened last; set on a right click in
    ''' dgvVoucherContent_ColumnHeaderMouseClick.
    ''' </summary>
    Private mdgvCurrent As DataGridView
#End Region
#Region " Private Subs "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs in two independent Try blocks. The first restores the position, loads icons, binds the
    ''' lookups and builds mdtVoucher for the operation; the second binds and styles the grid. A
    ''' failure in the first is logged and the grid is still set up.
    ''' </summary>
    Private Sub frmData_edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call WarehouseHelpers.RestoreFormLocation(Me)
            ' Processes pending window messages so the form repaints at its restored location
            ' before the slower lookup binding below.
            System.Windows.Forms.Application.DoEvents()
            ' The empty Catch leaves a button without an image when an icon file under Resources
            ' is missing, instead of aborting Load.
            Try
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & "\Resources\arrow_up.ico")
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & "\Resources\delete.png")
                btnSave.Image = Image.FromFile(Application.StartupPath & "\Resources\disk.png")
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\Resources\help.png")
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\Resources\ArrowDown.bmp")
            Catch
            End Try

            ' Display and value are both strStockID, so the combo's Text is the stock ID that the
            ' save paths write into strOutStockName. Clearing Text leaves the field empty unless
            ' an operation below fills it.
            With strOutStockName
                .DataSource = OleDbLoader.Table
                .DisplayMember = "strStockID"
                .ValueMember = "strStockID"
                .Text = ""
            End With
            ' Shows employee names with IDs as values, but the save paths and the usage counter
            ' read .Text, so the stored strRelateEmployee is the displayed name.
            With strRelateEmployee
                .DataSource = EmployeeNotifier.EmployeeTable
                .DisplayMember = "strEmployeeName"
                .ValueMember = "strEmployeeID"
                .Text = ""
            End With
            ' As with the employee combo, the save paths store the displayed department name
            ' through .Text, not SelectedValue.
            With strOutTarget
                .DataSource = AccessTableLoader.LoadedTable
                .DisplayMember = "strDepartmentName"
                .ValueMember = "strDepartmentID"
                .Text = ""
            End With

            ' Every Case below replaces this table. If mOperation matches none of them, the grid
            ' is bound to this empty, column-less table.
            mdtVoucher = New DataTable

            ' The three operations differ in detail source, number prefix and which header fields
            ' come from the caller form; for example "新增" starts blank with today's date and an MR
            ' number.
            Select Case WarehouseHelpers.MaterialRequisitionDataForm.mOperation
                Case "新增"
                    Me.Text = "新增原料領料單"
                    ' Clone copies only the columns, so a new slip starts with no detail lines but
                    ' with the column layout that FormatGridColumns and the save loops expect.
                    mdtVoucher = WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherSub.Clone
                    dtmVoucherDate.Text = Date.Today.ToString("yyyy/MM/dd")
                    ' Setting the date above already triggers dtmVoucherDate_TextChanged; this
                    ' explicit build gives the same MR number for the date just set.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("MR", CDate(dtmVoucherDate.Text))
                    ' FlagTable.Status is used as the slip maker here and again when the main row
                    ' is written, so the displayed maker and the stored one match.
                    strVoucherMaker.Text = FlagTable.Status
                Case "退單"
                    Me.Text = "修改原料退料單"
                    ' Copy brings the caller's detail lines over, so a return starts with the
                    ' original lines. It gets today's date and a fresh number with the MB prefix,
                    ' and only the stock, target, employee and remark come from the caller.
                    mdtVoucher = WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherSub.Copy
                    dtmVoucherDate.Text = Date.Today.ToString("yyyy/MM/dd")
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("MB", CDate(dtmVoucherDate.Text))
                    strOutStockName.Text = WarehouseHelpers.MaterialRequisitionDataForm.strOutStockName.Text
                    strOutTarget.Text = WarehouseHelpers.MaterialRequisitionDataForm.strOutTarget.Text
                    strRelateEmployee.Text = WarehouseHelpers.MaterialRequisitionDataForm.strRelateEmployee.Text
                    strRemark.Text = WarehouseHelpers.MaterialRequisitionDataForm.strRemark.Text
                    strVoucherMaker.Text = FlagTable.Status
                Case "更正"
                    Me.Text = "更正原料領料單"
                    ' A correction keeps the caller's slip number, date and maker.
                    ' InspectSaveDataContainer later compares the number against the caller's to
                    ' allow saving under the same number.
                    mdtVoucher = WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherSub.Copy
                    strStockVoucherID.Text = WarehouseHelpers.MaterialRequisitionDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = WarehouseHelpers.MaterialRequisitionDataForm.dtmVoucherDate.Text
                    strOutStockName.Text = WarehouseHelpers.MaterialRequisitionDataForm.strOutStockName.Text
                    strOutTarget.Text = WarehouseHelpers.MaterialRequisitionDataForm.strOutTarget.Text
                    strRelateEmployee.Text = WarehouseHelpers.MaterialRequisitionDataForm.strRelateEmployee.Text
                    strRemark.Text = WarehouseHelpers.MaterialRequisitionDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.MaterialRequisitionDataForm.strVoucherMaker.Text
            End Select


        Catch ex As Exception
            ' Logs the failure and continues into the grid setup below, so the form still opens
            ' with whatever was built so far.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "布建原料領料單失敗！", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' FormatGridColumns runs before the style and column tweaks so they apply to the
            ' columns it configures. Sorting is turned off for each column so the display order
            ' stays the table's row order, the order the save loops follow and btnMoveUp changes.
            dgvVoucherContent.DataSource = mdtVoucher
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Call WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)
            dgvVoucherContent.Columns(clmID).ReadOnly = True
            dgvVoucherContent.Columns(clmOut_Count).MinimumWidth = 50
            For Each _DataGridViewColumn As DataGridViewColumn In dgvVoucherContent.Columns
                _DataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "明細設定錯誤！", MessageBoxIcon.Exclamation, False)
        End Try

        ' The footer shows VoucherService.BuildGridSummary of the grid and is rebuilt after each
        ' cell edit, each save and each clear.
        WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)


        ' The Find button is one pixel shorter than a grid row so it fits inside the product-name
        ' cell, and it stays hidden until CellEnter lands on that column.
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        ' These two image loads sit outside any Try, so an exception from Image.FromFile here
        ' propagates out of Load.
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "/Resources/FindMaterial.png")
        btnInputDate.Image = Image.FromFile(Application.StartupPath & "/Resources/Calendar.png")
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False


    End Sub
    ''' <summary>
    ''' Enter in the date, department or employee field becomes a Tab, so the user moves through the
    ''' header with Enter. Handled stops the Enter itself from being processed further.
    ''' </summary>
    Private Sub _Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, strOutTarget.KeyPress, strRelateEmployee.KeyPress
        If CStr(e.KeyChar) = ChrW(Keys.Enter) Then
            'Enter
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any header field gaining focus hides the product popup so it does not stay floating over the
    ''' grid while the user works elsewhere.
    ''' </summary>
    Private Sub _Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus, strOutStockName.GotFocus, strStockVoucherID.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub strOutTarget_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strOutTarget.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' Enter in the stock combo jumps straight to the product-ID cell of the first detail row. The
    ''' empty Catch covers a cell that cannot become current, for instance when that column is
    ''' hidden.
    ''' </summary>
    Private Sub strOutStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strOutStockName.KeyPress
        If CStr(e.KeyChar) = ChrW(Keys.Enter) Then
            'Enter
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(clmProduct_ID)
                dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The date control is passed to the dialog. The dialog is disposed explicitly because a form
    ''' shown with ShowDialog is not disposed when it closes. Focus then moves on to the stock
    ''' combo, and the popup and Find button are hidden.
    ''' </summary>
    Private Sub btnInputDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputDate.Click
        Dim deli As New frmSMInputDate(dtmVoucherDate)
        deli.ShowDialog(Me)
        deli.Dispose()
        strOutStockName.Focus()
        dgvMaterialList.Visible = False
        btnFindMaterialID.Visible = False
    End Sub

    ''' <summary>
    ''' EndEdit and Validate push the cell being edited into mdtVoucher. AcceptChanges then removes
    ''' rows deleted through DataRowView.Delete, so the save loops read only live rows and never
    ''' touch a Deleted row's values. A failure here is logged, and the operation switch below still
    ''' runs.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            mdtVoucher.AcceptChanges()
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "更新表單錯誤！", MessageBoxIcon.Exclamation, True)
        End Try
        ' After validation a new slip is saved and the form resets for the next one; a return
        ' closes on success; a correction hands off to Update_mDT_voucher, which closes the form
        ' itself.
        Select Case WarehouseHelpers.MaterialRequisitionDataForm.mOperation
            Case "新增"
                If InspectSaveDataContainer() Then
                    Call WarehouseHelpers.ShowWaitingForm("MR")
                    ' On a failed save the waiting form is hidden and the method exits, so the
                    ' entered header and lines stay on screen for another try.
                    If Not Sub_SaveDataContainer() Then Call WarehouseHelpers.HideWaitingForm() : Exit Sub
                    ' Clears only the detail lines and the remark. Stock, target, employee and
                    ' date are kept, so consecutive slips for the same department need only new
                    ' lines.
                    mdtVoucher.Clear()
                    txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
                    strRemark.Text = ""
                    ' Places the caret at the end of the kept department and employee text, so
                    ' typing continues after it instead of replacing it.
                    strOutTarget.SelectionStart = strOutTarget.Text.Length
                    strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
                    dtmVoucherDate.Focus()
                    ' Requests a number for the current date again, now that the previous slip's
                    ' number is stored.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("MR", CDate(dtmVoucherDate.Text))
                    Call WarehouseHelpers.HideWaitingForm()
                End If
            Case "退單"
                If InspectSaveDataContainer() Then
                    Call WarehouseHelpers.ShowWaitingForm("MB")
                    If Sub_SaveDataContainer() Then Me.Close()
                    Call WarehouseHelpers.HideWaitingForm()
                End If
            Case "更正"
                If InspectSaveDataContainer() Then
                    Call Update_mDT_voucher()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: posting date, stock, non-empty number, no single quote, then
    ''' uniqueness. The first failure focuses the offending control and returns False. If an
    ''' exception is logged, the function ends without a Return and yields the Boolean default,
    ''' False.
    ''' </summary>
    Private Function InspectSaveDataContainer() As Boolean
        Try
            ' VoucherService.ValidatePostingDate decides whether the date may be posted; this
            ' method only moves focus to the date when it refuses.
            If VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False Then
                dtmVoucherDate.Focus()
                Return False
            ElseIf ConversionUtilities.IsNullOrEmptyValue(strOutStockName.Text) Then
                MessageBox.Show("請先輸入出庫庫別！", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strOutStockName.Focus()
                ' Opens the stock list so the user can pick a value right away.
                strOutStockName.DroppedDown = True
                Return False
            ElseIf ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show("請先輸入單據號碼！", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            ElseIf StringHelper.ContainsAnyChar(strStockVoucherID.Text, "'") Then
                MessageBox.Show("單據號碼請不要輸入單引號！(用〝取代)", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            Else
                ' Uniqueness depends on the operation. A return ("退單") has no Case here, so its MB
                ' number is not checked against existing records at this point.
                Select Case WarehouseHelpers.MaterialRequisitionDataForm.mOperation
                    Case "新增"
                        If VoucherService.RecordExists(strStockVoucherID.Text) Then
                            MessageBox.Show("此領料單號:" & strStockVoucherID.Text & " 已存在！" & "請重新輸入。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            strStockVoucherID.Focus()
                            Return False
                        End If
                    Case "更正"
                        ' Correction rejects a number only if it exists and differs from the
                        ' original. Keeping MR001 passes even though it exists; renaming MR001 to
                        ' an existing MR002 fails. With And rather than AndAlso, RecordExists is
                        ' queried in both cases.
                        If VoucherService.RecordExists(strStockVoucherID.Text) And strStockVoucherID.Text <> WarehouseHelpers.MaterialRequisitionDataForm.strStockVoucherID.Text Then
                            MessageBox.Show("此領料單號:" & strStockVoucherID.Text & " 已存在！" & "請重新輸入。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            strStockVoucherID.Focus()
                            Return False
                        End If
                End Select
            End If
            Return True
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "存檔檢查錯誤！", MessageBoxIcon.Exclamation, False)
        End Try
    End Function


    ''' <summary>
    ''' Writes one new slip. Connection setup has its own Try, so a failure there returns False
    ''' before anything is written. The second Try inserts the main row and then the detail rows in
    ''' one transaction. The log, sound call and caller update run only after a successful commit,
    ''' and then True is returned.
    ''' </summary>
    Private Function Sub_SaveDataContainer() As Boolean
        Dim conn As OleDb.OleDbConnection = Nothing
        Dim sTrans As OleDb.OleDbTransaction
        Dim StrSQL As String

        Try
            ' OleDb's BeginTransaction needs an open connection, so the connection from
            ' AppConfig.GetConnection has to be open; otherwise the Catch below disposes it and
            ' returns False.
            conn = AppConfig.GetConnection()
            sTrans = conn.BeginTransaction()
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "存檔transaction錯誤！", MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Return False
        End Try

        Try
            'Insert data into voucherMain

            StrSQL = "SELECT * from StockVoucher_13_VAT_OutStock_Main "
            ' The whole main table is filled only to get its schema and a table to append to;
            ' Update then sends just the one Added row as an INSERT. The adapter's commands must
            ' be enlisted in sTrans, because OleDb rejects commands on a connection that has an
            ' active transaction unless they carry it.
            Dim daVoucherMain As New OleDb.OleDbDataAdapter(StrSQL, conn)
            ConversionUtilities.ConfigureAdapterCommands(daVoucherMain, StrSQL, conn, sTrans)
            Dim dtVoucherMain As New DataTable
            daVoucherMain.Fill(dtVoucherMain)
            ' The header values come from the form; strStockName is stored empty, the maker is
            ' FlagTable.Status and dtmDateTime records the save time.
            Dim nrM As DataRow = dtVoucherMain.NewRow
            nrM.Item("strStockVoucherID") = strStockVoucherID.Text
            nrM.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
            nrM.Item("strOutStockName") = strOutStockName.Text
            nrM.Item("strStockName") = ""
            nrM.Item("strOutTarget") = strOutTarget.Text
            nrM.Item("strRelateEmployee") = strRelateEmployee.Text
            nrM.Item("strVoucherMaker") = FlagTable.Status
            nrM.Item("strRemark") = strRemark.Text
            nrM.Item("dtmDateTime") = Now
            dtVoucherMain.Rows.Add(nrM)
            daVoucherMain.Update(dtVoucherMain)

            ' Detail rows follow the same fill-then-append pattern. Each detail row repeats the
            ' slip number, date and stock from the header, so a line's own grid cells for those
            ' are not used.
            StrSQL = "Select * FROM StockVoucher_14_VAT_OutStock_Sub "
            Dim daVoucher As New OleDb.OleDbDataAdapter(StrSQL, conn)
            ConversionUtilities.ConfigureAdapterCommands(daVoucher, StrSQL, conn, sTrans)
            Dim dtVoucher As New DataTable
            daVoucher.Fill(dtVoucher)
            For _count As Integer = 0 To mdtVoucher.Rows.Count - 1
                ' Lines with an empty product ID are skipped, so blank or half-filled lines in the
                ' grid are not saved. A grid with three rows of which one has no ID writes two
                ' detail rows.
                If Not ConversionUtilities.IsNullOrEmptyValue(mdtVoucher.Rows(_count).Item("strProductID")) Then

                    Dim nr As DataRow = dtVoucher.NewRow
                    nr.Item("strStockVoucherID") = strStockVoucherID.Text
                    nr.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    nr.Item("strOutStockName") = strOutStockName.Text
                    nr.Item("strProductID") = mdtVoucher.Rows(_count).Item("strProductID")
                    ' Product name is stored empty and intIn_Count as 0; only the out quantity,
                    ' prices, unit, category, reg ID and remark come from the line.
                    nr.Item("strProductName") = ""
                    nr.Item("curOutPrice") = mdtVoucher.Rows(_count).Item("curOutPrice")
                    nr.Item("strProductCategoryID") = mdtVoucher.Rows(_count).Item("strProductCategoryID")
                    nr.Item("curOutTotalPrice") = mdtVoucher.Rows(_count).Item("curOutTotalPrice")
                    nr.Item("intIn_Count") = 0
                    nr.Item("strProductRegID") = mdtVoucher.Rows(_count).Item("strProductRegID")
                    nr.Item("intOut_Count") = mdtVoucher.Rows(_count).Item("intOut_Count")
                    nr.Item("strProductUnit") = mdtVoucher.Rows(_count).Item("strProductUnit")
                    nr.Item("strRemark") = mdtVoucher.Rows(_count).Item("strRemark")
                    nr.Item("dtmDateTime") = Now

                    dtVoucher.Rows.Add(nr)
                End If
            Next
            ' A single Update sends all the added detail rows inside the same transaction as the
            ' main row.
            daVoucher.Update(dtVoucher)

            ' Committing after both Updates makes the main row and its details land together; an
            ' exception before this point rolls both back.
            sTrans.Commit()

            'increase the usage count of the related employee
            EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            ' The rollback has its own Try so a failing rollback does not stop the error from
            ' being logged and False from being returned. Finally disposes the transaction and
            ' connection on both paths, including after the Return in the Catch.
            Try
                sTrans.Rollback()
            Catch
            End Try
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "存檔錯誤！", MessageBoxIcon.Exclamation, False)
            Return False

        Finally
            sTrans.Dispose()
            conn.Dispose()
        End Try

        ' Runs only after a successful commit and records the saved slip number through
        ' DatabaseHelper.InsertRecord.
        DatabaseHelper.InsertRecord("編號" & strStockVoucherID.Text & "資料保存完畢!")


        Call WarehouseHelpers.PlaySoundIfExists(System.Windows.Forms.Application.StartupPath & "\Components\Excel_Template_MaterialRequisitionSheet.xls")

        ' Appends the same header to the caller's mDT_voucherMain so its list shows the new slip
        ' without reloading. AcceptChanges marks the row Unchanged. The empty Catch keeps a
        ' failure here from altering the True result, since the database write already committed.
        Try
            ' Add the new voucher to mDT_voucherMain.
            Dim nrM As DataRow = WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherMain.NewRow
            nrM.Item("strStockVoucherID") = strStockVoucherID.Text
            nrM.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
            nrM.Item("strOutStockName") = strOutStockName.Text
            nrM.Item("strStockName") = ""
            nrM.Item("strOutTarget") = strOutTarget.Text
            nrM.Item("strRelateEmployee") = strRelateEmployee.Text
            nrM.Item("strRemark") = strRemark.Text
            nrM.Item("strVoucherMaker") = FlagTable.Status
            nrM.Item("dtmDateTime") = Now
            WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherMain.Rows.Add(nrM)
            WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherMain.AcceptChanges()
        Catch
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Saves a correction. Inside one transaction it finds the main row by the original number,
    ''' deletes it, inserts a replacement with the edited header and appends the current non-empty
    ''' detail lines. After the commit it logs both numbers, updates the caller's mDT_voucherMain
    ''' and closes the form. Any failure rolls back and leaves the form open.
    ''' </summary>
    Private Sub Update_mDT_voucher()
        Dim conn As OleDb.OleDbConnection = Nothing
        Dim sTrans As OleDb.OleDbTransaction
        Dim StrSQL As String


        Try
            conn = AppConfig.GetConnection()
            sTrans = conn.BeginTransaction
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "存檔transaction錯誤！", MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Exit Sub
        End Try


        Try
            'Delete in voucherMain


            StrSQL = "Select * FROM StockVoucher_13_VAT_OutStock_Main WHERE strStockVoucherID = '" & Replace(WarehouseHelpers.MaterialRequisitionDataForm.strStockVoucherID.Text, "'", "''") & "'"
            ' The WHERE value is the caller's original number with single quotes doubled, so a
            ' number such as AB'1 still forms a valid SQL string literal.
            Dim daVoucherMain As New OleDb.OleDbDataAdapter(StrSQL, conn)
            ConversionUtilities.ConfigureAdapterCommands(daVoucherMain, StrSQL, conn, sTrans)
            Dim dtVoucherMain As New DataTable
            daVoucherMain.Fill(dtVoucherMain)

            ' Rows(0) assumes the original number matches a row. If none does, this throws, the
            ' transaction is rolled back, the error is logged and the form stays open.
            dtVoucherMain.Rows(0).Delete()
            ' This Update sends the DELETE at once. Afterwards the deleted row is gone from
            ' dtVoucherMain, so the next Update sends only the INSERT of the replacement.
            daVoucherMain.Update(dtVoucherMain)



            'Insert 


            'Edit and update on the same row will cause conflicts 
            'With voucherMain, you can just insert a new data.Then delete the old data.
            Dim nrM As DataRow = dtVoucherMain.NewRow
            nrM.Item("strStockVoucherID") = strStockVoucherID.Text
            nrM.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
            nrM.Item("strOutStockName") = strOutStockName.Text
            nrM.Item("strStockName") = ""
            nrM.Item("strOutTarget") = strOutTarget.Text
            nrM.Item("strRelateEmployee") = strRelateEmployee.Text
            nrM.Item("strVoucherMaker") = FlagTable.Status
            nrM.Item("strRemark") = strRemark.Text
            nrM.Item("dtmDateTime") = Now
            dtVoucherMain.Rows.Add(nrM)
            daVoucherMain.Update(dtVoucherMain)


            StrSQL = "Select * FROM StockVoucher_14_VAT_OutStock_Sub "
            Dim daVoucher As New OleDb.OleDbDataAdapter(StrSQL, conn)
            ConversionUtilities.ConfigureAdapterCommands(daVoucher, StrSQL, conn, sTrans)
            Dim dtVoucher As New DataTable
            daVoucher.Fill(dtVoucher)
            ' As in Sub_SaveDataContainer, only lines with a product ID are written, each stamped
            ' with the edited header number, date and stock.
            For _count As Integer = 0 To mdtVoucher.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(mdtVoucher.Rows(_count).Item("strProductID")) Then
                    Dim nr As DataRow = dtVoucher.NewRow
                    nr.Item("strStockVoucherID") = strStockVoucherID.Text
                    nr.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    nr.Item("strOutStockName") = strOutStockName.Text
                    nr.Item("strProductID") = mdtVoucher.Rows(_count).Item("strProductID")
                    nr.Item("strProductName") = ""
                    nr.Item("curOutPrice") = mdtVoucher.Rows(_count).Item("curOutPrice")
                    nr.Item("strProductCategoryID") = mdtVoucher.Rows(_count).Item("strProductCategoryID")
                    nr.Item("curOutTotalPrice") = mdtVoucher.Rows(_count).Item("curOutTotalPrice")
                    nr.Item("intIn_Count") = 0
                    nr.Item("strProductRegID") = mdtVoucher.Rows(_count).Item("strProductRegID")
                    nr.Item("intOut_Count") = mdtVoucher.Rows(_count).Item("intOut_Count")
                    nr.Item("strProductUnit") = mdtVoucher.Rows(_count).Item("strProductUnit")
                    nr.Item("strRemark") = mdtVoucher.Rows(_count).Item("strRemark")
                    nr.Item("dtmDateTime") = Now

                    dtVoucher.Rows.Add(nr)
                End If
            Next
            daVoucher.Update(dtVoucher)

            ' One commit covers the delete, the replacement main row and the detail inserts, so
            ' either all of them are kept or the Catch rolls all of them back.
            sTrans.Commit()


            'increase the usage count of the related employee
            EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)

        Catch ex As Exception
            Try
                sTrans.Rollback()
            Catch
            End Try
            ' On failure the method exits after logging; Finally still disposes the transaction
            ' and connection, and the form stays open with the user's edits.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "更新存檔錯誤！", MessageBoxIcon.Exclamation, False)
            Exit Sub

        Finally
            sTrans.Dispose()
            conn.Dispose()
        End Try

        ' The log entry names both the new number and the original one, which can differ after a
        ' correction.
        DatabaseHelper.InsertRecord("編號" & strStockVoucherID.Text & "之資料已更新!(原編號:" & WarehouseHelpers.MaterialRequisitionDataForm.strStockVoucherID.Text & ")")
        Call WarehouseHelpers.PlaySoundIfExists(System.Windows.Forms.Application.StartupPath & "\Components\Excel_Template_MaterialRequisitionSheet.xls")


        ' Finds the caller's row by the original number and overwrites its header, including the
        ' number itself if it was changed. dtmDateTime is left as it was. AcceptChanges runs after
        ' each match, and the empty Catch keeps a failure here from blocking the close.
        Try
            'If the vouchermain need to change the outTarget, RelateEmployee
            For Each nr As DataRow In WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherMain.Rows
                If nr.Item("strStockVoucherID") = WarehouseHelpers.MaterialRequisitionDataForm.strStockVoucherID.Text Then
                    nr.Item("strStockVoucherID") = strStockVoucherID.Text
                    nr.Item("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    nr.Item("strOutStockName") = strOutStockName.Text
                    nr.Item("strStockName") = ""
                    nr.Item("strOutTarget") = strOutTarget.Text
                    nr.Item("strRelateEmployee") = strRelateEmployee.Text
                    nr.Item("strRemark") = strRemark.Text
                    nr.Item("strVoucherMaker") = FlagTable.Status
                    WarehouseHelpers.MaterialRequisitionDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch

        End Try

        ' Closes only after a successful update; every failure path above exits earlier.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the current line up by swapping cell values with the line above, not by moving rows.
    ''' Row 0 just beeps. Pending edits are committed first so the swap sees current values. Columns
    ''' not listed, such as clmID, stay with their row.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            If Me.dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
            Else
                dgvVoucherContent.EndEdit()
                Validate()
                mdtVoucher.AcceptChanges()
                btnFindMaterialID.Visible = False
                dgvMaterialList.Visible = False
                ' For a current row at index 2, intCurr is 2 and intUp is 1; each listed column
                ' then exchanges values between those two rows through obj.
                Dim intCurr As Integer = dgvVoucherContent.CurrentRow.Index
                Dim intUp As Integer = intCurr - 1

                Dim obj As Object
                obj = dgvVoucherContent.Rows(intCurr).Cells(clmProduct_ID).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmProduct_ID).Value = dgvVoucherContent.Rows(intUp).Cells(clmProduct_ID).Value
                dgvVoucherContent.Rows(intUp).Cells(clmProduct_ID).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Name).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Name).Value = dgvVoucherContent.Rows(intUp).Cells(clmProduct_Name).Value
                dgvVoucherContent.Rows(intUp).Cells(clmProduct_Name).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmOut_Count).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmOut_Count).Value = dgvVoucherContent.Rows(intUp).Cells(clmOut_Count).Value
                dgvVoucherContent.Rows(intUp).Cells(clmOut_Count).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Unit).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Unit).Value = dgvVoucherContent.Rows(intUp).Cells(clmProduct_Unit).Value
                dgvVoucherContent.Rows(intUp).Cells(clmProduct_Unit).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Reg_ID).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmProduct_Reg_ID).Value = dgvVoucherContent.Rows(intUp).Cells(clmProduct_Reg_ID).Value
                dgvVoucherContent.Rows(intUp).Cells(clmProduct_Reg_ID).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmPrice).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmPrice).Value = dgvVoucherContent.Rows(intUp).Cells(clmPrice).Value
                dgvVoucherContent.Rows(intUp).Cells(clmPrice).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmTotal_Price).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmTotal_Price).Value = dgvVoucherContent.Rows(intUp).Cells(clmTotal_Price).Value
                dgvVoucherContent.Rows(intUp).Cells(clmTotal_Price).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmMaker).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmMaker).Value = dgvVoucherContent.Rows(intUp).Cells(clmMaker).Value
                dgvVoucherContent.Rows(intUp).Cells(clmMaker).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmRemark).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmRemark).Value = dgvVoucherContent.Rows(intUp).Cells(clmRemark).Value
                dgvVoucherContent.Rows(intUp).Cells(clmRemark).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductCategoryID).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductCategoryID).Value = dgvVoucherContent.Rows(intUp).Cells(clmT_ProductCategoryID).Value
                dgvVoucherContent.Rows(intUp).Cells(clmT_ProductCategoryID).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductCategoryName).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductCategoryName).Value = dgvVoucherContent.Rows(intUp).Cells(clmT_ProductCategoryName).Value
                dgvVoucherContent.Rows(intUp).Cells(clmT_ProductCategoryName).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductMarkID).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductMarkID).Value = dgvVoucherContent.Rows(intUp).Cells(clmT_ProductMarkID).Value
                dgvVoucherContent.Rows(intUp).Cells(clmT_ProductMarkID).Value = obj

                obj = dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductMarkName).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmT_ProductMarkName).Value = dgvVoucherContent.Rows(intUp).Cells(clmT_ProductMarkName).Value
                dgvVoucherContent.Rows(intUp).Cells(clmT_ProductMarkName).Value = obj


                obj = dgvVoucherContent.Rows(intCurr).Cells(clmT_VoucherDate).Value
                dgvVoucherContent.Rows(intCurr).Cells(clmT_VoucherDate).Value = dgvVoucherContent.Rows(intUp).Cells(clmT_VoucherDate).Value
                dgvVoucherContent.Rows(intUp).Cells(clmT_VoucherDate).Value = obj
                Try
                    ' Moves the current cell to the upper row so repeated clicks keep moving the
                    ' same line upward; the empty Catch covers a hidden ID column.
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(intUp).Cells(clmProduct_ID)
                Catch
                End Try
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "上移本行錯誤！", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    ''' <summary>
    ''' The new-row placeholder cannot be deleted. A line with no product ID and zero quantity is
    ''' deleted without asking, while any other line needs a Yes. Deleting through the DataRowView
    ''' removes an added row at once and marks a loaded row Deleted until btnSave's AcceptChanges
    ''' drops it.
    ''' </summary>
    Private Sub btnDeleteCurrentRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index <> dgvVoucherContent.NewRowIndex Then
                If ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells(clmProduct_ID).Value) = "" And ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells(clmOut_Count).Value) = 0 Then
                ElseIf MessageBox.Show("確定刪除本行嗎？", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If
        Catch

        End Try
    End Sub
#Region " Data grid view Eventhandlers "

    ''' <summary>
    ''' The product-name column always displays the description looked up from the ID cell rather
    ''' than its stored value. An ID with no description shows the not-found text, and an empty ID
    ''' leaves the stored value displayed. Errors are swallowed so painting never fails.
    ''' </summary>
    Private Sub dgvVoucherContent_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns.Item(e.ColumnIndex).Name = clmProduct_Name And Not e.RowIndex = dgvVoucherContent.NewRowIndex Then
                Dim strProductID As String = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells(clmProduct_ID).Value)
                If strProductID = "" Then
                    Exit Sub
                End If
                Dim strProd_Name As String = InventoryData.GetFullDescription(strProductID)
                If strProd_Name.Length = 0 Then
                    strProd_Name = "查無此商品"
                End If
                e.Value = strProd_Name
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Header painting is handed entirely to WarehouseHelpers.PaintGroupedHeader.
    ''' </summary>
    Private Sub dgvVoucherContent_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Cancel stops the failed value commit so the user stays on the cell, and the exception text
    ''' appears as the row's error text until RowLeave clears it.
    ''' </summary>
    Private Sub dgvVoucherContent_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    ''' <summary>
    ''' A fresh line gets the header's slip number and stock; the save paths still take those from
    ''' the header, not from these cells.
    ''' </summary>
    Private Sub dgvVoucherContent_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells(clmOur_VoucherNumber).Value = strStockVoucherID.Text
            e.Row.Cells(clmT_OutStockName).Value = strOutStockName.Text
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "初始新行錯誤！", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    'Popup the dgvMaterialList
    Private Sub dgvVoucherContent_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        ' The grid reuses one editing control across cells, so both handlers are removed before
        ' being re-added. Without that, every edit would add another subscription and the filter
        ' would run several times per keystroke. Only the product-name column gets the popup;
        ' other text columns hide it.
        Try
            'if this is a textbox cell.
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then ' The editingcontrol is type of datagridviewtextboxeditingControl
                Dim dgv As DataGridView = CType(sender, DataGridView)
                mdgvTextBox = New DataGridViewTextBoxEditingControl
                mdgvTextBox = CType(e.Control, DataGridViewTextBoxEditingControl) ' 因為眾多元件中只有DataGridViewTextBoxEditingControl 才有TextChanged Event 所以,必須要轉型
                'stop firing when Exit_this_dgv_cell!
                RemoveHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
                RemoveHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown
                If dgv.CurrentCell.OwningColumn.Name = clmProduct_Name Then
                    'Start firing after entered the cell.
                    AddHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
                    AddHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown
                    ' A fresh copy per edit session means similarity scores from the previous cell
                    ' do not carry over. The sort puts the highest intSimilarity first, with ties
                    ' ordered by product ID.
                    mdtMaterialList_filter = InventoryData.StockTable.Copy
                    mbsMaterialList.DataSource = mdtMaterialList_filter
                    dgvMaterialList.DataSource = mbsMaterialList
                    mbsMaterialList.Sort = "intSimilarity DESC, " & clmProduct_ID

                    'Set the popdgv position and size
                    ' The position of the left upper corner of the poped up DGV
                    dgvMaterialList.Left = CInt(dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left) ' 提供一個矩形區域cellvalue的範圍
                    dgvMaterialList.Width = 600
                    ' With a grid 400 high, a cell whose top is at 200 is under 240 (60%), so the
                    ' list opens 200 high below the cell. At 300 it opens above: its top is 150
                    ' above the cell top and it is 150 high, so its bottom meets the cell.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then 'if the cell is in the upper 60%, drop down dgvMaterialList below the cell.
                        dgvMaterialList.Top = CInt(dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height)
                        dgvMaterialList.Height = 200
                    Else 'Drop up dgvMaterialList above the cell.
                        dgvMaterialList.Top = CInt(dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150)
                        dgvMaterialList.Height = 150
                    End If
                    Call WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    Call WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "產生materialDGV錯誤！", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Filters only while the popup is visible; mdgvTextBox_KeyDown shows it on the keystroke
    ''' before this text change arrives. Each stock row gets a score from
    ''' StringHelper.ComputeSimilarity, the sorted binding source reorders the list, and the first
    ''' row is selected as the best match.
    ''' </summary>
    Private Sub mdgvTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strFilterItem As String = mdgvTextBox.Text 'It was changed
        Try
            If Not dgvMaterialList.Visible Then ' if dgvMaterialList is not visible,the user want move focus to the another cell.Return.
                Exit Sub
            End If
            ' Input with multi-byte characters is scored against ID, name and unit joined
            ' together; other input, such as "A12", is scored against the product ID alone.
            If StringHelper.HasMultiByteChars(strFilterItem) Then
                Dim StrConcatColumn As String = ""
                For Each nr As DataRow In mdtMaterialList_filter.Rows
                    StrConcatColumn = ConversionUtilities.ToStringOrEmpty(nr.Item(clmProduct_ID)) & ConversionUtilities.ToStringOrEmpty(nr.Item(clmProduct_Name)) & ConversionUtilities.ToStringOrEmpty(nr.Item(clmProduct_Unit))
                    nr.Item("intSimilarity") = StringHelper.ComputeSimilarity(StrConcatColumn, strFilterItem)
                    ' AcceptChanges after each write keeps the copied table free of pending
                    ' changes.
                    nr.AcceptChanges()
                Next
            Else 'if no multi-byte chars were entered then only the ID is matched!

                For Each nr As DataRow In mdtMaterialList_filter.Rows
                    nr.Item("intSimilarity") = StringHelper.ComputeSimilarity(CStr(nr.Item(clmProduct_ID)), strFilterItem)
                    nr.AcceptChanges()
                Next
            End If
            ' Selecting row 0 makes the top match the one CellEndEdit takes; with an empty stock
            ' table this throws and is logged.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells(clmProduct_ID)
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "篩選商品錯誤！", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    Private Sub dgvVoucherContent_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        '1. when the cursoar move to another cell, make datagrid invisible
        '2. when move to productname cell, locate and show the Find button.
        '3. when the cursoar move to another cell, make findproductButton invisible.
        Try
            ' Besides the steps listed above, the popup also hides when the entered cell is empty.
            If Not e.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
                dgvMaterialList.Visible = False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                dgvMaterialList.Visible = False
            End If
            Try
                ' The product-name and maker columns and clm_ProductLastPrice leave the input
                ' method free, so non-Latin text can be typed. ID, quantity, reg ID, unit, date
                ' and remark disable it. Other columns keep whatever mode was last set.
                If e.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmID).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmOut_Count).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Reg_ID).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Unit).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmT_VoucherDate).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmRemark).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clmMaker).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns(clm_ProductLastPrice).Index Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl

                End If
                If e.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
                    ' Right-aligns the button inside the name cell. With a cell left of 100, grid
                    ' left 10, column width 150 and button width 22, Left is 100 + 10 + 150 − 22 −
                    ' 1 = 237.
                    btnFindMaterialID.Top = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, e.RowIndex, True).Top + dgvVoucherContent.Top) ' for other case.
                    btnFindMaterialID.Left = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clmProduct_Name).Width - btnFindMaterialID.Width - 1)
                    btnFindMaterialID.Visible = True
                Else
                    btnFindMaterialID.Visible = False
                End If
            Catch
                btnFindMaterialID.Visible = False
            End Try
        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the filter handlers so typing in the next cell does not run them. The empty Catch
    ''' covers the case where no text cell has been edited yet and mdgvTextBox is Nothing.
    ''' </summary>
    Private Sub dgvVoucherContent_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
            RemoveHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown
        Catch

        End Try
    End Sub

    Private Sub dgvVoucherContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave 'If the cursor move on other controls then make sure insert a new datarow.
        Try
            ' Only when focus leaves while the placeholder row's product-name cell is current does
            ' it end the edit and accept, which turns the typed text into a real row of
            ' mdtVoucher.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                If dgvVoucherContent.Columns(clmProduct_Name).Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                    dgvVoucherContent.EndEdit()
                    mdtVoucher.AcceptChanges()
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Runs in three guarded steps: take the popup's choice into the name cell, refresh the name
    ''' from the product ID, and recompute the line total after a quantity edit. A final step
    ''' commits the edit and rebuilds the footer. The placeholder row is skipped.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then Exit Sub

        Dim dgvr As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
        Try
            ' When editing ends in the product-name column with the popup still shown, the product
            ' ID of the popup's selected row is written into that current cell.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
                If dgvMaterialList.Visible Then
                    dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells(clmProduct_ID).Value
                    dgvVoucherContent.Refresh()
                End If
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "選取產品錯誤！", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' Rewrites the name from the ID cell so the stored name matches what CellFormatting
            ' displays; an unknown ID gets the same not-found text.
            If Not ConversionUtilities.IsNullOrEmptyValue(dgvr.Cells(clmProduct_ID).Value) And Not dgvr.IsNewRow Then
                Dim strProd_Name As String = InventoryData.GetFullDescription(Convert.ToString(dgvr.Cells(clmProduct_ID).Value))
                If strProd_Name.Length = 0 Then
                    strProd_Name = "查無此商品"
                End If
                dgvr.Cells(clmProduct_Name).Value = strProd_Name
            End If
        Catch ex As Exception
            ' If the lookup throws, a fixed message is written into the name cell instead of a
            ' description.
            dgvr.Cells(clmProduct_Name).Value = "輸入修改商品，請放大鏡輸入新商品"
        End Try

        'Quantity / Price / Total Price adjust.
        Try
            ' After a quantity edit the total is quantity × price rounded to 2 places, with an
            ' empty price set to 0 first. For example, 3 × 12.5 gives 37.5, and 3 with no price
            ' gives 0.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clmOut_Count).Index Then
                dgvr.Cells(clmTotal_Price).Value = dgvr.Cells(clmPrice).Value
                If ConversionUtilities.IsNullOrEmptyValue(dgvr.Cells(clmPrice).Value) Then dgvr.Cells(clmPrice).Value = 0
                dgvr.Cells(clmTotal_Price).Value = Math.Round(dgvr.Cells(clmOut_Count).Value * dgvr.Cells(clmPrice).Value, 2)
            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clmT_VoucherDate).Index Then


            End If
        Catch
        End Try
        'Footer total price whenever DGV cell content changed.
        Try
            ' Commits the edit and recomputes the footer after every cell edit, so the summary
            ' follows the lines as they change.
            dgvVoucherContent.EndEdit()
            Validate()
            btnFindMaterialID.Visible = False
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "總計金額錯誤！", MessageBoxIcon.Exclamation, True)
        End Try

    End Sub
#End Region
#Region "findProducts"
    ''' <summary>
    ''' Right arrow or Escape closes the popup. Any other key in the product-name column opens it
    ''' and brings it above the grid. KeyDown comes before the text change for the same keystroke,
    ''' so the first character both opens the list and filters it.
    ''' </summary>
    Private Sub mdgvTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then
                dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                dgvMaterialList.Visible = False
            Else
                If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
                    If Not dgvMaterialList.Visible Then
                        dgvMaterialList.Visible = True
                        dgvMaterialList.BringToFront()
                    End If
                Else
                    dgvMaterialList.Visible = False
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' While the popup is shown, Up moves its selection one row up and handled becomes True;
    ''' otherwise handled is False. At row 0, PID becomes −1, Rows(−1) throws, and the inner Catch
    ''' leaves the selection unchanged.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowUpKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim PID As Long = dgvMaterialList.SelectedRows(0).Index
                    PID = PID - 1
                    dgvMaterialList.Rows(CInt(PID)).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(CInt(PID)).Cells(clmProduct_ID)
                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Up handler. On the last popup row, PID runs one past the end, the inner Catch
    ''' swallows the error and the selection stays.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowDownKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If dgvMaterialList.Visible Then
                Try
                    Dim PID As Long = dgvMaterialList.SelectedRows(0).Index
                    PID = PID + 1
                    dgvMaterialList.Rows(CInt(PID)).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(CInt(PID)).Cells(clmProduct_ID)
                Catch
                End Try
                handled = True
            Else
                handled = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the popup through the grid's EscKeyDown event; dgvVoucherContent_KeyDown below
    ''' does the same for the standard KeyDown.
    ''' </summary>
    Private Sub dgvVoucherContent_EscKeyDown() Handles dgvVoucherContent.EscKeyDown
        dgvMaterialList.Visible = False
    End Sub

    Private Sub dgvVoucherContent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            dgvMaterialList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the product-name cell is turned into a Tab so it moves on to the next cell; other
    ''' columns leave Enter to the grid.
    ''' </summary>
    Private Sub dgvVoucherContent_EnterKeyDown() Handles dgvVoucherContent.EnterKeyDown
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(clmProduct_Name).Index Then
            SendKeys.Send("{tab}")
        End If
    End Sub

    ''' <summary>
    ''' When the grid holds only its placeholder row (NewRowIndex 0), a blank row is first inserted
    ''' at position 0 so the pick has a real row to land in. The product ID and description are then
    ''' written to the current row, and focus moves to the quantity cell.
    ''' </summary>
    Private Sub dgvMaterialList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            If dgvVoucherContent.NewRowIndex = 0 Then
                mdtVoucher.Rows.InsertAt(mdtVoucher.NewRow, 0)
            End If
            dgvVoucherContent.CurrentRow.Cells(clmProduct_ID).Value = dgvMaterialList.Rows(e.RowIndex).Cells(clmProduct_ID).Value
            dgvVoucherContent.CurrentRow.Cells(clmProduct_Name).Value = InventoryData.GetFullDescription(CStr(dgvMaterialList.Rows(e.RowIndex).Cells(clmProduct_ID).Value))
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(clmOut_Count)
            dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes the popup and opens the picker dialog; an empty result means nothing was chosen and
    ''' nothing changes. A pick goes into a newly inserted row 0 when the grid has no real rows, or
    ''' into the current row otherwise, and focus then moves to the quantity cell.
    ''' </summary>
    Private Sub btnFindMaterialID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then
                dgvMaterialList.Visible = False
            End If
            Dim strFindID As String
            strFindID = InventoryData.ShowMaterialPicker(Me)
            If strFindID.Length > 0 Then
                If dgvVoucherContent.NewRowIndex = 0 Then
                    mdtVoucher.Rows.InsertAt(mdtVoucher.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells(clmProduct_ID).Value = strFindID
                    dgvVoucherContent.Rows(0).Cells(clmProduct_Name).Value = InventoryData.GetFullDescription(strFindID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(clmOut_Count)
                Else
                    dgvVoucherContent.CurrentRow.Cells(clmProduct_ID).Value = strFindID
                    dgvVoucherContent.CurrentRow.Cells(clmProduct_Name).Value = InventoryData.GetFullDescription(strFindID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(clmOut_Count)
                End If
                dgvVoucherContent.Focus()
            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "尋找產品設定錯誤！", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Keeps the Find button over the current row's name cell while scrolling, and hides it once it
    ''' would sit over the header or below the grid. With the grid top at 50 and a 25-pixel header,
    ''' any button top under 75 hides it.
    ''' </summary>
    Private Sub dgvVoucherContent_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        'resetting the button position while it moved.
        Try
            btnFindMaterialID.Top = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top) ' for other case.
            btnFindMaterialID.Left = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clmProduct_Name).Width - btnFindMaterialID.Width - 1)
            btnFindMaterialID.Refresh()
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or (btnFindMaterialID.Top + btnFindMaterialID.Height) > (dgvVoucherContent.Top + dgvVoucherContent.Height) Then
                btnFindMaterialID.Visible = False
            End If
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A width change moves the name cell's right edge, so the button is placed again by the same
    ''' formula as in CellEnter.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            btnFindMaterialID.Top = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top) ' for other case.
            btnFindMaterialID.Left = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clmProduct_Name).Width - btnFindMaterialID.Width - 1)
            btnFindMaterialID.Refresh()
            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the name cell, so the button is placed again and the popup, now
    ''' misplaced, is hidden.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top) ' for other case.
            btnFindMaterialID.Left = CInt(dgvVoucherContent.GetCellDisplayRectangle(dgvVoucherContent.Columns(clmProduct_Name).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns(clmProduct_Name).Width - btnFindMaterialID.Width - 1)
            btnFindMaterialID.Refresh()
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Lists the two save shortcuts that frmData_edit_KeyDown handles.
    ''' </summary>
    Private Sub btnHelpTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("快速鍵說明：" & vbNewLine & vbNewLine & "1.F7 : 儲存" & vbNewLine & "2.Ctrl+S : 儲存", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Both shortcuts call btnSave_Click directly, so they behave exactly like the button. The form
    ''' gets keys pressed in child controls only when its KeyPreview is on.
    ''' </summary>
    Private Sub frmData_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            btnSave_Click(New Object, New EventArgs)
        ElseIf e.Control And e.KeyCode = Keys.S Then
            btnSave_Click(New Object, New EventArgs)

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the column menu from WarehouseHelpers.MainDataTable rows for this form and grid
    ''' whose visibility option is 1. Each item carries the column name as Name, the display name as
    ''' Text and the settings key as Tag. Checked is set before AddHandler, so building the menu
    ''' does not trigger a save.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal strFormName As String, ByVal strDgvName As String)
        Try
            'clear ContextMenuDGV's item
            Dim intI As Int16
            ' Removing index 0 once per original item empties the menu whatever its size; a loop
            ' over RemoveAt(intI) would skip items as the list shrinks.
            For intI = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim ADR() As DataRow = WarehouseHelpers.MainDataTable.Select(_FormName & " = """ & strFormName & """ And " & _DGVName & " = """ & strDgvName & """ And " & _VisibleOption & " = 1") 'selection from table.

            For intI = 0 To ADR.Length - 1
                'Creationg ToolstripMenuItemCheckbox
                Dim ToolStripMenuItemCheckbox As New ToolStripMenuItem
                With ToolStripMenuItemCheckbox
                    .Name = CStr(ADR(intI).Item(_ColumnName))
                    .CheckOnClick = True
                    .Checked = CBool(ADR(intI).Item(_Visible))
                    .Text = CStr(ADR(intI).Item(_DispalyName))
                    .Tag = ADR(intI).Item(_PK)
                    AddHandler .CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                End With
                ContextMenuDGV.Items.Add(ToolStripMenuItemCheckbox)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Finds the settings row by the item's Tag, stores the new visibility, writes it through
    ''' WarehouseHelpers.MainDataAdapter, and only then shows or hides the grid column. On any
    ''' error, the item, the matched rows (still Nothing if Select failed), this handler and the
    ''' exception go to WarehouseHelpers.UndoColumnToggle.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim settingRows() As DataRow = Nothing
        Try
            settingRows = WarehouseHelpers.MainDataTable.Select(_PK & " = " & menuItem.Tag)
            settingRows(0).Item(_Visible) = menuItem.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            dgvVoucherContent.Columns.Item(menuItem.Name).Visible = menuItem.Checked

        Catch ex As Exception
            WarehouseHelpers.UndoColumnToggle(menuItem, settingRows, AddressOf ColumnMenuItem_CheckedChanged, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The click location is relative to the clicked header cell, so the column's display left is
    ''' added to place the menu at the pointer. A column starting at 120 clicked at X 30 opens the
    ''' menu at 152.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        'If mouse right one click on dgv
        If e.Button = MouseButtons.Right Then
            mdgvCurrent = dgvVoucherContent

            'Set up the startup Location of ContextMenuDGV
            Dim startXMenu As Long
            startXMenu = mdgvCurrent.GetColumnDisplayRectangle(e.ColumnIndex, True).Left 'mouse_click_in_dgv_X_loc + SelectedColumn_X_loc(include hide part)
            BuildColumnMenu(Me.Name, mdgvCurrent.Name)
            ContextMenuDGV.Show(mdgvCurrent, CInt(startXMenu + (e.Location.X) + 2), e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' Also handles Scroll, so scrolling runs both this repaint and dgvVoucherContent_Scroll.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Scroll, Me.ResizeEnd
        ' refresh the screen 
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Any parseable date rebuilds the slip number with the MR prefix on a new slip ("新增"). A
    ''' return keeps the MB number built at load, a correction the slip's own number. This also
    ''' fires while Load assigns the date.
    ''' </summary>
    Private Sub dtmVoucherDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        If IsDate(dtmVoucherDate.Text) And WarehouseHelpers.MaterialRequisitionDataForm.mOperation = "新增" Then
            strStockVoucherID.Text = VoucherService.BuildDocumentNumber("MR", CDate(dtmVoucherDate.Text))
        End If
    End Sub
    ''' <summary>
    ''' Hands the grid to the column-selection dialog; Using disposes the dialog when it closes.
    ''' </summary>
    Private Sub btnSelectColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        Using frmsmdgvcs As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            frmsmdgvcs.ShowDialog(Me)
        End Using
    End Sub

#End Region
End Class
End Namespace
