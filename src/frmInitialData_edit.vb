' Lets the user create or edit one stock voucher: a header (voucher number, warehouse, remark,
' maker) plus detail lines edited in dgvVoucherContent and held in mDT_voucherContent. The mode
' and starting data come from WarehouseHelpers.InitialDataForm. Its mOperation selects "NEW" or
' "EDIT", and its mDT_voucherSub seeds the grid. Saving writes the header to Kho_phieuNK and the
' detail lines to Kho_phieuNK_chitiet inside one OleDb transaction, then patches
' InitialDataForm.mDT_voucherMain so the calling list shows the result. While the material ID cell
' is being edited, a floating dgvMaterialList is re-ranked on every keystroke by similarity to the
' typed text and is driven by arrow keys, Enter and clicks; btnFindMaterialID sits on that cell's
' right edge and opens a picker. Load must run first, because it fills and binds
' mDT_voucherContent, which every later handler reads.
Imports System.Data.OleDb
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
Public Class frmInitialData_edit
    ''' <summary>
    ''' Data source of dgvVoucherContent. Rows added, deleted or reordered in the grid land here,
    ''' and Save_NEW and Update_EDIT read it back row by row. In NEW mode it is an empty Clone of
    ''' the caller's schema; in EDIT mode it is a Copy, so grid edits do not touch the caller's
    ''' table.
    ''' </summary>
    Dim mDT_voucherContent As DataTable
    ''' <summary>
    ''' Characters that Check_data_validated rejects in the voucher number. The doubled quote inside
    ''' the literal is a single double-quote character, so the string holds two characters: an
    ''' apostrophe and a double quote.
    ''' </summary>
    Private Const COL_excludes As String = "'""" '除外文字

#Region "F o r m   e v e n t"

    ''' <summary>
    ''' Hands both grids to WarehouseHelpers.SaveGridChanges and then the window to
    ''' SaveFormLocation. SaveGridChanges runs for dgvMaterialList as well, even though that grid is
    ''' only shown as a popup.
    ''' </summary>
    Private Sub frmInitialData_edit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent) '一覧の情報を保存
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvMaterialList) '一覧の情報を保存
        Call WarehouseHelpers.SaveFormLocation(Me) '終了時のWindow状態を保存
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: restore the window, load the button images, bind the warehouse combo,
    ''' seed mDT_voucherContent for the mode, bind and style the grid, then size and hide the
    ''' material button. The first block and the grid block have separate Try blocks, so a failure
    ''' in one is logged and the next still runs. If mOperation is neither "NEW" nor "EDIT",
    ''' mDT_voucherContent stays a table with no columns, the column lookups in the grid block
    ''' throw, and that error is logged.
    ''' </summary>
    Private Sub frmInitialData_edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call WarehouseHelpers.RestoreFormLocation(Me)
            ' Processes pending window messages so the restored position and size are applied on
            ' screen before the rest of Load runs.
            Call Application.DoEvents()
            'Button image
            Try
                ' All five images share one Try with an empty Catch. A missing file stops the
                ' remaining assignments without a message; for example, if delete2.png is missing,
                ' the save, help and gear buttons also stay without images.
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & "\Images\arrow_up_blue.png")
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & "\Images\delete2.png")
                btnSave.Image = Image.FromFile(Application.StartupPath & "\Images\save.png")
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\Images\help.png")
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\Images\gear.png")
            Catch ex As Exception
            End Try

            ' The combo shows Lo_name and holds Lo_ID as its value, but validation and both save
            ' paths read strInStockName.Text, so the warehouse name, not the ID, is what gets
            ' stored.
            With strInStockName
                .DataSource = OleDbLoader.Table
                .DisplayMember = "Lo_name"
                .ValueMember = "Lo_ID"
            End With

            mDT_voucherContent = New DataTable
            Select Case WarehouseHelpers.InitialDataForm.mOperation
                Case "NEW"
                    Me.Text = "倉庫への在庫入力"
                    ' Clone copies only the columns, so a new voucher starts with an empty grid
                    ' that has the caller's layout.
                    mDT_voucherContent = WarehouseHelpers.InitialDataForm.mDT_voucherSub.Clone
                    ' Proposes a number built from today's date with the yyyyMMdd pattern. The
                    ' user can still change it, and Check_data_validated rejects it if it already
                    ' exists.
                    Me.strStockVoucherID.Text = VoucherService.BuildDocumentNumber("yyyyMMdd", Today)
                    ' FlagTable.Status is shown here and is also written into strVoucherMain_6 by
                    ' both save paths.
                    Me.strVoucherMaker.Text = FlagTable.Status
                Case "EDIT"
                    Me.Text = "倉庫への在庫編集"
                    ' Copy brings the existing detail rows along; nothing reaches the database
                    ' until Update_EDIT runs.
                    mDT_voucherContent = WarehouseHelpers.InitialDataForm.mDT_voucherSub.Copy
                    ' The caller's strStockVoucherID.Text keeps the original number. Update_EDIT
                    ' uses it to find the header to replace and to find the list row to patch, and
                    ' Check_data_validated uses it to allow keeping the same number.
                    Me.strStockVoucherID.Text = WarehouseHelpers.InitialDataForm.strStockVoucherID.Text
                    Me.strInStockName.Text = WarehouseHelpers.InitialDataForm.strInStockName.Text
                    Me.strRemark.Text = WarehouseHelpers.InitialDataForm.strRemark.Text
                    Me.strVoucherMaker.Text = WarehouseHelpers.InitialDataForm.strVoucherMaker.Text
                Case Else
            End Select

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：Load", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' With the table bound, the grid gets one column per DataColumn. Names such as
            ' strVoucherSub_10 must therefore exist in the caller's mDT_voucherSub schema; if one
            ' is missing, the lookups below throw and the error is logged.
            dgvVoucherContent.DataSource = mDT_voucherContent
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Call WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent) '一覧の設定

            ' strVoucherSub_10 is read-only because CellEndEdit fills it with Qty × Unit, rounded
            ' to 2 places, whenever the package quantity is edited.
            dgvVoucherContent.Columns(strVoucherSub_10).ReadOnly = True
            dgvVoucherContent.Columns(strVoucherSub_7_DetailName).MinimumWidth = 50

            ' With every column set to NotSortable, row order changes only through btnMoveUp_Click
            ' swaps and deletions. A header click does nothing, except a right-click, which opens
            ' the column menu.
            For Each objDGVC As DataGridViewColumn In dgvVoucherContent.Columns
                objDGVC.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：一覧表の設定", MessageBoxIcon.Exclamation, False)

        End Try

        Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow}) 'パネルの塗り

        ' The footer text is always rebuilt from the grid itself. The same call is repeated after
        ' each cell edit and after a NEW save.
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        '-// MaterialID Button
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        ' The height set on the previous line is one pixel less than a grid row, so the button
        ' fits inside a cell. CellEnter, Scroll and the column handlers later place it on the
        ' right edge of the material ID cell.
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "/Images/ArrowDown_Red_16.png")
        btnFindMaterialID.BringToFront()
        ' Stays hidden until CellEnter lands in the material ID column.
        btnFindMaterialID.Visible = False

    End Sub

    Private Sub frmInitialData_edit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Repaints the grid once a resize drag finishes.
        dgvVoucherContent.Refresh()
    End Sub

#End Region

#Region "METHOD"
    ''' <summary>
    ''' Commits any cell still being edited into mDT_voucherContent and hides the popups before
    ''' validating. The mode branch below runs even when this first block fails.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            ' AcceptChanges physically removes rows that btnDeleteCurrentRow marked as deleted.
            ' Without it, the save loops would read Item on a deleted DataRow, which throws. The
            ' save methods copy values into fresh tables, so clearing the row states here loses
            ' nothing they need.
            mDT_voucherContent.AcceptChanges()
            Me.btnFindMaterialID.Visible = False
            Me.dgvMaterialList.Visible = False

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：保存｜一覧表", MessageBoxIcon.Exclamation, True)
        End Try

        Select Case WarehouseHelpers.InitialDataForm.mOperation
            ' After a NEW save the form stays open and resets for the next voucher; after an EDIT
            ' save Update_EDIT closes it.
            Case "NEW"
                If Check_data_validated() Then
                    ' The waiting form is shown only around NEW saves and is hidden once Save_NEW
                    ' returns.
                    Call WarehouseHelpers.ShowWaitingForm("保存中…")
                    Call Me.Save_NEW()
                    Call WarehouseHelpers.HideWaitingForm()
                End If
            Case "EDIT"
                If Check_data_validated() Then
                    Call Me.Update_EDIT()
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Stops at the first failed check, in this order: warehouse chosen, voucher number present, no
    ''' forbidden characters, number not already used. Each failure shows a message and focuses the
    ''' offending control. The result is True only when every check passes; an unexpected exception
    ''' is logged and leaves it False.
    ''' </summary>
    Private Function Check_data_validated() As Boolean

        ' Defaulting to False means every Exit Function below reports the input as invalid.
        Check_data_validated = False

        Try
            If ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) Then
                MessageBox.Show("倉庫を選んで下さい。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strInStockName.Focus()
                ' Opens the dropdown so the user can pick a warehouse right away.
                strInStockName.DroppedDown = True
                Exit Function
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                Call MessageBox.Show("伝票番号を入力して下さい。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.strStockVoucherID.Focus()
                Exit Function
            End If

            ' A number such as AB'12 or AB"12 is rejected because it contains one of the
            ' characters in COL_excludes.
            If StringHelper.ContainsAnyChar(strStockVoucherID.Text, COL_excludes) Then
                Call MessageBox.Show("伝票番号に使用できない文字があります。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.strStockVoucherID.Focus()
                Exit Function
            End If

            Select Case WarehouseHelpers.InitialDataForm.mOperation
                Case "NEW"
                    ' In NEW mode any existing voucher with this number is a clash.
                    If VoucherService.RecordExists(strStockVoucherID.Text) Then
                        MessageBox.Show("Voucher number <<" & strStockVoucherID.Text & ">> has already existed", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.strStockVoucherID.Focus()
                        Exit Function
                    End If
                Case "EDIT"
                    ' In EDIT mode an existing number is a clash only if it differs from the
                    ' voucher's original number. For example, renaming V1 to V2 fails when V2
                    ' exists, but saving V1 unchanged passes. And does not short-circuit, so
                    ' RecordExists is called in both cases.
                    If VoucherService.RecordExists(strStockVoucherID.Text) And
                   (Not strStockVoucherID.Text = WarehouseHelpers.InitialDataForm.strStockVoucherID.Text) Then
                        MessageBox.Show("Voucher number <<" & strStockVoucherID.Text & ">> has already existed", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.strStockVoucherID.Focus()
                        Exit Function
                    End If
                Case Else
            End Select

            Check_data_validated = True
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：必須入力確認", MessageBoxIcon.Exclamation, False)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Opens a connection and a transaction, inserts one header row and one detail row per
    ''' non-empty grid row, then commits. Any failure rolls back and logs, and the method returns
    ''' before the activity log, sound and list update. After a commit, it adds a matching row to
    ''' the caller's mDT_voucherMain, clears the grid, blanks the remark and proposes a fresh
    ''' voucher number, leaving the form ready for the next entry.
    ''' </summary>
    Private Sub Save_NEW()
        Dim objConn As OleDbConnection = Nothing
        Dim objAdapter, objAdapter2 As OleDbDataAdapter
        Dim dt As DataTable
        Dim dt2 As DataTable
        Dim i As Integer
        Dim dr As DataRow
        Dim strSQL As String
        Dim objTrans As OleDbTransaction

        Try
            ' BeginTransaction needs an open connection, so GetConnection must return one that is
            ' already open.
            objConn = AppInfo.AppConfig.GetConnection()
            objTrans = objConn.BeginTransaction()

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：保存", MessageBoxIcon.Exclamation, False)
            ' If opening the connection or starting the transaction fails, nothing has been
            ' written; the connection is disposed and the save stops.
            If objConn IsNot Nothing Then objConn.Dispose()
            Exit Sub
        End Try

        Try
            ' WHERE 1=0 matches no rows, but Fill still creates the columns, giving an empty table
            ' with the real schema to add the new row to.
            strSQL = "SELECT * FROM Kho_phieuNK WHERE 1=0"
            objAdapter = New OleDbDataAdapter(strSQL, objConn)
            ' OleDb refuses to run a command on a connection with a pending transaction unless
            ' that command's Transaction is set. The adapter commands are therefore configured
            ' with objTrans before Update is called.
            Call ConversionUtilities.ConfigureAdapterCommands(objAdapter, strSQL, objConn, objTrans)
            dt = New DataTable
            objAdapter.Fill(dt)

            ' The header always gets the fixed date 1900/01/01 and the fixed literals for
            ' strVoucherMain_3 and strVoucherMain_4. The remaining fields come from the form
            ' controls, FlagTable.Status and the current time; the list row added after the commit
            ' mirrors these same values.
            dr = dt.NewRow
            dr(strVoucherMain_1) = Me.strStockVoucherID.Text
            dr(strVoucherMain_2) = CType("1900/01/01", Date)
            dr(strVoucherMain_3) = "ZZZ"
            dr(strVoucherMain_4) = "T4"
            dr(strVoucherMain_5) = Me.strInStockName.Text
            dr(strVoucherMain_6) = FlagTable.Status
            dr(strVoucherMain_7) = Me.strRemark.Text
            dr(strVoucherMain_8) = Now
            dt.Rows.Add(dr)

            ' The header is inserted before the details, inside the same transaction, so a failure
            ' while inserting details also undoes the header.
            objAdapter.Update(dt)

            strSQL = "SELECT * FROM Kho_phieuNK_chitiet WHERE 1=0"
            objAdapter2 = New OleDbDataAdapter(strSQL, objConn)
            Call ConversionUtilities.ConfigureAdapterCommands(objAdapter2, strSQL, objConn, objTrans)
            dt2 = New DataTable
            objAdapter2.Fill(dt2)

            ' Grid rows with an empty strVoucherSub_1 are skipped; for example, 5 grid rows with 2
            ' blank produce 3 detail rows. Every detail row takes its voucher number and warehouse
            ' from the header controls, not from grid cells.
            For i = 0 To mDT_voucherContent.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(mDT_voucherContent.Rows(i).Item(strVoucherSub_1)) Then
                    dr = dt2.NewRow
                    dr(strVoucherSub_C_ID) = Me.strStockVoucherID.Text
                    dr(strVoucherSub_C_2) = CType("1900/01/01", Date)
                    dr(strVoucherSub_C_3) = Me.strInStockName.Text
                    dr(strVoucherSub_C_4_MaterialID) = mDT_voucherContent.Rows(i).Item(strVoucherSub_4_MaterialID)
                    dr(strVoucherSub_C_20_OperationLOG) = strVoucherOperationLog
                    dr(strVoucherSub_C_6) = mDT_voucherContent.Rows(i).Item(strVoucherSub_6_PackageQty)
                    dr(strVoucherSub_C_7) = mDT_voucherContent.Rows(i).Item(strVoucherSub_7_DetailName)
                    dr(strVoucherSub_C_8) = mDT_voucherContent.Rows(i).Item(strVoucherSub_8_Qty)
                    ' strVoucherSub_C_10 is always stored as 0, whatever value the grid shows in
                    ' strVoucherSub_10.
                    dr(strVoucherSub_C_10) = 0
                    dr(strVoucherSub_C_11) = mDT_voucherContent.Rows(i).Item(strVoucherSub_11)
                    dr(strVoucherSub_C_12) = mDT_voucherContent.Rows(i).Item(strVoucherSub_12)
                    dr(strVoucherSub_C_13) = mDT_voucherContent.Rows(i).Item(strVoucherSub_13)
                    dr(strVoucherSub_C_14) = mDT_voucherContent.Rows(i).Item(strVoucherSub_14)
                    dr(strVoucherSub_C_16_DATE) = Now
                    dt2.Rows.Add(dr)
                End If
            Next
            objAdapter2.Update(dt2)

            objTrans.Commit()

        Catch ex As Exception
            ' Rollback has its own empty Try, so an error during the rollback does not stop the
            ' logging below.
            Try
                objTrans.Rollback()
            Catch
            End Try

            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：保存", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            ' Finally also runs after the Exit Sub in the Catch, so the transaction and connection
            ' are disposed on both success and failure.
            objTrans.Dispose()
            objConn.Dispose()
        End Try

        ' Reached only after a successful commit.
        Call DatabaseHelper.InsertRecord("新しい伝票を追加しました。" & Me.strStockVoucherID.Text & "を追加しました。")

        Call WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & RP004_QC_FRX)

        ' Adds the new voucher to the caller's list table. AcceptChanges keeps the row from
        ' looking like a pending insert. Errors here are ignored because the database is already
        ' committed.
        Try
            '一覧表を更新（vieww）
            dr = WarehouseHelpers.InitialDataForm.mDT_voucherMain.NewRow
            dr(strVoucherMain_1) = strStockVoucherID.Text '伝票ID
            dr(strVoucherMain_2) = CType("1900/01/01", Date) '日付
            dr(strVoucherMain_3) = "ZZZ"
            dr(strVoucherMain_4) = "T4"
            dr(strVoucherMain_5) = Me.strInStockName.Text '倉庫名
            dr(strVoucherMain_7) = Me.strRemark.Text '摘要
            dr(strVoucherMain_6) = FlagTable.Status
            dr(strVoucherMain_8) = Now
            WarehouseHelpers.InitialDataForm.mDT_voucherMain.Rows.Add(dr)
            WarehouseHelpers.InitialDataForm.mDT_voucherMain.AcceptChanges()
        Catch ex As Exception

        End Try

        ' Clear removes the rows but keeps the columns, so the grid stays bound and ready for the
        ' next voucher.
        Call mDT_voucherContent.Clear()
        Me.txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        Me.strRemark.Text = ""
        Me.strInStockName.Focus()
        Me.strStockVoucherID.Text = VoucherService.BuildDocumentNumber("yyyyMMdd", Today)
    End Sub

    ''' <summary>
    ''' Replaces the header rather than updating it: it loads the header by the original number,
    ''' deletes it, and inserts a new one that may carry a changed number. It then inserts a detail
    ''' row for each non-empty grid row, all in one transaction. On success it logs the change,
    ''' patches the matching row in the caller's list and closes the form; on failure it rolls back,
    ''' logs and leaves the form open with the edits intact.
    ''' </summary>
    Private Sub Update_EDIT()
        Dim objConn As OleDbConnection = Nothing
        Dim objAdapter, objAdapter2 As OleDbDataAdapter
        Dim dt As DataTable
        Dim dt2 As DataTable
        Dim i As Integer
        Dim dr As DataRow
        Dim strSQL As String
        Dim objTrans As OleDbTransaction

        Try
            objConn = AppInfo.AppConfig.GetConnection()
            objTrans = objConn.BeginTransaction()

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：保存", MessageBoxIcon.Exclamation, False)
            If objConn IsNot Nothing Then objConn.Dispose()
            Exit Sub
        End Try

        Try
            ' Apostrophes in the original number are doubled before quoting; for example, AB'1
            ' becomes 'AB''1' in the WHERE clause.
            strSQL = "SELECT * FROM Kho_phieuNK WHERE StockVoucherID='" & Replace(WarehouseHelpers.InitialDataForm.strStockVoucherID.Text, "'", "''") & "'"
            objAdapter = New OleDbDataAdapter(strSQL, objConn)
            Call ConversionUtilities.ConfigureAdapterCommands(objAdapter, strSQL, objConn, objTrans)
            dt = New DataTable
            objAdapter.Fill(dt)

            ' If no header matches, Rows(0) throws, the transaction rolls back and nothing
            ' changes.
            dt.Rows(0).Delete()
            ' The delete is sent before the insert, so an unchanged number can be inserted again
            ' under the same key.
            objAdapter.Update(dt)

            ' After the first Update, the deleted row is no longer pending, so the second Update
            ' sends only this new row.
            dr = dt.NewRow
            dr(strVoucherMain_1) = Me.strStockVoucherID.Text
            dr(strVoucherMain_2) = CType("1900/01/01", Date)
            dr(strVoucherMain_3) = "ZZZ"
            dr(strVoucherMain_4) = "T4"
            dr(strVoucherMain_5) = Me.strInStockName.Text
            dr(strVoucherMain_6) = FlagTable.Status
            dr(strVoucherMain_7) = Me.strRemark.Text
            dr(strVoucherMain_8) = Now
            dt.Rows.Add(dr)
            objAdapter.Update(dt)

            strSQL = "SELECT * FROM Kho_phieuNK_chitiet WHERE 1=0"
            objAdapter2 = New OleDbDataAdapter(strSQL, objConn)
            Call ConversionUtilities.ConfigureAdapterCommands(objAdapter2, strSQL, objConn, objTrans)
            dt2 = New DataTable
            objAdapter2.Fill(dt2)

            For i = 0 To mDT_voucherContent.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(mDT_voucherContent.Rows(i).Item(strVoucherSub_1)) Then
                    dr = dt2.NewRow
                    dr(strVoucherSub_C_ID) = Me.strStockVoucherID.Text
                    dr(strVoucherSub_C_2) = CType("1900/01/01", Date)
                    dr(strVoucherSub_C_3) = Me.strInStockName.Text
                    dr(strVoucherSub_C_4_MaterialID) = mDT_voucherContent.Rows(i).Item(strVoucherSub_4_MaterialID)
                    dr(strVoucherSub_C_20_OperationLOG) = strVoucherOperationLog
                    dr(strVoucherSub_C_6) = mDT_voucherContent.Rows(i).Item(strVoucherSub_6_PackageQty)
                    dr(strVoucherSub_C_7) = mDT_voucherContent.Rows(i).Item(strVoucherSub_7_DetailName)
                    dr(strVoucherSub_C_8) = mDT_voucherContent.Rows(i).Item(strVoucherSub_8_Qty)
                    dr(strVoucherSub_C_10) = 0
                    dr(strVoucherSub_C_11) = mDT_voucherContent.Rows(i).Item(strVoucherSub_11)
                    dr(strVoucherSub_C_12) = mDT_voucherContent.Rows(i).Item(strVoucherSub_12)
                    dr(strVoucherSub_C_13) = mDT_voucherContent.Rows(i).Item(strVoucherSub_13)
                    dr(strVoucherSub_C_14) = mDT_voucherContent.Rows(i).Item(strVoucherSub_14)
                    dr(strVoucherSub_C_16_DATE) = Now
                    dt2.Rows.Add(dr)
                End If
            Next
            objAdapter2.Update(dt2)

            objTrans.Commit()

        Catch ex As Exception
            Try
                objTrans.Rollback()
            Catch
            End Try

            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：保存", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            objTrans.Dispose()
            objConn.Dispose()
        End Try

        Call DatabaseHelper.InsertRecord("伝票の編集が完了しました。" & Me.strStockVoucherID.Text & "（変更前：" & WarehouseHelpers.InitialDataForm.strStockVoucherID.Text & "）を変更しました。")

        Call WarehouseHelpers.PlaySoundIfExists(Application.StartupPath & RP004_QC_FRX)

        Try
            '一覧表を更新（vieww）
            For Each dr In WarehouseHelpers.InitialDataForm.mDT_voucherMain.Rows
                ' Matches on the original number, so renaming V1 to V2 finds the V1 row and
                ' rewrites its number. The comparison is late-bound, between the cell object and
                ' the string.
                If dr(strVoucherMain_1) = WarehouseHelpers.InitialDataForm.strStockVoucherID.Text Then
                    dr(strVoucherMain_1) = strStockVoucherID.Text '伝票ID
                    dr(strVoucherMain_2) = "1900/01/01" '日付
                    dr(strVoucherMain_5) = Me.strInStockName.Text '倉庫名
                    dr(strVoucherMain_7) = Me.strRemark.Text '摘要
                    dr(strVoucherMain_6) = FlagTable.Status
                    ' Each matching row is accepted as soon as it is rewritten, so the caller's
                    ' table never shows these edits as pending changes.
                    WarehouseHelpers.InitialDataForm.mDT_voucherMain.AcceptChanges()
                End If
            Next
        Catch ex As Exception
        End Try

        ' Closes only after a successful commit, because the failure path exits earlier.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves the current detail line up by swapping values column by column with the row above,
    ''' rather than moving the DataRow. For example, with rows A, B, C and C current, the result is
    ''' A, C, B with the cursor on the middle row. The top row only beeps. Pending edits are
    ''' committed first, so the swap uses current values.
    ''' </summary>
    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        Try

            ' If there is no current row, CurrentRow is Nothing; this line then throws, and the
            ' Catch below logs the error.
            If Me.dgvVoucherContent.CurrentRow.Index = 0 Then
                Call Beep()
                Exit Sub
            End If

            Call dgvVoucherContent.EndEdit()
            Call Me.Validate()
            Call mDT_voucherContent.AcceptChanges()
            Me.btnFindMaterialID.Visible = False
            Me.dgvMaterialList.Visible = False

            Dim intCurrentIndex As Integer = dgvVoucherContent.CurrentRow.Index
            Dim intNewCurrentIndex As Integer = intCurrentIndex - 1
            Dim objTemp As Object

            ' Only the columns listed below are swapped. Other grid columns, such as
            ' strVoucherSub_C_ID, strVoucherSub_C_20_OperationLOG and strVoucherSub_16_DATE, stay
            ' with their row position.
            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_1).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_1).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_1).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_1).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_2_Date).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_2_Date).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_2_Date).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_2_Date).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_4_MaterialID).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_4_MaterialID).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_4_MaterialID).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_4_MaterialID).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_5).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_5).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_5).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_5).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_6_PackageQty).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_6_PackageQty).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_6_PackageQty).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_6_PackageQty).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_7_DetailName).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_7_DetailName).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_7_DetailName).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_7_DetailName).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_8_Qty).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_8_Qty).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_8_Qty).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_8_Qty).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_9_Unit).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_9_Unit).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_9_Unit).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_9_Unit).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_10).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_10).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_10).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_10).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_11).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_11).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_11).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_11).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_12).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_12).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_12).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_12).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_13).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_13).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_13).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_13).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_14).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_14).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_14).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_14).Value = objTemp

            objTemp = dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_15).Value
            dgvVoucherContent.Rows(intCurrentIndex).Cells(strVoucherSub_15).Value = dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_15).Value
            dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_15).Value = objTemp

            ' Keeps the cursor on the moved line. If the cell cannot become current, for example
            ' because it is hidden, the error is ignored.
            Try
                dgvVoucherContent.CurrentCell = _
                    dgvVoucherContent.Rows(intNewCurrentIndex).Cells(strVoucherSub_1)
            Catch
            End Try

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：挿入上行", MessageBoxIcon.Exclamation, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The placeholder new row cannot be deleted. A row that has a material ID or a nonzero package
    ''' quantity asks for confirmation first; blank rows are deleted without asking. Any error is
    ''' swallowed.
    ''' </summary>
    Private Sub btnDeleteCurrentRow_Click(sender As Object, e As EventArgs) Handles btnDeleteCurrentRow.Click
        Try
            If Me.dgvVoucherContent.CurrentRow.Index <> Me.dgvVoucherContent.NewRowIndex Then
                If Not (ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.CurrentRow.Cells(strVoucherSub_4_MaterialID).Value) = "") _
                    Or Not (ConversionUtilities.ToDoubleOrZero(Me.dgvVoucherContent.CurrentRow.Cells(strVoucherSub_6_PackageQty).Value) = 0) Then
                    '商品が記入している。

                    If MessageBox.Show("Delete the current row. OK?", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                ' Deleting through the bound DataRowView marks the DataRow in mDT_voucherContent
                ' as deleted; btnSave's AcceptChanges later removes it for good.
                CType(dgvVoucherContent.CurrentRow.DataBoundItem, DataRowView).Delete()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' For the Qty column, except on the new row, the displayed text is replaced by
    ''' InventoryData.GetFullDescription of the stored text, or "0" when that returns nothing. The
    ''' stored cell value is not changed, and an empty value is left to display as is.
    ''' </summary>
    Private Sub dgvVoucherContent_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent.CellFormatting
        Try
            If Me.dgvVoucherContent.Columns(e.ColumnIndex).Name = strVoucherSub_8_Qty And Not e.RowIndex = Me.dgvVoucherContent.NewRowIndex Then
                Dim strCS As String = ConversionUtilities.ToStringOrEmpty(Me.dgvVoucherContent.Rows(e.RowIndex).Cells(strVoucherSub_8_Qty).Value)
                If strCS = "" Then Exit Sub
                Dim strSecondValue As String = InventoryData.GetFullDescription(strCS)
                If strSecondValue.Length = 0 Then
                    strSecondValue = "0"
                End If

                e.Value = strSecondValue
            End If
        Catch
        End Try

    End Sub


    Private Sub dgvVoucherContent_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent.CellPainting
        ' Header painting is left entirely to WarehouseHelpers.PaintGroupedHeader.
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Puts the conversion error on the row's error icon instead of the grid's default dialog.
    ''' Cancel keeps the user in the cell with the bad input.
    ''' </summary>
    Private Sub dgvVoucherContent_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoucherContent.DataError
        Try
            Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = e.Exception.Message
            e.Cancel = True
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears the error text on leaving a row, so the icon shows only while the user is still on
    ''' that row.
    ''' </summary>
    Private Sub dgvVoucherContent_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.RowLeave
        Me.dgvVoucherContent.Rows(e.RowIndex).ErrorText = ""
    End Sub

    ''' <summary>
    ''' A new grid row starts with the current voucher number and the operation log value, the same
    ''' values the save paths write.
    ''' </summary>
    Private Sub dgvVoucherContent_RowDefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoucherContent.DefaultValuesNeeded
        Try
            e.Row.Cells(strVoucherSub_C_ID).Value = Me.strStockVoucherID.Text
            e.Row.Cells(strVoucherSub_C_20_OperationLOG).Value = strVoucherOperationLog
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：追加行々", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the warehouse combo jumps to the first grid row's strVoucherSub_1 cell. Setting
    ''' Handled stops the key from being processed further by the combo.
    ''' </summary>
    Private Sub strInStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strInStockName.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            Try
                Me.dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(strVoucherSub_1)
                Me.dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
        End If
    End Sub

    '#### MATERIAL ID ##############################################
    Private WithEvents mdgvTextBox As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' Private copy of InventoryData.StockTable that holds the similarity scores written by
    ''' ScoreMaterialList. Because it is a copy, the scores never touch the shared table.
    ''' </summary>
    Private mdgvMaterialNameTable As DataTable
    ''' <summary>
    ''' Binding dgvMaterialList through this source lets the list be re-sorted by score without
    ''' rebinding.
    ''' </summary>
    Private mdgvBindingSource As BindingSource = New BindingSource
    ''' <summary>
    ''' The grid reuses one editing TextBox across cells. The two handlers are therefore removed on
    ''' every edit and added back only for the material ID column; without the removal, each edit
    ''' would add another subscription and the scoring would run repeatedly. For that column it also
    ''' reloads and positions the popup list, which stays hidden until ArrowFindMaterialID shows it.
    ''' </summary>
    Private Sub dgvVoucherContent_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvVoucherContent.EditingControlShowing
        Try
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim objDGV As DataGridView = CType(sender, DataGridView)

                mdgvTextBox = New DataGridViewTextBoxEditingControl
                mdgvTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                ' RemoveHandler does nothing if the handler is not attached, so calling it
                ' unconditionally still leaves at most one subscription.
                RemoveHandler mdgvTextBox.TextChanged, AddressOf ScoreMaterialList
                RemoveHandler mdgvTextBox.KeyDown, AddressOf ArrowFindMaterialID

                If objDGV.CurrentCell.OwningColumn.Name = strVoucherSub_4_MaterialID Then
                    AddHandler mdgvTextBox.TextChanged, AddressOf ScoreMaterialList
                    AddHandler mdgvTextBox.KeyDown, AddressOf ArrowFindMaterialID

                    ' Reloaded on each edit of the material column, so the scores start fresh from
                    ' the current stock table.
                    mdgvMaterialNameTable = InventoryData.StockTable.Copy
                    mdgvBindingSource.DataSource = mdgvMaterialNameTable
                    dgvMaterialList.DataSource = mdgvBindingSource
                    mdgvBindingSource.Sort = "Pro_ID ASC"

                    dgvMaterialList.Left = objDGV.GetCellDisplayRectangle(objDGV.CurrentCell.ColumnIndex, _
                               objDGV.CurrentCell.RowIndex, True).Left + objDGV.Left
                    dgvMaterialList.Width = 600

                    ' Chooses below or above the cell. For a grid 300 pixels high the cutoff is
                    ' 180: a cell whose top is at 100 gets a 200-pixel list under it, while one at
                    ' 200 gets a 150-pixel list whose bottom meets the cell's top.
                    If objDGV.GetCellDisplayRectangle(objDGV.CurrentCell.ColumnIndex, _
                                           objDGV.CurrentCell.RowIndex, True).Top < dgvVoucherContent.Height * 0.6 Then
                        dgvMaterialList.Top = objDGV.GetCellDisplayRectangle(objDGV.CurrentCell.ColumnIndex, _
                                           objDGV.CurrentCell.RowIndex, True).Top + objDGV.Top + objDGV.CurrentRow.Height
                        dgvMaterialList.Height = 200
                    Else
                        dgvMaterialList.Top = objDGV.GetCellDisplayRectangle(objDGV.CurrentCell.ColumnIndex, _
                                           objDGV.CurrentCell.RowIndex, True).Top + objDGV.Top - 150
                        dgvMaterialList.Height = 150
                    End If

                    Call WarehouseHelpers.ApplyCompactGridStyle(dgvMaterialList)
                    Call WarehouseHelpers.FormatGridColumns(Me, dgvMaterialList)
                Else
                    dgvMaterialList.Visible = False
                End If
            End If

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：材料名", MessageBoxIcon.Exclamation, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' On each text change while the list is visible, scores every material row against the typed
    ''' text, sorts by score descending and selects the top row. Text with multibyte characters is
    ''' compared with the concatenated ID, name and third field. Other text is compared only with
    ''' the strVoucherSub_7_DetailName column. Errors, including an empty list, are logged.
    ''' </summary>
    Private Sub ScoreMaterialList(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strSearch As String
        Dim strCriteria As String
        strSearch = mdgvTextBox.Text
        Dim r As DataRow
        Try
            ' While the list is hidden, keystrokes do no scoring.
            If dgvMaterialList.Visible = False Then Exit Sub
            If StringHelper.HasMultiByteChars(strSearch) Then
                strCriteria = ""
                For Each r In mdgvMaterialNameTable.Rows
                    strCriteria = ConversionUtilities.ToStringOrEmpty(r.Item(mdgGrdColHeaderTextMaterialID)) & ConversionUtilities.ToStringOrEmpty(r.Item(mdgGrdColHeaderTextMaterialName)) & _
                        ConversionUtilities.ToStringOrEmpty(r.Item(mdgGrdColHeaderTextPROMaterialIDMAXLENGTH))
                    r.Item(mdgGrdColHeaderTextLOGICTOSEARCH) = _
                        StringHelper.ComputeSimilarity(strCriteria, strSearch)
                    ' Accepting each row keeps the score writes from leaving the copy full of
                    ' modified rows.
                    r.AcceptChanges()
                Next
            Else
                For Each r In mdgvMaterialNameTable.Rows
                    r.Item(mdgGrdColHeaderTextLOGICTOSEARCH) = _
                        StringHelper.ComputeSimilarity(CStr(r.Item(strVoucherSub_7_DetailName)), strSearch)
                    r.AcceptChanges()
                Next
            End If
            ' Assigning Sort again re-applies the order now that the scores have changed.
            mdgvBindingSource.Sort = mdgGrdColHeaderTextLOGICTOSEARCH & " DESC"
            dgvMaterialList.Rows(0).Selected = True
            ' Makes the best match current, so the arrow handlers and CellEndEdit start from it.
            dgvMaterialList.CurrentCell = dgvMaterialList.Rows(0).Cells(strVoucherSub_7_DetailName)
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：一覧のデータ", MessageBoxIcon.Exclamation, True)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' On entering a cell: hides the list outside the material column or on an empty cell, sets the
    ''' IME mode for the column, and places btnFindMaterialID on the material cell's right edge. In
    ''' other columns it hides the button instead. Errors hide the button or the list.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEnter
        Try
            If e.ColumnIndex <> Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index Then
                Me.dgvMaterialList.Visible = False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(Me.dgvVoucherContent.CurrentCell.Value) Then Me.dgvMaterialList.Visible = False

            Try
                If e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_2_Date).Index Then
                    ' NoControl leaves the IME state as the user set it for this column, the
                    ' material ID column and strVoucherSub_14; Disable turns the IME off for the
                    ' other listed columns.
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_10).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_9_Unit).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_6_PackageQty).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_7_DetailName).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_8_Qty).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_11).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.Disable
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                ElseIf e.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_14).Index Then
                    Me.dgvVoucherContent.ImeMode = ImeMode.NoControl
                End If

                If e.ColumnIndex <> Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index Then
                    Me.btnFindMaterialID.Visible = False : Exit Sub
                Else
                    ' The button sits inside the cell's right edge. For example, a cell left of
                    ' 120, a grid left of 10, a column width of 100 and a button width of 22 give
                    ' 120 + 10 + 100 − 22 − 1 = 207.
                    btnFindMaterialID.Top = Me.dgvVoucherContent.GetCellDisplayRectangle( _
                                   Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, e.RowIndex, True).Top + Me.dgvVoucherContent.Top - 0
                    btnFindMaterialID.Left = Me.dgvVoucherContent.GetCellDisplayRectangle( _
                                   Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, e.RowIndex, True).Left + Me.dgvVoucherContent.Left + _
                                   Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Width - Me.btnFindMaterialID.Width - 1

                    btnFindMaterialID.Visible = True
                End If
            Catch
                btnFindMaterialID.Visible = False
                Exit Sub
            End Try
        Catch
            Me.dgvMaterialList.Visible = False
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the scoring and arrow handlers when leaving any cell, so typing elsewhere does not
    ''' trigger them. Before the first edit mdgvTextBox is Nothing; the resulting error is
    ''' swallowed.
    ''' </summary>
    Private Sub dgvVoucherContent_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellLeave
        Try
            RemoveHandler mdgvTextBox.TextChanged, AddressOf ScoreMaterialList
            RemoveHandler mdgvTextBox.KeyDown, AddressOf ArrowFindMaterialID
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves the grid while on the new row's material cell, commits that pending edit
    ''' into mDT_voucherContent.
    ''' </summary>
    Private Sub dgvVoucherContent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.Leave
        Try
            If Me.dgvVoucherContent.CurrentRow.Index = Me.dgvVoucherContent.NewRowIndex Then
                If Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index = Me.dgvVoucherContent.CurrentCell.ColumnIndex Then
                    Me.dgvVoucherContent.EndEdit()
                    mDT_voucherContent.AcceptChanges()
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a committed edit, except on the new row. If the material list is open, the
    ''' selected list row's strVoucherSub_7_DetailName value goes into the material cell. When a
    ''' material is set, Qty is reformatted through GetFullDescription. Editing the package quantity
    ''' copies it into Qty, zeroes strVoucherSub_16_DATE and recomputes strVoucherSub_10. Finally
    ''' the grid is committed and the summary refreshed.
    ''' </summary>
    Private Sub dgvVoucherContent_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent.CellEndEdit
        ' Starts as a detached row, so the Qty fallback in the second Catch always has a row
        ' object to write to.
        Dim dgvr As DataGridViewRow = New DataGridViewRow
        If e.RowIndex = Me.dgvVoucherContent.NewRowIndex Then Exit Sub

        Try
            dgvr = Me.dgvVoucherContent.Rows(e.RowIndex)

            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index _
                    AndAlso Me.dgvMaterialList.Visible = True Then
                Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.SelectedRows(0).Cells(strVoucherSub_7_DetailName).Value

                Me.dgvVoucherContent.Refresh()
            End If

        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：材料名", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            If Not ConversionUtilities.IsNullOrEmptyValue(dgvr.Cells(strVoucherSub_4_MaterialID).Value) And Not dgvr.IsNewRow Then
                ' ToDecimalOrDefault returns "" for a non-numeric Qty, so GetFullDescription
                ' receives the string form of either the number or the empty default.
                Dim strFormatedValue As String = InventoryData.GetFullDescription(CStr(ConversionUtilities.ToDecimalOrDefault(dgvr.Cells(strVoucherSub_8_Qty).Value, "")))
                If strFormatedValue.Length = 0 Then
                    strFormatedValue = "0"
                End If

                dgvr.Cells(strVoucherSub_8_Qty).Value = strFormatedValue
            End If
        Catch ex As Exception
            ' Any failure while formatting leaves Qty as "0.00".
            dgvr.Cells(strVoucherSub_8_Qty).Value = "0.00"
        End Try

        Try
            If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_6_PackageQty).Index Then
                dgvr.Cells(strVoucherSub_8_Qty).Value = dgvr.Cells(strVoucherSub_6_PackageQty).Value
                dgvr.Cells(strVoucherSub_16_DATE).Value = 0
                ' Uses late-bound multiplication of the cell values. For example, Qty 4 and Unit
                ' 1.2345 give 4.938, which is stored as 4.94. An empty Unit makes this throw, the
                ' error is swallowed, and strVoucherSub_10 keeps its old value.
                dgvr.Cells(strVoucherSub_10).Value = Math.Round(dgvr.Cells(strVoucherSub_8_Qty).Value * dgvr.Cells(strVoucherSub_9_Unit).Value, 2)
            ElseIf Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_11).Index Then
            End If
        Catch
        End Try

        Try
            '一覧表の更新
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            Me.btnFindMaterialID.Visible = False
            Me.txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：現在のレコード", MessageBoxIcon.Exclamation, True)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' KeyDown on the material editing box. Right or Escape hides the list. Any other key reveals
    ''' it, and because TextChanged follows KeyDown, the character just typed is scored at once. For
    ''' example, typing "a" shows the list and then ranks it for "a".
    ''' </summary>
    Private Sub ArrowFindMaterialID(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If e.KeyCode = Keys.Right Then dgvMaterialList.Visible = False : Exit Sub
            If e.KeyCode = Keys.Escape Then dgvMaterialList.Visible = False : Exit Sub

            If dgvVoucherContent.CurrentCell.ColumnIndex = dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index Then
                If dgvMaterialList.Visible = False Then dgvMaterialList.Visible = True : dgvMaterialList.BringToFront() : Exit Sub
            Else
                dgvMaterialList.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' While the list is visible, Up moves its selection and sets handled to True so the grid's
    ''' current cell stays put; when the list is hidden, the key goes to the grid as usual.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowUpKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowUpKeyDown
        Try
            If dgvMaterialList.Visible = True Then
                Try
                    ' Moves the list selection up one row. Stepping past the first row throws and
                    ' the selection stays put, yet handled is still True whenever the list is
                    ' shown.
                    Dim lngCurrentRow As Long = dgvMaterialList.SelectedRows(0).Index
                    lngCurrentRow -= 1
                    dgvMaterialList.Rows(lngCurrentRow).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(lngCurrentRow).Cells(strVoucherSub_7_DetailName)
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
    ''' Mirrors the Up handler. Moving past the last list row throws, the selection stays put, and
    ''' handled is still True.
    ''' </summary>
    Private Sub dgvVoucherContent_ArrowDownKeyDown(ByRef handled As Boolean) Handles dgvVoucherContent.ArrowDownKeyDown
        Try
            If dgvMaterialList.Visible = True Then
                Try
                    Dim lngCurrentRow As Long = dgvMaterialList.SelectedRows(0).Index
                    lngCurrentRow += 1
                    dgvMaterialList.Rows(lngCurrentRow).Selected = True
                    dgvMaterialList.CurrentCell = dgvMaterialList.Rows(lngCurrentRow).Cells(strVoucherSub_7_DetailName)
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
        ' Escape reaches the grid through this event and through KeyDown below; both only hide the
        ' list.
        Me.dgvMaterialList.Visible = False
    End Sub

    Private Sub dgvVoucherContent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvVoucherContent.KeyDown
        If e.KeyCode = Keys.Escape Then Me.dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' Enter in the material column sends F3, which the help text describes as carrying over the
    ''' preceding value.
    ''' </summary>
    Private Sub dgvVoucherContent_EnterKeyDown() Handles dgvVoucherContent.EnterKeyDown
        If Me.dgvVoucherContent.CurrentCell.ColumnIndex = Me.dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index Then
            SendKeys.Send("{F3}")
        End If
    End Sub

    ''' <summary>
    ''' Picking a list row with a click. When the grid has only its new row, a blank DataRow is
    ''' inserted at index 0 first, so there is a real row to write into. The clicked row's detail
    ''' name goes into the current cell, and the full description of its material ID goes into the
    ''' material column. The list is then hidden and the cursor returns to the material cell. Errors
    ''' are swallowed.
    ''' </summary>
    Private Sub dgvMaterialList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaterialList.CellClick
        Try
            If Me.dgvVoucherContent.NewRowIndex = 0 Then
                mDT_voucherContent.Rows.InsertAt(mDT_voucherContent.NewRow, 0)
            End If

            Me.dgvVoucherContent.CurrentCell.Value = Me.dgvMaterialList.Rows(e.RowIndex).Cells(strVoucherSub_7_DetailName).Value
            Me.dgvVoucherContent.CurrentRow.Cells(strVoucherSub_4_MaterialID).Value = _
                    InventoryData.GetFullDescription(CStr(Me.dgvMaterialList.Rows(e.RowIndex).Cells(strVoucherSub_4_MaterialID).Value))

            Me.dgvMaterialList.Rows(e.RowIndex).Selected = True

            Me.dgvMaterialList.Visible = False
            Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.CurrentRow.Cells(strVoucherSub_4_MaterialID)
            Me.dgvVoucherContent.Focus()
        Catch
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the material picker; an empty result means nothing was chosen. When the grid has only
    ''' its new row, a blank row is inserted at index 0 to receive the ID; otherwise the current row
    ''' is filled. Either way, the description goes into strVoucherSub_7_DetailName and the cursor
    ''' moves there.
    ''' </summary>
    Private Sub btnFindMaterialID_Click(sender As Object, e As EventArgs) Handles btnFindMaterialID.Click
        Try
            If dgvMaterialList.Visible Then
                Me.dgvMaterialList.Visible = False
            End If
            Dim strID As String = InventoryData.ShowMaterialPicker(Me)
            If strID.Length > 0 Then
                If dgvVoucherContent.NewRowIndex = 0 Then
                    mDT_voucherContent.Rows.InsertAt(mDT_voucherContent.NewRow, 0)
                    dgvVoucherContent.Rows(0).Cells(strVoucherSub_4_MaterialID).Value = strID
                    dgvVoucherContent.Rows(0).Cells(strVoucherSub_7_DetailName).Value = InventoryData.GetFullDescription(strID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(strVoucherSub_7_DetailName)
                Else
                    dgvVoucherContent.CurrentRow.Cells(strVoucherSub_4_MaterialID).Value = strID
                    dgvVoucherContent.CurrentRow.Cells(strVoucherSub_7_DetailName).Value = InventoryData.GetFullDescription(strID)
                    dgvVoucherContent.CurrentCell = dgvVoucherContent.CurrentRow.Cells(strVoucherSub_7_DetailName)
                End If
                dgvVoucherContent.Focus()
            End If

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "：材料ID", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the button on the current material cell while scrolling, hides it when it falls
    ''' outside the data area, and always hides the list, whose position no longer matches the cell.
    ''' </summary>
    Private Sub dgvVoucherContent_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvVoucherContent.Scroll
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                               dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh() 'ボタンの再描画

            ' For example, with a grid top of 50 and a header height of 25, any button top above
            ' 75 would cover the header, so the button is hidden.
            If btnFindMaterialID.Top < dgvVoucherContent.Top + dgvVoucherContent.ColumnHeadersHeight _
               Or btnFindMaterialID.Top + btnFindMaterialID.Height > dgvVoucherContent.Top + dgvVoucherContent.Height Then
                btnFindMaterialID.Visible = False
            End If

            dgvMaterialList.Visible = False
            dgvVoucherContent.Refresh()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reordering columns moves the material cell, so the button is repositioned and the list
    ''' hidden.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnDisplayIndexChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnDisplayIndexChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh() 'ボタンの再描画
            dgvMaterialList.Visible = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Width changes move the right edge of the material cell, so the button is repositioned.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvVoucherContent.ColumnWidthChanged
        Try
            btnFindMaterialID.Top = dgvVoucherContent.GetCellDisplayRectangle( _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Top + dgvVoucherContent.Top
            btnFindMaterialID.Left = dgvVoucherContent.GetCellDisplayRectangle( _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Index, dgvVoucherContent.CurrentRow.Index, True).Left + dgvVoucherContent.Left + _
                           dgvVoucherContent.Columns(strVoucherSub_4_MaterialID).Width - btnFindMaterialID.Width - 1
            btnFindMaterialID.Refresh() 'ボタンの再描画
            dgvMaterialList.Refresh()
        Catch
        End Try
    End Sub

    Private Sub btnHelpTip_Click(sender As Object, e As EventArgs) Handles btnHelpTip.Click
        ' Lists the keyboard shortcuts: F7 and Ctrl+S save, and Enter runs the F3 macro.
        MessageBox.Show("F7 ＯＲ 'Ctrl + S' ： 更新｜保存" & vbCrLf & _
                        "Enter key ： Macro 'F3'を実行します。" & vbCrLf & _
                        "F3 ： 直前の列の値を引き継ぎます。", _
                        AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' F7 and Ctrl+S both call the Save button's handler. Because = binds tighter than And, the
    ''' test reads e.Control And (e.KeyCode = Keys.S).
    ''' </summary>
    Private Sub frmInitialData_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F7 Then
            btnSave_Click(New Object, New EventArgs)
        ElseIf e.Control And e.KeyCode = Keys.S Then
            btnSave_Click(New Object, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ContextMenuDGV from the WarehouseHelpers.MainDataTable rows for this form and grid.
    ''' Each item's Name is the column name, Checked is its visibility and Tag is its row key.
    ''' Toggling an item runs ColumnMenuItem_CheckedChanged. Errors are shown in a message box.
    ''' </summary>
    Private Sub LoadColumnContextMenu(ByVal strFormName As String, _
            ByVal strDGVName As String)
        Try
            Dim intI As Integer
            Dim intJ As Short
            Dim drs() As DataRow

            'clear items first
            For intJ = intI To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next intJ

            ' The form and grid names are placed in quotes in the filter, so both must match the
            ' stored F_name and G_name exactly.
            drs = WarehouseHelpers.MainDataTable.Select("F_name='" & strFormName & "' And G_name='" & strDGVName & "'")

            For intJ = 0 To drs.Length - 1
                Dim obj As New System.Windows.Forms.ToolStripMenuItem
                obj.Name = drs(intJ).Item("C_name") : obj.CheckOnClick = True
                obj.Checked = drs(intJ).Item("Checked") : obj.Text = drs(intJ).Item("Headertext")
                obj.Tag = drs(intJ).Item("Tag")
                AddHandler obj.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                Me.ContextMenuDGV.Items.Add(obj)
            Next intJ
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the new checked state into the matching MainDataTable row, saves it through
    ''' MainDataAdapter, and then shows or hides the grid column named by the menu item. Any failure
    ''' is passed, with the item, the rows and this handler, to WarehouseHelpers.UndoColumnToggle.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menu As System.Windows.Forms.ToolStripMenuItem = DirectCast(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim drs() As DataRow = Nothing
        Try
            ' Tag is joined without quotes, so it must be numeric for the filter to parse; for
            ' example, a Tag of 12 gives "Tag=12".
            drs = WarehouseHelpers.MainDataTable.Select("Tag=" & menu.Tag)
            drs(0).Item("Checked") = menu.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            drs(0).AcceptChanges()

            Me.dgvVoucherContent.Columns(menu.Name).Visible = menu.Checked
        Catch ex As Exception
            WarehouseHelpers.UndoColumnToggle(menu, drs, AddressOf ColumnMenuItem_CheckedChanged, ex)
        End Try
    End Sub

 
    ''' <summary>
    ''' Set when the header is right-clicked; it is the grid the column menu is built for.
    ''' </summary>
    Dim objDataGridView As DataGridView

    ''' <summary>
    ''' A right-click on a header rebuilds and opens the column menu; other buttons are ignored.
    ''' </summary>
    Private Sub dgvVoucherContent_ColumnHeaderMouseClick(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvVoucherContent.ColumnHeaderMouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            objDataGridView = dgvVoucherContent
            ' e.Location is relative to the clicked header cell, so adding the column's display
            ' left converts it to grid coordinates; the extra 2 pixels offset the menu from the
            ' pointer.
            Dim intX As Long = objDataGridView.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

            Call LoadColumnContextMenu(Me.Name, objDataGridView.Name)
            ContextMenuDGV.Show(objDataGridView, CType(intX + e.Location.X + 2, Integer), e.Location.Y + 2)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the column selection dialog for this grid; the Using block disposes it after it
    ''' closes.
    ''' </summary>
    Private Sub btnSelectColumn_Click(sender As Object, e As EventArgs) Handles btnSelectColumn.Click
        Using fSM As New frmSMDGVColumnSelect(Me, Me.dgvVoucherContent)
            fSM.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
