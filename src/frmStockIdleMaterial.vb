Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports MyAppServices
Imports Security
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmStockIdleMaterial
    ''' <summary>
    ''' Idle-day threshold from the last CalcShowResult call, kept so that Refresh and the filter
    ''' dialog can reuse it.
    ''' </summary>
    Dim _idleDays As Long
    Dim dtbLst As DataTable
    Dim adatLst As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Single binding source shared by the whole form: CalcShowResult sets its data and sort, tree
    ''' selection sets its Filter, and ShowTotalRow sums whatever rows the filter leaves visible in
    ''' the grid.
    ''' </summary>
    Dim bsrcLst As New BindingSource

    ''' <summary>
    ''' Loads every row of the idle-material view and computes its idle days against the latest
    ''' stock movement. It drops rows with no idle days and rows whose material has moved within the
    ''' last lngIdleDay days. It then binds the rest to the grid and rebuilds the material tree.
    ''' </summary>
    Public Sub CalcShowResult(ByVal lngIdleDay As Long)
        Dim sqlSelect As String
        Try
            WarehouseHelpers.ShowWaitingForm("Tính và lấy dữ liệu...")
            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
            DatabaseHelper.InsertRecord("Xem cảnh báo hàng NVL tồn lâu")
            ' Lets the waiting form paint before the blocking queries below start.
            Application.DoEvents()
            _idleDays = lngIdleDay

            Dim dtbStock As DataTable
            Dim adatStock As OleDb.OleDbDataAdapter
            Dim dtbAlarm As DataTable
            Dim adatAlarm As OleDb.OleDbDataAdapter

            sqlSelect = ""

            ' The newest VoucherDate among Stock rows of types 1, 2 and 7 becomes the reference
            ' date that idle days are counted to.
            sqlSelect = "SELECT top 1 VoucherDate From Stock where " & _
                        "Type in (1,2,7) order by VoucherDate desc"
            adatStock = New OleDb.OleDbDataAdapter(sqlSelect, AppInfo.AppConfig.GetConnection())
            dtbStock = New DataTable
            adatStock.Fill(dtbStock)

            ' Exit Sub inside the Try skips the HideWaitingForm call at the end, so this branch
            ' has to hide the waiting form itself.
            If dtbStock.Rows.Count = 0 Then
                WarehouseHelpers.HideWaitingForm()
                MessageBox.Show("Chưa có nhập xuất kho hàng hóa nào!", AppInfo.AppConfig.AppTitle, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A DBNull VoucherDate here would fail the Date conversion and land in the Catch,
            ' which logs it.
            Dim dteLastTransactionDateReturn As Date = dtbStock.Rows(0).Item("VoucherDate")

            dtbLst = New DataTable
            ' IdleDay is the day count from each row's VoucherDate to the reference date, which is
            ' embedded as a yyyy/MM/dd literal. A row dated 45 days before the reference gets
            ' IdleDay 45, and one dated on the reference day gets 0.
            sqlSelect = "SELECT *, ( " & _
                "DateDiff(day, VoucherDate, '" & dteLastTransactionDateReturn.ToString("yyyy/MM/dd") & "')) " & _
                "AS IdleDay FROM vReportStockIdleMaterial"

            adatLst = New OleDb.OleDbDataAdapter(sqlSelect, AppInfo.AppConfig.GetConnection())
            adatLst.Fill(dtbLst)

            ' The cutoff counts back from today, not from the reference date. With _idleDays = 30,
            ' any material with a Stock row dated 30 days ago or later counts as recently moved.
            Dim dteNearestTransaction As Date = DateAdd(DateInterval.Day, _
                -1 * _idleDays, Today)

            sqlSelect = "SELECT Distinct Material From Stock " & _
                        "Where VoucherDate >= '" & dteNearestTransaction.ToString("yyyy/MM/dd") & "'"

            adatAlarm = New OleDb.OleDbDataAdapter(sqlSelect, AppInfo.AppConfig.GetConnection())
            dtbAlarm = New DataTable
            adatAlarm.Fill(dtbAlarm)

            ' Fill accepts changes, so every row is Unchanged and Delete only marks it Deleted
            ' instead of removing it. The enumeration can therefore carry on. The default view
            ' then hides the marked rows from the binding source.
            For Each dr As DataRow In dtbLst.Rows
                ' Rows whose voucher date is on or after the reference date (IdleDay 0 or
                ' negative) are not idle.
                If dr("IdleDay") < 0.0001 Then
                    dr.Delete()
                Else
                    ' Any hit means the material has a movement on or after the cutoff, so it is
                    ' not reported as idle even if this row's IdleDay is large.
                    Dim rowFind() As DataRow = dtbAlarm.Select("[Material] = '" & dr("Material") & "'")
                    If rowFind.Length > 0 Then
                        dr.Delete()
                    End If
                End If
            Next

            bsrcLst.DataSource = dtbLst
            ' Oldest voucher first puts the longest-idle rows at the top.
            bsrcLst.Sort = "VoucherDate ASC"
            dgvDataList.DataSource = bsrcLst

            Application.DoEvents()

            ' Rebuilt on every calculation so the stock counts in the leaf captions match the
            ' reloaded InventoryData tables.
            LoadMaterialTypeTreeView()

            WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
            WarehouseHelpers.SaveGridChanges(Me, dgvDataList)

        Catch ex As Exception
            ' Any failure in the steps above is logged, and the grid keeps whatever binding it
            ' reached. Control then falls through to HideWaitingForm below.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":CalcShowResult", MessageBoxIcon.Exclamation, False)
        End Try
        WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Node budget shared by AddNodes and the recursive AddChildNode. It is reset before each tree
    ''' build and stops the build once it passes 10000.
    ''' </summary>
    Dim intCounter As Integer

    ''' <summary>
    ''' Rebuilds the tree from scratch under one fixed root node. The type hierarchy hangs below the
    ''' root, with material leaves under each type. The root is left selected, which applies its
    ''' filter through AfterSelect.
    ''' </summary>
    Private Function LoadMaterialTypeTreeView() As Boolean
        Call InventoryData.LoadTables()
        treeMaterialType.HideSelection = False

        treeMaterialType.Nodes.Clear()

        treeMaterialType.ImageList = Me.ImageList1

        Dim nodeTemp0 As New TreeNode
        nodeTemp0.Name = "0"
        nodeTemp0.Text = "Nhóm vật tư, hàng hóa"
        nodeTemp0.ImageIndex = 0
        treeMaterialType.Nodes.Add(nodeTemp0)

        intCounter = 0
        AddNodes(nodeTemp0)
        nodeTemp0.Expand()

        treeMaterialType.SelectedNode = nodeTemp0
        Return True
    End Function

    ''' <summary>
    ''' Adds one node for each material type whose ID is 5 characters long, treating it as
    ''' top-level, and fills each one's subtree.
    ''' </summary>
    Private Function AddNodes(ByVal nodeParent As TreeNode) As Boolean
        For Each dataRowTemp As DataRow In InventoryData.MaterialTable.Rows
            If dataRowTemp("MaterialTypeID").ToString.Length = 5 Then
                Dim nodeTemp As New TreeNode
                nodeTemp.Name = dataRowTemp("MaterialTypeID")
                nodeTemp.Text = dataRowTemp("MaterialTypeName")
                nodeTemp.ImageIndex = 1
                nodeTemp.SelectedImageIndex = 2
                nodeParent.Nodes.Add(nodeTemp)
                AddChildNode(nodeTemp, 1)
            End If
            ' Counts every row scanned, not just the top-level ones added, so a large type table
            ' can use up the budget on its own.
            intCounter += 1
            If intCounter > 10000 Then Return False
        Next
    End Function

    ''' <summary>
    ''' Adds the direct children of nodeParent and recurses into each, then appends nodeParent's own
    ''' materials. intLevel is 1 for top-level types.
    ''' </summary>
    Private Sub AddChildNode(ByVal nodeParent As TreeNode, ByVal intLevel As Integer)
        Dim temp() As DataRow = InventoryData.MaterialTable.Select("[ParentID] = '" & nodeParent.Name & "'")
        For i As Integer = 0 To temp.Length - 1
            ' A direct child's ID is exactly 5 characters longer than its parent's ID, so a
            ' 5-character parent accepts only 10-character children. A row pointing to itself as
            ' parent is skipped, which prevents endless recursion.
            If temp(i)("MaterialTypeID") <> nodeParent.Name And temp(i)("MaterialTypeID").ToString.Length - 5 = _
                                           nodeParent.Name.Length Then
                Dim nodeTemp As New TreeNode
                nodeTemp.Name = temp(i)("MaterialTypeID")
                nodeTemp.Text = temp(i)("MaterialTypeName")
                nodeTemp.ImageIndex = 1
                nodeTemp.SelectedImageIndex = 2
                nodeParent.Nodes.Add(nodeTemp)
                AddChildNode(nodeTemp, intLevel + 1)
                intCounter += 1
                ' Leaving here also skips AddMaterials and Expand for this parent once the budget
                ' is spent.
                If intCounter > 10000 Then Exit Sub
            End If
        Next
        ' Materials are added after the sub-type nodes, so within a type the sub-types are listed
        ' first.
        AddMaterials(nodeParent)
        ' Only top-level type nodes (level 1) start expanded, and deeper levels stay collapsed.
        If intLevel < 2 Then nodeParent.Expand()
    End Sub

    ''' <summary>
    ''' Scans the whole StockTable for each type node and adds a leaf for every material whose
    ''' MaterialTypeID matches the node's Name exactly.
    ''' </summary>
    Private Function AddMaterials(ByVal nodeParent As TreeNode) As Boolean
        Dim MaterialTypeID As String
        MaterialTypeID = nodeParent.Name
        For Each dataRowTemp As DataRow In InventoryData.StockTable.Rows
            If dataRowTemp("MaterialTypeID") = MaterialTypeID Then
                Dim nodeTemp As New TreeNode
                ' The "MT" prefix in Tag marks a material leaf. Type nodes carry their ID in Name
                ' and have no Tag, and AfterSelect relies on that difference.
                nodeTemp.Tag = "MT" & dataRowTemp("MaterialID")
                nodeTemp.Text = dataRowTemp("Code") & " - " & dataRowTemp("Name") & _
                                " (" & dataRowTemp("Stock") & ")"
                ' Image 3 or 4 is chosen by the material's Inventory flag. These indices match the
                ' images loaded in the Load handler.
                If CBool(dataRowTemp("Inventory")) Then
                    nodeTemp.ImageIndex = 3
                Else
                    nodeTemp.ImageIndex = 4
                End If

                nodeTemp.SelectedImageIndex = 2
                nodeParent.Nodes.Add(nodeTemp)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' A material leaf filters the grid to one MaterialID. A type node filters by ID prefix, and
    ''' because child IDs extend the parent ID, that prefix match includes every descendant type.
    ''' </summary>
    Private Sub treeMaterialType_AfterSelect(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                Handles treeMaterialType.AfterSelect
        Try
            Dim strSelectNodeTag As String
            strSelectNodeTag = ConversionUtilities.ToStringOrEmpty(e.Node.Tag)
            If StringHelper.TakeLeft(strSelectNodeTag, 2) = "MT" Then
                ' Removes the 2-character "MT" prefix, leaving the MaterialID.
                strSelectNodeTag = StringHelper.TakeRight(strSelectNodeTag, strSelectNodeTag.Length - 2)
                bsrcLst.Filter = "[MaterialID] = '" & strSelectNodeTag & "'"
            Else
                bsrcLst.Filter = "[MaterialTypeID] like '" & e.Node.Name & "%'"
            End If
        Catch
            ' If the filter cannot be applied, it is cleared and every row is shown.
            bsrcLst.Filter = ""
        End Try
        ShowTotalRow()
    End Sub

    ''' <summary>
    ''' Persists the grid layout and control states. The location is saved only in the Normal state
    ''' so that maximized or minimized bounds are not stored.
    ''' </summary>
    Private Sub frmStockIdleMaterial_FormClosing(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        WarehouseHelpers.SaveControlStates(Me)
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmStockIdleMaterial_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles Me.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        WarehouseHelpers.RestoreControlStates(Me)
        Application.DoEvents()

        Try
            ' Indices 0–4 must match the ImageIndex values used when the tree is built: 0 for the
            ' root, 1 for a type, 2 for a selected node, and 3/4 for materials. A missing file
            ' aborts the remaining loads without any message.
            ImageList1.Images.Add(0, Image.FromFile(Application.StartupPath & "\ImagesToolbar\Category.gif"))
            ImageList1.Images.Add(1, Image.FromFile(Application.StartupPath & "\ImagesToolbar\material.gif"))
            ImageList1.Images.Add(2, Image.FromFile(Application.StartupPath & "\ImagesToolbar\Tig.gif"))
            ImageList1.Images.Add(3, Image.FromFile(Application.StartupPath & "\ImagesToolbar\mm.gif"))
            ImageList1.Images.Add(4, Image.FromFile(Application.StartupPath & "\ImagesToolbar\Yen.gif"))

            Me.btnFilter.Image = Image.FromFile(Application.StartupPath & "\ImagesToolbar\filter.gif")
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & "\ImagesToolbar\refresh.bmp")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\ImagesToolbar\export_to_excel.bmp")
            Me.btnStockSubsidiaryLedger.Image = Image.FromFile(Application.StartupPath & "\ImagesToolbar\Table_sheet.gif")
            Me.btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\ImagesToolbar\help.gif")
        Catch
        End Try
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnFilter.Click

        ' Passes the current threshold to the filter dialog as its starting value.
        Dim f As New frmStockIdleMaterial_filter(_idleDays)
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        WarehouseHelpers.ExportGridToExcel(Me.dgvDataList, Me.Text, 1)
    End Sub

    ''' <summary>
    ''' After a permission check, this opens or reuses the stock ledger child window and shows the
    ''' ledger for the current grid row's Material.
    ''' </summary>
    Private Sub btnStockSubsidiaryLedger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        btnStockSubsidiaryLedger.Click
        If Not FlagTable.ReadFlag("fStockSubsidiaryLedger") Then
            MessageBox.Show("Bạn không có quyền xem thẻ kho chi tiết!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then Exit Sub
        Dim dgrTemp As DataGridViewRow = dgvDataList.CurrentRow
        ' An already open ledger window is reused. Otherwise a new one is created as an MDI child
        ' of the main form and stored in the shared helper field.
        If Not ConversionUtilities.ActivateChildWindow("frmStockSubsidiaryLedger") Then
            WarehouseHelpers.ShowWaitingForm("Mở form thẻ kho...")
            WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger()
            WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = My.Forms.frmMain
            WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult("", "", "", dgrTemp.Cells("Material").Value)
    End Sub
    Private Sub btnHelptip_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnHelpTip.Click

        MessageBox.Show("Mẹo: Ba bước để tìm danh mục trong danh mục dạng cây:" & vbCrLf & _
                vbCrLf & _
                "(1) Nhấn Ctrl+F, hộp thoại tìm xuất hiện" & vbCrLf & _
                "(2) Nhập mã hoặc tên danh mục, nhấn Enter" & vbCrLf & _
                "(3) Chọn Tìm tiếp cho đến khi tìm thấy.", AppInfo.AppConfig.AppTitle, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Recalculates with the stored threshold, so the result reflects any new stock movements.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnRefresh.Click
        WarehouseHelpers.ShowWaitingForm("Reload dữ liệu...")
        CalcShowResult(Me._idleDays)
        WarehouseHelpers.HideWaitingForm()
    End Sub


    ''' <summary>
    ''' Rebuilds the column chooser menu from the column-settings rows for this form and grid. Each
    ''' item carries its ColumnName in Name and its SelectID in Tag, which mnuCheck_CheckedChange
    ''' uses.
    ''' </summary>
    Private Sub BuildColumnMenu(ByVal FormName As String, ByVal DataGridViewName As String)
        Try
            Dim intforLoops As Int16
            ' Count is read once at loop start, and each pass removes the current first item, so
            ' the menu ends up empty.
            For intforLoops = 0 To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim dtrTemp() As DataRow = WarehouseHelpers.MainDataTable.Select("[FormName] = '" & FormName & _
                    "' and [DataGridViewName] = '" & DataGridViewName & "'")
            Dim mnuTemp As ToolStripMenuItem
            For intforLoops = 0 To dtrTemp.Length - 1
                mnuTemp = New ToolStripMenuItem()
                mnuTemp.Name = dtrTemp(intforLoops)("ColumnName")
                mnuTemp.CheckOnClick = True
                mnuTemp.Checked = CBool(dtrTemp(intforLoops)("Selected"))
                mnuTemp.Text = dtrTemp(intforLoops)("Name")
                mnuTemp.Tag = dtrTemp(intforLoops)("SelectID")
                AddHandler mnuTemp.CheckedChanged, AddressOf mnuCheck_CheckedChange
                ContextMenuDGV.Items.Add(mnuTemp)
            Next

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Saves a column's visibility choice to the settings table and database, then shows or hides
    ''' the matching grid column. Any failure is swallowed.
    ''' </summary>
    Private Sub mnuCheck_CheckedChange(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim mnutemp As ToolStripMenuItem = sender
            Dim dtrTemp() As DataRow = WarehouseHelpers.MainDataTable.Select("[SelectID] = " & mnutemp.Tag)
            dtrTemp(0)("Selected") = mnutemp.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            ' The row is marked unchanged so that later Update calls on the shared table do not
            ' resend it.
            dtrTemp(0).AcceptChanges()
            dgvDataList.Columns(mnutemp.Name).Visible = mnutemp.Checked
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' A right click on a column header pops up the column chooser.
    ''' </summary>
    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' e.Location is relative to the header cell, so the column's left edge is added. For a
            ' column starting at 120 px, a click at 15 px shows the menu at 137 px.
            Dim x As Long = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnMenu(Me.Name, dgvDataList.Name)
            Me.ContextMenuDGV.Show(dgvDataList, x + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    ''' <summary>
    ''' Sums the two quantity columns over the grid's current rows, which reflect the active filter,
    ''' and writes the result to the total line. Any error leaves a fallback text in its place.
    ''' </summary>
    Private Sub ShowTotalRow()
        Dim dblTotalColumn1 As Double = 0
        Dim dblTotalColumn2 As Double = 0
        Dim strTotalRow As String = ""
        Dim rowTemp As DataGridViewRow

        Try
            For Each rowTemp In dgvDataList.Rows
                dblTotalColumn1 += ConversionUtilities.ToDoubleOrZero(rowTemp.Cells("StockOldQuantity").Value)
                dblTotalColumn2 += ConversionUtilities.ToDoubleOrZero(rowTemp.Cells("StockQuantity").Value)
            Next

            strTotalRow = "Tổng cộng"
            ' Only the second total gets the "#,##0.##" format, so 1234.5 shows as "1,234.5". The
            ' first total uses default formatting.
            strTotalRow = strTotalRow & "; Tổng Basis: " & dblTotalColumn1 & "; " & _
                          "Tổng khối lượng: " & dblTotalColumn2.ToString("#,##0.##")
        Catch
            strTotalRow = "Không tính được tổng"
        End Try
        txtTotalRow.Text = strTotalRow

    End Sub

    ''' <summary>
    ''' Does the same as the ledger button, but uses the double-clicked row instead of the current
    ''' row.
    ''' </summary>
    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick

        If Not FlagTable.ReadFlag("fStockSubsidiaryLedger") Then
            MessageBox.Show("Bạn không có quyền xem thẻ kho chi tiết!", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then Exit Sub
        ' RowIndex -1 is the header row, which has no Material to open.
        If e.RowIndex = -1 Then Exit Sub
        Dim dgrTemp As DataGridViewRow = dgvDataList.Rows(e.RowIndex)
        If Not ConversionUtilities.ActivateChildWindow("frmStockSubsidiaryLedger") Then
            WarehouseHelpers.ShowWaitingForm("Mở form thẻ kho...")
            WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger()
            WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = My.Forms.frmMain
            WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            WarehouseHelpers.HideWaitingForm()
        End If

        WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult("", "", "", dgrTemp.Cells("Material").Value)

    End Sub

    ''' <summary>
    ''' Display-only replacement of the values in two columns with lookup results. The bound data is
    ''' unchanged, and if a lookup fails the raw value stays.
    ''' </summary>
    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) _
           Handles dgvDataList.CellFormatting
        Try
            If dgvDataList.Columns(e.ColumnIndex).Name = "SupplierInvoiceNoSearch" Then
                e.Value = e.Value & "-" & InventoryData.GetFullDescription(e.Value)
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "StockDB" Then
                e.Value = InventoryData.LookupMaterial(e.Value)

            End If
        Catch
        End Try
    End Sub

#Region "Mở khóa DGV"

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
              Handles dgvDataList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ":dgvDataList_DataError", MessageBoxIcon.Exclamation, True)
        ' Cancelling stops the grid's default error dialog after the error is logged.
        e.Cancel = True
    End Sub
#End Region

    ''' <summary>
    ''' Repaints the form when a resize ends and also whenever the grid scrolls, so the
    ''' custom-painted headers are redrawn.
    ''' </summary>
    Private Sub frmStockIdleMaterial_ResizeEnd(ByVal sender As Object, _
         ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDataList.Scroll
        Me.Refresh()
    End Sub
End Class
End Namespace
