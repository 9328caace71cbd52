' Holds the declarations and construction logic of a Windows form that works with main and sub
' voucher data through paired OleDb adapters and DataTables, with a binding source, an operation
' string, toolbar images and a grid field. The constructor builds the form's controls, and Dispose
' releases the component container before the base form.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFinishGoodData
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' _components may be Nothing, so it is checked, and it is only released when disposing
            ' is True.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnDesignMethod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem

    Private _isInitialized As Boolean

    ''' <summary>
    ''' Each adapter pairs with the DataTable below it: main with main, sub with sub.
    ''' </summary>
    Public mDA_voucherMain As OleDb.OleDbDataAdapter
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter
    Public mDT_voucherSub As New DataTable
    Dim _bindingSource As BindingSource = New BindingSource
    Public mOperation As String

    '临时菜单栏工具按钮的样式图片
    Dim _buttonIcon1 As Image
    Dim _buttonIcon2 As Image
    Dim _buttonIcon3 As Image
    Dim _buttonIcon4 As Image
    Dim _buttonIcon5 As Image
    Dim _buttonIcon6 As Image
    Dim _buttonIcon7 As Image
    Dim _buttonIcon8 As Image
    Dim _buttonIcon9 As Image
    Dim _buttonIcon10 As Image
    Dim _buttonIcon11 As Image
    Dim _buttonIcon12 As Image

    '显示运行中操作的数据表格
    Dim _dataGridView As DataGridView

#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' VB runs field initializers right after MyBase.New, so both DataTables and _bindingSource
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器所必需的
        InitializeComponent()
    End Sub

#End Region
End Class
End Namespace
