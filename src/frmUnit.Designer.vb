Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnit
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.dgvUnitList = New clsDataGridView_ex()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.dgvUnitList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSave, Me.btnDelete})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "MainToolStrip"
        Me.MainToolStrip.Size = New System.Drawing.Size(320, 25)
        Me.MainToolStrip.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Lưu"
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Xóa"
        '
        'dgvUnitList
        '
        Me.dgvUnitList.AllowUserToAddRows = True
        Me.dgvUnitList.AllowUserToDeleteRows = True
        Me.dgvUnitList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvUnitList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvUnitList.Location = New System.Drawing.Point(0, 25)
        Me.dgvUnitList.Name = "dgvUnitList"
        Me.dgvUnitList.Size = New System.Drawing.Size(320, 375)
        Me.dgvUnitList.TabIndex = 1
        '
        'frmUnit
        '
        Me.ClientSize = New System.Drawing.Size(320, 400)
        Me.Controls.Add(Me.dgvUnitList)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Name = "frmUnit"
        Me.Text = "Đơn vị tính"
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.dgvUnitList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvUnitList As System.Windows.Forms.DataGridView
End Class
End Namespace
