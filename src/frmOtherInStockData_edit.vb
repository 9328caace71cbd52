' Declares the controls of a Windows Forms editing form: a toolbar with save, delete-row, move-up,
' column-selection and help buttons; header inputs built from the project's extended text box and
' combo box types; two grids, one with a context menu; and a total-row panel. The constructor
' calls InitializeComponent. Private fields hold data tables and binding sources for voucher and
' material data, plus a reference to a grid. String constants give the column names used to
' address grid and table cells. Dispose frees the component container and then runs the base
' form's disposal.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to these controls'
    ''' events. Friend makes the controls reachable from the rest of the assembly.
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
    Friend WithEvents strInStockName As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strStockVoucherID As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strRemark As EasyWareHouseManagement.clsTextBox_ex
    Friend WithEvents strInSource As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents strRelateEmployee As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents panelTotalRow As EasyWareHouseManagement.clsPanel_ex
    Friend WithEvents txtTotalRow As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents strCheckPerson As EasyWareHouseManagement.clsComboBox_ex
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoreInSource As System.Windows.Forms.Button
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' The DataTable fields start as Nothing until code assigns them, so any reader must allow for
    ''' Nothing before a table is loaded.
    ''' </summary>
    Private _voucherTable As DataTable
    ''' <summary>
    ''' Holds the single quote and the double quote (ControlChars.Quote).
    ''' </summary>
    Private Const _quoteChars As String = "'" & ControlChars.Quote
    Private _materialTable As DataTable
    ''' <summary>
    ''' The binding sources are created along with the form, so they already exist when the form is
    ''' built, unlike the tables they may later wrap.
    ''' </summary>
    Private _voucherBindingSource As New BindingSource
    Private _materialListTable As DataTable
    Private _materialBindingSource As New BindingSource
    ''' <summary>
    ''' This holds a reference to one of the form's grids and stays Nothing until something assigns
    ''' it.
    ''' </summary>
    Private _activeGrid As DataGridView

    ' Columns of the line grid (BH21_OS_Sub rows): the material code is typed or picked into
    ' MaterialID, and ProductID holds its description, as the list form shows it; the material
    ' list (InventoryData.StockTable) keeps the code in MaterialID too.
    Private Const cstrMaterialCode As String = "MaterialID"
    ''' <summary>
    ''' Any cell lookup through this constant reads or writes the "ProductID" column.
    ''' </summary>
    Private Const cstrMaterialName As String = "ProductID"
    ''' <summary>
    ''' This holds the same column name as cstrMaterialCode, so lookups through either constant
    ''' reach one column.
    ''' </summary>
    Private Const cstrMaterialClassName As String = "MaterialID"
    Private Const cstrMaterialClass As String = "MaterialClass"
    Private Const cstrMaterialUnit As String = "MaterialUnit"
    Private Const cstrMaterialType As String = "MaterialType"
    Private Const cstrMaterialLocation As String = "MaterialLocation"
    Private Const cstrMaterialNumber As String = "MaterialNumber"
    Private Const cstrLotNumber As String = "LotNumber"
    Private Const cstrDescribe As String = "Describe"
    Private Const cstrReceiPerson As String = "ReceiPerson"
    Private Const cstrRealValue As String = "RealValue"
    Private Const cstrMoney As String = "Money"
    Private Const cstrTaxRate As String = "TaxRate"
    Private Const cstrVATValue As String = "VATValue"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws, so
        ' the form's own resources are still released.
        Try
            ' When disposing is False, the call comes from finalization and the container is left
            ' alone. AndAlso also skips the call when no container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
