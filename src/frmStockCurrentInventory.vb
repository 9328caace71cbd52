' Shows the current stock of each material in a grid, built from DM_STOCK_HISTORY as of the
' working date read from DM_WORKING. On load and on Refresh, CalcShowResult carries each
' material's latest earlier balance into a row of the working date, saves those rows, binds the
' table to the grid through the BindingSource BS, and then builds the material-type tree and the
' summary line. Choosing a tree node filters BS and recomputes the totals, so the grid, the tree
' and the summary all depend on BS and mTable_Data. TodayDay, set by CalcShowResult, is the start
' of the date range passed to the detail and ledger windows. Those windows are opened for the
' current grid row, each after its permission flag is checked.
Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports DateUtilities
Imports Diagnostics
Imports Logging
Imports OleDbUtilities
Imports Security
Imports WarehouseData
Namespace EasyWareHouseManagement
Public Class frmStockCurrentInventory
    ' Dates are kept as text in this format: SQLite stores dates as "yyyy-MM-dd HH:mm:ss", so the
    ' text comparison in the history query holds, and CDate reads it back in any culture.
    Private Const DateFormat_YYYYMMDD As String = "yyyy-MM-dd"
    ' The "no date" value (01/01/1900), used when no working date is set.
    Private Const gs_DateNULL_Value As String = "1900-01-01"
    ''' <summary>
    ''' The starting value of TodayDay, so until CalcShowResult has read DM_WORKING the working date
    ''' is the no-date value.
    ''' </summary>
    Private Const gs_LastTransactionDate_stock As String = gs_DateNULL_Value
    ' The folder of the tree and button images, under the program folder.
    Private Const gs_Folder_Image_Material As String = "Images"
    ' Permission flags (the users table's columns). ActivateChildWindow also looks for an open
    ' window of that Name; the report windows carry their class names, so a new one is opened.
    Private Const gF_STOCK_DETAIL As String = "fStockInOutDetail"
    ''' <summary>
    ''' Also used, under the spelling gF_Stock_SUBSIDIARY, by the ledger button and the double-click
    ''' handler. Visual Basic names are case-insensitive, so both spellings are this one constant.
    ''' </summary>
    Private Const gF_STOCK_SUBSIDIARY As String = "fStockSubsidiaryLedger"
    ' Where the error log says an error arose, and the messages.
    Private Const gcInDataGridView As String = ".dgvDataList"
    Private Const gcInReportFR As String = ".btnPrint_Click"
    ''' <summary>
    ''' Shown by btnPrint_Click when the error number is 53, the Visual Basic "file not found"
    ''' error.
    ''' </summary>
    Private Const gc_Exist_Report As String = "The report file was not found."
    Private Const gc_NOT_PERMISSION As String = "You have no permission to access Stock Subsidiary Ledger !"
    ''' <summary>
    ''' Working date as "yyyy-MM-dd" text. CalcShowResult overwrites it, the history query compares
    ''' against it, and the detail and ledger windows use it as the start of their range.
    ''' </summary>
    Dim TodayDay As String = gs_LastTransactionDate_stock
    Dim mTable_Data As DataTable
    ''' <summary>
    ''' Sits between mTable_Data and the grid, so the Description sort and the tree's MaLoai filter
    ''' apply without querying the database again.
    ''' </summary>
    Dim BS As New BindingSource
    'Ham nay duoc goi
    Public Sub CalcShowResult()
        Dim Current_No As Long
        Try
            WarehouseHelpers.ShowWaitingForm("Loading ...")
            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
            DatabaseHelper.InsertRecord("Waiting ...")
            Application.DoEvents()
            WarehouseHelpers.ShowWaitingForm("Querying data ...")
            OleDbHelper.TryExecuteCommand("SELECT [Serial] FROM [DM_FORMULA] ", AppConfig.GetConnection())

            'Kiem tra xem ngay lam viec
            Dim SQLString As String = "SELECT distinct [Date] FROM DM_WORKING "
            Dim dapDM_NhaCungCap As OleDbDataAdapter = New OleDbDataAdapter(SQLString, AppConfig.GetConnection())
            Dim dtb As DataTable = New DataTable
            Dim rowToday_Working As DataRow

            dapDM_NhaCungCap.Fill(dtb)
            If dtb.Rows.Count > 0 Then
                ' Only the first distinct date returned is used. With an empty DM_WORKING the
                ' no-date value is used, and the history query then reads only rows dated before
                ' 1900-01-01.
                TodayDay = CDate(dtb.Rows(0).Item("Date")).ToString(DateFormat_YYYYMMDD)
            Else
                TodayDay = gs_DateNULL_Value
            End If

            ' TodayDay is spliced into the SQL as text in DateFormat_YYYYMMDD, so only rows dated
            ' before the working day are read, newest first.
            SQLString = "SELECT * FROM [DM_STOCK_HISTORY] WHERE Date<'" & TodayDay & _
            "'ORDER BY Date DESC"
            ' Gives the source rows for the carry-forward, newest first, so the first row met for
            ' each material is its latest balance before the working day.
            Dim dapDM_STOCK_HISTORY As OleDbDataAdapter = New OleDbDataAdapter(SQLString, AppConfig.GetConnection())
            Dim dtb_STOCK_HISTORY As DataTable = New DataTable
            dapDM_STOCK_HISTORY.Fill(dtb_STOCK_HISTORY)

            ' Reads every history row, including those already dated on the working day, so the
            ' skip test in the loop can see materials that were carried on an earlier run. Rows
            ' added to this table are the ones saved later.
            SQLString = " SELECT  * FROM DM_STOCK_HISTORY ORDER BY MaVat ASC "
            Dim dtb_STOCK_TODAY_HISTORY As New DataTable
            Dim adp_DM_STOCK_TODAY_HISTORY As OleDbDataAdapter = New OleDbDataAdapter(SQLString, AppConfig.GetConnection())
            ' The command builder supplies the INSERT command that adapter Update uses to write
            ' the newly added working-day rows.
            Dim cmb_DM_STOCK_TODAY_HISTORY As OleDbCommandBuilder = New OleDbCommandBuilder(adp_DM_STOCK_TODAY_HISTORY)
            adp_DM_STOCK_TODAY_HISTORY.Fill(dtb_STOCK_TODAY_HISTORY)
            Dim total_export_quantity, total_import_quantity As Double
            total_export_quantity = 0.0
            total_import_quantity = 0.0
            ' The newest earlier history row of each material (they come newest first) is carried
            ' into a row of the working day whose opening balance is the old closing balance. For
            ' example, a row with Qty_End 40 becomes a new row with Qty_Begin 40 and Qty_End 40,
            ' keeping its export and import quantities. A material the working day holds already
            ' is not carried again.
            For Each dr As DataRow In dtb_STOCK_HISTORY.Rows
                ' Apostrophes in the code are doubled for the DataTable.Select expression, so a
                ' code O'K becomes 'O''K', and the date goes in as a #...# literal. Because each
                ' carried row is added to this same table, later and older rows of that material
                ' are skipped.
                If dtb_STOCK_TODAY_HISTORY.Select("MaVatTu = '" & (dr.Item("MaVatTu") & "").Replace("'", "''") & "' AND [Date] = #" & TodayDay & "#").Length > 0 Then Continue For
                rowToday_Working = dtb_STOCK_TODAY_HISTORY.NewRow
                ' CDate reads the "yyyy-MM-dd" text back as a date, so the new row compares equal
                ' to the #TodayDay# literal in the skip test above.
                rowToday_Working.Item("Date") = CDate(TodayDay)
                rowToday_Working.Item("MaVatTu") = dr.Item("MaVatTu")
                rowToday_Working.Item("Description") = dr.Item("Description")
                rowToday_Working.Item("Qty_Begin") = dr.Item("Qty_End")
                rowToday_Working.Item("Qty_Export") = dr.Item("Qty_Export")
                rowToday_Working.Item("Qty_Import") = dr.Item("Qty_Import")
                rowToday_Working.Item("Qty_End") = dr.Item("Qty_End")

                dtb_STOCK_TODAY_HISTORY.Rows.Add(rowToday_Working)

                total_export_quantity = total_export_quantity + ConversionUtilities.ToDoubleOrZero(rowToday_Working.Item("Qty_Export"))
                total_import_quantity = total_import_quantity + ConversionUtilities.ToDoubleOrZero(rowToday_Working.Item("Qty_Import"))
                Current_No = Current_No + 1
            Next

            'Cap nhat CSDL
            WarehouseHelpers.ShowWaitingForm("Updating history data ...")
            ' Inserts only the rows added in the loop. Rows read from the database are unchanged,
            ' so they are not written.
            adp_DM_STOCK_TODAY_HISTORY.Update(dtb_STOCK_TODAY_HISTORY)
            ' Leaves every row Unchanged, so the table bound to the grid carries no pending edits.
            dtb_STOCK_TODAY_HISTORY.AcceptChanges()
            mTable_Data = New DataTable
            ' mTable_Data is replaced only when everything above succeeded. On an error it keeps
            ' the table from an earlier run, or Nothing on the first run, and the binding step
            ' below still runs.
            mTable_Data = dtb_STOCK_TODAY_HISTORY
        Catch ex As Exception
            ' The error is logged but not rethrown, so binding, the tree and the totals are still
            ' attempted.
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gcInDataGridView, MessageBoxIcon.Exclamation, False)
        End Try
        Try
            ' The grid binds to BS rather than to the table, so the tree's filter and this
            ' Description sort act on the same view.
            BS.DataSource = mTable_Data
            BS.Sort = "Description"
            dgvDataList.DataSource = BS

            Application.DoEvents()

            WarehouseHelpers.FormatGridColumns(Me, dgvDataList)

            Call WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & gcInDataGridView, MessageBoxIcon.Exclamation, False)
        End Try
        ' The tree and the totals come after binding because the totals are summed from the grid's
        ' rows, not from the table.
        load_treeview()
        CalcShowTotalRow()
        WarehouseHelpers.HideWaitingForm()
    End Sub
    Dim n_node_index As Integer
    ''' <summary>
    ''' Rebuilds the tree from scratch: a root named "0" that AfterSelect treats as "show all", then
    ''' the top-level types and their descendants. n_node_index is reset here because
    ''' load_treeview_node and loadTree share it as a cap of 10000 on the work done.
    ''' </summary>
    Private Function load_treeview() As Boolean
        ' Refreshes InventoryData.MaterialTable, which both tree builders read.
        InventoryData.LoadTables()
        treeMaterialType.HideSelection = False
        treeMaterialType.Nodes.Clear()
        treeMaterialType.ImageList = ImageList1

        Dim rootNode = New TreeNode
        rootNode.Name = "0"
        rootNode.Text = "All Material Type"
        rootNode.ImageIndex = 0
        treeMaterialType.Nodes.Add(rootNode)
        n_node_index = 0
        ' The root is expanded and selected only after all nodes exist. Selecting it fires
        ' AfterSelect, which clears the filter and recomputes the totals.
        Call load_treeview_node(rootNode)
        rootNode.ExpandAll()
        treeMaterialType.SelectedNode = rootNode
        Return True
    End Function

    ''' <summary>
    ''' Top-level types are the rows whose CodeID is exactly 5 characters. Each becomes a node named
    ''' by its MaLoai, and loadTree fills in its subtree. The result is False when the cap is
    ''' passed; otherwise the function ends without a Return and gives the default False, and the
    ''' caller ignores it.
    ''' </summary>
    Private Function load_treeview_node(ByVal iRootNode As TreeNode) As Boolean
        For Each dr As DataRow In InventoryData.MaterialTable.Rows
            'Nhom cap MaLoai
            If dr.Item("CodeID").ToString.Length = 5 Then
                Dim newTreeNode As TreeNode = New TreeNode
                newTreeNode.Name = dr.Item("MaLoai")
                newTreeNode.Text = dr.Item("Description")
                newTreeNode.ImageIndex = 1
                newTreeNode.SelectedImageIndex = 2
                iRootNode.Nodes.Add(newTreeNode)
                Call loadTree(newTreeNode)              'tạo nodeson
            End If
            ' The counter rises for every row scanned, not only for rows that become nodes, and
            ' the scan stops once it passes 10000.
            n_node_index += 1
            If n_node_index > 10000 Then
                Return False
            End If
        Next


    End Function
    ''' <summary>
    ''' Adds as children the rows whose MaLoai differs from the parent node's Name and is exactly 5
    ''' characters longer. Under a node named "ABCDE", for example, any row with a 10-character
    ''' MaLoai is added. It then recurses on each child, and since each level is 5 characters longer
    ''' the recursion ends. It shares n_node_index with load_treeview_node and stops once that
    ''' counter passes 10000.
    ''' </summary>
    Private Sub loadTree(ByVal ParentNode As TreeNode)
        Dim FindDataRow_KeyID() As DataRow
        ' The filter only leaves out the parent's own code. The length test below picks the next
        ' level.
        FindDataRow_KeyID = InventoryData.MaterialTable.Select("MaLoai <> '" & ParentNode.Name & "'")

        For i = 0 To FindDataRow_KeyID.Length - 1
            If FindDataRow_KeyID(i).Item("MaLoai") <> ParentNode.Name And FindDataRow_KeyID(i).Item("MaLoai").ToString.Length - 5 = ParentNode.Name.Length Then
                Dim newTreeNode As TreeNode = New TreeNode
                newTreeNode.Name = FindDataRow_KeyID(i).Item("MaLoai")
                newTreeNode.Text = FindDataRow_KeyID(i).Item("Description")
                newTreeNode.ImageIndex = 1
                newTreeNode.SelectedImageIndex = 2
                ParentNode.Nodes.Add(newTreeNode)
                loadTree(newTreeNode)   '......tạo loadTree đệ quy.....
                n_node_index += 1
                If n_node_index > 10000 Then
                    Return
                End If
            End If
        Next
    End Sub

    'Khi can truyen du lieu tu trong cay da tao ra
    Private Sub treeDMTaiKhoan_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaterialType.AfterSelect
        Dim snode As String
        Try
            snode = treeMaterialType.SelectedNode.Name
            ' The root ("0", All Material Type) shows every row. Another node's filter matches
            ' MaLoai exactly, so rows of sub-categories are not shown under a parent node. Any
            ' exception here, such as having no selected node, is ignored.
            If snode = "0" Then BS.Filter = "" Else BS.Filter = "MaLoai = '" & snode & "'"

        Catch
        End Try
        ' Runs even when setting the filter failed, so the summary always matches what the grid
        ' currently shows.
        CalcShowTotalRow()
    End Sub
    ''' <summary>
    ''' Saves the grid layout and control states. The window bounds are saved only in the Normal
    ''' state, so maximized or minimized bounds are not restored next time.
    ''' </summary>
    Private Sub frmStockCurrentInventory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        WarehouseHelpers.SaveControlStates(Me)
        If (Me.WindowState = FormWindowState.Normal) Then
            Call WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
    ''' <summary>
    ''' Restores the saved layout first, then loads images, then fills the data. A missing image
    ''' file skips the remaining image loads silently, but CalcShowResult still runs.
    ''' </summary>
    Private Sub frmStockCurrentInventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()
        Try
            ' The first argument becomes the image's key. The tree uses positions, which follow
            ' this order of adding: 0 is the folder icon for the root, and 1 and 2 are the same
            ' dot icon for unselected and selected nodes.
            ImageList1.Images.Add(0, Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\treeNodeIconFolder.PNG"))
            ImageList1.Images.Add(1, Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\treeNodeIconDot.PNG"))
            ImageList1.Images.Add(2, Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\treeNodeIconDot.PNG"))

            btnRefresh.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.refresh.12391.png")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.printer.png")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.file.excel.png")
            btnStockSubsidiaryLedger.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.note.png")
            btnEnterDetail.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.note.text.png")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\" & gs_Folder_Image_Material & "\appbar.question.png")
        Catch
        End Try
        CalcShowResult()
    End Sub
    ''' <summary>
    ''' Before previewing, fills MaLoai and TenLoai in every history row from the lookups on its
    ''' MaVatTu and writes the rows back. The report named "StockCurrentInventory" can then read
    ''' them from the table. With no history rows it returns without opening a preview.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Dim dapDanhMuc As OleDbDataAdapter
        Dim dtbDanhMuc As DataTable
        Dim dr As DataRow
        Dim tdFRReport As frmFRReport_preview
        Try
            WarehouseHelpers.ShowWaitingForm("Loading ...")

            Dim SQLString As String = "SELECT * FROM [DM_STOCK_HISTORY]" _
        & " ORDER BY MaVat ASC "
            dapDanhMuc = New OleDbDataAdapter(SQLString, AppConfig.GetConnection())
            Dim cmb_DM_SUPPLIER As OleDbCommandBuilder = New OleDbCommandBuilder(dapDanhMuc)
            dtbDanhMuc = New DataTable
            dapDanhMuc.Fill(dtbDanhMuc)
            If dtbDanhMuc.Rows.Count = 0 Then
                WarehouseHelpers.HideWaitingForm()
                Exit Sub                       'Nếu không có dữ liệu -> Thoát
            Else
                For Each dr In dtbDanhMuc.Rows
                    ' MaLoai gets the full description looked up by MaVatTu, and the next line
                    ' looks up TenLoai from that new MaLoai value, so the two steps must stay in
                    ' this order.
                    dr.Item("MaLoai") = InventoryData.GetFullDescription(dr.Item("MaVatTu"))

                    dr.Item("TenLoai") = InventoryData.LookupMaterial(dr.Item("MaLoai"))

                Next
            End If
            ' The command builder created above supplies the UPDATE command for the changed rows.
            dapDanhMuc.Update(dtbDanhMuc)
            WarehouseHelpers.HideWaitingForm()
            'Chuyen sang Form Review
            tdFRReport = New frmFRReport_preview
            tdFRReport.MdiParent = frmMain
            tdFRReport.Show()
            tdFRReport.ShowReport("StockCurrentInventory")
        Catch ex As Exception
            ' Error 53 is Visual Basic's "file not found" and is shown as a missing report. Every
            ' other error is logged with the print handler as its location.
            If Err.Number = 53 Then
                MessageBox.Show(gc_Exist_Report, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Call ActivityLogger.WriteLogEntry(Err.Number, "Creating FR report error." & Err.Description, Me.Name & gcInReportFR, MessageBoxIcon.Error, False)
            End If
        End Try
    End Sub
    Private Sub btnExportToExcel_Click(sender As System.Object, e As System.EventArgs) Handles btnExportToExcel.Click
        Call WarehouseHelpers.ExportGridToExcel(dgvDataList, Text, 1)
    End Sub
    ''' <summary>
    ''' Checks the permission flag before anything else, then needs at least one grid row. It reuses
    ''' an open detail window when ActivateChildWindow finds one and creates one otherwise. It then
    ''' asks that window for the current row's material from the working date to the last day of
    ''' that date's month.
    ''' </summary>
    Private Sub btnEnterDetail_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterDetail.Click
        If FlagTable.ReadFlag(gF_STOCK_DETAIL) = False Then
            MessageBox.Show("You have no permission to access Stock Detail !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Dim dr As DataGridViewRow
        dr = dgvDataList.CurrentRow
        If ConversionUtilities.ActivateChildWindow(gF_STOCK_DETAIL) = False Then
            Call WarehouseHelpers.ShowWaitingForm("Loading ...")
            WarehouseHelpers.StockInOutDetailForm = New frmStockInOutDetail
            WarehouseHelpers.StockInOutDetailForm.MdiParent = frmMain
            WarehouseHelpers.StockInOutDetailForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        ' TodayDay must hold a readable date here, because CDate parses it to work out the month
        ' end.
        WarehouseHelpers.StockInOutDetailForm.CalcShowResult(False, TodayDay, DateHelper.GetEndOfMonth(CDate(TodayDay)).ToString(DateFormat_YYYYMMDD), _
                                          "", "", dr.Cells("MaVatTu").Value, "", "")
    End Sub
    ''' <summary>
    ''' Works like the detail button, for the subsidiary ledger window, using the current row's
    ''' MaVatTu and the same working-date-to-month-end range.
    ''' </summary>
    Private Sub btnStockSubsidiaryLedger_Click(sender As System.Object, e As System.EventArgs) Handles btnStockSubsidiaryLedger.Click
        If FlagTable.ReadFlag(gF_STOCK_SUBSIDIARY) = False Then
            MessageBox.Show("You have no permission to access Stock Subsidiary Ledger !", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Dim dr As DataGridViewRow
        dr = dgvDataList.CurrentRow
        If ConversionUtilities.ActivateChildWindow(gF_Stock_SUBSIDIARY) = False Then
            Call WarehouseHelpers.ShowWaitingForm("Loading ...")
            WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger()
            WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = frmMain
            WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult(TodayDay, DateHelper.GetEndOfMonth(CDate(TodayDay)).ToString(DateFormat_YYYYMMDD), _
                                          "", dr.Cells("MaVatTu").Value)
    End Sub
    Private Sub btnHelpTip_Click(sender As System.Object, e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("Just refer to the help file." _
                        , AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        WarehouseHelpers.ShowWaitingForm("Refreshing ...")
        ' CalcShowResult shows and hides its own waiting messages. This one is hidden again after
        ' it returns.
        CalcShowResult()
        Call WarehouseHelpers.HideWaitingForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the header context menu from the rows of WarehouseHelpers.MainDataTable that match
    ''' this form and grid. Each row becomes a checkable item named after its grid column, checked
    ''' by isVisible, with its Serial in Tag for the toggle handler. Any error leaves the menu as
    ''' far as it got.
    ''' </summary>
    Private Sub LoadColumnMenu(ByVal strFormName As String, ByVal strGridName As String)
        Try
            Dim i As Int16
            Dim dr() As DataRow
            ' Count is read once when the loop starts, so removing item 0 that many times empties
            ' the menu.
            For i = 0 To Me.ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim dtb As DataTable = WarehouseHelpers.MainDataTable
            'Add cac columns trong dtb
            Dim ContextMenuItem As ToolStripMenuItem
            dr = dtb.Select("FormsName = '" & strFormName & "' AND GridName='" & strGridName & "'")
            For i = 0 To dr.Length - 1
                ContextMenuItem = New ToolStripMenuItem
                ContextMenuItem.Name = dr(i).Item("ColumnsName")
                ContextMenuItem.CheckOnClick = True
                ContextMenuItem.Checked = dr(i).Item("isVisible")
                ContextMenuItem.Text = dr(i).Item("ColumnsCaption")
                ContextMenuItem.Tag = dr(i).Item("Serial")
                ' The old items were removed above, so each new item gets exactly one handler.
                AddHandler ContextMenuItem.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                ContextMenuDGV.Items.Add(ContextMenuItem)
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Finds the settings row by the Serial kept in Tag, stores the new visibility, and saves it
    ''' through the shared adapter. It then marks that row unchanged and shows or hides the grid
    ''' column whose name matches the item's Name. Any failure, such as an unknown column, is
    ''' ignored.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ColVi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim dr() As DataRow = WarehouseHelpers.MainDataTable.Select("Serial=" & ColVi.Tag)
            dr(0).Item("isVisible") = ColVi.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            dr(0).AcceptChanges()
            dgvDataList.Columns(ColVi.Name).Visible = ColVi.Checked
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' On a right-click the menu is rebuilt, so it reflects the latest saved visibility. It is then
    ''' shown 2 pixels right of and below the click point.
    ''' </summary>
    Private Sub dgvDataList_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added. A column starting at 120 clicked at X 30 opens the menu at X 152.
            Dim columnLeft As Int64 = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call LoadColumnMenu(Me.Name, dgvDataList.Name)

            ContextMenuDGV.Show(dgvDataList, columnLeft + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub
    'Ham tinh cac ket qua dong
    Private Sub CalcShowTotalRow()
        Dim totalExport As Double = 0
        Dim totalImport As Double = 0
        Dim summaryText As String = ""
        Try
            Dim dgvr As DataGridViewRow
            For Each dgvr In dgvDataList.Rows
                totalExport = totalExport + ConversionUtilities.ToDoubleOrZero(dgvr.Cells("Qty_Export").Value)
                totalImport = totalImport + ConversionUtilities.ToDoubleOrZero(dgvr.Cells("Qty_Import").Value)
            Next
            summaryText = "Summary - "
            summaryText = summaryText & "Total Export: " & CStr(totalExport) & "   |   Total Import: " & totalImport.ToString("#,###.######")
        Catch
            summaryText = "Total Export: 0.0  |   Total Import : 0.0"
        End Try
        txtTotalRow.Text = summaryText
    End Sub
    ''' <summary>
    ''' Does the same as the ledger button, but for the double-clicked row. Header clicks, with a
    ''' row index of -1, are ignored.
    ''' </summary>
    Private Sub dgvDataList_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        If e.RowIndex = (-1) Then
            Exit Sub
        End If
        Dim dr As DataGridViewRow
        dr = dgvDataList.Rows(e.RowIndex)
        If FlagTable.ReadFlag(gF_Stock_SUBSIDIARY) = False Then
            MessageBox.Show(gc_NOT_PERMISSION _
                            , AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If ConversionUtilities.ActivateChildWindow(gF_Stock_SUBSIDIARY) = False Then
            WarehouseHelpers.ShowWaitingForm("Loading ...")
            WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger()
            WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = frmMain
            WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult(TodayDay, DateHelper.GetEndOfMonth(CDate(TodayDay)).ToString(DateFormat_YYYYMMDD), _
                                          "", dr.Cells("MaVatTu").Value)
    End Sub
    ''' <summary>
    ''' Changes only how cells are shown, never the bound data. A date of 01/01/1900 shows as "[Not
    ''' Set]". MaKho shows its code followed by its description, and MaVatTu shows its material
    ''' lookup. Quantities within 0.0000001 of zero show blank, and a negative Qty_Min is painted
    ''' red. Any exception, such as a DBNull passed to Math.Abs, leaves the cell's value as it was.
    ''' </summary>
    Private Sub dgvDataList_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            If dgvDataList.Columns(e.ColumnIndex).Name = "NgayCapNhat" Then
                Dim dt As DateTime
                Dim strShowDate As String
                strShowDate = ""
                If e.Value = CDate("01/01/1900") Then
                    strShowDate = "[Not Set]"
                Else
                    dt = CDate(e.Value)
                    strShowDate = dt.ToString(DateFormat_YYYYMMDD)
                End If
                e.Value = strShowDate
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "MaKho" Then
                e.Value = e.Value & " - " & InventoryData.GetFullDescription(CStr(e.Value))
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "MaVatTu" Then
                e.Value = InventoryData.LookupMaterial(CStr(e.Value))
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "Qty_End" Then
                If Math.Abs(e.Value) < 0.0000001 Then
                    e.Value = ""
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "Qty_Min" Then
                If Math.Abs(e.Value) < 0.0000001 Then
                    e.Value = ""
                ElseIf CDbl(e.Value) < -0.0000001 Then
                    dgvDataList(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Red
                    dgvDataList(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.White
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "Qty_begin" Then
                ' A nonzero opening quantity below Qty_Min turns yellow. For example, Qty_begin 5
                ' with Qty_Min 10 is highlighted, while 0 is never highlighted.
                If ConversionUtilities.ToDoubleOrZero(e.Value) <> 0 Then
                    If ConversionUtilities.ToDoubleOrZero(e.Value) < ConversionUtilities.ToDoubleOrZero(dgvDataList.Rows(e.RowIndex).Cells("Qty_Min").Value) Then
                        dgvDataList(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Yellow
                    End If
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "Qty_max" Then
                ' A nonzero Qty_max greater than the same row's Qty_Min turns yellow. Like the
                ' other colors here, the style stays on the cell once set.
                If ConversionUtilities.ToDoubleOrZero(e.Value) <> 0 Then
                    If ConversionUtilities.ToDoubleOrZero(e.Value) > ConversionUtilities.ToDoubleOrZero(dgvDataList.Rows(e.RowIndex).Cells("Qty_Min").Value) Then
                        dgvDataList(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Yellow
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub dgvDataList_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Logs the grid's data error. Setting Cancel stops the DataGridView from showing its default
    ''' error dialog.
    ''' </summary>
    Private Sub dgvDataList_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        Call ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & gcInDataGridView, MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub
    Private Sub frmStockCurrentInventory_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        ' Repaints the whole form once the user finishes resizing.
        Me.Refresh()
    End Sub
End Class
End Namespace
