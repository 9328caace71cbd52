Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSysError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSMSysError))
        Me.txtRemark = New System.Windows.Forms.RichTextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnExport = New System.Windows.Forms.ToolStripButton
        Me.btnClear = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvDBList = New EasyWareHouseManagement.clsDataGridView_ex
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font(StringResources.StringTable.GetString(251156), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(3, 3)
        Me.txtRemark.Name = StringResources.StringTable.GetString(251164)
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.txtRemark.Size = New System.Drawing.Size(458, 17)
        Me.txtRemark.TabIndex = 12
        Me.txtRemark.TabStop = False
        Me.txtRemark.Text = StringResources.StringTable.GetString(251186)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font(StringResources.StringTable.GetString(251222), 12.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExport, Me.btnClear})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = StringResources.StringTable.GetString(251230)
        Me.ToolStrip1.Size = New System.Drawing.Size(625, 25)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = StringResources.StringTable.GetString(251254)
        '
        'btnExport
        '
        Me.btnExport.Image = CType(resources.GetObject(StringResources.StringTable.GetString(251278)), System.Drawing.Image)
        Me.btnExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = StringResources.StringTable.GetString(251312)
        Me.btnExport.Size = New System.Drawing.Size(116, 22)
        Me.btnExport.Text = StringResources.StringTable.GetString(251334)
        Me.btnExport.ToolTipText = StringResources.StringTable.GetString(251354)
        '
        'btnClear
        '
        Me.btnClear.Image = CType(resources.GetObject(StringResources.StringTable.GetString(251384)), System.Drawing.Image)
        Me.btnClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClear.Name = StringResources.StringTable.GetString(251416)
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.Text = StringResources.StringTable.GetString(251436)
        Me.btnClear.ToolTipText = StringResources.StringTable.GetString(251444)
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = StringResources.StringTable.GetString(251468)
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtRemark)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = StringResources.StringTable.GetString(251500)
        Me.Panel1.Size = New System.Drawing.Size(625, 23)
        Me.Panel1.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvDBList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = StringResources.StringTable.GetString(251516)
        Me.Panel2.Size = New System.Drawing.Size(625, 393)
        Me.Panel2.TabIndex = 15
        '
        'dgvDBList
        '
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDBList.Location = New System.Drawing.Point(0, 0)
        Me.dgvDBList.Name = StringResources.StringTable.GetString(251532)
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.Size = New System.Drawing.Size(625, 393)
        Me.dgvDBList.TabIndex = 0
        '
        'frmSMSysError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 441)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font(StringResources.StringTable.GetString(251554), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(232, 160)
        Me.Name = StringResources.StringTable.GetString(251562)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.StringTable.GetString(251592)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvDBList As EasyWareHouseManagement.clsDataGridView_ex
End Class
End Namespace
