' Declares the controls, data tables and binding sources of a Windows Forms form, along with its
' constructor and disposal. The constructor builds the controls first, and Dispose releases the
' component container before handing off to the base form.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodTransferData_edit
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses, and
    ''' reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents strVoucherMaker As TextBox
    Friend WithEvents dgvVoucherContent As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents btnDeleteCurrentRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvMaterialList As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFindMaterialID As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnInputDate As System.Windows.Forms.Button
    Friend WithEvents dtmVoucherDate As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strInStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strStockVoucherID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents strCheckPerson As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strOutStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Dim _voucherTable As DataTable
    ''' <summary>
    ''' The doubled quote inside the literal is an escaped double quote, so this constant holds
    ''' exactly two characters: a single quote and a double quote.
    ''' </summary>
    Private Const QuoteCharacters As String = "'"""
    Dim _materialTable2 As DataTable
    ''' <summary>
    ''' Field initializers run before the constructor body, so both binding sources already exist
    ''' when InitializeComponent runs.
    ''' </summary>
    Dim _contentBindingSource As New BindingSource
    Dim _materialTable As DataTable
    Dim _materialBindingSource As New BindingSource
    Dim _contentGrid As DataGridView

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them has to
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' AndAlso short-circuits, so a null container is never touched, and a call with
            ' disposing False leaves the managed components alone.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
