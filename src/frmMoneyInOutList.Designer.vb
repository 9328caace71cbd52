Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoneyInOutList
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMoneyInOutList))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnMoneyReceive_new = New System.Windows.Forms.ToolStripButton
        Me.btnMoneyPay_new = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.btnExport = New System.Windows.Forms.ToolStripButton
        Me.dgvDataList = New EasyWareHouseManagement.clsDataGridView_ex
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnMoneyReceive_new, Me.btnMoneyPay_new, Me.btnDelete, Me.btnExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(564, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnMoneyReceive_new
        '
        Me.btnMoneyReceive_new.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnMoneyReceive_new.Image = CType(resources.GetObject("btnMoneyReceive_new.Image"), System.Drawing.Image)
        Me.btnMoneyReceive_new.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoneyReceive_new.Name = "btnMoneyReceive_new"
        Me.btnMoneyReceive_new.Size = New System.Drawing.Size(69, 22)
        Me.btnMoneyReceive_new.Text = "Thu tiền"
        '
        'btnMoneyPay_new
        '
        Me.btnMoneyPay_new.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnMoneyPay_new.Image = CType(resources.GetObject("btnMoneyPay_new.Image"), System.Drawing.Image)
        Me.btnMoneyPay_new.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMoneyPay_new.Name = "btnMoneyPay_new"
        Me.btnMoneyPay_new.Size = New System.Drawing.Size(69, 22)
        Me.btnMoneyPay_new.Text = "Chi tiền"
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 22)
        Me.btnDelete.Text = "Xóa"
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(55, 22)
        Me.btnExport.Text = "Excel"
        '
        'dgvDataList
        '
        Me.dgvDataList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataList.Location = New System.Drawing.Point(0, 25)
        Me.dgvDataList.Name = "dgvDataList"
        Me.dgvDataList.RowTemplate.Height = 23
        Me.dgvDataList.Size = New System.Drawing.Size(564, 319)
        Me.dgvDataList.TabIndex = 1
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextX1"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'frmMoneyInOutList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 344)
        Me.Controls.Add(Me.dgvDataList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmMoneyInOutList"
        Me.Text = "Danh mục quỹ"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDataList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnMoneyReceive_new As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoneyPay_new As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList As clsDataGridView_ex
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
