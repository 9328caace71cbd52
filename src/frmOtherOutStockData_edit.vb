Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FieldLabel5 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel4 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel2 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel1 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel3 As System.Windows.Forms.Label
    Friend WithEvents VoucherMakerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VoucherContentGrid As clsDataGridView_ex
    Friend WithEvents DeleteRowButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MaterialListGrid As System.Windows.Forms.DataGridView
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuItemA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindMaterialIdButton As System.Windows.Forms.Button
    Friend WithEvents FieldLabel6 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel7 As System.Windows.Forms.Label
    Friend WithEvents FieldLabel8 As System.Windows.Forms.Label
    Friend WithEvents InputDateButton As System.Windows.Forms.Button
    Friend WithEvents VoucherDateTextBox As clsTextBox_ex
    Friend WithEvents OutStockNameComboBox As clsComboBox_ex
    Friend WithEvents StockVoucherIdTextBox As clsTextBox_ex
    Friend WithEvents RemarkTextBox As clsTextBox_ex
    Friend WithEvents OutTargetComboBox As clsComboBox_ex
    Friend WithEvents RelatedEmployeeComboBox As clsComboBox_ex
    Friend WithEvents TotalRowPanel As clsPanel_ex
    Friend WithEvents TotalRowTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HelpTipButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MoreOutTargetButton As System.Windows.Forms.Button
    Friend WithEvents SelectColumnButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MoveUpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MainSeparator As System.Windows.Forms.ToolStripSeparator

    Private _voucherTable As System.Data.DataTable
    ''' <summary>
    ''' Holds two characters, a single quote and a double quote; the doubled quote inside the
    ''' literal is one character.
    ''' </summary>
    Private Const QuoteChars As String = "'"""
    Private DetailTable As System.Data.DataTable
    ''' <summary>
    ''' The field initializer creates this before the constructor body runs, so it already exists
    ''' when InitializeComponent is called.
    ''' </summary>
    Private ContentBindingSource As System.Windows.Forms.BindingSource = New System.Windows.Forms.BindingSource
    ''' <summary>
    ''' WithEvents means assigning another editing control to this field detaches its Handles
    ''' routines from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents EditingTextBox As System.Windows.Forms.DataGridViewTextBoxEditingControl
    Private MaterialTable As System.Data.DataTable
    Private MaterialBindingSource As System.Windows.Forms.BindingSource = New System.Windows.Forms.BindingSource
    Private DetailGrid As System.Windows.Forms.DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone; _components may still be Nothing.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Inside Finally so the base form is disposed even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
