Namespace EasyWareHouseManagement
Partial Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherContent_after As clsDataGridView_ex
    Friend WithEvents btnDeleteCurrentRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvMaterialList_after As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFindMaterialID_after As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnInputDate As System.Windows.Forms.Button
    Friend WithEvents dtmVoucherDate As clsTextBox_ex
    Friend WithEvents strStockName As clsComboBox_ex
    Friend WithEvents strStockVoucherID As clsTextBox_ex
    Friend WithEvents strRemark As clsTextBox_ex
    Friend WithEvents strRelateEmployee As clsComboBox_ex
    Friend WithEvents panelTotalRow_after As clsPanel_ex
    Friend WithEvents txtTotalRow_after As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents strCheckPerson As clsComboBox_ex
    Friend WithEvents panelTotalRow_before As clsPanel_ex
    Friend WithEvents txtTotalRow_before As System.Windows.Forms.TextBox
End Class
End Namespace
