' Edits one inventory-loss voucher: a header (voucher number, date, warehouse, employee, remark)
' plus a grid of material lines held in mDT_VoucherSUB_Temp. It works in either the 新增 mode set by
' AppUtilities.WarehouseHelpers.VoucherProperty.mOperation, which starts blank, or the 修改 mode,
' which starts from the voucher already held in VoucherProperty. Typing in the MaterialsID cell
' shows dgvMaterialList, a scored and sorted copy of the stock table, and its highlighted row is
' written back when the edit ends; btnFindMaterialID opens a separate picker instead. Save commits
' the grid and runs IsSaveOk. It then writes the main row and one line row per filled material
' inside a single OleDb transaction, and afterwards mirrors the header into
' VoucherProperty.mDT_voucherMain. The new-voucher path resets the form for another voucher, while
' the edit path closes it.
Namespace EasyWareHouseManagement
''' <summary>
''' The form never writes its lines back into VoucherProperty.mDT_voucherSub. After a successful
''' save it only adds or rewrites the header row in VoucherProperty.mDT_voucherMain.
''' </summary>
Public Class frmInventoryLossData_edit
    '============================================
    Private mDT_VoucherSUB_Temp As DataTable
    '============================================
    Const mStrSplitWord = "'" & ControlChars.Quote
    '===============volist
    Private mBS_DataVoLookup As DataTable
    Private mBS_DataVoLookup_BS As BindingSource = New BindingSource()
    '=============用于快速筛选基础库的材料编号与材料名称
    Private mBSMaterialsContain As DataTable
    ''' <summary>
    ''' Sorted view over mBSMaterialsContain that feeds dgvMaterialList. Its Sort puts the highest
    ''' Consult score first and breaks ties by MaterialsID, so row 0 of the list is the current best
    ''' match.
    ''' </summary>
    Private mBSMaterialsContain_BS As BindingSource = New BindingSource()

    '===========================================
    Private tmDGV As DataGridView
    ''' <summary>
    ''' Persists both grids' column layouts and the window position on every close path.
    ''' RestoreFormLocation in Load reads the position back.
    ''' </summary>
    Private Sub frmInventoryLossData_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, Me.dgvMaterialList)
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)

    End Sub

    ''' <summary>
    ''' Order matters here. The combos are bound and cleared before the mode branch, because the 修改
    ''' branch then sets their Text to the stored values. The grid is bound only after
    ''' mDT_VoucherSUB_Temp has its final schema, because FormatGridColumns and the column lookups
    ''' below need named columns such as IndexID and InventoryNum.
    ''' </summary>
    Private Sub frmInventoryLossData_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
            Application.DoEvents()
            ' Missing or unreadable button bitmaps are ignored here, so the form still opens, just
            ' without those images.
            Try
                Me.btnMoveUp.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\bmp\btnMoveUp.bmp")
                Me.btnDeleteCurrentRow.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\bmp\btnDeleteCurrentRow.bmp")
                Me.btnSave.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\bmp\btnSave.bmp")
                Me.btnHelpTip.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\bmp\btnHelp.bmp")
                Me.btnSelectColumn.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\bmp\btnSelectColumn.bmp")
            Catch
            End Try
            '----------------------------------------------------------------------
            Me.strOutStockName.DataSource = DataAccess.OleDbLoader.Table
            ' Display and value are both StockName, so the combo's Text is the warehouse name that
            ' IsSaveOk checks and the save writes. Clearing Text leaves no warehouse preselected.
            Me.strOutStockName.DisplayMember = "StockName"
            Me.strOutStockName.ValueMember = "StockName"
            Me.strOutStockName.Text = ""

            ' The employee list follows the same pattern. The chosen name is later passed to
            ' IncrementUsedCount after a successful save.
            Me.strRelateEmployee.DataSource = EmployeeData.EmployeeNotifier.EmployeeTable
            Me.strRelateEmployee.DisplayMember = "EmployeeName"
            Me.strRelateEmployee.ValueMember = "EmployeeName"
            Me.strRelateEmployee.Text = ""
            '----------------------------------------------------------------------
            mDT_VoucherSUB_Temp = New DataTable
            ' Any mode other than the two handled leaves mDT_VoucherSUB_Temp as an empty table
            ' with no columns. The column lookups in the next block then fail into its catch.
            Select Case AppUtilities.WarehouseHelpers.VoucherProperty.mOperation
                Case "新增"
                    Me.Text = "盘亏入库单"
                    ' Clone copies only the schema, so a new voucher starts with no lines. The
                    ' voucher number is generated from today's date.
                    mDT_VoucherSUB_Temp = AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherSub.Clone
                    Me.dtmVoucherDate.Text = System.DateTime.Today.ToString("yyyy-MM-dd")
                    strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("", CDate(Me.dtmVoucherDate.Text))
                    ' The maker box only displays the maker. Both save paths read
                    ' Security.FlagTable.Status again when they write.
                    strVoucherMaker.Text = Security.FlagTable.Status
                Case "修改"
                    Me.Text = "修改盘亏入库单"
                    ' Copy takes both schema and rows. Edits therefore stay in this form's table,
                    ' and VoucherProperty.mDT_voucherSub keeps the original lines if the form
                    ' closes without saving.
                    mDT_VoucherSUB_Temp = AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherSub.Copy
                    strStockVoucherID.Text = AppUtilities.WarehouseHelpers.VoucherProperty.strStockVoucherID.Text
                    ' Setting the date here raises dtmVoucherDate_TextChanged, which does nothing
                    ' in this mode. The stored voucher number assigned just above is therefore not
                    ' overwritten.
                    dtmVoucherDate.Text = AppUtilities.WarehouseHelpers.VoucherProperty.dtmVoucherDate.Text
                    strOutStockName.Text = AppUtilities.WarehouseHelpers.VoucherProperty.strOutStockName.Text
                    strRelateEmployee.Text = AppUtilities.WarehouseHelpers.VoucherProperty.strRelateEmployee.Text
                    strRemark.Text = AppUtilities.WarehouseHelpers.VoucherProperty.strRemark.Text
                    strVoucherMaker.Text = AppUtilities.WarehouseHelpers.VoucherProperty.strVoucherMaker.Text
            End Select
        Catch ex As Exception
            ' Setup errors are only logged, and the grid binding in the next block still runs.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, False)
        End Try
        Try
            dgvVoucherContent.DataSource = mDT_VoucherSUB_Temp
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent)
            AppUtilities.WarehouseHelpers.ApplyEditableGridStyle(Me.dgvVoucherContent)
            ' IndexID cannot be typed in the grid. The save fills the stored IndexID from the
            ' line's MaterialsID instead.
            dgvVoucherContent.Columns("IndexID").ReadOnly = True
            dgvVoucherContent.Columns("InventoryNum").MinimumWidth = 50
            ' Sorting is switched off for every column so the grid's row order stays the table's
            ' row order. btnMoveUp_Click swaps by grid index and the save loops over table rows,
            ' and both rely on the two orders matching.
            For Each mDataGridViewColumn As DataGridViewColumn In dgvVoucherContent.Columns
                mDataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu217, MessageBoxIcon.Warning, False)
        End Try
        AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New Control() {Me.panelTotalRow, Me.txtTotalRow})
        ' The same summary is rebuilt after every cell edit and after a saved voucher clears the
        ' lines, so it always reflects the grid as shown.
        Me.txtTotalRow.Text = Common.VoucherService.BuildGridSummary(Me.dgvVoucherContent)
        '-----------------BIG TRICK,为了保证容易选择F7新建一行,将btnFindMaterialID摆放的稍微前置
        Me.btnFindMaterialID.Height = Me.dgvVoucherContent.Rows(Me.dgvVoucherContent.NewRowIndex).Height - 1
        Me.btnFindMaterialID.Width = 22
        '-----------------------------------------------------------------------------------------
        Me.btnFindMaterialID.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/bmp/btnArrowDown.bmp")
        Me.btnInputDate.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/bmp/btnInputDate.bmp")
        Me.btnFindMaterialID.BringToFront()
        ' The button stays hidden until dgvVoucherContent_CellEnter places it on the current
        ' MaterialsID cell.
        Me.btnFindMaterialID.Visible = False
    End Sub

    ''' <summary>
    ''' Enter in these two boxes is turned into Tab so keyboard entry walks through the header.
    ''' Handled stops the Enter key from being processed further.
    ''' </summary>
    Private Sub strRelateEmployee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strRelateEmployee.KeyPress, dtmVoucherDate.KeyPress
        If e.KeyChar = vbCr Then
            SendKeys.Send("{tab}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any header control taking focus closes the material popup so it never floats over the
    ''' header.
    ''' </summary>
    Private Sub HideMaterialListOnFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strOutStockName.GotFocus, strRemark.GotFocus, strStockVoucherID.GotFocus, strRelateEmployee.GotFocus, dtmVoucherDate.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub dtmVoucherDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' Enter in the warehouse box jumps to the first line's MaterialsID cell to start entering
    ''' materials. If that cell cannot be reached, the catch still lets the key be swallowed without
    ''' moving.
    ''' </summary>
    Private Sub strOutStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strOutStockName.KeyPress
        If e.KeyChar = vbCr Then
            Try
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells("MaterialsID")
                Me.dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The date dialog receives the date control itself. After it closes, focus moves on to the
    ''' warehouse box and both material helpers are hidden.
    ''' </summary>
    Private Sub btnInputDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDate.Click
        Dim objform = New frmSMInputDate(CType(Me.dtmVoucherDate, System.Windows.Forms.Control))
        objform.ShowDialog(Me)
        objform.Dispose()
        Me.strOutStockName.Focus()
        Me.dgvMaterialList.Visible = False
        Me.btnFindMaterialID.Visible = False
    End Sub

    ''' <summary>
    ''' EndEdit and Validate push any half-typed cell into mDT_VoucherSUB_Temp first. AcceptChanges
    ''' then removes rows marked deleted by btnDeleteCurrentRow_Click, which matters because the
    ''' save loops read every row's values and a deleted row's current values cannot be read. A
    ''' failure here is only logged, and the save still proceeds.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            Me.mDT_VoucherSUB_Temp.AcceptChanges()
            Me.btnFindMaterialID.Visible = False
            Me.dgvMaterialList.Visible = False
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu3, MessageBoxIcon.Warning, True)
        End Try
        ' Both modes validate first. Only the new-voucher path shows the waiting form, and Finally
        ' hides it even when the save throws.
        Select Case AppUtilities.WarehouseHelpers.VoucherProperty.mOperation
            Case "新增"
                If IsSaveOk() = False Then Exit Sub
                '--------------------------------------
                AppUtilities.WarehouseHelpers.ShowWaitingForm("正在保存，请等候......")
                Try
                Saving_DataBaseForAdd()
                '--------------------------------------
                Finally
                    AppUtilities.WarehouseHelpers.HideWaitingForm()
                End Try
            Case "修改"
                If IsSaveOk() = False Then Exit Sub
                Saving_DataBaseForModify()
        End Select
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, focusing the offending control:
    ''' posting date, warehouse, number present, number length, then uniqueness. Any exception
    ''' returns Nothing, which a Boolean function turns into False, so the save is abandoned.
    ''' </summary>
    Private Function IsSaveOk() As Boolean
        Try
            If Common.VoucherService.ValidatePostingDate(Me.dtmVoucherDate.Text) = False Then
                Me.dtmVoucherDate.Focus()
                Return False
            End If
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(Me.strOutStockName.Text) Then
                MessageBox.Show("入库仓库不能为空,请填写入库仓库,谢谢.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.strOutStockName.Focus()
                ' Opening the dropdown after the message puts the list of warehouses in front of
                ' the user.
                Me.strOutStockName.DroppedDown = True
                Return False
            End If

            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(Me.strStockVoucherID.Text) Then
                MessageBox.Show("入库单号不能为空,请检查!!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.strStockVoucherID.Focus()
                Return False
            End If

            ' MaxLength limits typing, not text set from code such as the generated number, so the
            ' length is checked again here.
            If Me.strStockVoucherID.Text.Length > Me.strStockVoucherID.MaxLength Then
                MessageBox.Show("入库单号不能为大于20个字符串,建议减小字符个数,或者与供应商协商简化编号,谢谢!!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.strStockVoucherID.Focus()
                Return False
            End If

            Select Case AppUtilities.WarehouseHelpers.VoucherProperty.mOperation
                Case "新增"
                    ' A new voucher fails on any number that already exists.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) Then
                        MessageBox.Show("单号:[" + strStockVoucherID.Text + "]已经存在,请检查是否重复,谢谢", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.strStockVoucherID.Focus()
                        Return False
                    End If
                Case "修改"
                    ' When editing, the number may stay the same as the original. It fails only
                    ' when it exists and also differs from VoucherProperty's original number:
                    ' keeping A1 as A1 passes, while changing it to A2 fails only if A2 exists.
                    ' And evaluates both sides, so RecordExists runs either way.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) And (strStockVoucherID.Text <> AppUtilities.WarehouseHelpers.VoucherProperty.strStockVoucherID.Text) Then
                        MessageBox.Show("单号:[" + strStockVoucherID.Text + "]已经存在,请检查是否重复,谢谢!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.strStockVoucherID.Focus()
                        Return False
                    End If
            End Select
            Return True
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu1, MessageBoxIcon.Warning, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes a new voucher in one transaction: the main row first, then one line row per grid row
    ''' with a material, then Commit. Any failure rolls everything back and returns before the log
    ''' entry, sound, in-memory update and form reset, so the form keeps the user's input for
    ''' another try.
    ''' </summary>
    Private Sub Saving_DataBaseForAdd()
        Dim mAdapter_ As OleDb.OleDbDataAdapter
        Dim mAdapterSUBShipped As OleDb.OleDbDataAdapter
        Dim mDT_Voucher_, mDT_SUB_Shipped As DataTable
        Dim mRow_, mRowStocked As DataRow
        Dim mSQLSelectCmd As String
        Dim mRowNum As Integer
        Dim mOleDBCONShipped As OleDb.OleDbConnection = Nothing
        Dim mTrans As OleDb.OleDbTransaction
        '-------------------------------
        Try
            ' If the connection or transaction cannot be opened, nothing has been written. The
            ' partial connection is disposed and the save stops.
            mOleDBCONShipped = AppInfo.AppConfig.GetConnection()
            mTrans = mOleDBCONShipped.BeginTransaction()
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, False)
            If mOleDBCONShipped IsNot Nothing Then mOleDBCONShipped.Dispose()
            Return
        End Try
        '-------------------------------
        Try
            ' Fill gives the table the database schema that NewRow needs. ConfigureAdapterCommands
            ' receives the transaction, which OleDb requires on every command run over a
            ' connection that has a pending transaction.
            mSQLSelectCmd = gSQLString_VoucherMain
            mAdapter_ = New OleDb.OleDbDataAdapter(mSQLSelectCmd, mOleDBCONShipped)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapter_, mSQLSelectCmd, mOleDBCONShipped, mTrans)
            mDT_Voucher_ = New DataTable
            mAdapter_.Fill(mDT_Voucher_)
            mRow_ = mDT_Voucher_.NewRow()
            mRow_("StockVoucherID") = Me.strStockVoucherID.Text
            ' CDate reads the same date text that IsSaveOk has already passed through
            ' ValidatePostingDate.
            mRow_("ShippingDate") = CDate(Me.dtmVoucherDate.Text)
            mRow_("OutStockName") = Me.strOutStockName.Text
            ' RelateStockName and VoucherType are fixed to the loss warehouse and loss voucher
            ' globals. This marks the row as a loss voucher, whichever warehouse was picked.
            mRow_("RelateStockName") = gstrLossStockName
            mRow_("VoucherType") = gstrLossVoucherName
            mRow_("RelateEmployeeName") = Me.strRelateEmployee.Text
            mRow_("VoucherMakerName") = Security.FlagTable.Status
            mRow_("Remark") = Me.strRemark.Text
            mRow_("insert_time") = Now
            mDT_Voucher_.Rows.Add(mRow_)
            ' Update inserts only the one Added row. Rows loaded by Fill are Unchanged and are
            ' left alone.
            mAdapter_.Update(mDT_Voucher_)
            '----------- mDT_SUB_Shipped----------------------
            mSQLSelectCmd = gSQLString_VoucherSUB
            mAdapterSUBShipped = New OleDb.OleDbDataAdapter(mSQLSelectCmd, mOleDBCONShipped)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapterSUBShipped, mSQLSelectCmd, mOleDBCONShipped, mTrans)
            mDT_SUB_Shipped = New DataTable
            mAdapterSUBShipped.Fill(mDT_SUB_Shipped)

            ' Walks mDT_VoucherSUB_Temp in table order, which is the grid order the user arranged
            ' with btnMoveUp.
            For mRowNum = 0 To mDT_VoucherSUB_Temp.Rows.Count - 1
                ' Lines with no material are skipped, so blank grid rows are never saved. The material
                ' picked into MaterialsID is stored as the line's IndexID.
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("MaterialsID")) = False Then
                    mRowStocked = mDT_SUB_Shipped.NewRow()
                    mRowStocked("StockVoucherID") = Me.strStockVoucherID.Text
                    mRowStocked("ShippingDate") = CDate(Me.dtmVoucherDate.Text)
                    mRowStocked("OutStockName") = Me.strOutStockName.Text
                    mRowStocked("IndexID") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("MaterialsID")
                    mRowStocked("VoucherType") = gstrLossVoucherName
                    mRowStocked("Category") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Category")
                    mRowStocked("Type") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Type")
                    mRowStocked("UnitName") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("UnitName")
                    ' AddShippedNum is written as zero for every loss line. The quantity goes into
                    ' InventoryNum and the amount into CostPriceSell, as computed in
                    ' dgvVoucherContent_CellEndEdit.
                    mRowStocked("AddShippedNum") = 0
                    mRowStocked("InventoryNum") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("InventoryNum")
                    mRowStocked("UnitPriceBasic") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("UnitPriceBasic")
                    mRowStocked("CostPriceSell") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("CostPriceSell")
                    mRowStocked("Remark") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Remark")
                    mRowStocked("insert_time") = Now
                    mDT_SUB_Shipped.Rows.Add(mRowStocked)
                End If
            Next
            ' One Update sends every line row added in the loop, still inside the same transaction
            ' as the main row.
            mAdapterSUBShipped.Update(mDT_SUB_Shipped)
            ' Commit happens before IncrementUsedCount. The employee count is therefore updated
            ' outside the transaction and only once the voucher is stored.
            mTrans.Commit()
            '-----------------------------------将供货人员数据更新至BS_DATA-----------
            EmployeeData.EmployeeNotifier.IncrementUsedCount(Me.strRelateEmployee.Text)
        Catch ex As Exception
            ' Rollback has its own guard because it can itself throw, for instance when the
            ' connection has already failed, and the original error is still logged. Exit Sub
            ' inside Catch still runs Finally, so the transaction and connection are disposed on
            ' both outcomes.
            Try
                mTrans.Rollback()
            Catch
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu5, MessageBoxIcon.Warning, False)
            Exit Sub
        Finally
            mTrans.Dispose()
            mOleDBCONShipped.Dispose()
        End Try
        '-----------------------------
        Logging.DatabaseHelper.InsertRecord("单号:[" + Me.strStockVoucherID.Text + "]已经入库成功.")
        '================================================================

        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\VoucherTemplateFile\" & gstrSubOutStockVoucherFileName)

        '==================================================================

        Try
            ' Mirrors the new header into VoucherProperty.mDT_voucherMain, which uses its own
            ' column names (StockVoucherDate, LossWarehouse, RelateEmployee, VoucherMaker) rather
            ' than the database's. Failures are swallowed because the database save has already
            ' committed.
            Dim newRowMain = AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherMain.NewRow
            '=========================voucher property
            newRowMain("StockVoucherID") = Me.strStockVoucherID.Text
            newRowMain("StockVoucherDate") = CDate(Me.dtmVoucherDate.Text)
            newRowMain("LossWarehouse") = Me.strOutStockName.Text
            newRowMain("RelateStockName") = gstrLossStockName
            newRowMain("VoucherType") = gstrLossVoucherName
            newRowMain("RelateEmployee") = Me.strRelateEmployee.Text
            newRowMain("Remark") = Me.strRemark.Text
            newRowMain("VoucherMaker") = Security.FlagTable.Status
            newRowMain("insert_time") = Now

            '==========================================================
            AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherMain.Rows.Add(newRowMain)
            ' AcceptChanges marks the added row Unchanged, so the in-memory table carries no
            ' pending insert.
            AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherMain.AcceptChanges()
        Catch
        End Try
        ' Resets the form for the next voucher. Lines and remark are cleared, warehouse and
        ' employee are kept, and a fresh number is generated from the date.
        mDT_VoucherSUB_Temp.Clear()
        Me.txtTotalRow.Text = Common.VoucherService.BuildGridSummary(Me.dgvVoucherContent)
        Me.strRemark.Text = ""
        Me.strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
        Me.dtmVoucherDate.Focus()
        strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("", CDate(dtmVoucherDate.Text))
    End Sub
    ''' <summary>
    ''' Replaces the stored header inside one transaction. The row with the original number is
    ''' fetched and deleted, then a row with the edited values is inserted, so a changed voucher
    ''' number is handled as delete plus insert. Line rows are then written as for a new voucher,
    ''' and on success the in-memory header is updated and the form closes.
    ''' </summary>
    Private Sub Saving_DataBaseForModify()
        Dim mAdapter_ As OleDb.OleDbDataAdapter
        Dim mAdapterSUBShipped As OleDb.OleDbDataAdapter
        Dim mDT_Voucher_, mDT_SUB_Shipped As DataTable
        Dim mRow_, mRowStocked As DataRow
        Dim mSQLSelectCmd As String
        Dim mOleDBCONShipped As OleDb.OleDbConnection = Nothing
        Dim mTrans As OleDb.OleDbTransaction
        '-------------------------------
        Try
            mOleDBCONShipped = AppInfo.AppConfig.GetConnection()
            mTrans = mOleDBCONShipped.BeginTransaction()
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, False)
            If mOleDBCONShipped IsNot Nothing Then mOleDBCONShipped.Dispose()
            Return
        End Try
        '-------------------------------
        Try
            '-----------删除原有数据
            mSQLSelectCmd = gSQLString_VoucherMain & "where  StockVoucherID= '" & Replace(AppUtilities.WarehouseHelpers.VoucherProperty.strStockVoucherID.Text, "'", "''") & "'"
            ' Single quotes in the original number are doubled so it stays one literal in the
            ' WHERE text.
            mAdapter_ = New OleDb.OleDbDataAdapter(mSQLSelectCmd, mOleDBCONShipped)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapter_, mSQLSelectCmd, mOleDBCONShipped, mTrans)
            mDT_Voucher_ = New DataTable
            mAdapter_.Fill(mDT_Voucher_)
            ' Rows(0) requires the original voucher to be found. If it is absent, the index fails,
            ' the catch rolls back, and nothing changes.
            mDT_Voucher_.Rows(0).Delete()
            mAdapter_.Update(mDT_Voucher_)
            '-----------添加修改数据
            mRow_ = mDT_Voucher_.NewRow()
            ' The same table and adapter are reused. After the first Update the deleted row is
            ' gone, so the next Update issues only the insert of this new row.
            mRow_("StockVoucherID") = Me.strStockVoucherID.Text
            mRow_("ShippingDate") = CDate(Me.dtmVoucherDate.Text)
            mRow_("OutStockName") = Me.strOutStockName.Text
            mRow_("RelateStockName") = gstrLossStockName
            mRow_("VoucherType") = gstrLossVoucherName
            mRow_("RelateEmployeeName") = Me.strRelateEmployee.Text
            mRow_("VoucherMakerName") = Security.FlagTable.Status
            mRow_("Remark") = Me.strRemark.Text
            mRow_("insert_time") = Now
            mDT_Voucher_.Rows.Add(mRow_)
            mAdapter_.Update(mDT_Voucher_)

            ''============= mDT_SUB_Shipped====================
            mSQLSelectCmd = gSQLString_VoucherSUB
            mAdapterSUBShipped = New OleDb.OleDbDataAdapter(mSQLSelectCmd, mOleDBCONShipped)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(mAdapterSUBShipped, mSQLSelectCmd, mOleDBCONShipped, mTrans)
            mDT_SUB_Shipped = New DataTable
            mAdapterSUBShipped.Fill(mDT_SUB_Shipped)
            Dim mRowNum As Integer

            ' Line rows are built exactly as in Saving_DataBaseForAdd and appended under the
            ' current number.
            For mRowNum = 0 To mDT_VoucherSUB_Temp.Rows.Count - 1
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("MaterialsID")) = False Then
                    mRowStocked = mDT_SUB_Shipped.NewRow()
                    mRowStocked("StockVoucherID") = Me.strStockVoucherID.Text
                    mRowStocked("ShippingDate") = CDate(Me.dtmVoucherDate.Text)
                    mRowStocked("OutStockName") = Me.strOutStockName.Text
                    mRowStocked("IndexID") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("MaterialsID")
                    mRowStocked("VoucherType") = gstrLossVoucherName
                    mRowStocked("Category") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Category")
                    mRowStocked("Type") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Type")
                    mRowStocked("UnitName") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("UnitName")
                    mRowStocked("AddShippedNum") = 0
                    mRowStocked("InventoryNum") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("InventoryNum")
                    mRowStocked("UnitPriceBasic") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("UnitPriceBasic")
                    mRowStocked("CostPriceSell") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("CostPriceSell")
                    mRowStocked("Remark") = Me.mDT_VoucherSUB_Temp.Rows(mRowNum)("Remark")
                    mRowStocked("insert_time") = Now
                    mDT_SUB_Shipped.Rows.Add(mRowStocked)
                End If
            Next
            mAdapterSUBShipped.Update(mDT_SUB_Shipped)

            mTrans.Commit()
            '-----------------------------------将供货人员数据更新至BS_DATA-----------
            EmployeeData.EmployeeNotifier.IncrementUsedCount(Me.strRelateEmployee.Text)
        Catch ex As Exception
            Try
                mTrans.Rollback()
            Catch
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu5, MessageBoxIcon.Warning, False)
            Exit Sub
        Finally
            mTrans.Dispose()
            mOleDBCONShipped.Dispose()
        End Try
        '-----------------------------
        Logging.DatabaseHelper.InsertRecord("单号:[" & Me.strStockVoucherID.Text & "](原单号:[" & AppUtilities.WarehouseHelpers.VoucherProperty.strStockVoucherID.Text & "])已经修改成功.")
        '==================================================================


        AppUtilities.WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & "\VoucherTemplateFile\" & gstrSubOutStockVoucherFileName)
        '==================================================================
        Try
            ' Finds the in-memory header by the original number and rewrites its fields, including
            ' the number itself. insert_time is left unchanged here, unlike the database row,
            ' which gets Now.
            For Each mRow As DataRow In AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherMain.Rows
                If mRow("StockVoucherID") = AppUtilities.WarehouseHelpers.VoucherProperty.strStockVoucherID.Text Then
                    mRow("StockVoucherID") = Me.strStockVoucherID.Text
                    mRow("StockVoucherDate") = CDate(Me.dtmVoucherDate.Text)
                    mRow("LossWarehouse") = Me.strOutStockName.Text
                    mRow("RelateStockName") = gstrLossStockName
                    mRow("VoucherType") = gstrLossVoucherName
                    mRow("RelateEmployee") = Me.strRelateEmployee.Text
                    mRow("Remark") = Me.strRemark.Text
                    mRow("VoucherMaker") = Security.FlagTable.Status
                    AppUtilities.WarehouseHelpers.VoucherProperty.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch
        End Try
        ' Unlike the new-voucher path, a successful edit closes the form, and FormClosing then
        ' saves the layouts.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the current line up by swapping each listed cell value with the row above, rather than
    ''' moving the row itself. On row 0 it beeps and stops. Any pending edit is committed first so
    ''' the swap sees the typed value.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            If Me.dgvVoucherContent.CurrentRow.Index = 0 Then
                Beep()
                Exit Sub
            Else
                '--------------调整mDT_voucherSub_Temp
                Me.dgvVoucherContent.EndEdit()
                Me.Validate()
                Me.mDT_VoucherSUB_Temp.AcceptChanges()
                Me.btnFindMaterialID.Visible = False
                Me.dgvMaterialList.Visible = False
            End If
            ' Columns not swapped below, such as IndexID, StockVoucherID and VoucherType, stay
            ' with their row position.
            Dim mcurrentRowIndex As Integer = Me.dgvVoucherContent.CurrentRow.Index
            Dim moveUpRowIndex As Integer = mcurrentRowIndex - 1
            Dim mtempcontent As Object
            '----------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("materialsID").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("materialsID").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("materialsID").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("materialsID").Value = mtempcontent
            '-------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Category").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Category").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Category").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Category").Value = mtempcontent
            '--------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Type").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Type").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Type").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Type").Value = mtempcontent
            '----------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("UnitName").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("UnitName").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("UnitName").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("UnitName").Value = mtempcontent
            '--------------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("ShippedNum").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("ShippedNum").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("ShippedNum").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("ShippedNum").Value = mtempcontent
            '-----------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("InventoryNum").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("InventoryNum").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("InventoryNum").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("InventoryNum").Value = mtempcontent
            '--------------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("UnitPriceBasic").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("UnitPriceBasic").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("UnitPriceBasic").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("UnitPriceBasic").Value = mtempcontent
            '------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("SupplyPriceRate").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("SupplyPriceRate").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("SupplyPriceRate").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("SupplyPriceRate").Value = mtempcontent
            '-----------------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("CostPriceSell").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("CostPriceSell").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("CostPriceSell").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("CostPriceSell").Value = mtempcontent

            '-------------------------------------------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("CurrencyRate").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("CurrencyRate").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("CurrencyRate").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("CurrencyRate").Value = mtempcontent
            '-----------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Postion").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Postion").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Postion").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Postion").Value = mtempcontent
            '----------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("MaterialsSpecGridID").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("MaterialsSpecGridID").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("MaterialsSpecGridID").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("MaterialsSpecGridID").Value = mtempcontent
            '----------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("VarietyType").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("VarietyType").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("VarietyType").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("VarietyType").Value = mtempcontent
            '----------------------
            mtempcontent = Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Remark").Value
            Me.dgvVoucherContent.Rows(mcurrentRowIndex).Cells("Remark").Value = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Remark").Value
            Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("Remark").Value = mtempcontent
            Try
                ' Moving the current cell to the row above lets repeated clicks keep lifting the
                ' same line. A line at index 4 goes to 3 and 3 is selected; the next click puts it
                ' at 2.
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(moveUpRowIndex).Cells("MaterialsID")
            Catch
            End Try
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu3, MessageBoxIcon.Warning, True)
            Exit Sub
        End Try
    End Sub
    '====================================================================================
    '材料清单Grid事件
    '====================================================================================
    Private Sub btnDeleteCurrentRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        ' The placeholder new row cannot be deleted. A line with an empty Category and zero
        ' InventoryNum is deleted without asking; any other line asks first, and No keeps it.
        ' Delete only marks the DataRow, and the AcceptChanges in btnSave_Click removes it before
        ' the save loop.
        Try
            If Me.dgvVoucherContent.CurrentRow.Index <> Me.dgvVoucherContent.NewRowIndex Then
                If (DataHelpers.ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells("Category").Value) = "" And DataHelpers.ConversionUtilities.ToDoubleOrZero(Me.dgvVoucherContent.CurrentRow.Cells("InventoryNum").Value) = 0) Then
                Else
                    If MessageBox.Show(gMsgString_Anxu19, AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                End If
                CType(Me.dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only the displayed text changes. The MaterialsID cell shows the material's full description,
    ''' while the cell value and what the save writes stay the code. An unknown code shows the fixed
    ''' fallback label, and the placeholder row and empty cells are left as they are.
    ''' </summary>
    Private Sub dgvVoucherContent_CellFormatting_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If Me.dgvVoucherContent.Columns(e.ColumnIndex).Name = "MaterialsID" And e.RowIndex <> Me.dgvVoucherContent.NewRowIndex Then
                Dim tmString As String = DataHelpers.ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.Rows(e.RowIndex).Cells("MaterialsID").Value)
                If tmString = "" Then
                    Exit Sub
                End If
                Dim tmDescription As String = WarehouseData.InventoryData.GetFullDescription(tmString)
                If tmDescription.Length = 0 Then
                    tmDescription = "盘亏条目"
                End If
                e.Value = tmDescription
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Header painting is left entirely to PaintGroupedHeader.
    ''' </summary>
    Private Sub dgvVoucherContent_CellPainting_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Replaces the grid's default error dialog with the exception message shown as row error text.
    ''' RowLeave clears it once the user moves to another row.
    ''' </summary>
    Private Sub dgvVoucherContent_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub
    Private Sub dgvVoucherContent_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub
    ''' <summary>
    ''' A row the user starts in the placeholder gets the current voucher number and the loss
    ''' voucher type up front.
    ''' </summary>
    Private Sub dgvVoucherContent_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells("StockVoucherID").Value = Me.strStockVoucherID.Text
            e.Row.Cells("VoucherType").Value = gstrLossVoucherName
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu3, MessageBoxIcon.Warning, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Holds the editing text box of the cell being edited. The material-search handlers are
    ''' attached to it by hand in EditingControlShowing and removed in CellLeave.
    ''' </summary>
    Private WithEvents mdgvTextBox As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' The grid reuses one editing control across cells, so both handlers are removed first and
    ''' re-added only for MaterialsID. Each handler is therefore attached at most once, and other
    ''' columns never drive the material search. Removing a handler that is not attached does
    ''' nothing.
    ''' </summary>
    Private Sub dgvVoucherContent_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                '--------get access to dgv, assign event handler
                Dim dgv As DataGridView = DirectCast(sender, DataGridView)
                Me.mdgvTextBox = New DataGridViewTextBoxEditingControl()
                Me.mdgvTextBox = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
                '-----------remove handler to smooth process
                RemoveHandler Me.mdgvTextBox.TextChanged, AddressOf Me.txtMaterialsEditing_TextChanged
                RemoveHandler Me.mdgvTextBox.KeyDown, AddressOf Me.clsTextBoxMaterialsSelect
                '------- find the right column
                If dgv.CurrentCell.OwningColumn.Name = "MaterialsID" Then
                    AddHandler Me.mdgvTextBox.TextChanged, AddressOf Me.txtMaterialsEditing_TextChanged
                    AddHandler Me.mdgvTextBox.KeyDown, AddressOf Me.clsTextBoxMaterialsSelect
                    '-----------------进行数据复制,tmTempMRRV模糊检索时用-----------
                    Me.mBSMaterialsContain = WarehouseData.InventoryData.StockTable.Copy
                    ' A fresh copy is taken on every MaterialsID edit, so scores from an earlier
                    ' search start over.
                    Me.mBSMaterialsContain_BS.DataSource = Me.mBSMaterialsContain
                    Me.dgvMaterialList.DataSource = Me.mBSMaterialsContain_BS
                    Me.mBSMaterialsContain_BS.Sort = ("Consult Desc, MaterialsID Asc")
                    '-------------------------------------------------------
                    Me.dgvMaterialList.Left = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Left + dgv.Left
                    Me.dgvMaterialList.Width = 600
                    Dim tmInt As Integer
                    ' The list's left edge lines up with the cell. It opens below the cell when
                    ' the cell's top lies in the upper 60 percent of the grid, otherwise above it.
                    ' For a grid 400 high the limit is 240: a cell at top 100 gets a 200-high list
                    ' starting one row below, while a cell at top 300 gets a 150-high list ending
                    ' at the cell's top edge.
                    If dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top < (Me.dgvVoucherContent.Height * 0.6) Then
                        tmInt = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top + dgv.CurrentRow.Height
                        Me.dgvMaterialList.Top = tmInt
                        Me.dgvMaterialList.Height = 200
                    Else
                        tmInt = dgv.GetCellDisplayRectangle(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex, True).Top + dgv.Top - 150
                        Me.dgvMaterialList.Top = tmInt
                        Me.dgvMaterialList.Height = 150
                    End If
                    AppUtilities.WarehouseHelpers.ApplyCompactGridStyle(Me.dgvMaterialList)
                    AppUtilities.WarehouseHelpers.FormatGridColumns(Me, Me.dgvMaterialList)
                    '---------------------------------
                Else
                    ' Other text columns close the list.
                    Me.dgvMaterialList.Visible = False
                End If
            End If
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, True)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Scores every stock row against the typed text and lets the sorted binding source bring the
    ''' best match to row 0, which is then selected. Scoring runs only while the list is visible.
    ''' clsTextBoxMaterialsSelect shows the list on KeyDown, which WinForms raises before the typed
    ''' character changes the text, so the first keystroke is already scored.
    ''' </summary>
    Private Sub txtMaterialsEditing_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mstrTextForMaterialCode As String = Me.mdgvTextBox.Text
        Dim mstrTextForMaterialName As String
        Dim mrow As DataRow
        Try
            If Me.dgvMaterialList.Visible = False Then
                Exit Sub
            End If
            ' Text containing multi-byte characters is compared with MaterialsID, 042Guid and
            ' 042Base joined together. Single-byte text is compared with 042Base alone.
            If Global.Text.StringHelper.HasMultiByteChars(mstrTextForMaterialCode) Then
                mstrTextForMaterialName = ""
                For Each mrow In Me.mBSMaterialsContain.Rows
                    mstrTextForMaterialName = DataHelpers.ConversionUtilities.ToStringOrEmpty(mrow("MaterialsID")) + DataHelpers.ConversionUtilities.ToStringOrEmpty(mrow("042Guid")) + DataHelpers.ConversionUtilities.ToStringOrEmpty(mrow("042Base"))
                    mrow("Consult") = Global.Text.StringHelper.ComputeSimilarity(mstrTextForMaterialName, mstrTextForMaterialCode)
                    ' AcceptChanges after each score keeps the scratch copy from piling up
                    ' modified rows; only the sort order matters here.
                    mrow.AcceptChanges()
                Next
            Else
                For Each mrow In Me.mBSMaterialsContain.Rows
                    mrow("Consult") = Global.Text.StringHelper.ComputeSimilarity(CStr(mrow("042Base")), mstrTextForMaterialCode)
                    mrow.AcceptChanges()
                Next
            End If
            ' After the sort, row 0 holds the highest score. An empty list throws here and the
            ' error is only logged.
            Me.dgvMaterialList.Rows(0).Selected = True
            Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(0).Cells("MaterialsID")
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Hides the list when focus lands outside MaterialsID or on an empty cell, and sets the input
    ''' method per column. It also parks btnFindMaterialID at the right edge of the MaterialsID cell
    ''' of the entered row.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            If e.ColumnIndex <> Me.dgvVoucherContent.Columns("MaterialsID").Index Then Me.dgvMaterialList.Visible = False

            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(Me.dgvVoucherContent.CurrentCell.Value) Then
                Me.dgvMaterialList.Visible = False
            End If
            Try
                ' Numeric and code columns disable the IME so keys arrive as plain characters,
                ' while IndexID, Remark and VarietyType leave it to the user. Columns not listed
                ' keep whichever mode was set last.
                If e.ColumnIndex = Me.dgvVoucherContent.Columns("IndexID").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("Category").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("Type").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("UnitName").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("InventoryNum").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("UnitPriceBasic").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("CostPriceSell").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("Remark").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns("VarietyType").Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                End If

                If e.ColumnIndex <> Me.dgvVoucherContent.Columns("MaterialsID").Index Then
                    Me.btnFindMaterialID.Visible = False
                Else
                    ' The button sits just inside the cell's right edge. With cell left 40, grid
                    ' left 10, column width 120 and button width 22, Left is 40 + 10 + 120 - 22 -
                    ' 1 = 147.
                    Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, e.RowIndex, True).Top + Me.dgvVoucherContent.Top
                    Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, e.RowIndex, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("MaterialsID").Width - Me.btnFindMaterialID.Width - 1
                    Me.btnFindMaterialID.Visible = True
                End If
            Catch
                ' A missing column name throws in the lookups above. The button is then hidden
                ' rather than left at an old position.
                Me.btnFindMaterialID.Visible = False
            End Try
        Catch
            Me.dgvMaterialList.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Detaches the search handlers whenever a cell is left, so typing in the next cell does not
    ''' rescore materials until EditingControlShowing reattaches them. Before the first edit
    ''' mdgvTextBox is Nothing, and the catch absorbs that failure.
    ''' </summary>
    Private Sub dgvVoucherContent_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler Me.mdgvTextBox.TextChanged, AddressOf Me.txtMaterialsEditing_TextChanged
            RemoveHandler Me.mdgvTextBox.KeyDown, AddressOf Me.clsTextBoxMaterialsSelect
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' When focus leaves the grid from the placeholder row's IndexID cell, any pending edit is
    ''' committed and the table's changes are accepted.
    ''' </summary>
    Private Sub dgvVoucherContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex AndAlso Me.dgvVoucherContent.Columns("IndexID").Index = Me.dgvVoucherContent.CurrentCell.ColumnIndex Then
                Me.dgvVoucherContent.EndEdit()
                Me.mDT_VoucherSUB_Temp.AcceptChanges()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs after an edit in a real row, in separately guarded steps. It takes the highlighted
    ''' material into MaterialsID, turns Category into a description, and recomputes the amount when
    ''' InventoryNum was edited; then the summary is refreshed.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        If e.RowIndex <> Me.dgvVoucherContent.NewRowIndex Then
            Dim mRowCurrent_ As DataGridViewRow = Me.dgvVoucherContent.Rows(e.RowIndex)
            '----------------------------选择材料自动填写材料信息
            Try
                ' While the list is visible, the edited text is replaced by the MaterialsID of the
                ' highlighted list row. Enter or Tab therefore picks the best match instead of
                ' keeping what was typed.
                If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialsID").Index AndAlso Me.dgvMaterialList.Visible = True Then
                    Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.SelectedRows(0).Cells("MaterialsID").Value
                    Me.dgvVoucherContent.Refresh()
                End If
            Catch ex As Exception
                Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, False)
            End Try
            '----------判断是材料清单还是耗材清单,按照种类分配输入路径--------------
            Try
                '====将TextBox.Text转变成为合适的数字方便数据库储存与运算
                If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(mRowCurrent_.Cells("Category").Value) = False And mRowCurrent_.IsNewRow = False Then
                    ' Category is passed through ToDecimalOrDefault and looked up with
                    ' GetFullDescription. An empty result writes a fixed fallback label, and any
                    ' exception writes a different fixed error label into the cell.
                    Dim mstrText As String = WarehouseData.InventoryData.GetFullDescription(CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(mRowCurrent_.Cells("Category").Value, "")))
                    If mstrText.Length = 0 Then
                        mstrText = "保存输入条目"
                    End If
                    mRowCurrent_.Cells("Category").Value = mstrText
                End If
            Catch
                mRowCurrent_.Cells("Category").Value = "格式错误"
            End Try
            '--------------入库数量计算
            Try
                ' Editing InventoryNum copies unitPriceBasic into CurrencyRate, zeroes
                ' SupplyPriceRate, and sets CostPriceSell to price times quantity rounded to two
                ' decimals; price 1.333 and quantity 3 give 3.999, stored as 4. If either value is
                ' empty, the late-bound multiply throws after the first two cells are set, and
                ' CostPriceSell keeps its old value.
                If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("InventoryNum").Index Then

                    mRowCurrent_.Cells("CurrencyRate").Value = mRowCurrent_.Cells("unitPriceBasic").Value
                    mRowCurrent_.Cells("SupplyPriceRate").Value = 0
                    '-------------------------------------------
                    mRowCurrent_.Cells("CostPriceSell").Value = Math.Round(mRowCurrent_.Cells("unitPriceBasic").Value * mRowCurrent_.Cells("InventoryNum").Value, 2)
                    '-----------------------------------
                ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("CostPriceSell").Index Then

                End If
            Catch
            End Try
            '----计算总行数
            Try
                ' EndEdit and Validate push values into mDT_VoucherSUB_Temp before the summary is
                ' rebuilt from the grid.
                Me.dgvVoucherContent.EndEdit()
                Me.Validate()
                Me.btnFindMaterialID.Visible = False
                Me.txtTotalRow.Text = Common.VoucherService.BuildGridSummary(Me.dgvVoucherContent)
            Catch ex As Exception
                Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, True)
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' KeyDown handler of the MaterialsID editing box. Right and Escape close the list, and any
    ''' other key in the MaterialsID column opens it in front of the grid.
    ''' </summary>
    Private Sub clsTextBoxMaterialsSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            If e.KeyCode = Keys.Right Then
                Me.dgvMaterialList.Visible = False
            ElseIf e.KeyCode = Keys.Escape Then
                Me.dgvMaterialList.Visible = False
            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialsID").Index Then
                If Me.dgvMaterialList.Visible = False Then
                    Me.dgvMaterialList.Visible = True
                    Me.dgvMaterialList.BringToFront()
                End If
            Else
                Me.dgvMaterialList.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the grid with a ByRef flag. While the list is open, Up moves the list selection
    ''' one row and sets handled so the grid keeps its own current row; at the top, index -1 fails
    ''' and the selection stays. With the list closed, handled is False and the grid moves normally.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowUpKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If Me.dgvMaterialList.Visible = True Then
                Try
                    Dim tmRowIndex As Long = Me.dgvMaterialList.SelectedRows(0).Index
                    tmRowIndex = tmRowIndex - 1
                    Me.dgvMaterialList.Rows(CInt(tmRowIndex)).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(CInt(tmRowIndex)).Cells("MaterialsID")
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
    ''' Works like the Up handler in the other direction. Past the last list row the index fails,
    ''' and the selection stays on the last row.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowDownKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If Me.dgvMaterialList.Visible = True Then
                Try
                    Dim tmRowIndex As Long = Me.dgvMaterialList.SelectedRows(0).Index
                    tmRowIndex = tmRowIndex + 1
                    Me.dgvMaterialList.Rows(CInt(tmRowIndex)).Selected = True
                    Me.dgvMaterialList.CurrentCell = Me.dgvMaterialList.Rows(CInt(tmRowIndex)).Cells("MaterialsID")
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
    ''' Escape reaches this form through both the grid's EscKeyDown event and its KeyDown, and
    ''' either one closes the list.
    ''' </summary>
    Private Sub EscKeyDown_RemoveMsgList() Handles dgvVoucherContent.EscKeyDown
        Me.dgvMaterialList.Visible = False
    End Sub
    Private Sub dgvVoucherContent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.dgvMaterialList.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enter in the MaterialsID column becomes Tab. This ends the edit, so CellEndEdit copies the
    ''' highlighted material before the cursor moves on.
    ''' </summary>
    Private Sub dgvVoucherContent_EnterKeyDown() Handles dgvVoucherContent.EnterKeyDown
        If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns("MaterialsID").Index Then
            SendKeys.Send("{tab}")

        End If
    End Sub
    ''' <summary>
    ''' A click on a list row fills the current line directly. When the grid holds only the
    ''' placeholder row, a blank DataRow is first inserted at index 0 so the value lands in a real
    ''' row. The row's 042Base value is looked up for the Category text, then the cursor moves to
    ''' Type.
    ''' </summary>
    Private Sub dgvMaterialList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                Me.mDT_VoucherSUB_Temp.Rows.InsertAt(Me.mDT_VoucherSUB_Temp.NewRow(), 0)
            End If
            Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.Rows(e.RowIndex).Cells("MaterialsID").Value
            Me.dgvVoucherContent.CurrentRow.Cells("Category").Value = WarehouseData.InventoryData.GetFullDescription(CStr(Me.dgvMaterialList.Rows(e.RowIndex).Cells("042Base").Value))
            Me.dgvMaterialList.Rows(e.RowIndex).Selected = True
            Me.dgvMaterialList.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells("Type")
            Me.dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the separate material picker; an empty return means nothing was chosen and the grid is
    ''' left alone. With only the placeholder row present, a real row is inserted at 0 and filled;
    ''' otherwise the current row is filled. Either way MaterialsID gets the code and Category its
    ''' description.
    ''' </summary>
    Private Sub btnFindMaterialID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            If Me.dgvMaterialList.Visible = True Then
                Me.dgvMaterialList.Visible = False
            End If
            '----------选择材料
            Dim tmMaterial_ As String = WarehouseData.InventoryData.ShowMaterialPicker(Me)
            If tmMaterial_.Length > 0 Then
                If Me.dgvVoucherContent.NewRowIndex = 0 Then
                    '在0位插入新的一行
                    Me.mDT_VoucherSUB_Temp.Rows.InsertAt(Me.mDT_VoucherSUB_Temp.NewRow, 0)
                    '设置新插入的的默认值:材料编码
                    Me.dgvVoucherContent.Rows(0).Cells("MaterialsID").Value = tmMaterial_
                    Me.dgvVoucherContent.Rows(0).Cells("Category").Value = WarehouseData.InventoryData.GetFullDescription(tmMaterial_)
                    '设置cell为当前
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells("type")
                Else
                    Me.dgvVoucherContent.CurrentRow.Cells("MaterialsID").Value = tmMaterial_
                    Me.dgvVoucherContent.CurrentRow.Cells("Category").Value = WarehouseData.InventoryData.GetFullDescription(tmMaterial_)
                    Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells("Type")
                End If
                Me.dgvVoucherContent.Focus()
            End If
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gMsgString_Anxu4, MessageBoxIcon.Warning, False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the button on the current MaterialsID cell while scrolling and hides it once it would
    ''' overlap the headers or fall below the grid. With grid top 50 and header height 25, a button
    ''' top of 60 is above 75 and is hidden. The list is closed on every scroll.
    ''' </summary>
    Private Sub dgvVoucherContent_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("MaterialsID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            If Me.btnFindMaterialID.Top < Me.dgvVoucherContent.Top + Me.dgvVoucherContent.ColumnHeadersHeight Or Me.btnFindMaterialID.Top + Me.btnFindMaterialID.Height > Me.dgvVoucherContent.Top + Me.dgvVoucherContent.Height Then
                Me.btnFindMaterialID.Visible = False
            End If
            Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Repositions the button after a column is dragged to a new place. The list is closed because
    ''' its position no longer matches the cell.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("MaterialsID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Width changes move the button to the new right edge. Here the list is only repainted, not
    ''' closed.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            Me.btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Top + Me.dgvVoucherContent.Top
            Me.btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle(Me.dgvVoucherContent.Columns("MaterialsID").Index, Me.dgvVoucherContent.CurrentRow.Index, True).Left + Me.dgvVoucherContent.Left + Me.dgvVoucherContent.Columns("MaterialsID").Width - Me.btnFindMaterialID.Width - 1
            Me.btnFindMaterialID.Refresh()
            Me.dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(gMsgString_Anxu22, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' F7 and Ctrl+S both run the same save as the Save button, including its validation.
    ''' </summary>
    Private Sub frmInventoryLossData_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            btnSave_Click(New Object, New System.EventArgs)
        ElseIf e.Control = True And e.KeyCode = Keys.S Then
            btnSave_Click(New Object, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the column-visibility menu from the MainDataTable rows that match this form and
    ''' grid name. The clearing loop's bound is read once at the start, so it runs once per existing
    ''' item, and removing index 0 each time empties the menu.
    ''' </summary>
    Private Sub SheetConstructContextMenuStrip(ByVal formName As String, ByVal dgvName As String)
        Try
            Dim tmItemIndex As Integer = 0
            Dim i As Int16
            '----------------先清除
            For i = tmItemIndex To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next
            '================================================================================================================================
            Dim tmRow() As DataRow
            ' Each matching row becomes one checkable item. Name holds the grid column, and Tag
            ' holds the ID key used to find the row again.
            tmRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName= '" & formName & "' and DataGridView= '" & dgvName & "'")
            '================================================================================================================================
            Dim tmMenuItem As System.Windows.Forms.ToolStripMenuItem
            For i = 0 To tmRow.Length - 1
                tmMenuItem = New System.Windows.Forms.ToolStripMenuItem()
                tmMenuItem.Name = tmRow(i)("Column")
                tmMenuItem.CheckOnClick = True
                tmMenuItem.Checked = tmRow(i)("Display")
                tmMenuItem.Text = tmRow(i)("Caption")
                tmMenuItem.Tag = tmRow(i)("ID")
                AddHandler tmMenuItem.CheckedChanged, AddressOf tmMenuItem_CheckChanged
                Me.ContextMenuDGV.Items.Add(tmMenuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '====================================================================================
    '===========================调制列表,以便显示名字==============================
    '====================================================================================
    Private Sub tmMenuItem_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Finds the settings row by the item's Tag and stores the new Display flag, then writes it
        ' to the database through MainDataAdapter. Any failure hands the item, the found rows,
        ' this handler and the exception to UndoColumnToggle.
        Dim tmItem As System.Windows.Forms.ToolStripMenuItem
        tmItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim tmRow() As DataRow = Nothing
        Try
            '-------------
            ' Tag goes into the filter without quotes; only a numeric ID value forms a
            ' valid comparison here.
            tmRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("ID = " & tmItem.Tag)
            '-----------------修改后的check状态
            tmRow(0)("Display") = tmItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            '-----记录在table中-------------
            tmRow(0).AcceptChanges()
            ' This point is reached only after the database write succeeded, so a failed write
            ' never changes the grid's column visibility.
            Me.dgvVoucherContent.Columns(tmItem.Name).Visible = tmItem.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(tmItem, tmRow, AddressOf tmMenuItem_CheckChanged, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A right-click on a column header builds and shows the menu. e.Location is relative to the
    ''' clicked header cell, so the column's display left is added: column left 300 and click X 15
    ''' give menu X 317.
    ''' </summary>
    Private Sub dgvMouseRightClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            tmDGV = Me.dgvVoucherContent
            Dim columnLeft As Long = tmDGV.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            SheetConstructContextMenuStrip(Me.Name, tmDGV.Name)
            Me.ContextMenuDGV.Show(tmDGV, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    '================================================================
    Private Sub frmInventoryLossData_edit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvVoucherContent.Scroll
        ' Repaints after a resize and on every grid scroll, alongside the button repositioning
        ' done in dgvVoucherContent_Scroll.
        Me.Refresh()
    End Sub

    Private Sub dtmVoucherDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.TextChanged
        ' Outside 修改 mode, a new voucher number is generated whenever the date text parses as a
        ' date. In 修改 mode the original number is kept.
        If IsDate(dtmVoucherDate.Text) And AppUtilities.WarehouseHelpers.VoucherProperty.mOperation <> "修改" Then
            strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("", CDate(dtmVoucherDate.Text))
        End If
    End Sub

    Private Sub btnSelectColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' The column chooser receives this form and the lines grid, and Using disposes it once the
        ' dialog closes.
        Using ob As New frmSMDGVColumnSelect(Me, dgvVoucherContent)
            ob.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
