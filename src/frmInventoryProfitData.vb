Option Explicit On
Option Strict Off

Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInventoryProfitData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; assigning a new object to one of them
    ''' detaches the handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents _toolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _newVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _editVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deleteVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _postButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _unpostButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _voucherMakerBox As System.Windows.Forms.TextBox
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _remarkBox As System.Windows.Forms.TextBox
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _voucherPosterBox As System.Windows.Forms.TextBox
    Friend WithEvents _inStockNameBox As System.Windows.Forms.TextBox
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _stockVoucherIdBox As System.Windows.Forms.TextBox
    Friend WithEvents _separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _printButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _exportToExcelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _gridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _voucherDateBox As System.Windows.Forms.TextBox
    Friend WithEvents _relatedEmployeeBox As System.Windows.Forms.TextBox
    Friend WithEvents _voucherListGrid As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents _splitter As System.Windows.Forms.Splitter
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _voucherContentGrid As EasyWareHouseManagement.clsDataGridView_ex
    Friend WithEvents _filterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _totalRowPanel As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents _totalRowBox As System.Windows.Forms.TextBox
    Friend WithEvents _checkPersonBox As System.Windows.Forms.TextBox
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _helpTipButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _selectColumnButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _selectColumnItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _selectColumnItem2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Nothing until assigned, so check it before use.
    ''' </summary>
    Private _gridView As DataGridView
    Private _isBusy As Boolean

    ''' <summary>
    ''' Each adapter is paired with the table beside it. The tables exist from construction, but the
    ''' adapters stay Nothing until assigned, so filling or updating before that throws.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter, mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDbDataAdapter, mDT_voucherSub As New DataTable
    ''' <summary>
    ''' Created with the form, so it is never Nothing.
    ''' </summary>
    Private _bindingSource As New BindingSource

    Public mOperation As String     'the current operation status 

    '-----图标变量-----------------------------------------------------------

    Private _image1 As Image
    Private _image2 As Image
    Private _image3 As Image
    Private _image4 As Image
    Private _image5 As Image
    Private _image6 As Image
    Private _image7 As Image
    Private _image8 As Image
    Private _image9 As Image
    Private _image10 As Image
    Private _image11 As Image
    Private _image12 As Image

    ''' <summary>
    ''' The WithEvents control fields are Nothing until assigned, so keep InitializeComponent first,
    ''' before any other setup that touches controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched. _components can be Nothing when no component was added to it.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is still disposed if disposing a component
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
