' Designer-side part of a Windows Forms edit form that declares its toolbar, labels, input boxes,
' combo boxes and two grids, plus data tables and binding sources for grid data. The constructor
' calls InitializeComponent before anything else, and Dispose releases the component container
' before handing off to the base form.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if the container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers be attached through Handles clauses, and Friend exposes the
    ''' controls to other code in the same assembly.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents strVoucherMaker As System.Windows.Forms.TextBox
    Friend WithEvents dgvVoucherContent As clsDataGridView_ex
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
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' The tables start as Nothing until code assigns them.
    ''' </summary>
    Dim _contentTable As System.Data.DataTable
    ''' <summary>
    ''' The doubled quote inside the literal gives one double quote, so this string holds exactly
    ''' two characters: a single quote and a double quote.
    ''' </summary>
    Const QuoteCharacters As String = "'"""  '特殊字符列表
    Dim _materialTable2 As System.Data.DataTable

    ''' <summary>
    ''' Both binding sources are created when the field is initialized, so they already exist before
    ''' the constructor body runs.
    ''' </summary>
    Dim _contentBindingSource As New System.Windows.Forms.BindingSource
    Dim _materialTable As System.Data.DataTable
    Dim _materialBindingSource As New System.Windows.Forms.BindingSource
    Dim _activeGrid As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' InitializeComponent must run first so every control field is set before any later setup
    ''' touches it.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
End Class
End Namespace
