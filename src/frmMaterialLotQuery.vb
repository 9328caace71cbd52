' Queries 批號材料視圖 with optional lot, store and material filters, then folds its rows into one row
' for each 庫別, 流水帳類別 and 材料批號. Each folded row carries the summed 入庫 or 出庫 quantity and their
' difference in 庫存, and the result is shown sorted in dgvDataList through bdsQueryResult.
' CalcShowResult is the entry point, and it keeps its last arguments in three fields so that
' refresh and the filter dialog can reuse them. After each query the category and material tree is
' rebuilt, and selecting a tree node narrows the same BindingSource without querying again. Grid
' actions open the lot detail or ledger child forms with the current row's keys, and the header
' menu stores column visibility in a shared settings table.
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Security
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmMaterialLotQuery

    ''' <summary>
    ''' Running count shared by the recursive tree loaders; treeMaterialTypeLoad resets it before
    ''' each rebuild, and once it passes 10000 further loading stops.
    ''' </summary>
    Private mintCount As Integer

    ''' <summary>
    ''' Hold the arguments of the most recent CalcShowResult call, which btnRefresh_Click and
    ''' btnFilter_Click pass on; until the first call they keep these initial values.
    ''' </summary>
    Private mLotID As String = "@LotID"
    Private mStockName As String = "@StockName"
    Private mMaterialID As String = ""

    ''' <summary>
    ''' Sits between the folded table and the grid so that tree selection can Filter and the key
    ''' columns can Sort without another database query.
    ''' </summary>
    Private bdsQueryResult As New BindingSource

    ''' <summary>
    ''' Builds a parameterised SELECT from the three filters, fills a raw table, groups it into dt,
    ''' and binds dt to the grid before reloading the tree. Any exception is logged through
    ''' ActivityLogger, and the waiting form is hidden after the Try in every case.
    ''' </summary>
    Public Sub CalcShowResult(ByVal strLotID As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Try
            Call WarehouseHelpers.ShowWaitingForm("資料查詢執行中,請稍待...")
            Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
            Call DatabaseHelper.InsertRecord("")
            ' Lets the waiting form and grid style paint before the blocking database call.
            Call System.Windows.Forms.Application.DoEvents()
            mLotID = strLotID
            mStockName = strStockName
            mMaterialID = strMaterialID

            Dim tmpDataTable As New System.Data.DataTable
            Dim strSql As String = ""
            Dim lstParameters As New List(Of String)
            ' The filter's "不指定" as the lot argument means any lot, so no lot condition is added.
            If mLotID = "不指定" Then
            Else
                ' Each condition ends in " and " so that conditions can simply be appended; the
                ' last connector is removed below.
                strSql = "批號=? and "
                lstParameters.Add(mLotID)
            End If
            ' An empty store name or "不指定" adds no store condition. An empty material ID adds
            ' none either.
            If mStockName.Length > 0 AndAlso mStockName <> "不指定" Then
                strSql = strSql & "庫別=? and "
                lstParameters.Add(mStockName)
            End If
            If mMaterialID.Length > 0 Then
                strSql = strSql & "材料代號=? and "
                lstParameters.Add(mMaterialID)
            End If
            If strSql.Length > 0 Then
                ' If TakeLeft keeps the first Length − 4 characters, a lot-only filter "批號=? and "
                ' (9 characters) becomes "批號=? ", dropping the trailing "and ". With no
                ' conditions, strSql stays empty and the whole view is read.
                strSql = " where " & StringHelper.TakeLeft(strSql, strSql.Length - 4)
            End If
            strSql = "select * from 批號材料視圖" & strSql & ""

            Dim da As New System.Data.OleDb.OleDbDataAdapter(strSql, AppConfig.GetConnection())
            ' OleDb parameters are matched by position, not by name, so they must be added in the
            ' same order in which the "?" marks were appended above.
            For Each strParameter As String In lstParameters
                da.SelectCommand.Parameters.AddWithValue("?", strParameter)
            Next
            da.Fill(tmpDataTable)

            Dim dr As System.Data.DataRow
            For Each dr In tmpDataTable.Rows
                ' Blank 異動人員 values are filled in before grouping, because a group keeps the 異動人員
                ' of its first source row.
                If ConversionUtilities.ToStringOrEmpty(dr!異動人員) = "" Then
                    dr!異動人員 = "本系統"
                End If
            Next
            ' dt is the display table; the columns added here, in this order, become the grid's
            ' columns.
            Dim dt As New System.Data.DataTable
            Dim dc As System.Data.DataColumn
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "庫別"
                .DataType = GetType(System.String)
                .MaxLength = 20
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "流水帳類別"
                .DataType = GetType(System.String)
                .MaxLength = 20
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "材料批號"
                .DataType = GetType(System.String)
                .MaxLength = 50
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "異動人員"
                .DataType = GetType(System.String)
                .MaxLength = 20
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "入庫"
                .DataType = GetType(System.Double)
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "出庫"
                .DataType = GetType(System.Double)
            End With
            dt.Columns.Add(dc)
            dc = New System.Data.DataColumn
            With dc
                .ColumnName = "庫存"
                .DataType = GetType(System.Double)
            End With
            dt.Columns.Add(dc)
            ' 批號 and 材料代號 are kept so that the tree filter and the detail and ledger actions can
            ' read them from the grid row.
            dt.Columns.Add("批號", GetType(System.String))
            dt.Columns.Add("材料代號", GetType(System.String))

            Dim drSearchResult() As System.Data.DataRow
            For Each dr In tmpDataTable.Rows
                ' Looks for an existing group with the same store, ledger category and material
                ' lot; the search scans dt once for every source row.
                drSearchResult = dt.Select("庫別='" & dr!庫別 & "' and 流水帳類別='" & dr!流水帳類別 & "' and 材料批號='" & dr!材料批號 & "'")
                ' A new group copies its keys and descriptive fields from this first row. Only one
                ' of 入庫 and 出庫 is set, and the other stays DBNull.
                If drSearchResult.Length = 0 Then
                    Dim nr As System.Data.DataRow = dt.NewRow
                    nr!庫別 = dr!庫別
                    nr!流水帳類別 = dr!流水帳類別
                    nr!材料批號 = dr!材料批號
                    nr!異動人員 = dr!異動人員
                    nr!批號 = dr!批號
                    nr!材料代號 = dr!材料代號
                    If dr!流水帳類別 = "入庫" Then
                        nr!入庫 = IIf(IsDBNull(dr!異動量), 0, dr!異動量)
                    Else
                        nr!出庫 = IIf(IsDBNull(dr!異動量), 0, dr!異動量)
                    End If
                    dt.Rows.Add(nr)
                Else
                    ' Every row in a group shares its 流水帳類別, so the column being added to here was
                    ' already set when the group was created and is not DBNull.
                    If dr!流水帳類別 = "入庫" Then
                        drSearchResult(0)!入庫 = drSearchResult(0)!入庫 + IIf(IsDBNull(dr!異動量), 0, dr!異動量)
                    Else
                        drSearchResult(0)!出庫 = drSearchResult(0)!出庫 + IIf(IsDBNull(dr!異動量), 0, dr!異動量)
                    End If
                End If
            Next
            For Each dr In dt.Rows
                dr!庫存 = ConversionUtilities.ToDoubleOrZero(dr!入庫) - ConversionUtilities.ToDoubleOrZero(dr!出庫)
            Next
            bdsQueryResult.DataSource = dt
            bdsQueryResult.Sort = "庫別,流水帳類別,材料批號"

            dgvDataList.DataSource = bdsQueryResult
            System.Windows.Forms.Application.DoEvents()
            ' Reloading the tree resets its selection to the root, and that selection change
            ' passes through treeMaterialType_AfterSelect, which reapplies the filter.
            Call treeMaterialTypeLoad()
            Call WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
            Call WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ",CalcShowResult", MessageBoxIcon.Warning, False)
        End Try
        Call WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Reloads the InventoryData tables, clears the tree and adds the root node named "*". It
    ''' resets mintCount and then builds the category levels below the root.
    ''' </summary>
    Private Function treeMaterialTypeLoad() As Boolean
        Call InventoryData.LoadTables()
        treeMaterialType.HideSelection = False
        treeMaterialType.Nodes.Clear()
        treeMaterialType.ImageList = Me.ImageList1

        Dim iNode As New System.Windows.Forms.TreeNode
        With iNode
            .Name = "*"
            .Text = "材料類別"
            .ImageIndex = 0
        End With
        treeMaterialType.Nodes.Add(iNode)
        mintCount = 0
        Call SubTreeMaterialTypeLoad(iNode)
        iNode.Expand()
        treeMaterialType.SelectedNode = iNode
        Return True
    End Function

    ''' <summary>
    ''' Top-level categories are rows whose 材料類別代號 is exactly 5 characters long; each one gets its
    ''' descendants loaded recursively. mintCount rises for every row scanned here and for every
    ''' child node added below, and the scan stops once it passes 10000.
    ''' </summary>
    Private Function SubTreeMaterialTypeLoad(ByVal iNode As System.Windows.Forms.TreeNode) As Boolean
        For Each dr As System.Data.DataRow In InventoryData.MaterialTable.Rows
            If dr!材料類別代號.ToString.Length = 5 Then
                Dim subNode As New System.Windows.Forms.TreeNode
                With subNode
                    .Name = dr!材料類別代號
                    .Text = dr!材料類別名稱
                    .ImageIndex = 1
                    .SelectedImageIndex = 2
                End With
                iNode.Nodes.Add(subNode)
                Call treeChildMaterialTypeLoad(subNode, 1)
            End If
            mintCount = mintCount + 1
            If mintCount > 10000 Then
                Return False
            End If
        Next
    End Function

    '在出現材料品項可選擇的節點上出現其下所屬之各節點
    Private Sub treeChildMaterialTypeLoad(ByVal iNode As System.Windows.Forms.TreeNode, ByVal lvl As Integer)
        Dim ds() As System.Data.DataRow
        ' Children are rows whose 父類別 equals this node's Name. A row is kept only if its code is
        ' exactly 5 characters longer than the parent's code, so a 5-character parent takes only
        ' 10-character children.
        ds = InventoryData.MaterialTable.Select("父類別='" & iNode.Name & "'")
        For i As Integer = 0 To ds.Length - 1
            If ds(i)!材料類別代號 <> iNode.Name And _
                ds(i)!材料類別代號.ToString.Length - 5 = iNode.Name.Length Then
                Dim subNode As New System.Windows.Forms.TreeNode
                With subNode
                    .Name = ds(i)!材料類別代號
                    .Text = ds(i)!材料類別名稱
                    .ImageIndex = 1
                    .SelectedImageIndex = 2
                End With
                iNode.Nodes.Add(subNode)
                ' Depth-first recursion: each child's whole subtree and its materials are built
                ' before the next sibling is added.
                Call treeChildMaterialTypeLoad(subNode, lvl + 1)
                mintCount = mintCount + 1
                If mintCount > 10000 Then
                    ' Leaving here skips ShowMaterialType and the expansion step for this node.
                    Exit Sub
                End If
            End If
        Next

        ' Materials are appended after the sub-categories, so each category lists its
        ' sub-categories first and its material leaves last.
        Call ShowMaterialType(iNode)

        ' Top-level categories are called with lvl 1 and their children with 2, so only the first
        ' level under the root is expanded.
        If lvl < 2 Then
            iNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Adds one leaf for every StockTable row whose 材料類別 equals the node's Name. Leaves get Tag "M"
    ''' plus the material code and no Name, which is how AfterSelect tells them apart from category
    ''' nodes. Image 3 or 4 follows the 可用 flag.
    ''' </summary>
    Private Function ShowMaterialType(ByVal iNode As System.Windows.Forms.TreeNode) As Boolean
        Dim dr As System.Data.DataRow
        Dim strValue As String = iNode.Name

        For Each dr In InventoryData.StockTable.Rows
            If dr!材料類別 = strValue Then
                Dim subNode As New System.Windows.Forms.TreeNode
                With subNode
                    .Tag = "M" & dr!材料代號
                    .Text = dr!材料代號 & "-" & dr!材料簡稱 & "-" & dr!規格型號
                    If dr!可用 Then
                        .ImageIndex = 3
                    Else
                        .ImageIndex = 4
                    End If
                    .SelectedImageIndex = 2
                End With

                iNode.Nodes.Add(subNode)
            End If
        Next
        Return True
    End Function

    Private Sub treeMaterialType_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaterialType.AfterSelect
        Try
            ' Category nodes have no Tag, so they give an empty string here and fall through to
            ' the prefix filter below.
            Dim selectNodeName As String = ConversionUtilities.ToStringOrEmpty(e.Node.Tag)

            If StringHelper.TakeLeft(selectNodeName, 1) = "M" Then
                selectNodeName = StringHelper.TakeRight(selectNodeName, selectNodeName.Length - 1)
                ' A material leaf filters to an exact 材料代號 match.
                bdsQueryResult.Filter = "材料代號='" & selectNodeName & "'"
                Exit Sub
            End If
            Dim selectClassNodeName As String = e.Node.Name

            ' A category node keeps grid rows whose 材料代號 begins with the category's code. If the
            ' filter raises an error, it is cleared and every row is shown.
            bdsQueryResult.Filter = "材料代號 like '" & selectClassNodeName & "%'"
        Catch ex As Exception
            bdsQueryResult.Filter = ""
        End Try

    End Sub

    Private Sub frmMaterialLotQuery_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '將所作的異動存檔
        Call WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        Call WarehouseHelpers.SaveControlStates(Me)
        ' Bounds are saved only in the Normal state, so maximised or minimised sizes are not
        ' stored as the form's location.
        If Me.WindowState = FormWindowState.Normal Then
            Call WarehouseHelpers.SaveFormLocation(Me)
        End If

    End Sub

    Private Sub frmMaterialLotQuery_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call WarehouseHelpers.RestoreFormLocation(Me)
        Call WarehouseHelpers.RestoreControlStates(Me)
        System.Windows.Forms.Application.DoEvents()
        Try
            ' These indexes 0 to 4 are the ImageIndex values used by the tree builders. If any
            ' file fails to load, the empty Catch skips every image after it.
            ImageList1.Images.Add(0, Image.FromFile(Application.StartupPath & "\earth.ico"))
            ImageList1.Images.Add(1, Image.FromFile(Application.StartupPath & "\folderclosedhs.ico"))
            ImageList1.Images.Add(2, Image.FromFile(Application.StartupPath & "\FolderOpened.ico"))
            ImageList1.Images.Add(3, Image.FromFile(Application.StartupPath & "\Box.ico"))
            ImageList1.Images.Add(4, Image.FromFile(Application.StartupPath & "\BoxError.ico"))
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\篩選.ico")
            btnRefresh.Image = Image.FromFile(Application.StartupPath & "\刷新.ico")
            btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\excel.ico")
            btnStockSubsidiaryLedger.Image = Image.FromFile(Application.StartupPath & "\bill.ico")
            btnEnterDetail.Image = Image.FromFile(Application.StartupPath & "")
            btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\德法HCAS驗證_結果.ico")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnFilter_Click(sender As System.Object, e As System.EventArgs) Handles btnFilter.Click
        ' The modal dialog starts from the current filter values; the form is disposed once the
        ' dialog closes.
        Dim qrForm As New frmMaterialLotQuery_filter(mLotID, mStockName, mMaterialID)
        qrForm.ShowDialog(Me)
        qrForm.Dispose()
    End Sub

    Private Sub btnExportToExcel_Click(sender As System.Object, e As System.EventArgs) Handles btnExportToExcel.Click
        Call WarehouseHelpers.ExportGridToExcel(dgvDataList, Text, 1)
    End Sub

    ''' <summary>
    ''' Opens the lot detail for the current row, reusing an open detail form if ActivateChildWindow
    ''' finds one. 批號 and 庫別 are read through FormattedValue, and dgv_CellFormatting does not alter
    ''' those two columns, so these values match the stored text.
    ''' </summary>
    Private Sub btnEnterDetail_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterDetail.Click
        '進入批號明細
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Dim dgvr As System.Windows.Forms.DataGridViewRow
        dgvr = dgvDataList.CurrentRow
        If Not ConversionUtilities.ActivateChildWindow("frmMaterialLotDetail") Then
            Call WarehouseHelpers.ShowWaitingForm("")
            WarehouseHelpers.MaterialLotDetailForm = New frmMaterialLotDetail
            WarehouseHelpers.MaterialLotDetailForm.MdiParent = My.Forms.frmMain
            WarehouseHelpers.MaterialLotDetailForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.MaterialLotDetailForm.CalcShowResult(CStr(dgvr.Cells("批號").FormattedValue), CStr(dgvr.Cells("庫別").FormattedValue), CStr(dgvr.Cells("材料代號").Value))
    End Sub

    Private Sub btnStockSubsidiaryLedger_Click(sender As System.Object, e As System.EventArgs) Handles btnStockSubsidiaryLedger.Click
        '進入庫存流水帳
        If Not FlagTable.ReadFlag("fStockSubsidiaryLedger") Then
            MessageBox.Show("您無權執行庫存流水帳查詢!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        Dim dgvr As System.Windows.Forms.DataGridViewRow
        dgvr = dgvDataList.CurrentRow
        If Not ConversionUtilities.ActivateChildWindow("frmStockSubsidiaryLedger") Then
            Call WarehouseHelpers.ShowWaitingForm("")
            WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger
            WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = My.Forms.frmMain
            WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        ' The first two arguments are passed empty, and only the store and material of the current
        ' row are given to the ledger.
        WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult("", "", CStr(dgvr.Cells("庫別").FormattedValue), CStr(dgvr.Cells("材料代號").Value))
    End Sub

    Private Sub btnHelpTip_Click(sender As System.Object, e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show("", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Call WarehouseHelpers.ShowWaitingForm("刷新執行中,請稍待...")
        ' Reruns the query with the stored filters. CalcShowResult also shows and hides its own
        ' waiting form.
        Call CalcShowResult(mLotID, mStockName, mMaterialID)
        Call WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the column menu from the MainDataTable settings for this form and grid. The first
    ''' loop removes item 0 once for each original item, which empties the menu. Each item's Name is
    ''' the grid column, and its Tag is the display index that ContextMenuDGVItem uses to find its
    ''' settings row again.
    ''' </summary>
    Private Sub ContextMenuDGV_GenerateMenuItem(strFatherForm As String, strTagControl As String)
        Try
            '於顯示列設定功能表中加入選項
            Dim i As Short
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            Dim tmpDataTable As System.Data.DataTable = WarehouseHelpers.MainDataTable
            Dim dr() As System.Data.DataRow
            dr = tmpDataTable.Select("strFatherForm='" & strFatherForm & "' and strTargerControl='" & strTagControl & "'")
            Dim dc As System.Windows.Forms.ToolStripMenuItem
            For i = 0 To dr.Length - 1
                dc = New System.Windows.Forms.ToolStripMenuItem
                dc.Name = dr(i)("strColumns")
                dc.CheckOnClick = True
                dc.Checked = dr(i)("bolDisplay")
                dc.Text = dr(i)("strHead")
                dc.Tag = dr(i)("intDisplayIndex")
                AddHandler dc.CheckedChanged, AddressOf ContextMenuDGVItem
                ContextMenuDGV.Items.Add(dc)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the toggled visibility to the matching settings row through MainDataAdapter and
    ''' accepts the change before showing or hiding the column. On any failure, the item, the rows
    ''' found and this handler are passed to UndoColumnToggle.
    ''' </summary>
    Private Sub ContextMenuDGVItem(sender As System.Object, e As System.EventArgs)
        Dim menuItem As System.Windows.Forms.ToolStripMenuItem = sender
        Dim settingRows() As System.Data.DataRow = Nothing
        Try

            settingRows = WarehouseHelpers.MainDataTable.Select("strFatherForm='" & Me.Name & "' and strTargerControl='" & dgvDataList.Name & "' and intDisplayIndex=" & menuItem.Tag)
            settingRows(0)("bolDisplay") = menuItem.Checked
            Call WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            settingRows(0).AcceptChanges()
            dgvDataList.Columns(menuItem.Name).Visible = menuItem.Checked

        Catch ex As Exception
            WarehouseHelpers.UndoColumnToggle(menuItem, settingRows, AddressOf ContextMenuDGVItem, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only right-clicks on column headers. The menu is placed at the column's left edge in
    ''' the grid plus the click offset within the header, nudged by 2 pixels.
    ''' </summary>
    Private Sub dgv命令下單明細_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim localLeftStart As Long = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call ContextMenuDGV_GenerateMenuItem(Me.Name, dgvDataList.Name)
            ContextMenuDGV.Show(dgvDataList, localLeftStart + e.Location.X + 2, e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDataList_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        '進入批號明細
        If dgvDataList.RowCount = 0 Then
            Exit Sub
        End If
        ' A row index of -1 means the column header was double-clicked, which has no row to open.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Dim dgvr As System.Windows.Forms.DataGridViewRow
        dgvr = dgvDataList.Rows(e.RowIndex)
        If Not ConversionUtilities.ActivateChildWindow("frmMaterialLotDetail") Then
            Call WarehouseHelpers.ShowWaitingForm("")
            WarehouseHelpers.MaterialLotDetailForm = New frmMaterialLotDetail
            WarehouseHelpers.MaterialLotDetailForm.MdiParent = My.Forms.frmMain
            WarehouseHelpers.MaterialLotDetailForm.Show()
            Call WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.MaterialLotDetailForm.CalcShowResult(CStr(dgvr.Cells("批號").FormattedValue), CStr(dgvr.Cells("庫別").FormattedValue), CStr(dgvr.Cells("材料代號").Value))
    End Sub

    ''' <summary>
    ''' Any formatting error is swallowed, and the cell then shows its raw value.
    ''' </summary>
    Private Sub dgv_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            '將數值金額等資料依格式呈現
            If dgvDataList.Columns(e.ColumnIndex).Name = "材料批號" Then
                ' The lot is shown followed by a tab and its full description.
                e.Value = e.Value & ControlChars.Tab & InventoryData.GetFullDescription(e.Value)
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "異動人員" Then
                e.Value = InventoryData.LookupMaterial(e.Value)
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "入庫" OrElse dgvDataList.Columns(e.ColumnIndex).Name = "出庫" Then
                ' Math.Round rounds to a whole number, so quantities below 0.5, such as 0.4, show
                ' as blank, while 2.6 still shows as 2.6.
                If Math.Round(e.Value) < 0.0000001 Then
                    e.Value = ""
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "庫存" Then
                ' Stock that rounds to zero, such as −0.3, is blanked. Any other negative value is
                ' highlighted with red background and white text.
                If Math.Abs(Math.Round(e.Value)) < 0.0000001 Then
                    e.Value = ""
                ElseIf CDbl(e.Value) < -0.0000001 Then
                    dgvDataList(e.ColumnIndex, e.RowIndex).Style.BackColor = System.Drawing.Color.Red
                    dgvDataList(e.ColumnIndex, e.RowIndex).Style.ForeColor = System.Drawing.Color.White
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvDataList_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' Header and cell drawing is handed to PaintGroupedHeader.
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgv_DataError(sender As System.Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        Call ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ",dgv_DataError", MessageBoxIcon.Warning, True)
        ' Cancelling keeps the grid from raising its default error dialog after the error is
        ' logged.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Repaints the whole form after a resize or a grid scroll, which also redraws cells drawn by
    ''' PaintGroupedHeader.
    ''' </summary>
    Private Sub frmMaterialLotQuery_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd, dgvDataList.Scroll
        Me.Refresh()
    End Sub

End Class
End Namespace
