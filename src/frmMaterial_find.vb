' Shows a picker form that builds a tree of material types with their stock materials beneath
' them, and passes the chosen material ID back through the first element of the array given to the
' constructor. On load it restores the window position, loads images and calls loadDataToTreeView,
' which reloads the inventory tables, then adds type nodes recursively through
' add_materialcode_to_parent and material leaves through LoadNodeMaterials. Selecting a material
' leaf copies its ID into txtCurrentMaterialID, and Save, double-click or Cancel then write the
' array slot and close. Edit opens the material editor and rebuilds the tree afterwards.
Imports EasyWareHouseManagement.strings
Imports EasyWareHouseManagement.msg
Imports AppUtilities
Imports WarehouseData

Namespace EasyWareHouseManagement
Public Class frmMaterial_find

    ''' <summary>
    ''' Shared by the root loop and the recursion: it counts root-loop rows and added child type
    ''' nodes, and the tree stops growing once it passes 10000.
    ''' </summary>
    Dim loopCounter As Integer
    ''' <summary>
    ''' The caller's array. Only element 0 is written, and because the array is shared by reference
    ''' the caller reads the result after the form closes.
    ''' </summary>
    Dim strMaterialID() As String
    Public Sub New(ByVal strMaterialID() As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.strMaterialID = strMaterialID
    End Sub

    Private Sub frmMaterial_find_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub frmMaterial_find_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            WarehouseHelpers.RestoreFormLocation(Me)
            Application.DoEvents()
            ''Load Images
            btnSave.Image = Image.FromFile(Application.StartupPath & cls_Path_Image_Save)
            btnCancel.Image = Image.FromFile(Application.StartupPath & cls_Path_Image_Cancel)
            btnEdit.Image = Image.FromFile(Application.StartupPath & cls_Path_Image_Edit)
            ' The integer keys become string keys, but the tree uses list positions, which follow
            ' the order of these calls: 1 is an open type node, 2 is a selected node, 3 is an
            ' accounted material and 4 is an unaccounted one.
            ImageList1.Images.Add(0, Image.FromFile(Application.StartupPath & cls_Path_Image_materialType_find_closeTypeNode))
            ImageList1.Images.Add(1, Image.FromFile(Application.StartupPath & cls_Path_Image_materialType_find_openTypeNode))
            ImageList1.Images.Add(2, Image.FromFile(Application.StartupPath & cls_Path_Image_materialType_find_selectedTypeNode))
            ImageList1.Images.Add(3, Image.FromFile(Application.StartupPath & cls_Path_Image_materialType_find_materialNode))
            ImageList1.Images.Add(4, Image.FromFile(Application.StartupPath & cls_Path_Image_materialType_find_materialNodeUnaccounted))
            ' Drag and label editing are turned off so the tree can only be browsed.
            treeMaterialType.AllowDrop = False
            treeMaterialType.LabelEdit = False

            Call loadDataToTreeView()
            Me.Focus()

            Me.TopMost = True
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from freshly loaded tables and resets the shared counter, so it can
    ''' be called again after editing.
    ''' </summary>
    Private Function loadDataToTreeView() As Boolean

        InventoryData.LoadTables()
        loopCounter = 0
        ' Keeps the selected node highlighted when focus moves to the buttons.
        Me.treeMaterialType.HideSelection = False
        treeMaterialType.Nodes.Clear()
        treeMaterialType.ImageList = ImageList1
        Dim row As DataRow
        For Each row In InventoryData.MaterialTable.Rows
            ' Only types whose ID is exactly 5 characters become roots, and deeper levels are
            ' added by the recursion.
            If row("materialTypeID").ToString.Length = 5 Then
                Dim newMaterialTypeNode As New TreeNode
                newMaterialTypeNode.Name = row("materialTypeID")
                newMaterialTypeNode.Text = row("materialTypeName")
                newMaterialTypeNode.ImageIndex = 1
                newMaterialTypeNode.SelectedImageIndex = 2
                treeMaterialType.Nodes.Add(newMaterialTypeNode)
                add_materialcode_to_parent(newMaterialTypeNode, 0)
            End If
            'anti loop
            loopCounter += 1
            If loopCounter > 10000 Then
                Return False
            End If
        Next
        ' If no row has a 5-character ID, Nodes(0) throws. During Load, the Catch there logs it.
        treeMaterialType.SelectedNode = treeMaterialType.Nodes(0)
        Return True
    End Function

    Private Sub add_materialcode_to_parent(ByVal parentMaterialNode As TreeNode, ByVal depth As Integer)
        Dim childTypeRows() As DataRow
        childTypeRows = InventoryData.MaterialTable.Select("parentCode='" & parentMaterialNode.Name & "'")
        For idx As Integer = 0 To childTypeRows.Length - 1
            ' A child's ID must be 5 characters longer than its parent's, so a 5-character root
            ' takes 10-character children, and those take 15-character ones.
            If childTypeRows(idx)("parentCode") <> parentMaterialNode.Name And (childTypeRows(idx)("materialTypeID").ToString.Length - 5) = parentMaterialNode.Name.Length Then
                Dim tNode As New TreeNode
                tNode.Name = childTypeRows(idx)("materialTypeID")
                tNode.Text = childTypeRows(idx)("materialTypeName")
                tNode.ImageIndex = 1
                tNode.SelectedImageIndex = 2
                parentMaterialNode.Nodes.Add(tNode)
                add_materialcode_to_parent(tNode, depth + 1)
                'anti loop
                loopCounter += 1
                ' Exit Sub leaves only this level, and each caller up the chain keeps looping
                ' until its own next added child also passes the limit.
                If loopCounter > 10000 Then
                    Exit Sub
                End If
            End If
        Next
        ' Materials are added after the subtype nodes, so they appear below them.
        LoadNodeMaterials(parentMaterialNode)
        ' Depth 0 and 1 are expanded, and deeper levels stay collapsed.
        If depth < 2 Then
            parentMaterialNode.Expand()
        End If
    End Sub

    Private Function LoadNodeMaterials(ByVal parentMaterialNode As TreeNode) As Boolean
        Dim materialData As DataRow
        Dim MaterialTypeId As String = parentMaterialNode.Name
        ' The whole stock table is scanned once for every type node.
        For Each materialData In InventoryData.StockTable.Rows
            If materialData("materialTypeID") = MaterialTypeId Then

                Dim tNode As New TreeNode
                ' The tag prefix marks a material leaf, and AfterSelect relies on that prefix
                ' being 4 characters.
                tNode.Tag = cls_materialNode & materialData("materialID")
                tNode.Text = materialData("materialName") & String_Double_Space & materialData("materialID") & String_Double_Space & materialData("materialUnit")
                If materialData("isAccounted") Then
                    tNode.ImageIndex = 3
                Else
                    tNode.ImageIndex = 4

                End If

                tNode.SelectedImageIndex = 2
                parentMaterialNode.Nodes.Add(tNode)
            End If
        Next
        Return True
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Blanks the return slot so the caller gets no material ID.
        strMaterialID(0) = ""
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        If txtCurrentMaterialID.Text.Length > 0 Then
            strMaterialID(0) = txtCurrentMaterialID.Text
            Me.Close()
        Else
            MessageBox.Show(msg.cls_selectedAMaterial, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub


    Private Sub treeMaterialType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeMaterialType.AfterSelect
        Try
            Dim Tag As String
            ' Type nodes have no Tag, so ToString throws here and the outer Catch clears the ID.
            Tag = e.Node.Tag.ToString
            If Global.Text.StringHelper.TakeLeft(Tag, 4) = cls_materialNode Then
                ' The ID is everything after the 4-character prefix, so a 10-character tag yields
                ' its last 6 characters.
                txtCurrentMaterialID.Text = Global.Text.StringHelper.TakeRight(Tag, Tag.Length - 4)
                ' Report failures are swallowed so they do not clear the ID that was just
                ' selected.
                Try
                    InventoryData.PrintStockReport(txtCurrentMaterialID.Text)
                    InventoryData.ShowStockRange(txtCurrentMaterialID.Text)
                    InventoryData.ShowCostRange(txtCurrentMaterialID.Text)
                Catch
                End Try
            Else
                txtCurrentMaterialID.Text = ""
            End If
        Catch
            txtCurrentMaterialID.Text = ""
        End Try
    End Sub

    Private Sub treeMaterialType_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeMaterialType.MouseDoubleClick
        ' Accepts the selection like Save, but silently does nothing when a type node was
        ' double-clicked.
        If txtCurrentMaterialID.Text.Length > 0 Then
            strMaterialID(0) = txtCurrentMaterialID.Text
            Me.Close()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, labelEdit.Click
        ' Only users with the add-material flag may open the editor.
        If Not Global.Security.FlagTable.ReadFlag(cls_user_AddOneMaterial) Then
            MessageBox.Show(msg.cls_You_Do_Not_Have_Permission, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim newfrmMaterial As New frmMaterial
        newfrmMaterial.ShowDialog(Me)
        ' Reloads the tree so materials created or changed in the editor appear.
        Call loadDataToTreeView()
    End Sub

    Private Sub frmMaterial_find_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Repaints the form once the user finishes resizing it.
        Me.Refresh()
    End Sub


End Class
End Namespace
