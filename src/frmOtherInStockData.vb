Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherInStockData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents SecondColumnMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Defaults to False when the form is constructed.
    ''' </summary>
    Dim IsInitialized As Boolean

    Public mDA_voucherMain As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' The tables are created with the form, so they are never Nothing; the adapters have no
    ''' initializer and start as Nothing.
    ''' </summary>
    Public mDT_voucherMain As DataTable = New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter
    Public mDT_voucherSub As DataTable = New DataTable
    Dim VoucherBindingSource As BindingSource = New BindingSource

    ''' <summary>
    ''' Holds Nothing until a value is assigned.
    ''' </summary>
    Public mOperation As String

    Dim NewIcon As Image
    Dim EditIcon As Image
    Dim DeleteIcon As Image
    Dim PostIcon As Image
    Dim UnPostIcon As Image
    Dim PrintIcon As Image
    Dim ExportIcon As Image
    Dim FilterIcon As Image
    Dim HelpTipIcon As Image
    Dim CopyIcon As Image
    Dim SelectColumnIcon As Image
    Dim RefreshIcon As Image

    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot attach to this grid; handlers must be
    ''' added with AddHandler.
    ''' </summary>
    Dim DetailGrid As DataGridView

    ''' <summary>
    ''' InitializeComponent must run first: it creates the WithEvents controls that the Handles
    ''' clauses bind to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' disposing is True only on an explicit Dispose call, not from the finalizer, so the
            ' container is released only then; it stays Nothing if the designer added no
            ' components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
