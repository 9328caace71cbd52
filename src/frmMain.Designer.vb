Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAD1 = New System.Windows.Forms.ToolStripButton()
        Me.btnAD2 = New System.Windows.Forms.ToolStripButton()
        Me.btnAD3 = New System.Windows.Forms.ToolStripButton()
        Me.btnAD4 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labelStatusLeft = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelStatusRight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAD1, Me.btnAD2, Me.btnAD3, Me.btnAD4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1024, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'btnAD1
        '
        Me.btnAD1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAD1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAD1.Name = "btnAD1"
        Me.btnAD1.Visible = False
        '
        'btnAD2
        '
        Me.btnAD2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAD2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAD2.Name = "btnAD2"
        Me.btnAD2.Visible = False
        '
        'btnAD3
        '
        Me.btnAD3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAD3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAD3.Name = "btnAD3"
        Me.btnAD3.Visible = False
        '
        'btnAD4
        '
        Me.btnAD4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAD4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAD4.Name = "btnAD4"
        Me.btnAD4.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelStatusLeft, Me.labelStatusRight})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 746)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 2
        '
        'labelStatusLeft
        '
        Me.labelStatusLeft.Name = "labelStatusLeft"
        Me.labelStatusLeft.Spring = True
        Me.labelStatusLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelStatusRight
        '
        Me.labelStatusRight.Name = "labelStatusRight"
        Me.labelStatusRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAD1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAD2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAD3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAD4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labelStatusLeft As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelStatusRight As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
