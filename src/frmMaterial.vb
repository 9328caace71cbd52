' Maintains the material category tree and the material list shown beside it. The tree is rebuilt
' from MaterialTable rows, linked by 上级id and by code length, and the selected node's Name filters
' StockTable rows into dgvDBList through bindingsourceMaterial. Renames, drag-and-drop moves,
' sibling swaps, additions and deletions each edit MaterialTable rows and push them through
' MaterialAdapter. Moves and swaps then reload the tree and reselect a node by its Name. List
' items are added, edited or viewed through frmMaterial_edit, with mOperation holding the mode
' while that dialog is open, and are deleted either singly or together with their dependent
' instruction, balance and ledger rows. A pinyin search temporarily overwrites each StockTable
' row's 拼音码 with a score and puts the saved values back when the box is cleared.
Imports System.Collections.Generic

Namespace EasyWareHouseManagement
Public Class frmMaterial

    ''' <summary>
    ''' Shared recursion guard for Rebuild_treeMaterialType, Rebuild_SubNodes and Fun_FindNodePath.
    ''' Each of them stops once the count passes 10000. load_treeMaterialType resets it to 0 before
    ''' a rebuild.
    ''' </summary>
    Private mTreeRebuildCounter As Integer
    ''' <summary>
    ''' Tracks whether the tree is expanded. btnExpendTree flips it, and a tree reload sets it to
    ''' True because the reload expands everything.
    ''' </summary>
    Private mFlagTreeExpended As Boolean
    ''' <summary>
    ''' Name of the last selected node, kept so btnExpendTree can reselect it after expanding the
    ''' whole tree.
    ''' </summary>
    Private mCurrentMaterialNodeName As String
    Public mOperation As String ' 传递给子窗体的参数：New=新增、Edit=编辑、Info=查看
    ''' <summary>
    ''' Original 拼音码 values keyed by DataRow reference. A row is added the first time a search
    ''' touches it, and the dictionary is emptied by RestorePinYinCodes.
    ''' </summary>
    Private mPinYinCodes As New Dictionary(Of DataRow, Object)


    ''' <summary>
    ''' Saves grid changes and control states, then saves the form location.
    ''' </summary>
    Private Sub frmMaterial_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        AppUtilities.WarehouseHelpers.SaveControlStates(Me)
        ' The location is stored only from the Normal state, so minimized or maximized bounds are
        ' never saved and restored.
        If Me.WindowState = FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
    ''' <summary>
    ''' Registers this instance as AppUtilities.WarehouseHelpers.MaterialForm, which the delete
    ''' handlers use to refresh dgvDBList. It then restores layout, loads icons, applies edit
    ''' permissions, builds the tree and binds the list.
    ''' </summary>
    Private Sub frmMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 窗体载入时，重新读取参数配置表的内容
        AppUtilities.WarehouseHelpers.MaterialForm = Me
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        AppUtilities.WarehouseHelpers.RestoreControlStates(Me)
        ' Lets pending paint and layout messages run after the saved layout is applied and before
        ' the slower loading below.
        Application.DoEvents()
        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)

        dgvDBList.RowTemplate.Height = 20
        Application.DoEvents()
        Try
            ' Image indexes 0, 1 and 2 are the ones the tree nodes use: 0 for the root, 1 for a
            ' normal node and 2 for a selected one. If any file is missing, the empty Catch skips
            ' every image after it.
            Me.ImageList1.Images.Add(0, Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_folder_close.bmp"))
            Me.ImageList1.Images.Add(1, Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_file.bmp"))
            Me.ImageList1.Images.Add(2, Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_folder_open.bmp"))
            Me.btnExpendTree.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_treeview.bmp")
            Me.btnNewMaterialItem.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_new.bmp")
            Me.btnEditMaterialItem.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_glasses.bmp")
            Me.btnDeleteMaterialItem.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_delete2.bmp")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_ExportToExcel.bmp")
            Me.btnOpenSubsidiaryLedger.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_account.bmp")
            Me.btnReCalcMaterialFullName.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_recalc.bmp")

            Me.btnSelectColumn.Image = Image.FromFile(Application.StartupPath & "\Config\Bitmaps\icon_setting.bmp")
        Catch
        End Try
        ' 判断用户权限，只读用户的按钮功能被锁定
        If Security.FlagTable.ReadFlag("fMaterialType_edit") = False Then
            ' Without the fMaterialType_edit flag, nodes can be neither dropped nor renamed in
            ' place. The buttons check the same flag again when clicked.
            Me.treeMaterialType.AllowDrop = False
            '移除拖放调节
            Me.treeMaterialType.LabelEdit = False
            '树结构的节点无法修改
        Else
            Me.treeMaterialType.AllowDrop = True
            Me.treeMaterialType.LabelEdit = True
        End If
        Application.DoEvents()
        ' The tree must be built first because Buildbind filters on treeMaterialType.SelectedNode,
        ' which the tree load sets to the root.
        load_treeMaterialType() : Application.DoEvents()
        Buildbind()
        Logging.DatabaseHelper.InsertRecord("打开窗体：Material (materials.dbf)")
    End Sub
    '载入树视图
    ' ++++++++++++++++++++++++++++++++++++++++++++
    Private Function load_treeMaterialType() As Boolean
        ' Reloads the data tables so the tree reflects the current database contents.
        WarehouseData.InventoryData.LoadTables()
        ' 从物料代码数据源中提取树形结构
        treeMaterialType.HideSelection = False
        ' Clearing the nodes discards every TreeNode object, so callers that need to reselect a
        ' node keep its Name, not the node itself.
        treeMaterialType.Nodes.Clear()
        treeMaterialType.ImageList = ImageList1
        Dim addnode As New TreeNode
        ' The Name "0" marks the root. Other handlers use it to block editing, dragging, dropping
        ' onto it and deleting it.
        addnode.Name = "0"
        addnode.Text = "物料类别树"
        addnode.ImageIndex = 0
        treeMaterialType.Nodes.Add(addnode)
        ' Starts the guard at 0 so each rebuild gets the full 10000-step budget.
        mTreeRebuildCounter = 0
        Rebuild_treeMaterialType(addnode)
        addnode.ExpandAll()
        mFlagTreeExpended = True
        ' Setting SelectedNode raises AfterSelect, which rebinds the list and sets the button
        ' states for the root.
        treeMaterialType.SelectedNode = addnode
        Return True
    End Function
    ''' <summary>
    ''' Adds one top-level node for each row with a five-character 物料代码 and lets Rebuild_SubNodes
    ''' fill in everything below it. Returns False when the guard trips; load_treeMaterialType does
    ''' not read the result.
    ''' </summary>
    Private Function Rebuild_treeMaterialType(ByVal CurrentNode As TreeNode) As Boolean
        '递归调用
        For Each drNode As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            ' A five-character code marks a top-level category. Longer codes are placed under
            ' their parents by Rebuild_SubNodes.
            If drNode("物料代码").ToString.Length = 5 Then
                Dim addnode As New TreeNode
                addnode.Name = drNode("id")
                addnode.Text = drNode("物料名称")
                addnode.ImageIndex = 1
                addnode.SelectedImageIndex = 2
                CurrentNode.Nodes.Add(addnode)
                Rebuild_SubNodes(addnode)
            End If
            ' The guard counts every row scanned, not only the rows added, so a table of more than
            ' 10000 rows stops the top level early.
            mTreeRebuildCounter = mTreeRebuildCounter + 1
            '防止死循环
            If mTreeRebuildCounter > 10000 Then Return False
        Next
    End Function

    ''' <summary>
    ''' Depth-first recursion that attaches, under CurrentNode, each row whose 上级id equals
    ''' CurrentNode.Name.
    ''' </summary>
    Private Sub Rebuild_SubNodes(ByVal CurrentNode As TreeNode)
        ' The filter string is built from the node Name, so a Name containing a quote changes the
        ' expression.
        Dim SubNodes() As DataRow = WarehouseData.InventoryData.MaterialTable.Select("上级id='" & CurrentNode.Name & "'")
        '从子级开始增加，初始为0
        For ii As Integer = 0 To SubNodes.Length - 1
            ' Besides the parent match, the child's code must be exactly five characters longer
            ' than the parent's Name. For example, under a Name of length 5, only 10-character
            ' codes are attached, and a 15-character code with the same 上级id is skipped.
            If SubNodes(ii)("上级id") = CurrentNode.Name _
                And SubNodes(ii)("物料代码").ToString.Length - 5 = CurrentNode.Name.Length Then
                Dim addnode As New TreeNode
                addnode.Name = SubNodes(ii)("id")
                addnode.Text = SubNodes(ii)("物料名称")
                addnode.ImageIndex = 1
                addnode.SelectedImageIndex = 2
                CurrentNode.Nodes.Add(addnode)
                Rebuild_SubNodes(addnode)
                '递归方式调用自己
                mTreeRebuildCounter = mTreeRebuildCounter + 1
                ' Exit Sub leaves only this level. Callers higher up keep looping, but each of
                ' them checks the counter again after its next child.
                If mTreeRebuildCounter > 10000 Then
                    Exit Sub
                End If
            End If
        Next
    End Sub
   
    ' 树形视图选择事件
    ' +++++++++++++++++++++++++++++++++
    Private Sub treeMaterialType_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeMaterialType.AfterLabelEdit
        ' 重命名一个节点的事件过程
        Try
            ' Label is Nothing when the edit is cancelled or the text is left unchanged, so there
            ' is nothing to save.
            If e.Label Is Nothing Then Exit Sub
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(e.Label) Or Trim(e.Label).Length = 0 Then
                e.CancelEdit = True
                MessageBox.Show("名称中包含不允许的文字或为空…", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The same pattern string is passed to ContainsAnyChar and shown to the user in the
            ' rejection message.
            Dim likechar As String = "*,*;*-*$*:*$*?*!*#"
            If Global.Text.StringHelper.ContainsAnyChar(e.Label, likechar) = True Then
                e.CancelEdit = True
                MessageBox.Show("物料名称中不可包含以下任何字符: " & likechar, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            '检查重复名称
            For Each parent_nodes As TreeNode In Me.treeMaterialType.SelectedNode.Parent.Nodes
                ' The loop runs over the renamed node's siblings and the node itself. Any sibling
                ' already using the new text cancels the rename.
                If parent_nodes.Text = e.Label Then
                    e.CancelEdit = True
                    MessageBox.Show("已存在此名称的物料资料：" & e.Label, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next
            '名称检查通过
            Logging.DatabaseHelper.InsertRecord("将名称从 " & treeMaterialType.SelectedNode.Text & " 修改为 " & e.Label)
            '修改物料索引表
            For Each dRow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
                ' The row is matched by id against the node Name. Each match is written through
                ' MaterialAdapter and accepted right away, so the in-memory table holds no pending
                ' edits.
                If dRow("id") = treeMaterialType.SelectedNode.Name Then
                    dRow("物料名称") = e.Label
                    WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
                    WarehouseData.InventoryData.MaterialTable.AcceptChanges()
                End If
            Next
            ' Marks the shared data as changed so that later steps know it must be reloaded.
            WarehouseData.InventoryData.HasPendingChanges = True
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the list to the new node, then narrows the four tree-edit buttons with a series of
    ''' rules. Every button starts enabled, and each rule can only turn a button off.
    ''' </summary>
    Private Sub treeMaterialType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaterialType.AfterSelect
        ' ANDing a button with rootNodeRestri (False) disables it, and ANDing with subNodeRestri
        ' (True) leaves it as it was.
        Dim rootNodeRestri As Boolean = False
        Dim subNodeRestri As Boolean = True


        Try
            ' Clearing txtPinYinFind raises TextChanged, which restores the saved 拼音码 values
            ' before Buildbind resets the filter and sort.
            mCurrentMaterialNodeName = treeMaterialType.SelectedNode.Name
            txtPinYinFind.Text = ""
            Buildbind()

            btnAddNextLevelTreeNode.Enabled = True
            btnDeleteCurrentTreeNode.Enabled = True
            btnMoveDown.Enabled = True
            btnMoveup.Enabled = True

            If treeMaterialType.SelectedNode Is Nothing Then
                btnAddNextLevelTreeNode.Enabled = rootNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = rootNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = rootNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = rootNodeRestri And btnMoveup.Enabled
            End If

            ' For the root, only adding a child stays enabled. Reading Parent.Nodes below throws
            ' on the root, and the empty Catch ends the handler with this state in place.
            If treeMaterialType.SelectedNode.Name = 0 Then
                btnAddNextLevelTreeNode.Enabled = subNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = rootNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = rootNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = rootNodeRestri And btnMoveup.Enabled
            End If

            ' A node with children cannot be deleted. Moving it stays allowed.
            If treeMaterialType.SelectedNode.Nodes.Count > 0 Then
                btnAddNextLevelTreeNode.Enabled = subNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = rootNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = subNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = subNodeRestri And btnMoveup.Enabled
            End If

            ' An only child has no sibling to swap with, so both move buttons are disabled.
            If treeMaterialType.SelectedNode.Parent.Nodes.Count = 1 Then
                btnAddNextLevelTreeNode.Enabled = subNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = subNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = rootNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = rootNodeRestri And btnMoveup.Enabled
            End If

            ' The first of several siblings can only move down.
            If treeMaterialType.SelectedNode.Parent.Nodes.Count > 1 And _
               treeMaterialType.SelectedNode.Index = 0 Then
                btnAddNextLevelTreeNode.Enabled = subNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = subNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = subNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = rootNodeRestri And btnMoveup.Enabled
            End If

            ' The last of several siblings can only move up. btnMoveup and btnMoveDown rely on
            ' these rules to keep the sibling index in range.
            If treeMaterialType.SelectedNode.Parent.Nodes.Count > 1 And _
                treeMaterialType.SelectedNode.Index = treeMaterialType.SelectedNode.Parent.Nodes.Count - 1 Then
                btnAddNextLevelTreeNode.Enabled = subNodeRestri And btnAddNextLevelTreeNode.Enabled
                btnDeleteCurrentTreeNode.Enabled = subNodeRestri And btnDeleteCurrentTreeNode.Enabled
                btnMoveDown.Enabled = rootNodeRestri And btnMoveDown.Enabled
                btnMoveup.Enabled = subNodeRestri And btnMoveup.Enabled
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Blocks renaming the root, including an edit started with F2.
    ''' </summary>
    Private Sub treeMaterialType_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeMaterialType.BeforeLabelEdit
        If e.Node.Name = "0" Then e.CancelEdit = True
    End Sub

    ' 树事件
    ' ***********************************
    ' ====拖放，用于更改层级关系========
    Private Sub treeMaterialType_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeMaterialType.DragDrop
        ' 从树形控件拖动内容到另一个节点位置，修改父子关系
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            ' A TreeNode dropped here re-parents a category: the dragged row gets a new code under
            ' the target, and every 上级id that starts with the dragged Name is rewritten.
            Dim tree As TreeView
            tree = CType(sender, TreeView)
            Dim clientPoint As Point = New Point(e.X, e.Y)
            ' e.X and e.Y are screen coordinates, so they are converted to tree client coordinates
            ' before the hit test.
            Dim targetPoint As Point = tree.PointToClient(clientPoint) '转换为窗体坐标，以进行下一步的定位
            Dim target As TreeNode = CType(sender, TreeView).GetNodeAt(targetPoint) ' 获取此点TreeNode实例
            If target Is Nothing Then Exit Sub
            Dim dragNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' Dropping a node onto itself changes nothing.
            If target.Name = dragNode.Name Then Exit Sub '目的地与原位置相同，无需操作
            ' is_MoveableMaterialNode returns True when the target's Name starts with the dragged
            ' Name, which means the target lies inside the dragged branch. That drop is refused.
            If is_MoveableMaterialNode(dragNode.Name, target.Name) = True And target.Name.ToString <> "0" Then
                MessageBox.Show("不能将可移动的定额资料：" & dragNode.Text & "从 " & target.Text & " 移动回根目录！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' If the target already has a child with the same text, the drop is refused so the
            ' siblings keep distinct names.
            For Each target_subnodes As TreeNode In target.Nodes
                If target_subnodes.Text = dragNode.Text Then
                    MessageBox.Show("已将定额资料：" & dragNode.Text & " 从" & target.Text & "目录移动到根目录！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next
            ' The combined length of the two Names is capped at 45, the same limit
            ' btnAddNextLevelTreeNode enforces.
            If dragNode.Name.Length + target.Name.Length > 45 Then
                MessageBox.Show("物料结构过长，不能操作！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Logging.DatabaseHelper.InsertRecord("将节点（" & dragNode.Text & "）的上级修改为（" & target.Text & "）")
            Dim newMaterialCode As String
            '通过修改编号，来调整物料代码表的上下级关系
            newMaterialCode = ""
            ' GenerateNextCode is called with the target's Name to obtain the dragged row's new
            ' 物料代码. The row is saved immediately.
            For Each dRow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
                If dRow("id") = dragNode.Name Then
                    newMaterialCode = WarehouseData.InventoryData.GenerateNextCode(target.Name)
                    dRow("物料代码") = newMaterialCode
                    WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
                    WarehouseData.InventoryData.MaterialTable.AcceptChanges()
                End If
            Next
            ' Rewrites the prefix of each 上级id that starts with the dragged Name. For example, a
            ' dragged Name "AB", a new code "XY" and a 上级id "ABC" give "XY" followed by "C", the
            ' right-hand part left after removing the old prefix length.
            For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
                If InStr(drow("上级id"), dragNode.Name, CompareMethod.Text) = 1 Then
                    drow("上级id") = newMaterialCode & _
                     Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").ToString.Length - dragNode.Name.Length))
                    WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
                    WarehouseData.InventoryData.MaterialTable.AcceptChanges()
                End If
            Next
            '刷新树状图
            load_treeMaterialType()
            ' Restarts the guard so the search that follows gets the full budget and is not cut
            ' short by the count left from the rebuild.
            mTreeRebuildCounter = 0
            ' The reload replaced every node, so the moved node is found again by its Name.
            Fun_FindNodePath(Me.treeMaterialType.Nodes(0), dragNode.Name)
        ElseIf e.Data.GetDataPresent("System.Windows.Forms.DataGridViewRow", False) Then
            '从资料列表拖动内容到树形结构，以拖动物料名称的内容到特定节点下，调整所属分类
            Dim dgRow As DataGridViewRow
            ' A grid row dropped here moves that material under the target category.
            dgRow = CType(e.Data.GetData("System.Windows.Forms.DataGridViewRow"), DataGridViewRow)
            Dim tree As TreeView '获取到代码分配树形结构
            tree = CType(sender, TreeView)
            '将系统相对坐标转换到TreeView遵循的坐标系当中（相对坐标）
            Dim clientPoint As Point = New Point(e.X, e.Y) '获取TreeNode离开事件发生的位置
            Dim targetPoint As Point = tree.PointToClient(clientPoint) '转换为窗体坐标，以进行下一步的定位
            '获取此点TreeNode实例
            Dim target As TreeNode = CType(sender, TreeView).GetNodeAt(targetPoint)
            If target Is Nothing Then Exit Sub
            ' Materials cannot be moved directly under the root.
            If target.Name = "0" Then
                Exit Sub '不得改变代码为0的目录的内容
            Else
                Call MoveMaterialToCategory(CType(dgRow.Cells("物料名称").Value, String), target.Name, target.Text) '修改物料名称
            End If
        End If
        ' Set after either branch completes. The early exits above return before reaching it.
        WarehouseData.InventoryData.HasPendingChanges = True

    End Sub
    ''' <summary>
    ''' Updates 上级id in the database for the named material, then mirrors the change in the
    ''' in-memory StockTable so the list does not need a reload.
    ''' </summary>
    Private Sub MoveMaterialToCategory(ByVal v_materialname As String, ByVal v_parentid As String, ByVal Parentname As String)
        '将物料名称修改到指定目录下面(v_materialname物料名称 ,v_parentid 上级目录id)
        Dim drUpdate() As DataRow
        Try
            Dim mysql As String
            ' The update matches by 物料名称, so every database row with that name is moved. Single
            ' quotes are doubled for the SQL literal.
            mysql = "Update materials set 上级id='" & Replace(v_parentid, "'", "''") & "' where 物料名称='" & Replace(v_materialname, "'", "''") & "'"
            OleDbUtilities.OleDbHelper.TryExecuteCommand(mysql, AppInfo.AppConfig.GetConnection())
            Logging.DatabaseHelper.InsertRecord("将物料（" & v_materialname & "）移动到（" & Parentname & "）")
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
            Exit Sub
        End Try
        WarehouseData.InventoryData.HasPendingChanges = True  ' 数据被更新，需要重建索引
        '将中间表也做更改
        drUpdate = WarehouseData.InventoryData.StockTable.Select("物料名称='" & v_materialname & "'")
        Try
            ' Only the first StockTable row with that name is changed. AcceptChanges keeps it from
            ' being treated as a pending edit, because the database has already been updated.
            drUpdate(0).Item("上级id") = v_parentid
            drUpdate(0).Item("上级名称") = Parentname
            drUpdate(0).AcceptChanges()
        Catch
            drUpdate(0).RejectChanges()
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only for a non-root target whose Name starts with src_Name, compared without
    ''' regard to case.
    ''' </summary>
    Private Function is_MoveableMaterialNode(ByVal src_Name As String, ByVal target_Name As String) As Boolean
        '测试一个拖放行为的目的是否可行，在拖动树的节点时引用
        If target_Name = "0" Then Return False '根目录
        ' For example, src "AB" and target "ABC" gives InStr = 1, so True; target "XAB" gives 2,
        ' so False.
        If InStr(target_Name, src_Name, CompareMethod.Text) = 1 Then Return True '将父目录拖动到子目录中去的行为无法接受
        Return False
    End Function

    ''' <summary>
    ''' Any drag entering the tree is shown as a move. DragDrop decides what the dropped data is.
    ''' </summary>
    Private Sub treeMaterialType_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeMaterialType.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub treeMaterialType_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treeMaterialType.DragOver
    End Sub
    ''' <summary>
    ''' Starts a drag carrying the TreeNode itself, which DragDrop reads back under the TreeNode
    ''' format name. Only left-button drags start, and never from the root.
    ''' </summary>
    Private Sub treeMaterialType_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treeMaterialType.ItemDrag
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim dragNode As TreeNode = CType(e.Item, TreeNode)
            If dragNode.Name = "0" Then Exit Sub '此目录无法移动
            Me.DoDragDrop(dragNode, DragDropEffects.Move) '将拖动的内容设定为选定的node对象
        End If
    End Sub
    ''' <summary>
    ''' F2 starts an in-place rename, which then goes through BeforeLabelEdit and AfterLabelEdit.
    ''' </summary>
    Private Sub treeMaterialType_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treeMaterialType.KeyUp
        ' 树形结构热键支持
        If e.KeyCode = Windows.Forms.Keys.F2 Then
            '重命名热键
            If treeMaterialType.SelectedNode Is Nothing Then Exit Sub '没有选定节点将无法工作
            treeMaterialType.SelectedNode.BeginEdit() '以程序方式启用编辑功能
        End If
    End Sub
    ''' <summary>
    ''' Creates a child row under the selected node, saves it, adds a matching tree node and opens
    ''' it for renaming.
    ''' </summary>
    Private Sub btnAddNextLevelTreeNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNextLevelTreeNode.Click
        Try
            If Not Security.FlagTable.ReadFlag("fMaterialType_edit") Then
                MessageBox.Show("您的用户权限被设置为只读，无法新增數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim dr As DataRow
            Dim newCode As String
            Dim addnode As New TreeNode
            If treeMaterialType.SelectedNode Is Nothing Then
                MessageBox.Show("请选择一个父节点，以便添加子节点", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Names longer than 45 characters get no more children, which keeps generated codes
            ' within the 45-character limit.
            If treeMaterialType.SelectedNode.Name.Length > 45 Then
                MessageBox.Show("不能再添加下级节点，物料代码总长不能超出45位", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' GenerateNextCode is called with the parent's Name to obtain the child's code, and
            ' 上级id points back to the parent.
            newCode = WarehouseData.InventoryData.GenerateNextCode(treeMaterialType.SelectedNode.Name)
            dr = WarehouseData.InventoryData.MaterialTable.NewRow
            dr("物料代码") = newCode
            ' The new row is filed under the selected node.
            dr("上级id") = treeMaterialType.SelectedNode.Name
            WarehouseData.InventoryData.MaterialTable.Rows.Add(dr)
            WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
            WarehouseData.InventoryData.MaterialTable.AcceptChanges()
            ' The placeholder text is shown in edit mode right away, so the user replaces it
            ' through AfterLabelEdit.
            addnode.Text = "ts--new_node_title--"
            addnode.Name = newCode
            addnode.ImageIndex = 1
            addnode.SelectedImageIndex = 2
            treeMaterialType.SelectedNode.Nodes.Add(addnode)
            treeMaterialType.SelectedNode.ExpandAll()
            treeMaterialType.SelectedNode = addnode
            Logging.DatabaseHelper.InsertRecord("添加了一个名为 " & addnode.Text & " 的物料资料")
            addnode.BeginEdit() '进入编辑模式
            WarehouseData.InventoryData.HasPendingChanges = True  ' 数据被更新，需要重建索引
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected category only when CountMatches reports no items under it.
    ''' </summary>
    Private Sub btnDeleteCurrentTreeNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentTreeNode.Click
        If Not Security.FlagTable.ReadFlag("fMaterialType_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法删除數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Any nonzero count blocks the delete.
        If WarehouseData.InventoryData.CountMatches(treeMaterialType.SelectedNode.Name) <> 0 Then
            MessageBox.Show("当前节点：" & treeMaterialType.SelectedNode.Text & " 存在明细数据，所以不能删除", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '删除内存表中对应的行
        Try
            ' Rows are only marked Deleted inside the loop, so enumerating the collection is not
            ' disturbed. The single Update below sends the deletes.
            For Each dRow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
                If dRow("id") = treeMaterialType.SelectedNode.Name Then dRow.Delete()
            Next
            WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
            WarehouseData.InventoryData.MaterialTable.AcceptChanges()
            Logging.DatabaseHelper.InsertRecord("删除了物料资料：" & treeMaterialType.SelectedNode.Text)
            ' The node is removed only after the database update succeeds. The log entry before it
            ' reads the node text while the node still exists.
            treeMaterialType.SelectedNode.Remove()
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, True)
            Try
                ' RejectChanges restores rows marked Deleted if the update failed. Its own failure
                ' is ignored.
                WarehouseData.InventoryData.MaterialTable.RejectChanges()
            Catch ex1 As Exception

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the selected node with its previous sibling by exchanging the 上级id prefixes of their
    ''' branches in three saved passes, then reloads the tree.
    ''' </summary>
    Private Sub btnMoveup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveup.Click
        If Not Security.FlagTable.ReadFlag("fMaterialType_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法移动數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim currentNode, previousNode As TreeNode
        Dim previousNodeId As String
        currentNode = treeMaterialType.SelectedNode
        ' AfterSelect disables this button on a first child, so Index - 1 is not negative when the
        ' click arrives through it.
        previousNode = treeMaterialType.SelectedNode.Parent.Nodes(currentNode.Index - 1)
        previousNodeId = previousNode.Name
        Logging.DatabaseHelper.InsertRecord("上移：" & currentNode.Text & " 与 " & previousNode.Text)
        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            ' Pass 1 parks the current branch under the temporary prefix "ts--", so the next pass
            ' cannot pick those rows up a second time.
            If InStr(drow("上级id"), currentNode.Name, CompareMethod.Text) = 1 Then _
                drow("上级id") = "ts--" & Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - currentNode.Name.Length))
        Next

        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()

        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            ' Pass 2 gives the previous branch the current Name as its prefix. For example, with
            ' current "X2" and previous "X1", "X1A" becomes "X2A".
            If InStr(drow("上级id"), previousNode.Name, CompareMethod.Text) = 1 Then _
                drow("上级id") = currentNode.Name & Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - previousNode.Name.Length))
        Next
        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()

        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            ' Pass 3 gives the parked rows the previous Name. Continuing the example, "ts--A"
            ' (from "X2A") becomes "X1A", which completes the swap.
            If InStr(drow("上级id"), "ts--", CompareMethod.Text) = 1 Then
                drow("上级id") = previousNode.Name & _
                       Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - 4))
            End If
        Next
        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()
        load_treeMaterialType()
        ' previousNodeId was read before the reload because the reload discards the old node
        ' objects. The search continues with the guard value left by the rebuild.
        Fun_FindNodePath(Me.treeMaterialType.Nodes(0), previousNodeId)

    End Sub
    ''' <summary>
    ''' Mirror of btnMoveup_Click that swaps with the next sibling through the same three-pass
    ''' "ts--" exchange.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        If Not Security.FlagTable.ReadFlag("fMaterialType_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法移动數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim currentNode, nextNode As TreeNode
        Dim nextNodeId As String
        currentNode = treeMaterialType.SelectedNode
        ' AfterSelect disables this button on a last child, so Index + 1 stays within the sibling
        ' list when the click arrives through it.
        nextNode = treeMaterialType.SelectedNode.Parent.Nodes(currentNode.Index + 1)
        nextNodeId = nextNode.Name
        Logging.DatabaseHelper.InsertRecord("下移：" & currentNode.Text & " 与 " & nextNode.Text)
        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            If InStr(drow("上级id"), currentNode.Name, CompareMethod.Text) = 1 Then _
                drow("上级id") = "ts--" & Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - currentNode.Name.Length))
        Next
        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()

        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            If InStr(drow("上级id"), nextNode.Name, CompareMethod.Text) = 1 Then _
                drow("上级id") = currentNode.Name & Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - nextNode.Name.Length))
        Next
        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()

        For Each drow As DataRow In WarehouseData.InventoryData.MaterialTable.Rows
            If InStr(drow("上级id"), "ts--", CompareMethod.Text) = 1 Then
                drow("上级id") = nextNode.Name & _
                       Global.Text.StringHelper.TakeRight(drow("上级id"), (drow("上级id").Length - 4))
            End If
        Next
        WarehouseData.InventoryData.MaterialAdapter.Update(WarehouseData.InventoryData.MaterialTable)
        WarehouseData.InventoryData.MaterialTable.AcceptChanges()
        load_treeMaterialType()
        ' Reselects by the id saved before the reload.
        Fun_FindNodePath(Me.treeMaterialType.Nodes(0), nextNodeId)
    End Sub
    ''' <summary>
    ''' Depth-first search that selects the first node whose Name equals node_name, bounded by the
    ''' shared counter.
    ''' </summary>
    Private Sub Fun_FindNodePath(ByVal parentNode As TreeNode, ByVal node_name As String)
        '递归调用
        Try
            ' The counter is not reset here, so callers choose whether a search starts with a
            ' fresh budget.
            If mTreeRebuildCounter > 10000 Then Exit Sub
            For Each _node As TreeNode In parentNode.Nodes
                If _node.Name.ToString = node_name Then
                    treeMaterialType.SelectedNode = _node
                    ' Returning leaves only this level of the recursion. Outer levels go on
                    ' scanning their remaining siblings until the counter limit or the end of the
                    ' tree.
                    Exit Sub
                Else
                    Fun_FindNodePath(_node, node_name)
                    mTreeRebuildCounter = mTreeRebuildCounter + 1
                End If
            Next
        Catch
            Try
                ' On any error the root is selected instead, so a node stays selected.
                treeMaterialType.SelectedNode = treeMaterialType.Nodes(0)
            Catch
            End Try
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Expands the whole tree and reselects the last chosen node, or collapses it to the root.
    ''' Errors such as having no selected node are ignored.
    ''' </summary>
    Private Sub btnExpendTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpendTree.Click
        Try
            ' Passing True to EndEdit cancels a label edit in progress rather than committing it.
            treeMaterialType.SelectedNode.EndEdit(True)
            mFlagTreeExpended = Not mFlagTreeExpended
            If mFlagTreeExpended = True Then
                treeMaterialType.Nodes.Item(0).ExpandAll()
                Fun_FindNodePath(Me.treeMaterialType.Nodes(0), mCurrentMaterialNodeName)
            Else
                treeMaterialType.Nodes.Item(0).Collapse()
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs ConvertStoredCodes behind a waiting form, then reloads the tree and the list so both
    ''' show the recalculated data.
    ''' </summary>
    Private Sub btnReCalcMaterialFullName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReCalcMaterialFullName.Click
        AppUtilities.WarehouseHelpers.ShowWaitingForm("正在重新计算完整名称，请稍候…")
        WarehouseData.InventoryData.ConvertStoredCodes()
        load_treeMaterialType()
        Buildbind()
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub
    ' 绑定和数据控件的事件
    ' **********************************
    Private Function Buildbind() As Boolean
        ' Commits grid edits first, then rebinds dgvDBList to StockTable filtered to the selected
        ' category.
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        bindingsourceMaterial.DataSource = WarehouseData.InventoryData.StockTable
        ' Shows only rows whose 上级id equals the selected node's Name, sorted by 物料名称. With the
        ' root selected, that means rows whose 上级id is "0".
        bindingsourceMaterial.Filter = "上级id='" & treeMaterialType.SelectedNode.Name & "'"
        bindingsourceMaterial.Sort = "物料名称"
        dgvDBList.DataSource = bindingsourceMaterial
        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
    End Function
    Private Sub btnNewMaterialItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewMaterialItem.Click
        If Not Security.FlagTable.ReadFlag("fMaterial_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法新增數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' mOperation holds the mode only while the modal dialog is open and is cleared afterwards.
        Me.mOperation = "New"
        Dim Material_edit As New frmMaterial_edit
        Material_edit.ShowDialog(Me)
        Me.mOperation = ""
    End Sub
    Private Sub btnEditMaterialItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMaterialItem.Click
        If Not Security.FlagTable.ReadFlag("fMaterial_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法编辑數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' An empty list leaves nothing to edit.
        If dgvDBList.RowCount = 0 Then Exit Sub
        Me.mOperation = "Edit"
        Dim Material_edit As New frmMaterial_edit
        Material_edit.ShowDialog(Me)
        Me.mOperation = ""
        ' Rebinding refreshes the filter and sort in case the dialog changed the name.
        Buildbind() '如果物料名称和规格被更改，则重建bindingsource
    End Sub
    Private Sub dgvMaterial_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.CellDoubleClick
        Try
            ' A double-click opens the same dialog in "Info" mode, without the permission check
            ' that New and Edit use.
            Me.mOperation = "Info"
            Dim Material_edit As New frmMaterial_edit
            Material_edit.ShowDialog(Me)
            Me.mOperation = ""
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the value shown in the 目录 column with the LookupMaterial result. The bound data is
    ''' left unchanged.
    ''' </summary>
    Private Sub dgvMaterial_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDBList.CellFormatting
        If Me.dgvDBList.Columns(e.ColumnIndex).Name = "目录" Then
            e.Value = WarehouseData.InventoryData.LookupMaterial(e.Value)
        End If
    End Sub
    Private Sub dgvMaterial_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ' Cancels grid data errors so the grid's default error dialog is not shown.
        e.Cancel = True
    End Sub
    Private Sub dgvMaterial_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvDBList.MouseMove
        Try
            ' A left-button drag that starts below the top 30 pixels of the grid carries the
            ' current row, which the tree's DragDrop handler reads under the DataGridViewRow
            ' format.
            If e.Button = Windows.Forms.MouseButtons.Left And e.Location.Y > 30 And dgvDBList.SelectedRows Is Nothing = False Then
                Me.DoDragDrop(dgvDBList.CurrentRow, DragDropEffects.Move)
            End If
        Catch
        End Try
    End Sub
    Private Sub dgvMaterial_dgvPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Deletes the current list item: singly when ExistsInDatabase returns False, or through
    ''' DeleteMaterialInfo with its dependent rows otherwise.
    ''' </summary>
    Private Sub btnDeleteMaterialItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMaterialItem.Click
        If Not Security.FlagTable.ReadFlag("fMaterial_edit") Then
            MessageBox.Show("您的用户权限被设置为只读，无法删除數据项目！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If dgvDBList.RowCount = 0 Then Exit Sub
        Dim _id As String
        Dim dAdptr As OleDb.OleDbDataAdapter
        Dim cmdBuilder As OleDb.OleDbCommandBuilder
        Dim dt As DataTable
        ' Cells(0) supplies the id used by every lookup below.
        _id = dgvDBList.CurrentRow.Cells(0).Value
        ' DeleteMaterialInfo asks its own questions, so this path skips the confirmation below.
        If WarehouseData.InventoryData.ExistsInDatabase(_id) = True Then
            DeleteMaterialInfo(_id) : Exit Sub
        End If
        If MessageBox.Show("是否要删除物料资料 (" & _id & ") ", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No _
                     Then Exit Sub
        dt = New DataTable
        Try
            Dim sql As String
            ' Loads only the matching row so the command builder can generate the DELETE for it.
            sql = "SELECT * FROM materials WHERE id = '" & Replace(_id, "'", "''") & "'"
            dAdptr = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            ' The command builder supplies the DELETE command that Update uses. dt.Rows(0) throws
            ' if no row matched, and the Catch then stops before anything is logged.
            cmdBuilder = New OleDb.OleDbCommandBuilder(dAdptr)
            dAdptr.Fill(dt)
            dt.Rows(0).Delete()
            dAdptr.Update(dt)
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Hand, False)
            Exit Sub
        End Try
        Logging.DatabaseHelper.InsertRecord("删除了一个““物料代码表””项目：" & _id)
        Try
            ' Removes the row from the shared StockTable and accepts the change, because the
            ' database delete has already happened. RejectChanges undoes the in-memory mark if
            ' this fails.
            Dim drow() As DataRow = WarehouseData.InventoryData.StockTable.Select("id='" & _id & "'")
            drow(0).Delete()
            WarehouseData.InventoryData.StockTable.AcceptChanges()
            AppUtilities.WarehouseHelpers.MaterialForm.dgvDBList.Refresh()
        Catch
            WarehouseData.InventoryData.StockTable.RejectChanges()
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ' 删除物料资料，先判断其下属的分类账是否空，如果有数据，则需要先删除所有的分类账记录
    Private Sub DeleteMaterialInfo(ByVal id As String)
        ' Deletes a material along with its instruction and balance rows in one transaction, then
        ' removes the ledgers no other material uses, then drops the row from StockTable.
        Dim cmdBuilder As OleDb.OleDbCommandBuilder
        Dim sql As String
        Dim dAdptr As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim msg As String
        Dim dRow As DataRow
        Dim conn As OleDb.OleDbConnection = Nothing
        Dim trans As OleDb.OleDbTransaction
        Dim drSelected() As DataRow
        ' 使用一个事务来保证始终正确，而且可以删除全部数据
        ' -----------------
        ' 检查分账录入表中是否仍有记录
        ' -----------------
        sql = "SELECT * FROM allocations WHERE 物料代码 = '" & Replace(id, "'", "''") & "'"
        ' Any allocations row still using the code stops the delete before any change is made.
        dAdptr = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.ConnectionString)
        Dim dt_tmp As New DataTable
        dAdptr.Fill(dt_tmp)
        If dt_tmp.Rows.Count > 0 Then
            MessageBox.Show("仍有分账记录使用此物料代码：" & id, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' -----------------
        '准备将所有的分类账和分账录入表中和此物料代码相关的记录
        sql = "SELECT * FROM subsidiaryledger WHERE 物料代码 = '" & Replace(id, "'", "''") & "'"
        ' dt keeps this material's ledger rows for the confirmation text and for the cleanup after
        ' the transaction.
        dAdptr = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.ConnectionString)
        dt = New DataTable
        dAdptr.Fill(dt)
        msg = ""
        For Each dRow In dt.Rows
            msg = msg & dRow.Item("分类账代码") & vbCrLf
        Next
        ' Long lists are cut down for the dialog. For example, a 1500-character list shows its
        ' first 1000 characters followed by "等...". Lists of up to 1002 characters are shown
        ' whole.
        If msg.Length > 1002 Then msg = msg.Substring(0, 1000) & "等..."
        If MessageBox.Show("存在赋予该物料代码：" & id & " 的分类账项目：" & vbCrLf _
                           & msg & "是否要一并删除？", AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
         = Windows.Forms.DialogResult.No Then Exit Sub
        ' 先进行分账录入表中的数据的删除
        Try  'Transcation事务处理
            ' The connection from GetConnection is used open, because BeginTransaction is called
            ' on it directly.
            conn = AppInfo.AppConfig.GetConnection()
            ' Only the four deletes below share this transaction. The ledger cleanup after it
            ' runs on separate connections and is not rolled back with it.
            trans = conn.BeginTransaction
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
            If conn IsNot Nothing Then conn.Dispose()
            Exit Sub
        End Try
        Try
            ' Each table's rows are filled, marked Deleted and sent through an adapter given the
            ' same conn and trans, so a failure anywhere rolls back all of them.
            sql = "SELECT * FROM 出库指令 WHERE 物料代码 = '" & Replace(id, "'", "''") & "'"
            dAdptr = New OleDb.OleDbDataAdapter(sql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(dAdptr, sql, conn, trans)
            dt_tmp = New DataTable
            dAdptr.Fill(dt_tmp)
            For Each dRow In dt_tmp.Rows
                dRow.Delete()
            Next
            dAdptr.Update(dt_tmp)
            '
            sql = "SELECT * FROM 入库指令 WHERE 物料代码 = '" & Replace(id, "'", "''") & "'"
            dAdptr = New OleDb.OleDbDataAdapter(sql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(dAdptr, sql, conn, trans)
            dt_tmp = New DataTable
            dAdptr.Fill(dt_tmp)
            For Each dRow In dt_tmp.Rows
                dRow.Delete()
            Next
            dAdptr.Update(dt_tmp)
            '
            sql = "SELECT * FROM 库存余量表 WHERE 物料代码 = '" & Replace(id, "'", "''") & "'"
            dAdptr = New OleDb.OleDbDataAdapter(sql, conn)
            DataHelpers.ConversionUtilities.ConfigureAdapterCommands(dAdptr, sql, conn, trans)
            dt_tmp = New DataTable
            dAdptr.Fill(dt_tmp)
            For Each dRow In dt_tmp.Rows
                dRow.Delete()
            Next
            dAdptr.Update(dt_tmp)
            '
            Dim delCmd As New OleDb.OleDbCommand("DELETE FROM materials WHERE id = ?", conn, trans)
            ' The materials row is deleted with a positional parameter inside the same
            ' transaction.
            delCmd.Parameters.AddWithValue("?", id)
            delCmd.ExecuteNonQuery()
            '
            trans.Commit()
            ' The log entry is written only after a successful commit.
            Logging.DatabaseHelper.InsertRecord("在删除物料资料：" & id & " 时，一并删除了所有相关的分账明细、库存余量记录，以及仓储记录")
        Catch
            Try
                ' A failed rollback is ignored. The error is still logged and the method stops
                ' before any ledger or in-memory change.
                trans.Rollback()
            Catch
            End Try
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
            Exit Sub
        Finally
            ' Runs on success and on failure, so the transaction and the connection are disposed
            ' either way.
            trans.Dispose()
            conn.Dispose()
        End Try
        ' 更新分类账表中的数据
        ' -----------------
        Try
            ' Builds a quoted, comma-separated IN list of ledger codes from dt, with each code
            ' escaped.
            msg = ""
            For Each dRow In dt.Rows
                ' Only codes not used by ledger rows of other materials go into the IN list. A
                ' failed count returns 9999 and keeps the code out.
                If (CheckMaterialSubsidiaryLedger(dRow("分类账代码"))) = dt.Select("分类账代码='" & Replace(dRow("分类账代码").ToString, "'", "''") & "'").Length Then
                    msg = msg & "'" & Replace(dRow("分类账代码").ToString, "'", "''") & "',"
                End If
            Next
            '
            If msg.Length > 0 Then
                ' Drops the trailing comma left by the loop.
                msg = Global.Text.StringHelper.TakeLeft(msg, (msg.Length - 1))
                sql = "SELECT * FROM subsidiaryledger WHERE 分类账代码 IN (" & msg & ")"
                dAdptr = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.ConnectionString)
                cmdBuilder = New OleDb.OleDbCommandBuilder(dAdptr)
                dt_tmp = New DataTable
                dAdptr.Fill(dt_tmp)
                For Each dRow In dt_tmp.Rows
                    dRow.Delete()
                Next
                dAdptr.Update(dt_tmp)
            End If
        Catch
            ' A failure here leaves the material deleted. The message lists the codes gathered so
            ' far so they can be cleaned up by hand.
            MessageBox.Show("本次操作不受影响，但数据库中存在孤立的分类账及流水账，请删除后又再次检查物料资料，确认并还原孤立的分类账（上级物料不会显示）" & vbCrLf & _
                            "分类账编号：" & msg, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' 将物料资料从DataTable中删除
        Try
            ' Removes the row from the shared StockTable and accepts the change, then refreshes
            ' the grid through the shared MaterialForm reference.
            drSelected = WarehouseData.InventoryData.StockTable.Select("id='" & id & "'")
            drSelected(0).Delete()
            WarehouseData.InventoryData.StockTable.AcceptChanges()
            AppUtilities.WarehouseHelpers.MaterialForm.dgvDBList.Refresh()
        Catch
            WarehouseData.InventoryData.StockTable.RejectChanges()
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' Counts every subsidiaryledger row with the given code across all materials. For example, a
    ''' code used by two rows of this material and one row of another returns 3, which does not
    ''' equal 2, so the code is kept.
    ''' </summary>
    Private Function CheckMaterialSubsidiaryLedger(ByVal subsidiaryledgerid As String) As Integer
        ' 返回使用此分类账代码的分类账数量。如果返回值等于0，则可以删除。
        Try
            Dim dTable As DataTable
            Dim dAdptr As OleDb.OleDbDataAdapter
            dTable = New DataTable
            Dim s_sql As String
            s_sql = "SELECT * FROM subsidiaryledger WHERE 分类账代码 = '" & Replace(subsidiaryledgerid, "'", "''") & "'"
            dAdptr = New OleDb.OleDbDataAdapter(s_sql, AppInfo.AppConfig.ConnectionString)
            dAdptr.Fill(dTable)
            CheckMaterialSubsidiaryLedger = dTable.Rows.Count
        Catch
            ' 9999 is returned when the query fails.
            CheckMaterialSubsidiaryLedger = 9999
        End Try
    End Function
    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click
        ' Clicking the label moves focus into the pinyin search box.
        txtPinYinFind.Focus()
    End Sub
    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        ' Exports the rows and columns currently shown in dgvDBList.
        AppUtilities.WarehouseHelpers.ExportGridToExcel(Me.dgvDBList, "NOR", 1)
    End Sub
    Private Sub btnOpenSubsidiaryLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSubsidiaryLedger.Click
        ' Opening the ledger requires the fStockSubsidiaryLedger flag.
        If Not Security.FlagTable.ReadFlag("fStockSubsidiaryLedger") Then
            MessageBox.Show("您的用户权限被设置为只读，无法进行信息查看！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If dgvDBList.RowCount = 0 Then Exit Sub
        Dim _id As String
        ' The ledger is opened for the current row's 物料代码.
        _id = dgvDBList.CurrentRow.Cells("物料代码").Value
        ' When ActivateChildWindow returns False, a new ledger form is created as an MDI child of
        ' frmMain and stored in the shared reference.
        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmStockSubsidiaryLedger") Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm("正在打开分类账，请稍候…")
            AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm = New frmStockSubsidiaryLedger
            AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
        ' Whether the form was just created or reactivated, it is asked to show results for this
        ' material code.
        AppUtilities.WarehouseHelpers.StockSubsidiaryLedgerForm.CalcShowResult("<>", "<>", "<>", _id)
    End Sub
    ''' <summary>
    ''' Ranks every StockTable row by how closely its original 拼音码 matches the typed text, then
    ''' shows all rows sorted by that score.
    ''' </summary>
    Private Sub txtPinYinFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPinYinFind.TextChanged
        Try
            If WarehouseData.InventoryData.StockTable.Rows.Count = 0 Then Exit Sub
            ' An empty box puts the saved codes back instead of scoring.
            If Me.txtPinYinFind.Text.Length <= 0 Then RestorePinYinCodes() : Exit Sub
            Dim drow As DataRow
            For Each drow In WarehouseData.InventoryData.StockTable.Rows
                ' The original code is saved only on first contact, so later keystrokes score
                ' against the original and not against an earlier score.
                If Not mPinYinCodes.ContainsKey(drow) Then mPinYinCodes.Add(drow, drow("拼音码"))
                ' The score is written into 拼音码 itself so the binding source can sort on it.
                drow("拼音码") = Global.Text.StringHelper.ComputeSimilarity(mPinYinCodes(drow), Me.txtPinYinFind.Text)
                ' Accepting each row keeps the temporary scores from being treated as pending
                ' edits.
                drow.AcceptChanges()
            Next
            WarehouseData.InventoryData.StockTable.AcceptChanges()
            ' The category filter is cleared, so the search covers all materials and not just the
            ' selected node.
            Me.bindingsourceMaterial.Filter = ""
            Me.bindingsourceMaterial.Sort = "拼音码"
            ' Selects the first row in the new sort order. The Catch logs the error when that row
            ' does not exist.
            dgvDBList.Rows(0).Selected = True
            dgvDBList.CurrentCell = dgvDBList.Rows(0).Cells("物料名称")
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " 发生一个意外的错误，请与系统管理员联系", MessageBoxIcon.Exclamation, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each saved 拼音码 back and accepts it, then empties the dictionary so the next search
    ''' saves fresh originals.
    ''' </summary>
    Private Sub RestorePinYinCodes()
        For Each kv As KeyValuePair(Of DataRow, Object) In mPinYinCodes
            ' Rows deleted or removed since the search started are skipped, because their fields
            ' can no longer be set.
            If kv.Key.RowState <> DataRowState.Deleted AndAlso kv.Key.RowState <> DataRowState.Detached Then
                kv.Key("拼音码") = kv.Value
                kv.Key.AcceptChanges()
            End If
        Next
        mPinYinCodes.Clear()
    End Sub
    ''' <summary>
    ''' Forces a full repaint after resizing, moving the splitter or scrolling the grid.
    ''' </summary>
    Private Sub frmMaterial_RefreshView(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, Splitter1.SplitterMoved, dgvDBList.Scroll
        Me.Refresh()
    End Sub
    ' 根据列设置表生成列表头的右键菜单
    Private Sub BuildColumnContextMenu(ByVal formName As String, ByVal gridName As String)
        ' Rebuilds the header context menu with one checkable item per row of the column-settings
        ' table for this form and grid.
        Try
            Dim ii As Short
            Dim menuItem As ToolStripMenuItem
            Dim columnRows() As DataRow
            ' The count is read once when the loop starts, and index 0 is removed that many times,
            ' which empties the menu.
            For ii = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            ' Form and grid names are inserted into the filter string as they are.
            columnRows = AppUtilities.WarehouseHelpers.MainDataTable.Select("窗体名称='" & formName & "' and 控件名称='" & gridName & "'")
            For ii = 0 To columnRows.Length - 1
                menuItem = New ToolStripMenuItem
                ' The Name is matched against dgvDBList column names when toggling, and the Tag
                ' holds the settings row id used to find that row again.
                menuItem.Name = columnRows(ii)("列名称")
                menuItem.CheckOnClick = True
                menuItem.Checked = columnRows(ii)("是否显示")
                menuItem.Text = columnRows(ii)("列标题")
                menuItem.Tag = columnRows(ii)("id")
                AddHandler menuItem.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged
                ContextMenuDGV.Items.Add(menuItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the new visibility to the settings table and applies it to the grid column. On
    ''' failure, UndoColumnToggle is given the item, the rows, this handler and the exception.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim columnRows() As DataRow = Nothing
        Try
            ' The id is inserted into the filter without quotes.
            columnRows = AppUtilities.WarehouseHelpers.MainDataTable.Select("id=" & menuItem.Tag)
            columnRows(0)("是否显示") = menuItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            columnRows(0).AcceptChanges()
            dgvDBList.Columns(menuItem.Name).Visible = menuItem.Checked
        Catch ex As Exception
            AppUtilities.WarehouseHelpers.UndoColumnToggle(menuItem, columnRows, AddressOf ColumnMenuItem_CheckedChanged, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Right-clicking a header rebuilds the menu from the settings table and opens it near the
    ''' click.
    ''' </summary>
    Private Sub dgvMaterial_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added to place the menu in grid coordinates, offset by 2 pixels.
            Dim columnLeft As Long = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            BuildColumnContextMenu(Me.Name, dgvDBList.Name)
            ContextMenuDGV.Show(dgvDBList, CInt(columnLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub
    Private Sub btnSelectColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColumn.Click
        ' 打开自定义DataGridView列表头
        Using c As New frmSMDGVColumnSelect(Me, Me.dgvDBList)
            c.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace
