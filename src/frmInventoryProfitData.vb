' Holds a data-entry form's state: a grid, a busy flag, paired OleDb adapters and tables for main
' and sub voucher records, a binding source, an operation string and twelve image fields.
' Construction runs the designer setup, and disposal releases the component container before the
' base form.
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

    Private _gridView As DataGridView
    Private _isBusy As Boolean

    ''' <summary>
    ''' Each table is created along with the form, so it exists, empty, before any adapter fills it.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter, mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDbDataAdapter, mDT_voucherSub As New DataTable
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

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, not from the finalizer,
            ' and is skipped when null.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
