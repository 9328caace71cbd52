Namespace EasyWareHouseManagement
Partial Class frmOtherInStockData
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnPostButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents InStockNameLabel As System.Windows.Forms.Label
    Friend WithEvents VoucherMakerLabel As System.Windows.Forms.Label
    Friend WithEvents VoucherMakerBox As System.Windows.Forms.TextBox
    Friend WithEvents RemarkLabel As System.Windows.Forms.Label
    Friend WithEvents RemarkBox As System.Windows.Forms.TextBox
    Friend WithEvents VoucherPosterLabel As System.Windows.Forms.Label
    Friend WithEvents VoucherPosterBox As System.Windows.Forms.TextBox
    Friend WithEvents InStockNameBox As System.Windows.Forms.TextBox
    Friend WithEvents InStockSourceLabel As System.Windows.Forms.Label
    Friend WithEvents StockVoucherIdBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExportToExcelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents VoucherDateLabel As System.Windows.Forms.Label
    Friend WithEvents InSourceLabel As System.Windows.Forms.Label
    Friend WithEvents VoucherDateBox As System.Windows.Forms.TextBox
    Friend WithEvents RelateEmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents InSourceBox As System.Windows.Forms.TextBox
    Friend WithEvents RelateEmployeeBox As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents MainSplitter As System.Windows.Forms.Splitter
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents VoucherContentGrid As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents FilterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TotalRowPanel As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents TotalRowBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckPersonBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckPersonLabel As System.Windows.Forms.Label
    Friend WithEvents HelpTipButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectColumnButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents FirstColumnMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
