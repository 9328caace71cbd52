' Declares the form's controls as Friend WithEvents fields, several typed as this namespace's own
' control classes. When the form starts closing, it passes the form with each of its two grids to
' AppUtilities.WarehouseHelpers.SaveGridChanges, and then passes the form to SaveFormLocation.
Namespace EasyWareHouseManagement
Partial Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any part of this partial class attach handlers to these controls through
    ''' Handles clauses, and Friend lets other code in the same assembly reach them. Each field
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherContent As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents btnDeleteCurrentRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvMaterialList As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFindMaterialID As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnInputDate As System.Windows.Forms.Button
    Friend WithEvents dtmVoucherDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strOutStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strStockVoucherID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strOutTarget As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoreOutTarget As System.Windows.Forms.Button
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Runs on FormClosing, which is raised before the form closes. The event arguments are never
    ''' read, so this handler never cancels the close. The calls run in a fixed order: the voucher
    ''' content grid, then the material list grid, then the form location. If one call throws, the
    ''' calls after it are skipped.
    ''' </summary>
    Private Sub CleanUpOnClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub

End Class
End Namespace
