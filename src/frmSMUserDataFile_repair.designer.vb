Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMUserDataFile_repair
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
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelOldVersionFile = New System.Windows.Forms.Label
        Me.btnSelectOldFile = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabFileInfo = New System.Windows.Forms.TabPage
        Me.labelNewVersionFile = New System.Windows.Forms.Label
        Me.btnSelectNewFile = New System.Windows.Forms.Button
        Me.txtNewDataFile = New EasyWareHouseManagement.clsTextBox_ex
        Me.txtOldDataFile = New EasyWareHouseManagement.clsTextBox_ex
        Me.labelOK = New System.Windows.Forms.Label
        Me.labelExit = New System.Windows.Forms.Label
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.TabControl1.SuspendLayout()
        Me.tabFileInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(179, 307)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 1
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(123, 307)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelOldVersionFile
        '
        Me.labelOldVersionFile.AutoSize = True
        Me.labelOldVersionFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOldVersionFile.Location = New System.Drawing.Point(6, 9)
        Me.labelOldVersionFile.Name = "labelOldVersionFile"
        Me.labelOldVersionFile.Size = New System.Drawing.Size(101, 12)
        Me.labelOldVersionFile.TabIndex = 7
        Me.labelOldVersionFile.Text = "Ӵʽ "
        '
        'btnSelectOldFile
        '
        Me.btnSelectOldFile.Location = New System.Drawing.Point(300, 27)
        Me.btnSelectOldFile.Name = "btnSelectOldFile"
        Me.btnSelectOldFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectOldFile.TabIndex = 0
        Me.btnSelectOldFile.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabFileInfo)
        Me.TabControl1.Location = New System.Drawing.Point(3, 84)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(336, 207)
        Me.TabControl1.TabIndex = 14
        '
        'tabFileInfo
        '
        Me.tabFileInfo.Controls.Add(Me.labelNewVersionFile)
        Me.tabFileInfo.Controls.Add(Me.btnSelectNewFile)
        Me.tabFileInfo.Controls.Add(Me.txtNewDataFile)
        Me.tabFileInfo.Controls.Add(Me.labelOldVersionFile)
        Me.tabFileInfo.Controls.Add(Me.btnSelectOldFile)
        Me.tabFileInfo.Controls.Add(Me.txtOldDataFile)
        Me.tabFileInfo.Location = New System.Drawing.Point(4, 22)
        Me.tabFileInfo.Name = "tabFileInfo"
        Me.tabFileInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFileInfo.Size = New System.Drawing.Size(328, 181)
        Me.tabFileInfo.TabIndex = 0
        Me.tabFileInfo.Text = "ļ"
        Me.tabFileInfo.UseVisualStyleBackColor = True
        '
        'labelNewVersionFile
        '
        Me.labelNewVersionFile.AutoSize = True
        Me.labelNewVersionFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNewVersionFile.Location = New System.Drawing.Point(6, 98)
        Me.labelNewVersionFile.Name = "labelNewVersionFile"
        Me.labelNewVersionFile.Size = New System.Drawing.Size(101, 12)
        Me.labelNewVersionFile.TabIndex = 14
        Me.labelNewVersionFile.Text = "°ļƴĿ¼"
        '
        'btnSelectNewFile
        '
        Me.btnSelectNewFile.Location = New System.Drawing.Point(300, 116)
        Me.btnSelectNewFile.Name = "btnSelectNewFile"
        Me.btnSelectNewFile.Size = New System.Drawing.Size(21, 20)
        Me.btnSelectNewFile.TabIndex = 13
        Me.btnSelectNewFile.UseVisualStyleBackColor = True
        '
        'txtNewDataFile
        '
        Me.txtNewDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewDataFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNewDataFile.Location = New System.Drawing.Point(9, 116)
        Me.txtNewDataFile.Multiline = True
        Me.txtNewDataFile.Name = "txtNewDataFile"
        Me.txtNewDataFile.ReadOnly = True
        Me.txtNewDataFile.Size = New System.Drawing.Size(288, 58)
        Me.txtNewDataFile.TabIndex = 15
        Me.txtNewDataFile.TabStop = False
        '
        'txtOldDataFile
        '
        Me.txtOldDataFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldDataFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOldDataFile.Location = New System.Drawing.Point(9, 27)
        Me.txtOldDataFile.Multiline = True
        Me.txtOldDataFile.Name = "txtOldDataFile"
        Me.txtOldDataFile.ReadOnly = True
        Me.txtOldDataFile.Size = New System.Drawing.Size(288, 58)
        Me.txtOldDataFile.TabIndex = 12
        Me.txtOldDataFile.TabStop = False
        '
        'labelOK
        '
        Me.labelOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(123, 350)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 12)
        Me.labelOK.TabIndex = 15
        Me.labelOK.Text = "ȷ"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelExit
        '
        Me.labelExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.labelExit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(179, 350)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 12)
        Me.labelExit.TabIndex = 16
        Me.labelExit.Text = "ȡ"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelRemark
        '
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Location = New System.Drawing.Point(5, 4)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.Size = New System.Drawing.Size(333, 78)
        Me.labelRemark.TabIndex = 17
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "ܣֱܻӴͻӦļԴļ" & _
            "(fr_dat)\I21NMgr.exe)(дʹ)滻Ʒ (\Ŀ¼) ԴļܻʱӴ滻ļĸ" & _
            "ʽļƲ䡣ȷбҪ뱸ݣ"
        '
        'frmSMUserDataFile_repair
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(342, 368)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMUserDataFile_repair"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "޸Ļ"
        Me.TabControl1.ResumeLayout(False)
        Me.tabFileInfo.ResumeLayout(False)
        Me.tabFileInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelOldVersionFile As System.Windows.Forms.Label
    Friend WithEvents btnSelectOldFile As System.Windows.Forms.Button
    Friend WithEvents txtOldDataFile As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabFileInfo As System.Windows.Forms.TabPage
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents labelNewVersionFile As System.Windows.Forms.Label
    Friend WithEvents btnSelectNewFile As System.Windows.Forms.Button
    Friend WithEvents txtNewDataFile As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
End Class
End Namespace
