Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockCurrentInventory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockCurrentInventory))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.btnStockSubsidiaryLedger = New System.Windows.Forms.ToolStripButton()
        Me.btnEnterDetail = New System.Windows.Forms.ToolStripButton()
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.panelTotalRow = New clsPanel_ex()
        Me.txtTotalRow = New System.Windows.Forms.TextBox()
        Me.dgvDataList = New clsDataGridView_ex()
        Me.treeMaterialType = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panelTotalRow.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnExportToExcel, Me.btnPrint, Me.btnStockSubsidiaryLedger, Me.btnEnterDetail, Me.btnHelpTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(847, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = "Export To Excel"
        '
        'btnStockSubsidiaryLedger
        '
        Me.btnStockSubsidiaryLedger.Image = CType(resources.GetObject("btnStockSubsidiaryLedger.Image"), System.Drawing.Image)
        Me.btnStockSubsidiaryLedger.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStockSubsidiaryLedger.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStockSubsidiaryLedger.Name = "btnStockSubsidiaryLedger"
        Me.btnStockSubsidiaryLedger.Size = New System.Drawing.Size(108, 22)
        Me.btnStockSubsidiaryLedger.Text = "Subsidiary "
        Me.btnStockSubsidiaryLedger.ToolTipText = "Stock Subsidiary Ledger"
        '
        'btnEnterDetail
        '
        Me.btnEnterDetail.Image = CType(resources.GetObject("btnEnterDetail.Image"), System.Drawing.Image)
        Me.btnEnterDetail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnterDetail.Name = "btnEnterDetail"
        Me.btnEnterDetail.Size = New System.Drawing.Size(108, 22)
        Me.btnEnterDetail.Text = "Enter Detail"
        Me.btnEnterDetail.ToolTipText = "Go To Stock Detail"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "Help"
        Me.btnHelpTip.ToolTipText = "Help"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.panelTotalRow)
        Me.Panel2.Controls.Add(Me.dgvDataList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(286, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(561, 427)
        Me.Panel2.TabIndex = 8
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Location = New System.Drawing.Point(3, 402)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(558, 25)
        Me.panelTotalRow.TabIndex = 41
        '
        'txtTotalRow
        '
        Me.txtTotalRow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRow.BackColor = System.Drawing.Color.LightYellow
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTotalRow.Location = New System.Drawing.Point(8, 5)
        Me.txtTotalRow.Name = "txtTotalRow"
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(526, 17)
        Me.txtTotalRow.TabIndex = 8
        Me.txtTotalRow.TabStop = False
        Me.txtTotalRow.Text = "Total Records:"
        Me.txtTotalRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvDataList
        '
        Me.dgvDataList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Location = New System.Drawing.Point(3, 0)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(558, 403)
        Me.dgvDataList.TabIndex = 5
        '
        'treeMaterialType
        '
        Me.treeMaterialType.BackColor = System.Drawing.Color.AliceBlue
        Me.treeMaterialType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeMaterialType.Font = New System.Drawing.Font("Times New Roman", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.treeMaterialType.ItemHeight = 22
        Me.treeMaterialType.Location = New System.Drawing.Point(0, 0)
        Me.treeMaterialType.Name = "treeMaterialType"
        Me.treeMaterialType.Size = New System.Drawing.Size(286, 427)
        Me.treeMaterialType.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.treeMaterialType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(286, 427)
        Me.Panel1.TabIndex = 5
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(286, 25)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 427)
        Me.Splitter1.TabIndex = 9
        Me.Splitter1.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "Print"
        Me.btnPrint.ToolTipText = "Print Current Inventory"
        '
        'frmStockCurrentInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 452)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmStockCurrentInventory"
        Me.Text = "Current Inventory"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.panelTotalRow.ResumeLayout(False)
        Me.panelTotalRow.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEnterDetail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStockSubsidiaryLedger As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents treeMaterialType As System.Windows.Forms.TreeView
    Friend WithEvents dgvDataList As clsDataGridView_ex
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents panelTotalRow As clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
End Class
End Namespace
