Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserDataFile_link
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
        Me.labelDataFile = New System.Windows.Forms.Label()
        Me.txtDataFile = New EasyWareHouseManagement.clsTextBox_ex()
        Me.btnBrowseDataFile = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelDataFile
        '
        Me.labelDataFile.AutoSize = True
        Me.labelDataFile.Location = New System.Drawing.Point(12, 15)
        Me.labelDataFile.Name = "labelDataFile"
        Me.labelDataFile.Size = New System.Drawing.Size(60, 12)
        Me.labelDataFile.TabIndex = 0
        Me.labelDataFile.Text = "Data file:"
        '
        'txtDataFile
        '
        Me.txtDataFile.Location = New System.Drawing.Point(80, 12)
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Size = New System.Drawing.Size(330, 21)
        Me.txtDataFile.TabIndex = 1
        '
        'btnBrowseDataFile
        '
        Me.btnBrowseDataFile.Location = New System.Drawing.Point(416, 10)
        Me.btnBrowseDataFile.Name = "btnBrowseDataFile"
        Me.btnBrowseDataFile.Size = New System.Drawing.Size(32, 25)
        Me.btnBrowseDataFile.TabIndex = 2
        Me.btnBrowseDataFile.Text = "..."
        Me.btnBrowseDataFile.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(292, 48)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(373, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSMUserDataFile_link
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 85)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnBrowseDataFile)
        Me.Controls.Add(Me.txtDataFile)
        Me.Controls.Add(Me.labelDataFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserDataFile_link"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelDataFile As System.Windows.Forms.Label
    Friend WithEvents txtDataFile As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnBrowseDataFile As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
