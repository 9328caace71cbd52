Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSysNotice
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelNotice = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labelNotice
        '
        Me.labelNotice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelNotice.Font = New System.Drawing.Font("Arial", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelNotice.Location = New System.Drawing.Point(0, 0)
        Me.labelNotice.Name = "labelNotice"
        Me.labelNotice.Padding = New System.Windows.Forms.Padding(6)
        Me.labelNotice.Size = New System.Drawing.Size(300, 90)
        Me.labelNotice.TabIndex = 0
        '
        'frmSMSysNotice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Controls.Add(Me.labelNotice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSMSysNotice"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelNotice As System.Windows.Forms.Label
End Class
End Namespace
