Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInitialData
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
        Me.btnNewVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnEditVoucher = New System.Windows.Forms.ToolStripButton()
        Me.btnDeleteVoucher = New System.Windows.Forms.ToolStripButton()
        Me.dgvVoucherList = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.MainSplitter = New System.Windows.Forms.Splitter()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.StockVoucherIdLabel = New System.Windows.Forms.Label()
        Me.strStockVoucherID = New System.Windows.Forms.TextBox()
        Me.InStockNameLabel = New System.Windows.Forms.Label()
        Me.strInStockName = New System.Windows.Forms.TextBox()
        Me.RemarkLabel = New System.Windows.Forms.Label()
        Me.strRemark = New System.Windows.Forms.TextBox()
        Me.VoucherMakerLabel = New System.Windows.Forms.Label()
        Me.strVoucherMaker = New System.Windows.Forms.TextBox()
        Me.dgvVoucherContent = New EasyWareHouseManagement.clsDataGridView_ex()
        Me.panelTotalRow = New EasyWareHouseManagement.clsPanel_ex()
        Me.txtTotalRow = New System.Windows.Forms.TextBox()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTotalRow.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainToolStrip
        '
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVoucher, Me.btnEditVoucher, Me.btnDeleteVoucher})
        Me.MainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainToolStrip.Name = "MainToolStrip"
        Me.MainToolStrip.Size = New System.Drawing.Size(784, 25)
        Me.MainToolStrip.TabIndex = 0
        '
        'btnNewVoucher
        '
        Me.btnNewVoucher.Name = "btnNewVoucher"
        Me.btnNewVoucher.Text = "新規"
        '
        'btnEditVoucher
        '
        Me.btnEditVoucher.Name = "btnEditVoucher"
        Me.btnEditVoucher.Text = "編集"
        '
        'btnDeleteVoucher
        '
        Me.btnDeleteVoucher.Name = "btnDeleteVoucher"
        Me.btnDeleteVoucher.Text = "削除"
        '
        'dgvVoucherList
        '
        Me.dgvVoucherList.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvVoucherList.Location = New System.Drawing.Point(0, 25)
        Me.dgvVoucherList.Name = "dgvVoucherList"
        Me.dgvVoucherList.Size = New System.Drawing.Size(300, 436)
        Me.dgvVoucherList.TabIndex = 1
        '
        'MainSplitter
        '
        Me.MainSplitter.Location = New System.Drawing.Point(300, 25)
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Size = New System.Drawing.Size(3, 436)
        Me.MainSplitter.TabIndex = 2
        Me.MainSplitter.TabStop = False
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.StockVoucherIdLabel)
        Me.HeaderPanel.Controls.Add(Me.strStockVoucherID)
        Me.HeaderPanel.Controls.Add(Me.InStockNameLabel)
        Me.HeaderPanel.Controls.Add(Me.strInStockName)
        Me.HeaderPanel.Controls.Add(Me.RemarkLabel)
        Me.HeaderPanel.Controls.Add(Me.strRemark)
        Me.HeaderPanel.Controls.Add(Me.VoucherMakerLabel)
        Me.HeaderPanel.Controls.Add(Me.strVoucherMaker)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(303, 25)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(481, 84)
        Me.HeaderPanel.TabIndex = 3
        '
        'StockVoucherIdLabel
        '
        Me.StockVoucherIdLabel.AutoSize = True
        Me.StockVoucherIdLabel.Location = New System.Drawing.Point(8, 10)
        Me.StockVoucherIdLabel.Name = "StockVoucherIdLabel"
        Me.StockVoucherIdLabel.Text = "伝票番号："
        '
        'strStockVoucherID
        '
        Me.strStockVoucherID.Location = New System.Drawing.Point(80, 7)
        Me.strStockVoucherID.Name = "strStockVoucherID"
        Me.strStockVoucherID.ReadOnly = True
        Me.strStockVoucherID.Size = New System.Drawing.Size(150, 20)
        Me.strStockVoucherID.TabStop = False
        '
        'InStockNameLabel
        '
        Me.InStockNameLabel.AutoSize = True
        Me.InStockNameLabel.Location = New System.Drawing.Point(240, 10)
        Me.InStockNameLabel.Name = "InStockNameLabel"
        Me.InStockNameLabel.Text = "倉庫："
        '
        'strInStockName
        '
        Me.strInStockName.Location = New System.Drawing.Point(300, 7)
        Me.strInStockName.Name = "strInStockName"
        Me.strInStockName.ReadOnly = True
        Me.strInStockName.Size = New System.Drawing.Size(150, 20)
        Me.strInStockName.TabStop = False
        '
        'RemarkLabel
        '
        Me.RemarkLabel.AutoSize = True
        Me.RemarkLabel.Location = New System.Drawing.Point(8, 36)
        Me.RemarkLabel.Name = "RemarkLabel"
        Me.RemarkLabel.Text = "摘要："
        '
        'strRemark
        '
        Me.strRemark.Location = New System.Drawing.Point(80, 33)
        Me.strRemark.Name = "strRemark"
        Me.strRemark.ReadOnly = True
        Me.strRemark.Size = New System.Drawing.Size(370, 20)
        Me.strRemark.TabStop = False
        '
        'VoucherMakerLabel
        '
        Me.VoucherMakerLabel.AutoSize = True
        Me.VoucherMakerLabel.Location = New System.Drawing.Point(8, 62)
        Me.VoucherMakerLabel.Name = "VoucherMakerLabel"
        Me.VoucherMakerLabel.Text = "入力者："
        '
        'strVoucherMaker
        '
        Me.strVoucherMaker.Location = New System.Drawing.Point(80, 59)
        Me.strVoucherMaker.Name = "strVoucherMaker"
        Me.strVoucherMaker.ReadOnly = True
        Me.strVoucherMaker.Size = New System.Drawing.Size(150, 20)
        Me.strVoucherMaker.TabStop = False
        '
        'dgvVoucherContent
        '
        Me.dgvVoucherContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVoucherContent.Location = New System.Drawing.Point(303, 109)
        Me.dgvVoucherContent.Name = "dgvVoucherContent"
        Me.dgvVoucherContent.Size = New System.Drawing.Size(481, 328)
        Me.dgvVoucherContent.TabIndex = 4
        '
        'panelTotalRow
        '
        Me.panelTotalRow.Controls.Add(Me.txtTotalRow)
        Me.panelTotalRow.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelTotalRow.Location = New System.Drawing.Point(303, 437)
        Me.panelTotalRow.Name = "panelTotalRow"
        Me.panelTotalRow.Size = New System.Drawing.Size(481, 24)
        Me.panelTotalRow.TabIndex = 5
        '
        'txtTotalRow
        '
        Me.txtTotalRow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalRow.Location = New System.Drawing.Point(6, 5)
        Me.txtTotalRow.Name = "txtTotalRow"
        Me.txtTotalRow.ReadOnly = True
        Me.txtTotalRow.Size = New System.Drawing.Size(300, 13)
        Me.txtTotalRow.TabStop = False
        '
        'frmInitialData
        '
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.dgvVoucherContent)
        Me.Controls.Add(Me.panelTotalRow)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.dgvVoucherList)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Name = "frmInitialData"
        Me.Text = "初期在庫"
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.dgvVoucherList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.dgvVoucherContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTotalRow.ResumeLayout(False)
        Me.panelTotalRow.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvVoucherList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents MainSplitter As System.Windows.Forms.Splitter
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents StockVoucherIdLabel As System.Windows.Forms.Label
    Friend WithEvents strStockVoucherID As System.Windows.Forms.TextBox
    Friend WithEvents InStockNameLabel As System.Windows.Forms.Label
    Friend WithEvents strInStockName As System.Windows.Forms.TextBox
    Friend WithEvents RemarkLabel As System.Windows.Forms.Label
    Friend WithEvents strRemark As System.Windows.Forms.TextBox
    Friend WithEvents VoucherMakerLabel As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherContent As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
End Class
End Namespace
