Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMCheckVersion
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
        Me.btnDownLoad = New System.Windows.Forms.Label
        Me.btnNoUpgrade = New System.Windows.Forms.Button
        Me.txtSoftWareDesc = New EasyWareHouseManagement.clsTextBox_ex
        Me.SuspendLayout()
        '
        'btnDownLoad
        '
        Me.btnDownLoad.AutoSize = True
        Me.btnDownLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDownLoad.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDownLoad.ForeColor = System.Drawing.Color.Blue
        Me.btnDownLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDownLoad.Location = New System.Drawing.Point(7, 15)
        Me.btnDownLoad.Name = "btnDownLoad"
        Me.btnDownLoad.Size = New System.Drawing.Size(271, 14)
        Me.btnDownLoad.TabIndex = 2
        Me.btnDownLoad.Text = "Click vào đây để tải bản nâng cấp và cài đặt."
        '
        'btnNoUpgrade
        '
        Me.btnNoUpgrade.Location = New System.Drawing.Point(92, 49)
        Me.btnNoUpgrade.Name = "btnNoUpgrade"
        Me.btnNoUpgrade.Size = New System.Drawing.Size(169, 23)
        Me.btnNoUpgrade.TabIndex = 3
        Me.btnNoUpgrade.Text = "Tôi không muốn cập nhật !"
        Me.btnNoUpgrade.UseVisualStyleBackColor = True
        '
        'txtSoftWareDesc
        '
        Me.txtSoftWareDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoftWareDesc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtSoftWareDesc.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSoftWareDesc.Location = New System.Drawing.Point(0, 83)
        Me.txtSoftWareDesc.Multiline = True
        Me.txtSoftWareDesc.Name = "txtSoftWareDesc"
        Me.txtSoftWareDesc.ReadOnly = True
        Me.txtSoftWareDesc.Size = New System.Drawing.Size(349, 131)
        Me.txtSoftWareDesc.TabIndex = 1
        '
        'frmSMCheckVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 214)
        Me.Controls.Add(Me.btnNoUpgrade)
        Me.Controls.Add(Me.btnDownLoad)
        Me.Controls.Add(Me.txtSoftWareDesc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSMCheckVersion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thông báo về Phần mềm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSoftWareDesc As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnDownLoad As System.Windows.Forms.Label
    Friend WithEvents btnNoUpgrade As System.Windows.Forms.Button
End Class
End Namespace
