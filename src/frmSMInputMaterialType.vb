' Shows material types as a tree so the user can pick one, and writes the chosen code into the
' control passed to the constructor. On load it restores the window position, loads button and
' node icons, then rebuilds the tree from MaterialTable. Each tree level's code is five characters
' longer than its parent's. Top-level rows are added first, and each one fills its subtree through
' recursive child loading. One counter is shared by every level and stops the build once it passes
' 10000.
Namespace EasyWareHouseManagement
Public Class frmSMInputMaterialType
    ''' <summary>
    ''' Receives the selected node's code when OK is clicked; set once in the constructor.
    ''' </summary>
    Private mMainCtl As Control
    ''' <summary>
    ''' Reset at the start of each build and incremented by both the top-level loop and the
    ''' recursive child loader.
    ''' </summary>
    Private mBuildCounter As Integer
    
    Public Sub New(ByVal Ctl As Control)
        InitializeComponent()
        mMainCtl = Ctl
    End Sub
    
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub Form_Load() Handles MyBase.Load
        Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        Call System.Windows.Forms.Application.DoEvents()
        Try
            Me.btnOK.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\" & PictureFolders.ButtonBitmapsPath & "\btncapnhat.gif")
            Me.btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\" & PictureFolders.ButtonBitmapsPath & "\BTNThoat.gif")
            ' Image keys 0 to 2 match list indices; nodes use 1 when not selected and 2 when
            ' selected. A missing file skips the remaining images, and the empty Catch lets the
            ' tree load anyway.
            Me.ImageList1.Images.Add(CStr(0), System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\" & PictureFolders.ButtonBitmapsPath & "\diagram-db_icon.png"))
            Me.ImageList1.Images.Add(CStr(1), System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\" & PictureFolders.ButtonBitmapsPath & "\Folder_closed_icon.png"))
            Me.ImageList1.Images.Add(CStr(2), System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\" & PictureFolders.ButtonBitmapsPath & "\Folder-open_icon.png"))
        Catch
        End Try
        treeMaterialType.AllowDrop = True
        treeMaterialType.LabelEdit = False
        Call System.Windows.Forms.Application.DoEvents()
        LoadMaterialType()
        Call System.Windows.Forms.Application.DoEvents()
    End Sub
    
    Private Function LoadMaterialType() As Boolean
        Dim nH As TreeNode
        Dim vData As DataRow
        
        Call WarehouseData.InventoryData.LoadTables()
        mBuildCounter = 0
        treeMaterialType.HideSelection = False
        treeMaterialType.Nodes.Clear()
        treeMaterialType.ImageList = ImageList1
        For Each vData In WarehouseData.InventoryData.MaterialTable.Rows
            ' Only five-character codes are roots; longer codes are reached through their parent.
            If vData("LocationNo").ToString.Length = 5 Then
                'Level1
                nH = New TreeNode
                nH.Name = vData("LocationNo")
                nH.Text = vData("LocationName")
                nH.ImageIndex = 1
                nH.SelectedImageIndex = 2
                treeMaterialType.Nodes.Add(nH)
                Call LoadChildMaterialType(nH)
                nH.ExpandAll()
            End If
            ' Counts every table row, not just roots; past 10000 the tree stays partly built and
            ' False is returned.
            mBuildCounter = mBuildCounter + 1
            If mBuildCounter > 10000 Then 'check for break
                Return False
            End If
        Next vData
        LoadMaterialType = True
    End Function
    
    
    Private Sub LoadChildMaterialType(ByVal nH As TreeNode)
        Dim nHChild As TreeNode
        Dim vData() As DataRow
        Dim i As Integer
        
        ' The prefix match also returns the node itself and all its deeper descendants, so the
        ' filter below is needed.
        vData = WarehouseData.InventoryData.MaterialTable.Select("LocationNo Like  '" & nH.Name & "%'")
        For i = 0 To vData.Length - 1
            ' Keeps direct children only. For example, a parent with a 10-character code accepts
            ' only 15-character codes, while 20-character ones are added by the recursive call.
            If vData(i)("LocationNo") <> nH.Name And vData(i)("LocationNo").ToString.Length - 5 = nH.Name.Length Then
                'Level nHChild
                nHChild = New TreeNode
                nHChild.Name = vData(i)("LocationNo")
                nHChild.Text = vData(i)("LocationName")
                nHChild.ImageIndex = 1
                nHChild.SelectedImageIndex = 2
                nH.Nodes.Add(nHChild)
                Call LoadChildMaterialType(nHChild)
                mBuildCounter = mBuildCounter + 1
                ' Exits only this level; callers keep looping, but each further child added hits
                ' the limit again at once.
                If mBuildCounter > 10000 Then 'check for break
                    Exit Sub
                End If
            End If
        Next i
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, labelOK.Click
        If treeMaterialType.SelectedNode Is Nothing Then
            MessageBox.Show("Media YET Click Choose Type !", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Passes the node's Name, which holds the code, not its displayed Text.
        mMainCtl.Text = treeMaterialType.SelectedNode.Name
        Me.Close()
    End Sub

    

    Private Sub Form_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Call Me.Refresh()
    End Sub
End Class
End Namespace
