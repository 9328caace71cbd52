' Creates a new inventory-surplus stock-in voucher (盘盈入库单) or edits an existing one, depending on
' the mOperation string of the list form WarehouseHelpers.InventoryProfitDataForm. Load copies
' that form's header values and detail table into this form, and mDT is bound to
' dgvVoucherContent. Typing in a stockCardName cell opens the dgvMaterialList popup, which is
' re-scored on every change; picking an item fills the row's name and description. Save runs
' F003_dataValidate and then F012_addVoucher or F014_updateVoucher. Both write voucherMain and
' dataStockCardInfoSub inside one OleDb transaction, then patch the list form's mDT_voucherMain in
' memory so it shows the result without reloading.
Imports AppUtilities
Imports Common
Imports DataAccess
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Security
Imports Text
Imports WarehouseData
Namespace EasyWareHouseManagement
Public Class frmInventoryProfitData_edit
    ''' <summary>
    ''' Detail lines bound to dgvVoucherContent. In add mode this is an empty clone of the list
    ''' form's mDT_voucherSub; in edit mode it is a copy, so edits here don't change that table.
    ''' F012_addVoucher and F014_updateVoucher read it row by row in their own order.
    ''' </summary>
    Private mDT As DataTable
    ''' <summary>
    ''' Holds the apostrophe and the double-quote character; F003_dataValidate rejects any voucher
    ''' number that contains either one.
    ''' </summary>
    Private Const mstrCancelCharULI As String = "'"""
    Private mDT_DGV As DataTable
    Private mBindingSource_DGV As New BindingSource
    ''' <summary>
    ''' Per-edit copy of InventoryData.StockTable shown in the popup. mdgvTextBox_TextChanged
    ''' overwrites its stockCardName column with similarity scores, so it is rebuilt each time
    ''' editing starts.
    ''' </summary>
    Private mDT_stockCardInfo As DataTable
    ''' <summary>
    ''' Sorted on stockCardName in dgvVoucherContent_EditingControlShowing. After scoring, that
    ''' column holds the scores, so the sort orders the popup by score.
    ''' </summary>
    Private mBindingSource_stockCardInfo As New BindingSource
    ''' <summary>
    ''' Set to dgvVoucherContent on a right-click on a column header, and used to place the column
    ''' context menu.
    ''' </summary>
    Private mDGV As DataGridView

    ''' <summary>
    ''' Passes both grids and the form to WarehouseHelpers when the form closes; this pairs with
    ''' RestoreFormLocation, which is called at the start of Load.
    ''' </summary>
    Private Sub frmInventoryProfitData_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmInventoryProfitData_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            WarehouseHelpers.RestoreFormLocation(Me)

            ' Processes pending window messages so the restored position is applied before the
            ' slower binding work below.
            System.Windows.Forms.Application.DoEvents()

            ' Any failure loading these icons is swallowed, so a missing bmp file leaves a button
            ' without an image instead of aborting the rest of Load.
            Try
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & "\bmp\19.ico")
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & "\bmp\223.ico")
                btnSave.Image = Image.FromFile(Application.StartupPath & "\bmp\13.ico")
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\bmp\10.ico")
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\bmp\222.ico")

            Catch ex As Exception

            End Try

            ' Display and value members are the same column, so the combo's Text is the warehouse
            ' name itself, and that is what gets saved. Binding a ComboBox selects the first row
            ' automatically, so Text is cleared afterwards to start blank.
            strInStockName.DataSource = OleDbLoader.Table
            strInStockName.DisplayMember = "inStockName"
            strInStockName.ValueMember = "inStockName"
            strInStockName.Text = ""

            strRelateEmployee.DataSource = EmployeeData.EmployeeNotifier.EmployeeTable
            strRelateEmployee.DisplayMember = "personB"
            strRelateEmployee.ValueMember = "personB"
            strRelateEmployee.Text = ""

            ' Bound to a copy of the employee table rather than the table itself. Two combos bound
            ' to the same source share one currency position, and choosing a check person would
            ' then also move strRelateEmployee.
            strCheckPerson.DataSource = EmployeeData.EmployeeNotifier.EmployeeTable.Copy
            strCheckPerson.DisplayMember = "personB"
            strCheckPerson.ValueMember = "personB"
            strCheckPerson.Text = ""

            ' mOperation decides between "add" and "edit"; only these two values fill mDT, set the
            ' title and fill the header fields.
            mDT = New DataTable
            Select Case WarehouseHelpers.InventoryProfitDataForm.mOperation
                Case "add"
                    Me.Text = "新增 盘盈入库单"
                    ' Clone copies only the schema, so the grid gets the same columns as the list
                    ' form's detail table but no rows.
                    mDT = WarehouseHelpers.InventoryProfitDataForm.mDT_voucherSub.Clone
                    ' Assigning the date raises dtmVoucherDate_TextChanged, which in add mode also
                    ' rebuilds the voucher number; the explicit call on the next line gives the
                    ' same "PY" number for the same date.
                    dtmVoucherDate.Text = Today.ToString("yyyy年M月d日")
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PY", CDate(dtmVoucherDate.Text))
                    ' The maker shown is FlagTable.Status; the save routines read FlagTable.Status
                    ' again instead of this textbox.
                    strVoucherMaker.Text = FlagTable.Status
                Case "edit"
                    Me.Text = "修改 盘盈入库单"
                    mDT = WarehouseHelpers.InventoryProfitDataForm.mDT_voucherSub.Copy
                    ' The list form's strStockVoucherID keeps the original number.
                    ' F003_dataValidate uses it for the duplicate check, and F014_updateVoucher
                    ' uses it to find the row it deletes and the in-memory row it updates.
                    strStockVoucherID.Text = WarehouseHelpers.InventoryProfitDataForm.strStockVoucherID.Text
                    ' Setting the date here also raises dtmVoucherDate_TextChanged, but that
                    ' handler skips edit mode, so the original voucher number is kept.
                    dtmVoucherDate.Text = WarehouseHelpers.InventoryProfitDataForm.dtmVoucherDate.Text
                    strInStockName.Text = WarehouseHelpers.InventoryProfitDataForm.strInStockName.Text
                    strRelateEmployee.Text = WarehouseHelpers.InventoryProfitDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = WarehouseHelpers.InventoryProfitDataForm.strCheckPerson.Text
                    strRemark.Text = WarehouseHelpers.InventoryProfitDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.InventoryProfitDataForm.strVoucherMaker.Text
            End Select

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "窗体加载时错误", MessageBoxIcon.Exclamation, False)
        End Try

        Try

            ' Binding happens after the Select so the grid takes its columns from the table chosen
            ' above. If the lookups of stockCardMemo or stockCardName fail, the error is logged
            ' and the rest of Load still runs.
            dgvVoucherContent.DataSource = mDT
            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)


            ' stockCardMemo is filled by code from InventoryData.GetFullDescription when an item
            ' is picked (dgvMaterialList_CellClick, btnFindMaterialID_Click), not typed in by the
            ' user.
            dgvVoucherContent.Columns("stockCardMemo").ReadOnly = True
            dgvVoucherContent.Columns("stockCardName").MinimumWidth = 50

            ' Sorting is turned off so grid row positions keep matching mDT row order. btnMoveUp
            ' works on grid positions, and the save routines write mDT rows in that order.
            For Each clm As DataGridViewColumn In dgvVoucherContent.Columns
                clm.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "表格加载时错误", MessageBoxIcon.Exclamation, False)
        End Try

        WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})

        ' The summary text is rebuilt from the grid contents here, after each cell edit ends, and
        ' after an add-mode save clears the lines.
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        ' Sized to one row height minus one pixel so the button fits inside an addStockCard cell.
        ' dgvVoucherContent_CellEnter and the scroll and column handlers move it over the current
        ' row.
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "/bmp/18.ico")

        btnInputDate.Image = Image.FromFile(Application.StartupPath & "/bmp/17.ico")

        ' Kept in front of the grid so it can overlay a cell, but hidden until the addStockCard
        ' column is entered.
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False
    End Sub


    ''' <summary>
    ''' 压抑着逗号的按键
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    dtmVoucherDate.KeyPress, strCheckPerson.KeyPress, strRelateEmployee.KeyPress
        ' A typed comma is discarded by marking the key handled, so these three fields never get a
        ' comma from the keyboard.
        If e.KeyChar = "," Then
            SendKeys.Send("")
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' 如果鼠标触碰其它区域，则自动隐藏物品列表
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub allControl_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles dtmVoucherDate.GotFocus, strRemark.GotFocus, _
    strRelateEmployee.GotFocus, _
    strStockVoucherID.GotFocus, strInStockName.GotFocus

        ' Moving focus to one of these header fields closes the item popup that the stockCardName
        ' cell opened.
        dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' 如果鼠标触碰其它区域，则自动隐藏物品列表
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub allControl_leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' 压抑仓库名称的enter按键
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub strInStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strInStockName.KeyPress
        ' Enter in the warehouse combo moves into the first detail row at its stockCardMemo cell
        ' instead of being passed on. If that cell can't be selected, the empty Catch absorbs the
        ' failure and the key is still consumed.
        If e.KeyChar = vbCr Then
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells("stockCardMemo")
                dgvVoucherContent.Focus()
            Catch ex As Exception

            End Try
            e.Handled = True
        End If
    End Sub


    Private Sub btnInputDate_Click(sender As System.Object, e As System.EventArgs) Handles btnInputDate.Click
        ' The picker gets the date textbox itself and writes into it. Any change then goes through
        ' dtmVoucherDate_TextChanged, which can renumber the voucher in add mode.
        Dim newfrm As New frmSMInputDate(Me.dtmVoucherDate)
        newfrm.ShowDialog(Me)
        newfrm.Dispose()

        ' After the dialog closes, focus goes to the warehouse field, and both grid overlays are
        ' hidden because their positions may no longer fit.
        strInStockName.Focus()
        dgvMaterialList.Visible = False
        btnFindMaterialID.Visible = False
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit and Validate push any pending cell edit into mDT. AcceptChanges then
            ' physically removes rows marked Deleted by btnDeleteCurrentRow_Click, so the save
            ' loops never read a deleted row, which would throw.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            mDT.AcceptChanges()

            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False

        Catch ex As Exception
            ' A failure here is only logged; validation and saving below still run.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "保存前结束编辑时错误", MessageBoxIcon.Exclamation, True)
        End Try

        ' Add keeps the form open for the next voucher, while edit closes it after a successful
        ' save. The waiting form is shown only around the add path.
        Select Case WarehouseHelpers.InventoryProfitDataForm.mOperation
            Case "add"
                If F003_dataValidate() Then
                    WarehouseHelpers.ShowWaitingForm("正在保存，请稍候...")
                    F012_addVoucher()
                    WarehouseHelpers.HideWaitingForm()
                End If
            Case "edit"
                If F003_dataValidate() Then
                    F014_updateVoucher()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs its checks in a fixed order: posting date, warehouse, voucher number present, forbidden
    ''' characters, then uniqueness. The first failing check focuses its field and returns False. If
    ''' an exception is caught, the Function reaches its end without a Return and so yields False,
    ''' the Boolean default.
    ''' </summary>
    Private Function F003_dataValidate() As Boolean
        Try
            ' No message is shown here when the date check fails; any feedback comes from
            ' VoucherService.ValidatePostingDate.
            If Not VoucherService.ValidatePostingDate(dtmVoucherDate.Text) Then
                dtmVoucherDate.Focus()
                Return False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) Then
                MessageBox.Show("仓库名称不可为空.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strInStockName.Focus()
                ' The list is dropped down so the user can pick a warehouse at once.
                strInStockName.DroppedDown = True
                Return False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show("凭证号不可为空.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            End If

            ' Rejects any voucher number containing either character of mstrCancelCharULI.
            If StringHelper.ContainsAnyChar(strStockVoucherID.Text, mstrCancelCharULI) Then
                MessageBox.Show("凭证号内不可有[" & mstrCancelCharULI & "]字符.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            End If

            Select Case WarehouseHelpers.InventoryProfitDataForm.mOperation
                Case "add"
                    ' A new voucher may not reuse any number that already exists.
                    If VoucherService.RecordExists(strStockVoucherID.Text) Then
                        MessageBox.Show("凭证号[" & strStockVoucherID.Text & "]已存在，请检查.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus()
                        Return False
                    End If

                Case "edit"
                    ' When editing, an existing number is rejected only if it differs from the
                    ' original. Example: the original is PY-A; keeping PY-A passes even though
                    ' RecordExists is true, but renaming it to a PY-B that already exists fails.
                    If VoucherService.RecordExists(strStockVoucherID.Text) And strStockVoucherID.Text <> WarehouseHelpers.InventoryProfitDataForm.strStockVoucherID.Text Then
                        MessageBox.Show("凭证号[" & strStockVoucherID.Text & "]已存在，请检查.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus()
                        Return False
                    End If

            End Select

            Return True

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "数据验证时错误", MessageBoxIcon.Exclamation, False)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one voucherMain row and one dataStockCardInfoSub row per named detail line in a
    ''' single transaction. After the commit it logs the save, appends the header to the list form's
    ''' table, and resets the form for the next voucher.
    ''' </summary>
    Private Sub F012_addVoucher()
        Dim cn As OleDb.OleDbConnection = Nothing
        Dim adp_voucherMain, adp_voucherSub As OleDb.OleDbDataAdapter
        Dim dt_voucherMain, dt_voucherSub As DataTable
        Dim i As Integer
        Dim NewRow As DataRow
        Dim strSQL As String
        Dim MyTrans As OleDb.OleDbTransaction

        Try
            ' BeginTransaction needs an open connection, so this relies on GetConnection returning
            ' one already opened.
            cn = AppInfo.AppConfig.GetConnection()
            MyTrans = cn.BeginTransaction()
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "连接数据库时错误", MessageBoxIcon.Exclamation, False)
            ' MyTrans is not yet usable here, so the connection is disposed directly and the Sub
            ' exits before the second Try, whose Finally would touch MyTrans.
            If cn IsNot Nothing Then cn.Dispose()
            Exit Sub
        End Try

        Try
            ' top 1 fetches just the schema plus at most one row. That row stays Unchanged, so
            ' Update only sends the newly added row through the commands ConfigureAdapterCommands
            ' binds to MyTrans.
            strSQL = "select top 1 * from [voucherMain]"
            adp_voucherMain = New OleDb.OleDbDataAdapter(strSQL, cn)
            ConversionUtilities.ConfigureAdapterCommands(adp_voucherMain, strSQL, cn, MyTrans)
            dt_voucherMain = New DataTable
            adp_voucherMain.Fill(dt_voucherMain)
            NewRow = dt_voucherMain.NewRow
            NewRow("stockVoucherID") = strStockVoucherID.Text
            ' accountVoucherID receives the date parsed from dtmVoucherDate, not a number.
            NewRow("accountVoucherID") = CDate(dtmVoucherDate.Text)
            NewRow("inStockName") = strInStockName.Text
            ' stockCardId and outStockName are written as empty strings for this voucher type.
            NewRow("stockCardId") = ""
            NewRow("outStockName") = ""
            NewRow("personA") = strRelateEmployee.Text
            NewRow("personB") = strCheckPerson.Text
            NewRow("memo") = strRemark.Text
            NewRow("voucherMaker") = FlagTable.Status
            NewRow("creationTime") = Now
            dt_voucherMain.Rows.Add(NewRow)
            adp_voucherMain.Update(dt_voucherMain)

            strSQL = "select top 1 * from [dataStockCardInfoSub]"
            adp_voucherSub = New OleDb.OleDbDataAdapter(strSQL, cn)
            ConversionUtilities.ConfigureAdapterCommands(adp_voucherSub, strSQL, cn, MyTrans)
            dt_voucherSub = New DataTable
            adp_voucherSub.Fill(dt_voucherSub)
            ' Walks mDT in row order and skips lines whose stockCardName is null or empty, so
            ' blank lines left in the grid are not saved. Each saved line repeats the header's
            ' voucher number, date and warehouse.
            For i = 0 To mDT.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(mDT.Rows(i).Item("stockCardName")) Then
                    NewRow = dt_voucherSub.NewRow
                    NewRow("stockVoucherID") = strStockVoucherID.Text
                    NewRow("accountVoucherID") = CDate(dtmVoucherDate.Text)
                    NewRow("inStockName") = strInStockName.Text
                    NewRow("stockCardName") = mDT.Rows(i).Item("stockCardName")
                    ' stockCardMemo is stored empty and units as 0 whatever the grid shows; the
                    ' other listed values are copied from mDT.
                    NewRow("stockCardMemo") = ""
                    NewRow("stockCardQuantity") = mDT.Rows(i).Item("stockCardQuantity")
                    NewRow("stockCardPrice") = mDT.Rows(i).Item("stockCardPrice")
                    NewRow("subTotal") = mDT.Rows(i).Item("subTotal")
                    NewRow("units") = 0
                    NewRow("warranty") = mDT.Rows(i).Item("warranty")
                    NewRow("replacementLimited") = mDT.Rows(i).Item("replacementLimited")
                    NewRow("repairLimited") = mDT.Rows(i).Item("repairLimited")
                    NewRow("totalLimited") = mDT.Rows(i).Item("totalLimited")
                    NewRow("creationTime") = Now

                    dt_voucherSub.Rows.Add(NewRow)
                End If
            Next

            ' A single Update inserts all detail rows within the same transaction as the header,
            ' so a failure here rolls back the header too.
            adp_voucherSub.Update(dt_voucherSub)

            ' The employee's usage count is raised only once the commit has succeeded.
            MyTrans.Commit()
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            Try
                ' Rollback is wrapped on its own so a failure to roll back does not stop the error
                ' from being logged.
                MyTrans.Rollback()
            Catch
            End Try

            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "新增凭证时错误", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            ' Finally also runs on the Exit Sub in the Catch, so the transaction and connection
            ' are disposed on both paths.
            MyTrans.Dispose()
            cn.Dispose()
        End Try

        ' The activity record and the save sound happen only after the commit.
        DatabaseHelper.InsertRecord("已保存 盘盈入库单[" & strStockVoucherID.Text & "]")
        WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\sound\save.wav")

        Try
            ' Mirrors the committed header into the list form's mDT_voucherMain so its list shows
            ' the new voucher without a reload. AcceptChanges keeps that row from looking like a
            ' pending change. Errors here are swallowed because the database is already committed.
            NewRow = WarehouseHelpers.InventoryProfitDataForm.mDT_voucherMain.NewRow
            NewRow("stockVoucherID") = strStockVoucherID.Text
            NewRow("accountVoucherID") = CDate(dtmVoucherDate.Text)
            NewRow("inStockName") = strInStockName.Text
            NewRow("stockCardId") = ""
            NewRow("outStockName") = ""
            NewRow("personA") = strRelateEmployee.Text
            NewRow("personB") = strCheckPerson.Text
            NewRow("memo") = strRemark.Text
            NewRow("voucherMaker") = FlagTable.Status
            NewRow("creationTime") = Now
            WarehouseHelpers.InventoryProfitDataForm.mDT_voucherMain.Rows.Add(NewRow)
            WarehouseHelpers.InventoryProfitDataForm.mDT_voucherMain.AcceptChanges()
        Catch

        End Try
        ' Clears the lines for the next voucher and refreshes the summary. The warehouse and
        ' employee selections stay, while the remark is cleared.
        mDT.Clear()
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        strRemark.Text = ""
        ' Places the caret at the end of each kept employee name.
        strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
        strCheckPerson.SelectionStart = strCheckPerson.Text.Length
        dtmVoucherDate.Focus()

        ' A fresh number is generated from the current date for the next voucher.
        strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PY", CDate(dtmVoucherDate.Text))
    End Sub

    ''' <summary>
    ''' Replaces the voucher: it deletes the voucherMain row stored under the original number,
    ''' inserts a new main row from the header fields, and inserts detail rows from mDT, all in one
    ''' transaction. It then updates the matching row in the list form's table and closes the form.
    ''' </summary>
    Private Sub F014_updateVoucher()
        Dim cn As OleDb.OleDbConnection = Nothing
        Dim adp_voucherMain, adp_voucherSub As OleDb.OleDbDataAdapter
        Dim dt_voucherMain, dt_voucherSub As DataTable
        Dim i As Integer
        Dim NewRow As DataRow
        Dim strSQL As String
        Dim MyTrans As OleDb.OleDbTransaction

        Try
            cn = AppInfo.AppConfig.GetConnection()
            MyTrans = cn.BeginTransaction()
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "连接数据库时错误", MessageBoxIcon.Exclamation, False)
            If cn IsNot Nothing Then cn.Dispose()
            Exit Sub
        End Try

        Try
            ' The original number comes from the list form, and each apostrophe in it is doubled
            ' so it stays inside the quoted literal.
            strSQL = "select * from [voucherMain] where stockVoucherID='" & Replace(WarehouseHelpers.InventoryProfitDataForm.strStockVoucherID.Text, "'", "''") & "'"
            adp_voucherMain = New OleDb.OleDbDataAdapter(strSQL, cn)
            ConversionUtilities.ConfigureAdapterCommands(adp_voucherMain, strSQL, cn, MyTrans)
            dt_voucherMain = New DataTable
            adp_voucherMain.Fill(dt_voucherMain)
            ' If no row matches the original number, Rows(0) throws; the Catch then rolls back,
            ' logs and exits.
            dt_voucherMain.Rows(0).Delete()         '删除旧的凭证，再写入新的数据
            ' The delete is sent before the new row is added, so the old and new main rows never
            ' exist together, even when the number is unchanged.
            adp_voucherMain.Update(dt_voucherMain)

            ' After the previous Update the deleted row is gone from dt_voucherMain, so the next
            ' Update sends only this insert.
            NewRow = dt_voucherMain.NewRow
            NewRow("stockVoucherID") = strStockVoucherID.Text
            NewRow("accountVoucherID") = CDate(dtmVoucherDate.Text)
            NewRow("inStockName") = strInStockName.Text
            NewRow("stockCardId") = ""
            NewRow("outStockName") = ""
            NewRow("personA") = strRelateEmployee.Text
            NewRow("personB") = strCheckPerson.Text
            NewRow("voucherMaker") = FlagTable.Status
            NewRow("memo") = strRemark.Text
            NewRow("creationTime") = Now
            dt_voucherMain.Rows.Add(NewRow)
            adp_voucherMain.Update(dt_voucherMain)

            strSQL = "select top 1 * from [dataStockCardInfoSub]"
            adp_voucherSub = New OleDb.OleDbDataAdapter(strSQL, cn)
            ConversionUtilities.ConfigureAdapterCommands(adp_voucherSub, strSQL, cn, MyTrans)
            dt_voucherSub = New DataTable
            adp_voucherSub.Fill(dt_voucherSub)
            ' Same rules as in F012_addVoucher: lines with an empty stockCardName are skipped,
            ' stockCardMemo is stored empty and units as 0.
            For i = 0 To mDT.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(mDT.Rows(i).Item("stockCardName")) Then
                    NewRow = dt_voucherSub.NewRow
                    NewRow("stockVoucherID") = strStockVoucherID.Text
                    NewRow("accountVoucherID") = CDate(dtmVoucherDate.Text)
                    NewRow("inStockName") = strInStockName.Text
                    NewRow("stockCardName") = mDT.Rows(i).Item("stockCardName")
                    NewRow("stockCardMemo") = ""
                    NewRow("stockCardQuantity") = mDT.Rows(i).Item("stockCardQuantity")
                    NewRow("stockCardPrice") = mDT.Rows(i).Item("stockCardPrice")
                    NewRow("subTotal") = mDT.Rows(i).Item("subTotal")
                    NewRow("units") = 0
                    NewRow("warranty") = mDT.Rows(i).Item("warranty")
                    NewRow("replacementLimited") = mDT.Rows(i).Item("replacementLimited")
                    NewRow("repairLimited") = mDT.Rows(i).Item("repairLimited")
                    NewRow("totalLimited") = mDT.Rows(i).Item("totalLimited")
                    NewRow("creationTime") = Now

                    dt_voucherSub.Rows.Add(NewRow)
                End If
            Next


            adp_voucherSub.Update(dt_voucherSub)

            MyTrans.Commit()
            EmployeeData.EmployeeNotifier.IncrementUsedCount(strRelateEmployee.Text)
        Catch ex As Exception
            Try
                MyTrans.Rollback()
            Catch
            End Try

            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "修改凭证时错误", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            MyTrans.Dispose()
            cn.Dispose()
        End Try

        ' The log text records the new number followed by the original one.
        DatabaseHelper.InsertRecord("保存  盘盈入库凭据[" & strStockVoucherID.Text & "<-" & WarehouseHelpers.InventoryProfitDataForm.strStockVoucherID.Text & "] 成功.")
        WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\sound\save.wav")

        Try
            ' Finds the list form's row by the original number and overwrites its header fields in
            ' place. creationTime is not changed in memory, although the database row gets Now.
            For Each rows As DataRow In WarehouseHelpers.InventoryProfitDataForm.mDT_voucherMain.Rows
                If rows.Item("stockVoucherID") = WarehouseHelpers.InventoryProfitDataForm.strStockVoucherID.Text Then
                    rows.Item("stockVoucherID") = strStockVoucherID.Text
                    rows.Item("accountVoucherID") = CDate(dtmVoucherDate.Text)
                    rows.Item("inStockName") = strInStockName.Text
                    rows.Item("stockCardId") = ""
                    rows.Item("outStockName") = ""
                    rows.Item("personA") = strRelateEmployee.Text
                    rows.Item("personB") = strCheckPerson.Text
                    rows.Item("memo") = strRemark.Text
                    rows.Item("voucherMaker") = FlagTable.Status

                    ' Accepting after each match keeps the list form's table free of pending
                    ' changes.
                    WarehouseHelpers.InventoryProfitDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next

        Catch

        End Try

        ' Closing raises FormClosing, which saves the grid and position settings.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the current line up one place by swapping each listed column's value with the row
    ''' above, then moves the current cell up as well. Example: with row 3 current, rows 3 and 2
    ''' trade values and the cursor lands on row 2, so repeated clicks keep moving the same item.
    ''' </summary>
    Private Sub btnMoveUp_Click(sender As System.Object, e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' On the first row there is nothing to swap, so the form beeps and stops. If there is
            ' no current row, the exception is caught and logged below.
            If dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            End If

            ' Pending edits are committed first so the swap works on the values actually typed.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            mDT.AcceptChanges()

            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False

            Dim iIndex_currentRow As Int32
            Dim strTempValue As Object
            iIndex_currentRow = dgvVoucherContent.CurrentRow.Index
            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockVoucherID").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockVoucherID").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockVoucherID").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockVoucherID").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("accountVoucherID").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("accountVoucherID").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("accountVoucherID").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("accountVoucherID").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("inStockName").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("inStockName").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("inStockName").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("inStockName").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardName").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardName").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardName").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardName").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardMemo").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardMemo").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardMemo").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardMemo").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardQuantity").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardQuantity").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardQuantity").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardQuantity").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardPrice").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("stockCardPrice").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardPrice").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardPrice").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("subTotal").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("subTotal").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("subTotal").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("subTotal").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("units").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("units").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("units").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("units").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("warranty").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("warranty").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("warranty").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("warranty").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("replacementLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("replacementLimited").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("replacementLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("replacementLimited").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("repairLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("repairLimited").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("repairLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("repairLimited").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("totalLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("totalLimited").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("totalLimited").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("totalLimited").Value = strTempValue

            strTempValue = dgvVoucherContent.Rows(iIndex_currentRow).Cells("creationTime").Value
            dgvVoucherContent.Rows(iIndex_currentRow).Cells("creationTime").Value = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("creationTime").Value
            dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("creationTime").Value = strTempValue

            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(iIndex_currentRow - 1).Cells("stockCardMemo")
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "上移当前行时错误", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' The new-row placeholder cannot be deleted, so clicks on it do nothing.
    ''' </summary>
    Private Sub btnDeleteCurrentRow_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
            Else
                ' Asks for confirmation only when the row has a description or a non-zero
                ' subtotal. Example: a row with an empty stockCardMemo and subtotal 0 is deleted
                ' without asking.
                If (Not ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.CurrentRow.Cells("stockCardMemo").Value) = "" Or Not ConversionUtilities.ToDoubleOrZero(dgvVoucherContent.CurrentRow.Cells("subTotal").Value) = 0) Then
                    If MessageBox.Show("删除该行当前行 ？", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                ' Deleting through the DataRowView removes an added row at once and marks other
                ' rows Deleted. Those are purged by AcceptChanges in btnSave_Click or
                ' btnMoveUp_Click.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Changes only the displayed text of voucherMakeTime cells, never the stored value. The
    ''' display is GetFullDescription of the cell text, or 点击编辑任务 when that description is empty;
    ''' empty cells and the new row keep their normal display.
    ''' </summary>
    Private Sub dgvVoucherContent_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If dgvVoucherContent.Columns(e.ColumnIndex).Name = "voucherMakeTime" And Not e.RowIndex = dgvVoucherContent.NewRowIndex Then
                Dim str_createDatetime As String
                str_createDatetime = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent.Rows(e.RowIndex).Cells("voucherMakeTime").Value)

                If str_createDatetime = "" Then
                    Exit Sub
                End If

                Dim str_tmp As String

                str_tmp = InventoryData.GetFullDescription(str_createDatetime)

                If str_tmp.Length = 0 Then
                    str_tmp = "点击编辑任务"
                End If

                e.Value = str_tmp

            End If

        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' Cell painting is left entirely to WarehouseHelpers.PaintGroupedHeader.
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgvVoucherContent_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            ' The exception text is shown as the row's error; dgvVoucherContent_RowLeave clears it
            ' when the row is left.
            dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        ' Clearing on leave means the error mark is visible only while the failing row is current.
        dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    Private Sub dgvVoucherContent_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            '赋予默认值
            e.Row.Cells("stockVoucherID").Value = strStockVoucherID.Text
            ' A new line starts with the header's voucher number and movingTypeId "3". The save
            ' routines write stockVoucherID from the header anyway.
            e.Row.Cells("movingTypeId").Value = "3"
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "表格默认值计算时出错", MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    ''' <summary>
    ''' Refers to the grid's current text editing control. Its handlers are attached by hand and
    ''' only while a stockCardName cell is being edited.
    ''' </summary>
    Private WithEvents mdgvTextBox As DataGridViewTextBoxEditingControl
    Private Sub dgvVoucherContent_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridView = _
                CType(sender, DataGridView)

                mdgvTextBox = New DataGridViewTextBoxEditingControl
                ' The grid reuses one editing control across cells, so both handlers are removed
                ' first. Without that they would pile up on each edit or keep firing in other
                ' columns.
                mdgvTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)

                RemoveHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
                RemoveHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown

                If dgv.CurrentCell.OwningColumn.Name = "stockCardName" Then
                    AddHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
                    AddHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown

                    ' A fresh copy is bound each time editing starts, so the score overwriting in
                    ' mdgvTextBox_TextChanged never touches the shared StockTable.
                    mDT_stockCardInfo = InventoryData.StockTable.Copy
                    mBindingSource_stockCardInfo.DataSource = mDT_stockCardInfo
                    dgvMaterialList.DataSource = mBindingSource_stockCardInfo
                    mBindingSource_stockCardInfo.Sort = "stockCardName"

                    ' The popup is placed at the cell's left edge; adding dgv.Left turns grid
                    ' coordinates into coordinates of the grid's parent.
                    dgvMaterialList.Left = dgv.GetCellDisplayRectangle( _
                                                                        dgv.CurrentCell.ColumnIndex, _
                                                                        dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    dgvMaterialList.Width = 600

                    ' Cells in the upper 60% of the grid get the popup below the row, others above
                    ' it. Example: in a 300-pixel-high grid the limit is 180; a cell at top 100
                    ' gets a 200-pixel list under the row, while one at top 250 gets a 150-pixel
                    ' list ending at the cell's top.
                    If dgv.GetCellDisplayRectangle( _
                                                    dgv.CurrentCell.ColumnIndex, _
                                                    dgv.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle( _
                                                                            dgv.CurrentCell.ColumnIndex, _
                                                                            dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height

                        dgvMaterialList.Height = 200

                    Else
                        dgvMaterialList.Top = dgv.GetCellDisplayRectangle( _
                                                                            dgv.CurrentCell.ColumnIndex, _
                                                                            dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150

                        dgvMaterialList.Height = 150

                    End If

                    ' Style and column formatting are applied after binding so they act on the
                    ' item table's columns.
                    WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)

                    WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)

                Else
                    ' Editing any other text column closes the popup.
                    dgvMaterialList.Visible = False
                End If
            End If

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "显示编辑控件时错误", MessageBoxIcon.Exclamation, True)

        End Try
    End Sub

    Private Sub mdgvTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs on each text change of the stockCardName editor, but only while the popup is
        ' visible; mdgvTextBox_KeyDown shows it.
        Dim searchText As String = mdgvTextBox.Text

        Try
            If Not dgvMaterialList.Visible Then
                Exit Sub
            End If

            ' The copy's names hold the previous scores, so the text is read from the same row of
            ' the shared StockTable, which the copy keeps in the same order.
            Dim sourceRows As DataRowCollection = InventoryData.StockTable.Rows
            ' Text containing multi-byte characters is compared with name, price and description
            ' joined without separators; other text is compared with the name alone.
            If StringHelper.HasMultiByteChars(searchText) Then
                Dim strMaterialInfo As String = ""

                For i As Integer = 0 To mDT_stockCardInfo.Rows.Count - 1
                    Dim row As DataRow = mDT_stockCardInfo.Rows(i)
                    strMaterialInfo = ConversionUtilities.ToStringOrEmpty(sourceRows(i).Item("stockCardName")) & ConversionUtilities.ToStringOrEmpty(sourceRows(i).Item("stockCardPrice")) & ConversionUtilities.ToStringOrEmpty(sourceRows(i).Item("stockCardMemo"))

                    row.Item("stockCardName") = StringHelper.ComputeSimilarity(strMaterialInfo, searchText)
                    ' Accepting each row keeps the scores from showing up as pending edits in the
                    ' copy.
                    row.AcceptChanges()
                Next
            Else
                For i As Integer = 0 To mDT_stockCardInfo.Rows.Count - 1
                    Dim row As DataRow = mDT_stockCardInfo.Rows(i)
                    ' CStr fails on a null name in StockTable; that error is logged by the Catch
                    ' below.
                    row.Item("stockCardName") = StringHelper.ComputeSimilarity(CStr(sourceRows(i).Item("stockCardName")), searchText)
                    row.AcceptChanges()
                Next
            End If

            ' Selects the first row in the binding source's sort order. With no items, Rows(0)
            ' throws and is logged.
            dgvMaterialList.Rows(0).Selected = True
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells("stockCardName")

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "筛选物品时错误", MessageBoxIcon.Exclamation, True)
        End Try

    End Sub

    Private Sub dgvVoucherContent_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            ' Leaving the name column, or entering an empty cell, closes the popup.
            If e.ColumnIndex <> dgvVoucherContent.Columns("stockCardName").Index Then
                dgvMaterialList.Visible = False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(dgvVoucherContent.CurrentCell.Value) Then
                dgvMaterialList.Visible = False
            End If

            Try
                If e.ColumnIndex = dgvVoucherContent.Columns("stockCardQuantity").Index() Then
                    ' Quantity, name and description cells leave the input method alone, while the
                    ' price, subtotal and limit columns disable it so typed digits go straight
                    ' into the cell.
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("stockCardPrice").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("subTotal").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("warranty").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("replacementLimited").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("repairLimited").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("totalLimited").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.Disable
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("stockCardName").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                ElseIf e.ColumnIndex = dgvVoucherContent.Columns("stockCardMemo").Index() Then
                    dgvVoucherContent.ImeMode = Windows.Forms.ImeMode.NoControl
                End If

                ' The find button shows only in the addStockCard column and is hidden everywhere
                ' else.
                If Not e.ColumnIndex = dgvVoucherContent.Columns("addStockCard").Index Then
                    btnFindMaterialID.Visible = False
                    Exit Sub
                End If

                ' Places the button over the right edge of the entered addStockCard cell. Example:
                ' cell left 300, grid left 10, column width 80 and button width 22 give a left of
                ' 300 + 10 + 80 - 22 - 1 = 367.
                btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                                dgvVoucherContent.Columns("addStockCard").Index, _
                                                                                e.RowIndex, True).Top + dgvVoucherContent.Top

                btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                                dgvVoucherContent.Columns("addStockCard").Index, _
                                                                                e.RowIndex, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns("addStockCard").Width - btnFindMaterialID.Width - 1

                btnFindMaterialID.Visible = True
            Catch
                ' Hides the button if its column can't be found or its cell can't be measured.
                btnFindMaterialID.Visible = False
            End Try
        Catch
            dgvMaterialList.Visible = False
        End Try
    End Sub

    Private Sub dgvVoucherContent_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            ' Detaches the popup handlers when a cell is left. Before the first edit mdgvTextBox
            ' is Nothing, and the resulting exception is swallowed.
            RemoveHandler mdgvTextBox.TextChanged, AddressOf mdgvTextBox_TextChanged
            RemoveHandler mdgvTextBox.KeyDown, AddressOf mdgvTextBox_KeyDown

        Catch Ex As Exception

        End Try
    End Sub

    Private Sub dgvVoucherContent_Leave(sender As Object, e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            ' Only when focus leaves the grid from the new row's name cell is the edit ended and
            ' mDT accepted, so text typed there is not lost.
            If dgvVoucherContent.CurrentRow.Index = dgvVoucherContent.NewRowIndex Then
                If dgvVoucherContent.Columns("stockCardName").Index = dgvVoucherContent.CurrentCell.ColumnIndex Then
                    dgvVoucherContent.EndEdit()
                    mDT.AcceptChanges()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvVoucherContent_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' Ending an edit on the new-row placeholder skips all follow-up work.
        If e.RowIndex = dgvVoucherContent.NewRowIndex Then
            Exit Sub
        End If

        Dim currentRow As DataGridViewRow = dgvVoucherContent.Rows(e.RowIndex)
        Try
            ' When the popup is open, the cell takes the stockCardName value of the popup's
            ' selected row instead of the typed text.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("stockCardName").Index AndAlso dgvMaterialList.Visible Then
                dgvVoucherContent.CurrentCell.Value = dgvMaterialList.SelectedRows(0).Cells("stockCardName").Value
                dgvVoucherContent.Refresh()

            End If
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "选择物品时错误", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            If Not ConversionUtilities.IsNullOrEmptyValue(currentRow.Cells("replacementLimited").Value) And Not currentRow.IsNewRow Then
                ' The replacementLimited value, read as a decimal, is passed to
                ' GetFullDescription, and the result goes to diffDays. An empty result is shown as
                ' 发生在当日, and any failure as 时间格式错误.
                Dim strTmp As String = InventoryData.GetFullDescription(CStr(ConversionUtilities.ToDecimalOrDefault(currentRow.Cells("replacementLimited").Value, "")))

                If strTmp.Length = 0 Then
                    strTmp = "发生在当日"
                End If

                currentRow.Cells("diffDays").Value = strTmp
            End If

        Catch
            currentRow.Cells("diffDays").Value = "时间格式错误"

        End Try

        '输入用户单位
        Try
            ' The subtotal is recomputed when a price or a quantity edit ends.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("stockCardPrice").Index Then

                ' After a price edit the subtotal becomes quantity times price rounded to 2
                ' places, and units is reset to 0. Example: quantity 2.5 at price 3.333 gives
                ' 8.3325, stored as 8.33.
                currentRow.Cells("subTotal").Value = currentRow.Cells("stockCardQuantity").Value
                currentRow.Cells("units").Value = 0
                currentRow.Cells("subTotal").Value = Math.Round(currentRow.Cells("stockCardQuantity").Value * currentRow.Cells("stockCardPrice").Value, 2)


            ElseIf dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("stockCardQuantity").Index Then
                ' After a quantity edit an empty price counts as zero, so the subtotal becomes 0.
                currentRow.Cells("subTotal").Value = Math.Round(currentRow.Cells("stockCardQuantity").Value * ConversionUtilities.ToDoubleOrZero(currentRow.Cells("stockCardPrice").Value), 2)
            End If

        Catch

        End Try

        Try
            '在结束该编辑单元格时初始化该行的计算结果
            dgvVoucherContent.EndEdit()
            Me.Validate()

            ' Each finished edit hides the find button and recomputes the summary from the grid.
            btnFindMaterialID.Visible = False

            '设置合计行的和
            txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "结束编辑时错误", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    Private Sub mdgvTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' Right arrow or Escape closes the popup without other action.
            If e.KeyCode = System.Windows.Forms.Keys.Right Then
                dgvMaterialList.Visible = False
                Exit Sub
            ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
                dgvMaterialList.Visible = False
                Exit Sub
            End If

            ' Any other key in the name column opens the popup in front of the grid. KeyDown fires
            ' before TextChanged, so the popup is already visible when the first typed character
            ' is scored.
            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("stockCardName").Index Then
                If Not dgvMaterialList.Visible Then
                    dgvMaterialList.Visible = True
                    dgvMaterialList.BringToFront()
                End If

                Exit Sub
            End If

            dgvMaterialList.Visible = False

        Catch

        End Try
    End Sub


    Private Sub dgvVoucherContent_ArrowUpKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            ' While the popup is open, Up moves its selection by one row and sets handled so the
            ' grid's own cursor stays put. At the top row the index becomes -1, the exception is
            ' swallowed and the selection stays.
            If dgvMaterialList.Visible Then
                Try
                    Dim I As Long
                    I = dgvMaterialList.SelectedRows(0).Index
                    I -= 1
                    dgvMaterialList.Rows(CInt(I)).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(CInt(I)).Cells("stockCardName")
                Catch
                End Try

                handled = True

            Else
                handled = False

            End If

        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_ArrowDownKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            ' Works like the Up handler in the other direction: moving past the last popup row
            ' throws inside the inner Try, and the selection stays where it was.
            If dgvMaterialList.Visible Then
                Try
                    Dim I As Long
                    I = dgvMaterialList.SelectedRows(0).Index
                    I += 1
                    dgvMaterialList.Rows(CInt(I)).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(CInt(I)).Cells("stockCardName")
                Catch
                End Try

                handled = True

            Else
                handled = False
            End If

        Catch

        End Try

    End Sub
    Private Sub dgvVoucherContent_EscKeyDown() Handles dgvVoucherContent.EscKeyDown
        ' Escape handled through the grid's own EscKeyDown event also closes the popup.
        dgvMaterialList.Visible = False
    End Sub

    Private Sub dgvVoucherContent_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        ' Escape reaching the grid's KeyDown closes the popup as well.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            dgvMaterialList.Visible = False
        End If

    End Sub

    Private Sub dgvVoucherContent_EnterKeyDown() Handles dgvVoucherContent.EnterKeyDown
        ' Enter in the name column is turned into a Right arrow key press, moving on to the next
        ' cell.
        If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns("stockCardName").Index Then
            SendKeys.Send("{RIGHT}")
        End If
    End Sub


    Private Sub dgvMaterialList_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            ' If the grid holds only the placeholder row, an empty row is inserted first so the
            ' chosen item lands in a real data row.
            If dgvVoucherContent.NewRowIndex = 0 Then
                mDT.Rows.InsertAt(mDT.NewRow, 0)
            End If

            dgvVoucherContent.CurrentCell.Value = dgvMaterialList.Rows(e.RowIndex).Cells("stockCardName").Value
            ' Fills the description from the picked item's stockCardMemo via GetFullDescription,
            ' closes the popup, and moves on to the price cell.
            dgvVoucherContent.CurrentRow.Cells("stockCardMemo").Value = InventoryData.GetFullDescription(CStr(dgvMaterialList.Rows(e.RowIndex).Cells("stockCardMemo").Value))
            dgvMaterialList.Rows(e.RowIndex).Selected = True
            dgvMaterialList.Visible = False
            dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells("stockCardPrice")
            dgvVoucherContent.Focus()

        Catch

        End Try

    End Sub

    Private Sub btnFindMaterialID_Click(sender As System.Object, e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then
                dgvMaterialList.Visible = False
            End If

            Dim strResult As String
            ' Opens the item picker as a dialog; an empty result means nothing was chosen and
            ' nothing changes.
            strResult = InventoryData.ShowMaterialPicker(Me)

            If strResult.Length > 0 Then
                ' With only the placeholder row present, a real row is inserted at index 0 and
                ' filled. Otherwise the current row gets the name and description. Either way the
                ' cursor moves to its price cell.
                If dgvVoucherContent.NewRowIndex = 0 Then
                    mDT.Rows.InsertAt(mDT.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells("stockCardName").Value = strResult
                    dgvVoucherContent.Rows(0).Cells("stockCardMemo").Value = InventoryData.GetFullDescription(strResult)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells("stockCardPrice")
                Else
                    dgvVoucherContent.CurrentRow.Cells("stockCardName").Value = strResult
                    dgvVoucherContent.CurrentRow.Cells("stockCardMemo").Value = InventoryData.GetFullDescription(strResult)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells("stockCardPrice")
                End If

                dgvVoucherContent.Focus()
            End If

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "查找物品时错误", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub dgvVoucherContent_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            ' Keeps the find button over the current row's addStockCard cell as the grid scrolls.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                            dgvVoucherContent.Columns("addStockCard").Index, _
                                                                            dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top

            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                            dgvVoucherContent.Columns("addStockCard").Index, _
                                                                            dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns("addStockCard").Width - btnFindMaterialID.Width - 1

            btnFindMaterialID.Refresh()

            ' Hides the button once it would sit over the header or below the grid. Example: grid
            ' top 50 with a 25-pixel header hides a button whose top is 60, since 60 < 75.
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight Or btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then
                btnFindMaterialID.Visible = False
            End If

            dgvMaterialList.Visible = False

        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            ' Column resizing moves the addStockCard cell, so the button is placed again from that
            ' cell's new rectangle.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                                dgvVoucherContent.Columns("addStockCard").Index, _
                                                                                dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top

            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                            dgvVoucherContent.Columns("addStockCard").Index, _
                                                                            dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns("addStockCard").Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()

            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    Private Sub dgvVoucherContent_ColumnDisplayIndexChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            ' Reordering columns moves the addStockCard cell too; the button is placed again and
            ' the popup closed.
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                           dgvVoucherContent.Columns("addStockCard").Index, _
                                                                           dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top

            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                                                                            dgvVoucherContent.Columns("addStockCard").Index, _
                                                                            dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + dgvVoucherContent.Columns("addStockCard").Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh()

            dgvMaterialList.Visible = False

        Catch

        End Try
    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("快捷键提示:" & vbNewLine & "F4(下移当前行)" & vbNewLine & "F5(下移当前行)" & vbNewLine & "F6(上移当前行)" & vbNewLine &
                        "F7(保存)" & vbNewLine & "F8(保存并退出)" & vbNewLine & "上下键(列表上下移动)", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub frmInventoryProfitData_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F7 and Ctrl+S both call btnSave_Click directly. Keys pressed in child controls reach
        ' this handler only if the form's KeyPreview is on.
        If e.KeyCode = Keys.F7 Then
            btnSave_Click(New Object, New EventArgs)

        ElseIf e.Control And e.KeyCode = Keys.S Then '保存
            btnSave_Click(New Object(), New EventArgs())

        End If
    End Sub

    ''' <summary>
    ''' 按列设置生成表格的列显示菜单
    ''' </summary>
    Private Sub LoadColumnMenu(ByVal strFormName As String, ByVal strDgvName As String)
        ' Rebuilds ContextMenuDGV with one checkable item per matching row of
        ' WarehouseHelpers.MainDataTable. Each item's Name is the grid column name and its Tag is
        ' the row ID, which ColumnMenuItem_CheckedChanged uses to find the row again.
        Try
            Dim i As Int16
            Dim menuItem As ToolStripMenuItem
            Dim drs() As DataRow

            ' The loop bound is evaluated once at the start, so removing index 0 that many times
            ' empties the menu.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' Selects the settings rows for this form and this grid by their FormName and
            ' DataGridView values.
            drs = WarehouseHelpers.MainDataTable.Select("FormName='" & strFormName & "' and DataGridView='" & strDgvName & "'")

            For i = 0 To drs.Length - 1
                menuItem = New ToolStripMenuItem
                menuItem.Name = CStr(drs(i).Item("Column"))
                menuItem.CheckOnClick = True
                menuItem.Checked = CBool(drs(i).Item("Display"))
                menuItem.Text = CStr(drs(i).Item("Caption"))
                menuItem.Tag = drs(i).Item("ID")
                ' The handler is attached after Checked is set, so building the menu does not
                ' write anything back.
                AddHandler menuItem.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                ContextMenuDGV.Items.Add(menuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim drs() As DataRow = Nothing
        Try
            ' Finds the settings row by the numeric ID stored in the item's Tag.
            drs = WarehouseHelpers.MainDataTable.Select("ID=" & menuItem.Tag)
            drs(0).Item("Display") = menuItem.Checked
            ' The new Display flag is sent through MainDataAdapter before the row is accepted and
            ' the column shown or hidden.
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            drs(0).AcceptChanges()
            dgvVoucherContent.Columns(menuItem.Name).Visible = menuItem.Checked
        Catch ex As Exception
            ' On failure, WarehouseHelpers.UndoColumnToggle gets the item, the rows, this handler
            ' and the exception.
            WarehouseHelpers.UndoColumnToggle(menuItem, drs, AddressOf ColumnMenuItem_CheckedChanged, ex)
        End Try
    End Sub

    Private Sub dgvVoucherContent_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mDGV = dgvVoucherContent
            ' The menu opens at the column's left edge plus the click offset within the header
            ' cell, plus 2 pixels. Example: column left 120 and click X 30 put it at 152.
            Dim lngLeft As Long = mDGV.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            LoadColumnMenu(Me.Name, mDGV.Name)
            ContextMenuDGV.Show(mDGV, CInt(lngLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub frmInventoryProfitData_edit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvVoucherContent.Scroll
        ' Repaints the whole form after a resize or scroll; the grid's Scroll event also runs
        ' dgvVoucherContent_Scroll.
        Me.Refresh()
    End Sub

    Private Sub dtmVoucherDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' In add mode each date entry that parses as a date renumbers the voucher. Partial text
        ' that isn't a date yet leaves the number unchanged, and edit mode always keeps the
        ' original number.
        If IsDate(dtmVoucherDate.Text) And Not WarehouseHelpers.InventoryProfitDataForm.mOperation = "edit" Then
            strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PY", CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub btnSelectColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' The column selection dialog works on dgvVoucherContent and is disposed when the Using
        ' block ends.
        Using newfrm As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            newfrm.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
