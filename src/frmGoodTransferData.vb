Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports System.ComponentModel

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a WithEvents field detaches the Handles handlers from the old control and attaches
    ''' them to the new one, so replacing a control at run time carries its handlers across.
    ''' </summary>
    Friend WithEvents _mainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _newVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _editVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _deleteVoucherButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _postButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _unPostButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _voucherMakerLabel As System.Windows.Forms.Label
    Friend WithEvents _voucherIdLabel As System.Windows.Forms.Label
    Friend WithEvents _inStockLabel As System.Windows.Forms.Label
    Friend WithEvents _makerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _relateEmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents _remarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _posterLabel As System.Windows.Forms.Label
    Friend WithEvents _posterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _inStockNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _stockNameLabel As System.Windows.Forms.Label
    Friend WithEvents _stockVoucherIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _printButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _exportToExcelButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _contextMenuDgv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _remarkLabel As System.Windows.Forms.Label
    Friend WithEvents _dateLabel As System.Windows.Forms.Label
    Friend WithEvents _dateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _relateEmployeeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _voucherListGrid As clsDataGridView_ex
    Friend WithEvents _splitter As System.Windows.Forms.Splitter
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _voucherContentGrid As clsDataGridView_ex
    Friend WithEvents _filterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _totalRowPanel As clsPanel_ex
    Friend WithEvents _checkPersonTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _outStockNameLabel As System.Windows.Forms.Label
    Friend WithEvents _outStockNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _helpTipButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _selectColumnSplitButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _selectColumn1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _selectColumn2MenuItem As System.Windows.Forms.ToolStripMenuItem

    Dim _isEditing As Boolean

    'DA, DT
    Public mDA_voucherMain As OleDb.OleDbDataAdapter     '这个表是主X传单
    ''' <summary>
    ''' Each DataTable is created with the form and is never Nothing, while its paired adapter stays
    ''' Nothing until one is assigned.
    ''' </summary>
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter     '这个表是X传单内容
    Public mDT_voucherSub As New DataTable

    Private _bindingSource As New BindingSource

    Public mOperation As String

    Private _monthIcon01 As Image
    Private _monthIcon02 As Image
    Private _monthIcon03 As Image
    Private _monthIcon04 As Image
    Private _monthIcon05 As Image
    Private _monthIcon06 As Image
    Private _monthIcon07 As Image
    Private _monthIcon08 As Image
    Private _monthIcon09 As Image
    Private _monthIcon10 As Image
    Private _monthIcon11 As Image
    Private _monthIcon12 As Image

    Private _gridView As DataGridView

    ''' <summary>
    ''' InitializeComponent must run before any control is touched, because the WithEvents fields
    ''' stay Nothing until it assigns them, and Handles clauses are attached only on that
    ''' assignment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, not when disposing is
            ' False on the finalizer path.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle and child controls
            ' even if disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
