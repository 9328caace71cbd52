Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialLotDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterialLotDetail))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnExportToExcel = New System.Windows.Forms.ToolStripButton()
        Me.btnOpenVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnHelpTip = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvDataList = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnExportToExcel, Me.btnOpenVoucher, Me.btnHelpTip})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(576, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(60, 22)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnExportToExcel
        '
        Me.btnExportToExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnExportToExcel.Image = CType(resources.GetObject("btnExportToExcel.Image"), System.Drawing.Image)
        Me.btnExportToExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToExcel.Name = "btnExportToExcel"
        Me.btnExportToExcel.Size = New System.Drawing.Size(116, 22)
        Me.btnExportToExcel.Text = "Export To Excel"
        '
        'btnOpenVoucher
        '
        Me.btnOpenVoucher.Image = CType(resources.GetObject("btnOpenVoucher.Image"), System.Drawing.Image)
        Me.btnOpenVoucher.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpenVoucher.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenVoucher.Name = "btnOpenVoucher"
        Me.btnOpenVoucher.Size = New System.Drawing.Size(60, 22)
        Me.btnOpenVoucher.Text = "Bill In"
        Me.btnOpenVoucher.ToolTipText = "Open Vouncher"
        '
        'btnHelpTip
        '
        Me.btnHelpTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnHelpTip.Image = CType(resources.GetObject("btnHelpTip.Image"), System.Drawing.Image)
        Me.btnHelpTip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHelpTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelpTip.Name = "btnHelpTip"
        Me.btnHelpTip.Size = New System.Drawing.Size(60, 22)
        Me.btnHelpTip.Text = "Help"
        Me.btnHelpTip.ToolTipText = "Open help"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'dgvDataList
        '
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList.Location = New System.Drawing.Point(0, 25)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(576, 410)
        Me.dgvDataList.TabIndex = 1
        '
        'frmMaterialLotDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 435)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmMaterialLotDetail"
        Me.Text = "Material Lot Detail"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenVoucher As System.Windows.Forms.ToolStripButton
End Class
End Namespace
