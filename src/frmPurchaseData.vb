' Holds the state of a form: a component container, a toolbar split button with three menu items,
' paired OleDb adapters and tables for a main and a sub record set, a binding source, an operation
' string, twelve images and a grid. Disposal releases the container first, then the base form.
Imports EasyWareHouseManagement.clsCustomFunction
Imports EasyWareHouseManagement.clsCustomSQLFunction
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchaseData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnSelectColumn As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDesignMethod As System.Windows.Forms.ToolStripMenuItem

    Private _isLoading As Boolean
    ''' <summary>
    ''' Each adapter pairs with the table below it; the tables exist from construction, while the
    ''' adapters stay Nothing until assigned.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDbDataAdapter
    Public mDT_voucherSub As New DataTable
    Private _bindingSource As New BindingSource
    Public mOperation As String
    Dim _iconImage1 As Image
    Dim _iconImage2 As Image
    Dim _iconImage3 As Image
    Dim _iconImage4 As Image
    Dim _iconImage5 As Image
    Dim _iconImage6 As Image
    Dim _iconImage7 As Image
    Dim _iconImage8 As Image
    Dim _iconImage9 As Image
    Dim _iconImage10 As Image
    Dim _iconImage11 As Image
    Dim _iconImage12 As Image
    Dim _dataGridView As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container can be Nothing when no components were added, so it is checked before
            ' disposing.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
