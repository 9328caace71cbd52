' Declares the fields of a Windows Forms screen for inventory-loss vouchers. It has a toolbar,
' header text boxes, a voucher list grid, a voucher content grid beside a splitter and panel, and
' a total-row box. Two OLE DB adapter and DataTable pairs hold the voucher header rows and the
' detail rows, next to a shared BindingSource and a busy flag. The constructor runs
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Namespace EasyWareHouseManagement
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class frmInventoryLossData
        Inherits System.Windows.Forms.Form

        'Required by the Windows Form Designer
        Private _components As System.ComponentModel.IContainer

        ''' <summary>
        ''' WithEvents lets event handlers be attached to these controls through Handles clauses, so
        ''' renaming a field means renaming the matching Handles references too.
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
        Friend WithEvents strRelateEmployee As System.Windows.Forms.TextBox
        ''' <summary>
        ''' Both voucher grids use the clsDataGridView_ex type instead of a plain DataGridView.
        ''' </summary>
        Friend WithEvents dgvVoucherList As clsDataGridView_ex
        Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
        Friend WithEvents Panel1 As System.Windows.Forms.Panel
        Friend WithEvents dgvVoucherContent As clsDataGridView_ex
        Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
        Friend WithEvents panelTotalRow As clsPanel_ex
        Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
        Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
        Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripSplitButton
        Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem

        '----Voucher Main :
        Public mDA_voucherMain As System.Data.OleDb.OleDbDataAdapter
        Public mDT_voucherMain As New DataTable
        '----Voucher Details :
        Public mDA_voucherSub As System.Data.OleDb.OleDbDataAdapter
        Public mDT_voucherSub As New DataTable

        ''' <summary>
        ''' Created with the form, so it exists before any data source is set on it.
        ''' </summary>
        Dim _bindingSource As New BindingSource
        Dim _isBusy As Boolean

        ''' <summary>
        ''' This is a public String with no starting value, so it is Nothing until a caller assigns
        ''' it.
        ''' </summary>
        Public mOperation As String
        '-----Define Image Buttom on form
        '-----Image
        Dim _image1 As Image
        Dim _image2 As Image
        Dim _image3 As Image
        Dim _image4 As Image
        Dim _image5 As Image
        Dim _image6 As Image
        Dim _image7 As Image
        Dim _image8 As Image
        Dim _image9 As Image
        Dim _image10 As Image
        Dim _image11 As Image
        Dim _image12 As Image

        Private _dataGridView As DataGridView

        Public Sub New()
            InitializeComponent()
        End Sub

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Try/Finally makes the base form's Dispose run even if disposing the component
            ' container throws.
            Try
                ' Managed components are released only on an explicit Dispose call, and only when
                ' the container was ever created.
                If disposing AndAlso _components IsNot Nothing Then
                    _components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub
    End Class
End Namespace
