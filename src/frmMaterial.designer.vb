Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterial))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bindingsourceMaterial = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.treeMaterialType = New System.Windows.Forms.TreeView
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnAddNextLevelTreeNode = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteCurrentTreeNode = New System.Windows.Forms.ToolStripButton
        Me.btnMoveup = New System.Windows.Forms.ToolStripButton
        Me.btnMoveDown = New System.Windows.Forms.ToolStripButton
        Me.btnExpendTree = New System.Windows.Forms.ToolStripButton
        Me.btnReCalcMaterialFullName = New System.Windows.Forms.ToolStripButton
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvDBList = New clsDataGridView_ex
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.btnNewMaterialItem = New System.Windows.Forms.ToolStripButton
        Me.btnEditMaterialItem = New System.Windows.Forms.ToolStripButton
        Me.btnDeleteMaterialItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtPinYinFind = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton
        Me.btnOpenSubsidiaryLedger = New System.Windows.Forms.ToolStripButton
        Me.btnSelectColumn = New System.Windows.Forms.ToolStripButton
        CType(Me.bindingsourceMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.treeMaterialType)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(297, 519)
        Me.Panel1.TabIndex = 1
        '
        'treeMaterialType
        '
        Me.treeMaterialType.BackColor = System.Drawing.Color.AliceBlue
        Me.treeMaterialType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeMaterialType.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.treeMaterialType.ItemHeight = 22
        Me.treeMaterialType.Location = New System.Drawing.Point(0, 25)
        Me.treeMaterialType.Name = "treeMaterialType"
        Me.treeMaterialType.Size = New System.Drawing.Size(297, 494)
        Me.treeMaterialType.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddNextLevelTreeNode, Me.btnDeleteCurrentTreeNode, Me.btnMoveup, Me.btnMoveDown, Me.btnExpendTree, Me.btnReCalcMaterialFullName})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(297, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "树状工具栏"
        '
        'btnAddNextLevelTreeNode
        '
        Me.btnAddNextLevelTreeNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAddNextLevelTreeNode.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnAddNextLevelTreeNode.Image = CType(resources.GetObject("btnAddNextLevelTreeNode.Image"), System.Drawing.Image)
        Me.btnAddNextLevelTreeNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddNextLevelTreeNode.Name = "btnAddNextLevelTreeNode"
        Me.btnAddNextLevelTreeNode.Size = New System.Drawing.Size(44, 22)
        Me.btnAddNextLevelTreeNode.Text = "添加"
        Me.btnAddNextLevelTreeNode.ToolTipText = "添加下级节点"
        '
        'btnDeleteCurrentTreeNode
        '
        Me.btnDeleteCurrentTreeNode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDeleteCurrentTreeNode.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnDeleteCurrentTreeNode.Image = CType(resources.GetObject("btnDeleteCurrentTreeNode.Image"), System.Drawing.Image)
        Me.btnDeleteCurrentTreeNode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteCurrentTreeNode.Name = "btnDeleteCurrentTreeNode"
        Me.btnDeleteCurrentTreeNode.Size = New System.Drawing.Size(44, 22)
        Me.btnDeleteCurrentTreeNode.Text = "删除"
        Me.btnDeleteCurrentTreeNode.ToolTipText = "删除当前节点"
        '
        'btnMoveup
        '
        Me.btnMoveup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMoveup.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnMoveup.Image = CType(resources.GetObject("btnMoveup.Image"), System.Drawing.Image)
        Me.btnMoveup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoveup.Name = "btnMoveup"
        Me.btnMoveup.Size = New System.Drawing.Size(44, 22)
        Me.btnMoveup.Text = "上移"
        Me.btnMoveup.ToolTipText = "上移当前节点"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMoveDown.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(44, 22)
        Me.btnMoveDown.Text = "下移"
        Me.btnMoveDown.ToolTipText = "下移当前节点"
        '
        'btnExpendTree
        '
        Me.btnExpendTree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExpendTree.Image = CType(resources.GetObject("btnExpendTree.Image"), System.Drawing.Image)
        Me.btnExpendTree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExpendTree.Name = "btnExpendTree"
        Me.btnExpendTree.Size = New System.Drawing.Size(23, 22)
        Me.btnExpendTree.Text = "展开图"
        Me.btnExpendTree.ToolTipText = "展开/收缩树结构"
        '
        'btnReCalcMaterialFullName
        '
        Me.btnReCalcMaterialFullName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnReCalcMaterialFullName.Image = CType(resources.GetObject("btnReCalcMaterialFullName.Image"), System.Drawing.Image)
        Me.btnReCalcMaterialFullName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReCalcMaterialFullName.Name = "btnReCalcMaterialFullName"
        Me.btnReCalcMaterialFullName.Size = New System.Drawing.Size(23, 22)
        Me.btnReCalcMaterialFullName.Text = "重新计算完整名称"
        Me.btnReCalcMaterialFullName.ToolTipText = "重新计算所有节点的完整名称"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(297, 0)
        Me.Splitter1.Margin = New System.Windows.Forms.Padding(4)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 519)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvDBList)
        Me.Panel2.Controls.Add(Me.ToolStrip2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(300, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(626, 519)
        Me.Panel2.TabIndex = 3
        '
        'dgvDBList
        '
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDBList.Location = New System.Drawing.Point(0, 25)
        Me.dgvDBList.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvDBList.Name = "dgvDBList"
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.Size = New System.Drawing.Size(626, 494)
        Me.dgvDBList.TabIndex = 5
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewMaterialItem, Me.btnEditMaterialItem, Me.btnDeleteMaterialItem, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.txtPinYinFind, Me.ToolStripSeparator2, Me.btnExportToExcel, Me.btnOpenSubsidiaryLedger, Me.btnSelectColumn})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(626, 25)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "列表工具栏"
        '
        'btnNewMaterialItem
        '
        Me.btnNewMaterialItem.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnNewMaterialItem.Image = CType(resources.GetObject("btnNewMaterialItem.Image"), System.Drawing.Image)
        Me.btnNewMaterialItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNewMaterialItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewMaterialItem.Name = "btnNewMaterialItem"
        Me.btnNewMaterialItem.Size = New System.Drawing.Size(60, 22)
        Me.btnNewMaterialItem.Text = "新增"
        Me.btnNewMaterialItem.ToolTipText = "新增物料资料"
        '
        'btnEditMaterialItem
        '
        Me.btnEditMaterialItem.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnEditMaterialItem.Image = CType(resources.GetObject("btnEditMaterialItem.Image"), System.Drawing.Image)
        Me.btnEditMaterialItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEditMaterialItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditMaterialItem.Name = "btnEditMaterialItem"
        Me.btnEditMaterialItem.Size = New System.Drawing.Size(60, 22)
        Me.btnEditMaterialItem.Text = "编辑"
        Me.btnEditMaterialItem.ToolTipText = "编辑当前物料资料"
        '
        'btnDeleteMaterialItem
        '
        Me.btnDeleteMaterialItem.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnDeleteMaterialItem.Image = CType(resources.GetObject("btnDeleteMaterialItem.Image"), System.Drawing.Image)
        Me.btnDeleteMaterialItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDeleteMaterialItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteMaterialItem.Name = "btnDeleteMaterialItem"
        Me.btnDeleteMaterialItem.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteMaterialItem.Text = "删除"
        Me.btnDeleteMaterialItem.ToolTipText = "删除当前物料资料"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripLabel1.Text = "拼音码快速查找"
        '
        'txtPinYinFind
        '
        Me.txtPinYinFind.AutoSize = False
        Me.txtPinYinFind.Name = "txtPinYinFind"
        Me.txtPinYinFind.Size = New System.Drawing.Size(100, 22)
        Me.txtPinYinFind.ToolTipText = "输入拼音码缩写，忽略大小写"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = "导出文件到Excel"
        Me.btnExportToExcel.ToolTipText = "导出列表内容到Excel"
        '
        'btnOpenSubsidiaryLedger
        '
        Me.btnOpenSubsidiaryLedger.Font = New System.Drawing.Font("宋体", 12.0!)
        Me.btnOpenSubsidiaryLedger.Image = CType(resources.GetObject("btnOpenSubsidiaryLedger.Image"), System.Drawing.Image)
        Me.btnOpenSubsidiaryLedger.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpenSubsidiaryLedger.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenSubsidiaryLedger.Name = "btnOpenSubsidiaryLedger"
        Me.btnOpenSubsidiaryLedger.Size = New System.Drawing.Size(76, 22)
        Me.btnOpenSubsidiaryLedger.Text = "相关分账"
        Me.btnOpenSubsidiaryLedger.ToolTipText = "打开当前物料的相关分类账"
        '
        'btnSelectColumn
        '
        Me.btnSelectColumn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSelectColumn.Image = CType(resources.GetObject("btnSelectColumn.Image"), System.Drawing.Image)
        Me.btnSelectColumn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectColumn.Name = "btnSelectColumn"
        Me.btnSelectColumn.Size = New System.Drawing.Size(23, 22)
        Me.btnSelectColumn.Text = "选择显示列"
        '
        'frmMaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(926, 519)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("宋体", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(264, 181)
        Me.Name = "frmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "物料代码表"
        CType(Me.bindingsourceMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents bindingsourceMaterial As System.Windows.Forms.BindingSource
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddNextLevelTreeNode As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteCurrentTreeNode As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExpendTree As System.Windows.Forms.ToolStripButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvDBList As clsDataGridView_ex
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewMaterialItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditMaterialItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteMaterialItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtPinYinFind As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenSubsidiaryLedger As System.Windows.Forms.ToolStripButton
    Friend WithEvents treeMaterialType As System.Windows.Forms.TreeView
    Friend WithEvents btnReCalcMaterialFullName As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
End Class
End Namespace
