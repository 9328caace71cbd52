' Declares the state behind a Windows Forms voucher window: a main table and a sub table, each
' paired with an OleDb data adapter, plus a binding source, an operation string, twelve month
' images and relative icon file paths. The constructor only runs InitializeComponent, and Dispose
' releases the component container before the base form cleans up.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherInStockData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Dim IsInitialized As Boolean

    ''' <summary>
    ''' Adapters are not created here, so they stay Nothing until other code assigns them.
    ''' </summary>
    Public mDA_voucherMain As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Tables are built with the field initializers, so Rows is empty rather than Nothing before
    ''' any adapter fills them.
    ''' </summary>
    Public mDT_voucherMain As DataTable = New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter
    Public mDT_voucherSub As DataTable = New DataTable
    Dim VoucherBindingSource As BindingSource = New BindingSource

    Public mOperation As String

    Dim _monthIcon01 As Image
    Dim _monthIcon02 As Image
    Dim _monthIcon03 As Image
    Dim _monthIcon04 As Image
    Dim _monthIcon05 As Image
    Dim _monthIcon06 As Image
    Dim _monthIcon07 As Image
    Dim _monthIcon08 As Image
    Dim _monthIcon09 As Image
    Dim _monthIcon10 As Image
    Dim _monthIcon11 As Image
    Dim _monthIcon12 As Image

    ' Tool strip and month icons under the program folder, where the sibling lists load them.
    Private Const g_Invoice_Normal As String = "\resources\images\new60.png"
    Private Const g_Invoice_Copy As String = "\resources\images\copy60.png"
    Private Const g_Invoice_Edit As String = "\resources\images\open60.png"
    Private Const g_Invoice_Delete As String = "\resources\images\Trash.png"
    Private Const g_Invoice_Filter As String = "\resources\images\filter16.png"
    Private Const g_Invoice_Post As String = "\resources\images\timing16.png"
    Private Const g_Invoice_UnPost As String = "\resources\images\cancel16.png"
    Private Const g_Invoice_Print As String = "\resources\images\print60.png"
    Private Const g_Invoice_ExporttoExcel As String = "\resources\images\excel16.png"
    Private Const g_Invoice_Help As String = "\resources\images\tips.png"
    Private Const g_Invoice_SelectColumn As String = "\resources\images\SelectColumn.png"
    ''' <summary>
    ''' Month icons are JPEG files numbered 1 to 12, unlike the PNG tool strip icons above.
    ''' </summary>
    Private Const g_Invoice_MonthIcon1 As String = "\resources\images\1.jpg"
    Private Const g_Invoice_MonthIcon2 As String = "\resources\images\2.jpg"
    Private Const g_Invoice_MonthIcon3 As String = "\resources\images\3.jpg"
    Private Const g_Invoice_MonthIcon4 As String = "\resources\images\4.jpg"
    Private Const g_Invoice_MonthIcon5 As String = "\resources\images\5.jpg"
    Private Const g_Invoice_MonthIcon6 As String = "\resources\images\6.jpg"
    Private Const g_Invoice_MonthIcon7 As String = "\resources\images\7.jpg"
    Private Const g_Invoice_MonthIcon8 As String = "\resources\images\8.jpg"
    Private Const g_Invoice_MonthIcon9 As String = "\resources\images\9.jpg"
    Private Const g_Invoice_MonthIcon10 As String = "\resources\images\10.jpg"
    Private Const g_Invoice_MonthIcon11 As String = "\resources\images\11.jpg"
    Private Const g_Invoice_MonthIcon12 As String = "\resources\images\12.jpg"

    Dim DetailGrid As DataGridView

    ''' <summary>
    ''' Field initializers run before this body, so the tables and binding source already exist when
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; the container may also be Nothing if no designer components were added.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even when the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
