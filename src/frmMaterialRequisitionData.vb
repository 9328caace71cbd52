' Partial designer form class that holds the data state of a material requisition voucher screen.
' It keeps paired OleDb adapters and DataTables for main and sub voucher records, plus a binding
' source, a busy flag, an operation string, twelve month-named images and a detail grid field. The
' constructor builds the controls, and Dispose frees the component container before the base form.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMaterialRequisitionData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem

    Dim _isBusy As Boolean
    ''' <summary>
    ''' The tables are created with the form, but the adapters start as Nothing until assigned.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDbDataAdapter
    Public mDT_voucherSub As New DataTable
    Dim _voucherBindingSource As New BindingSource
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
    Private _dgvVoucherDetail As DataGridView

    Sub New() '初始化弹窗
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is only touched when disposing is True and it exists.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
