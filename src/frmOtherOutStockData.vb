' Declares the form's state for viewing and handling "other out-stock" vouchers: toolbar buttons,
' header text boxes, a voucher list grid and a voucher content grid. It keeps a header
' adapter/table pair and a detail adapter/table pair, a binding source and an operation string.
' Controls come into being only when the constructor calls InitializeComponent. Dispose releases
' the component container, then the base form.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherOutStockData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents, so any method that handles their events with a Handles
    ''' clause is attached when a control is assigned to the field and detached when the field is
    ''' reassigned.
    ''' </summary>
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
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtmVoucherDate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents strOutTarget As System.Windows.Forms.TextBox
    Friend WithEvents strRelateEmployee As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherList As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvVoucherContent As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopyVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Boolean flag that starts as False. It is a plain Dim field, so only code inside this class
    ''' can read or set it.
    ''' </summary>
    Dim blnBindByCode As Boolean
    ''' <summary>
    ''' The voucher header (main) and the voucher lines (sub) each get an adapter and a table. The
    ''' tables are created with New, so they are never Nothing. The adapters stay Nothing until some
    ''' code assigns them.
    ''' </summary>
    Public mDA_voucherMain As OleDb.OleDbDataAdapter
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter
    Public mDT_voucherSub As New DataTable

    Dim _bindingSource As New BindingSource   '主档的数据绑定

    ''' <summary>
    ''' Public and starts as Nothing, so code outside the form can set it before the form is shown.
    ''' </summary>
    Public mOperation As String


#Region "----Object--------管理对象--按钮 导航 数据源------"

    ''' <summary>
    ''' Twelve toolbar image slots, all Nothing until assigned.
    ''' </summary>
    Dim _toolbarImage1 As System.Drawing.Image
    Dim _toolbarImage2 As System.Drawing.Image
    Dim _toolbarImage3 As System.Drawing.Image

    Dim _toolbarImage4 As System.Drawing.Image
    Dim _toolbarImage5 As System.Drawing.Image

    Dim _toolbarImage6 As System.Drawing.Image
    Dim _toolbarImage7 As System.Drawing.Image
    Dim _toolbarImage8 As System.Drawing.Image

    Dim _toolbarImage9 As System.Drawing.Image
    Dim _toolbarImage10 As System.Drawing.Image
    Dim _toolbarImage11 As System.Drawing.Image

    Dim _toolbarImage12 As System.Drawing.Image
#End Region

    Dim _gridView As System.Windows.Forms.DataGridView '单据列表的dgv

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent runs, so nothing may
    ''' touch the controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from the
            ' finalizer. The Nothing check covers a form that never created a container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
