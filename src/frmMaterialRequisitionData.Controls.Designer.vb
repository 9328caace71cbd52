Namespace EasyWareHouseManagement
Partial Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeleteVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents strRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents strVoucherPoster As System.Windows.Forms.TextBox
    Friend WithEvents strOutStockName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents strStockVoucherID As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtmVoucherDate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents strOutTarget As System.Windows.Forms.TextBox
    Friend WithEvents strRelateEmployee As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherList As clsDataGridView_ex
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvVoucherContent As clsDataGridView_ex
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents panelTotalRow As clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopyVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_format1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_format2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDesignMethod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripSplitButton
End Class
End Namespace
