Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMRestoreImportData
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.labelBackupFile = New System.Windows.Forms.Label()
        Me.txtBackupFile = New EasyWareHouseManagement.clsTextBox_ex()
        Me.btnBrowseBackupFile = New System.Windows.Forms.Button()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelDataFile
        '
        Me.labelDataFile.AutoSize = True
        Me.labelDataFile.Location = New System.Drawing.Point(12, 15)
        Me.labelDataFile.Name = "labelDataFile"
        Me.labelDataFile.Size = New System.Drawing.Size(80, 12)
        Me.labelDataFile.TabIndex = 0
        Me.labelDataFile.Text = "Data file in use:"
        '
        'txtDataFile
        '
        Me.txtDataFile.Location = New System.Drawing.Point(110, 12)
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Size = New System.Drawing.Size(338, 21)
        Me.txtDataFile.TabIndex = 1
        '
        'labelBackupFile
        '
        Me.labelBackupFile.AutoSize = True
        Me.labelBackupFile.Location = New System.Drawing.Point(12, 45)
        Me.labelBackupFile.Name = "labelBackupFile"
        Me.labelBackupFile.Size = New System.Drawing.Size(80, 12)
        Me.labelBackupFile.TabIndex = 2
        Me.labelBackupFile.Text = "Backup file:"
        '
        'txtBackupFile
        '
        Me.txtBackupFile.Location = New System.Drawing.Point(110, 42)
        Me.txtBackupFile.Name = "txtBackupFile"
        Me.txtBackupFile.Size = New System.Drawing.Size(300, 21)
        Me.txtBackupFile.TabIndex = 3
        '
        'btnBrowseBackupFile
        '
        Me.btnBrowseBackupFile.Location = New System.Drawing.Point(416, 40)
        Me.btnBrowseBackupFile.Name = "btnBrowseBackupFile"
        Me.btnBrowseBackupFile.Size = New System.Drawing.Size(32, 25)
        Me.btnBrowseBackupFile.TabIndex = 4
        Me.btnBrowseBackupFile.Text = "..."
        Me.btnBrowseBackupFile.UseVisualStyleBackColor = True
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(292, 78)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(75, 25)
        Me.btnRestore.TabIndex = 5
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(373, 78)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSMRestoreImportData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 115)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnBrowseBackupFile)
        Me.Controls.Add(Me.txtBackupFile)
        Me.Controls.Add(Me.labelBackupFile)
        Me.Controls.Add(Me.txtDataFile)
        Me.Controls.Add(Me.labelDataFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMRestoreImportData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelDataFile As System.Windows.Forms.Label
    Friend WithEvents txtDataFile As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents labelBackupFile As System.Windows.Forms.Label
    Friend WithEvents txtBackupFile As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents btnBrowseBackupFile As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
