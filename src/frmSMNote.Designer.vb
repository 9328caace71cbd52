Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMNote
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSMNote))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gpAttachment = New System.Windows.Forms.GroupBox()
        Me.labelBoxIcon = New System.Windows.Forms.Label()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.strContent = New System.Windows.Forms.RichTextBox()
        Me.dtmDueDate = New System.Windows.Forms.DateTimePicker()
        Me.labelDate = New System.Windows.Forms.Label()
        Me.strSubject = New System.Windows.Forms.TextBox()
        Me.labelContent = New System.Windows.Forms.Label()
        Me.labelSubject = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuDGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dgvDBList = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.Panel1.SuspendLayout()
        Me.gpAttachment.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.gpAttachment)
        Me.Panel1.Controls.Add(Me.strContent)
        Me.Panel1.Controls.Add(Me.dtmDueDate)
        Me.Panel1.Controls.Add(Me.labelDate)
        Me.Panel1.Controls.Add(Me.strSubject)
        Me.Panel1.Controls.Add(Me.labelContent)
        Me.Panel1.Controls.Add(Me.labelSubject)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(217, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(388, 391)
        Me.Panel1.TabIndex = 1
        '
        'gpAttachment
        '
        Me.gpAttachment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpAttachment.Controls.Add(Me.labelBoxIcon)
        Me.gpAttachment.Controls.Add(Me.btnOpen)
        Me.gpAttachment.Controls.Add(Me.btnSaveAs)
        Me.gpAttachment.Controls.Add(Me.btnClear)
        Me.gpAttachment.Controls.Add(Me.btnSelect)
        Me.gpAttachment.Controls.Add(Me.txtFileName)
        Me.gpAttachment.Location = New System.Drawing.Point(16, 320)
        Me.gpAttachment.Name = "gpAttachment"
        Me.gpAttachment.Size = New System.Drawing.Size(357, 62)
        Me.gpAttachment.TabIndex = 15
        Me.gpAttachment.TabStop = False
        Me.gpAttachment.Text = "添付"
        '
        'labelBoxIcon
        '
        Me.labelBoxIcon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelBoxIcon.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.labelBoxIcon.Location = New System.Drawing.Point(11, 19)
        Me.labelBoxIcon.Name = "labelBoxIcon"
        Me.labelBoxIcon.Size = New System.Drawing.Size(36, 36)
        Me.labelBoxIcon.TabIndex = 3
        Me.labelBoxIcon.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Location = New System.Drawing.Point(207, 13)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(60, 23)
        Me.btnOpen.TabIndex = 8
        Me.btnOpen.Text = "開く"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAs.Location = New System.Drawing.Point(277, 13)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(60, 23)
        Me.btnSaveAs.TabIndex = 11
        Me.btnSaveAs.Text = "保存..."
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(137, 13)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 23)
        Me.btnClear.TabIndex = 10
        Me.btnClear.Text = "削除"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.Location = New System.Drawing.Point(67, 13)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(60, 23)
        Me.btnSelect.TabIndex = 9
        Me.btnSelect.Text = "追加..."
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Control
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileName.Location = New System.Drawing.Point(69, 44)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(277, 14)
        Me.txtFileName.TabIndex = 12
        Me.txtFileName.Text = " "
        '
        'strContent
        '
        Me.strContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.strContent.BackColor = System.Drawing.SystemColors.Window
        Me.strContent.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strContent.Location = New System.Drawing.Point(16, 96)
        Me.strContent.MaxLength = 1024000
        Me.strContent.Name = "strContent"
        Me.strContent.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.strContent.Size = New System.Drawing.Size(357, 181)
        Me.strContent.TabIndex = 14
        Me.strContent.Text = ""
        '
        'dtmDueDate
        '
        Me.dtmDueDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtmDueDate.Location = New System.Drawing.Point(65, 290)
        Me.dtmDueDate.Name = "dtmDueDate"
        Me.dtmDueDate.Size = New System.Drawing.Size(172, 21)
        Me.dtmDueDate.TabIndex = 2
        '
        'labelDate
        '
        Me.labelDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labelDate.AutoSize = True
        Me.labelDate.Location = New System.Drawing.Point(16, 294)
        Me.labelDate.Name = "labelDate"
        Me.labelDate.Size = New System.Drawing.Size(29, 12)
        Me.labelDate.TabIndex = 6
        Me.labelDate.Text = "日付"
        '
        'strSubject
        '
        Me.strSubject.Location = New System.Drawing.Point(16, 51)
        Me.strSubject.MaxLength = 250
        Me.strSubject.Name = "strSubject"
        Me.strSubject.Size = New System.Drawing.Size(357, 21)
        Me.strSubject.TabIndex = 0
        '
        'labelContent
        '
        Me.labelContent.AutoSize = True
        Me.labelContent.Location = New System.Drawing.Point(16, 81)
        Me.labelContent.Name = "labelContent"
        Me.labelContent.Size = New System.Drawing.Size(29, 12)
        Me.labelContent.TabIndex = 2
        Me.labelContent.Text = "内容"
        '
        'labelSubject
        '
        Me.labelSubject.AutoSize = True
        Me.labelSubject.Location = New System.Drawing.Point(16, 36)
        Me.labelSubject.Name = "labelSubject"
        Me.labelSubject.Size = New System.Drawing.Size(29, 12)
        Me.labelSubject.TabIndex = 1
        Me.labelSubject.Text = "件名"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnDelete, Me.ToolStripSeparator2, Me.btnSave, Me.btnCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(388, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(55, 22)
        Me.btnNew.Text = "新規"
        Me.btnNew.ToolTipText = "新規"
        '
        'btnEdit
        '
        Me.btnEdit.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(55, 22)
        Me.btnEdit.Text = "編集"
        Me.btnEdit.ToolTipText = "編集"
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(55, 22)
        Me.btnDelete.Text = "削除"
        Me.btnDelete.ToolTipText = "削除"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(55, 22)
        Me.btnSave.Text = "保存"
        Me.btnSave.ToolTipText = "保存"
        '
        'btnCancel
        '
        Me.btnCancel.Enabled = False
        Me.btnCancel.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(55, 22)
        Me.btnCancel.Text = "中止"
        Me.btnCancel.ToolTipText = "中止"
        '
        'ContextMenuDGV
        '
        Me.ContextMenuDGV.Name = "ContextMenuDGV"
        Me.ContextMenuDGV.Size = New System.Drawing.Size(61, 4)
        '
        'dgvDBList
        '
        Me.dgvDBList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDBList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDBList.Location = New System.Drawing.Point(0, 0)
        Me.dgvDBList.MultiSelect = False
        Me.dgvDBList.Name = "dgvDBList"
        Me.dgvDBList.ReadOnly = True
        Me.dgvDBList.RowTemplate.Height = 23
        Me.dgvDBList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDBList.Size = New System.Drawing.Size(216, 394)
        Me.dgvDBList.TabIndex = 0
        '
        'frmSMNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 394)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvDBList)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSMNote"
        Me.Text = "Simple Note"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gpAttachment.ResumeLayout(False)
        Me.gpAttachment.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgvDBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDBList As clsDataGridView_ex
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelBoxIcon As System.Windows.Forms.Label
    Friend WithEvents labelContent As System.Windows.Forms.Label
    Friend WithEvents labelSubject As System.Windows.Forms.Label
    Friend WithEvents strSubject As System.Windows.Forms.TextBox
    Friend WithEvents labelDate As System.Windows.Forms.Label
    Friend WithEvents dtmDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents strContent As System.Windows.Forms.RichTextBox
    Friend WithEvents gpAttachment As System.Windows.Forms.GroupBox
End Class
End Namespace
