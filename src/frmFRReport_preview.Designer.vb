Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFRReport_preview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFRReport_preview))
        Me.PreviewControl1 = New FastReport.Preview.PreviewControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDesignPrintFormat = New System.Windows.Forms.ToolStripButton
        Me.btnRestoreDefaultFormat = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.btnExportToDataFile = New System.Windows.Forms.ToolStripButton
        Me.btnImportFromDataFile = New System.Windows.Forms.ToolStripButton
        Me.btnHelp = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewControl1
        '
        Me.PreviewControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewControl1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PreviewControl1.Buttons = CType(((((FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Save) _
                    Or FastReport.PreviewButtons.Find) _
                    Or FastReport.PreviewButtons.Zoom) _
                    Or FastReport.PreviewButtons.Navigator), FastReport.PreviewButtons)
        Me.PreviewControl1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.PreviewControl1.Location = New System.Drawing.Point(0, 27)
        Me.PreviewControl1.Name = "PreviewControl1"
        Me.PreviewControl1.Size = New System.Drawing.Size(777, 503)
        Me.PreviewControl1.TabIndex = 0
        Me.PreviewControl1.UIStyle = FastReport.Utils.UIStyle.Office2007Blue
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDesignPrintFormat, Me.btnRestoreDefaultFormat, Me.ToolStripLabel4, Me.btnExportToDataFile, Me.btnImportFromDataFile, Me.btnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(777, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDesignPrintFormat
        '
        Me.btnDesignPrintFormat.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnDesignPrintFormat.Image = CType(resources.GetObject("btnDesignPrintFormat.Image"), System.Drawing.Image)
        Me.btnDesignPrintFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDesignPrintFormat.Name = "btnDesignPrintFormat"
        Me.btnDesignPrintFormat.Size = New System.Drawing.Size(111, 22)
        Me.btnDesignPrintFormat.Text = "Design Format"
        '
        'btnRestoreDefaultFormat
        '
        Me.btnRestoreDefaultFormat.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnRestoreDefaultFormat.Image = CType(resources.GetObject("btnRestoreDefaultFormat.Image"), System.Drawing.Image)
        Me.btnRestoreDefaultFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRestoreDefaultFormat.Name = "btnRestoreDefaultFormat"
        Me.btnRestoreDefaultFormat.Size = New System.Drawing.Size(111, 22)
        Me.btnRestoreDefaultFormat.Text = "Default Format"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(17, 22)
        Me.ToolStripLabel4.Text = "  "
        '
        'btnExportToDataFile
        '
        Me.btnExportToDataFile.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnExportToDataFile.Image = CType(resources.GetObject("btnExportToDataFile.Image"), System.Drawing.Image)
        Me.btnExportToDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToDataFile.Name = "btnExportToDataFile"
        Me.btnExportToDataFile.Size = New System.Drawing.Size(125, 22)
        Me.btnExportToDataFile.Text = "Export Format"
        '
        'btnImportFromDataFile
        '
        Me.btnImportFromDataFile.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnImportFromDataFile.Image = CType(resources.GetObject("btnImportFromDataFile.Image"), System.Drawing.Image)
        Me.btnImportFromDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFromDataFile.Name = "btnImportFromDataFile"
        Me.btnImportFromDataFile.Size = New System.Drawing.Size(125, 22)
        Me.btnImportFromDataFile.Text = "Import Format"
        '
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(111, 22)
        Me.btnHelp.Text = "Help"
        Me.btnHelp.ToolTipText = "Help"
        '
        'frmFRReport_preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 530)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PreviewControl1)
        Me.Name = "frmFRReport_preview"
        Me.Text = "Print Format Preview"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PreviewControl1 As FastReport.Preview.PreviewControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDesignPrintFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRestoreDefaultFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnExportToDataFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImportFromDataFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
End Class
End Namespace
