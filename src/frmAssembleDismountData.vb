' Declares the state of a Windows Forms form: three OleDb adapter and DataTable pairs (a main
' voucher plus "before" and "after" sub tables), a binding source, an operation string, twelve
' image fields and an active grid reference. The constructor builds the designer controls, and
' Dispose releases the component container.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAssembleDismountData
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopyVoucher As ToolStripButton

    Private _isLoading As Boolean
    Public mDA_voucherMain As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Each table is created with the form, while its adapter starts as Nothing, so a table exists
    ''' but stays empty until something fills it.
    ''' </summary>
    Public mDT_voucherMain As New DataTable()

    Public mDA_voucherSub_after As System.Data.OleDb.OleDbDataAdapter
    Public mDT_voucherSub_after As New DataTable()

    Public mDA_voucherSub_before As System.Data.OleDb.OleDbDataAdapter
    Public mDT_voucherSub_before As New DataTable()

    Dim mBindingSource_voucherMain As New BindingSource
    Public mOperation As String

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

    Private _activeGrid As DataGridView

    ''' <summary>
    ''' This tip text is a compile-time constant rather than a lookup through gvls.
    ''' </summary>
    Private Const sHelpTipContent As String = "Nhấp chuột phải vào tiêu đề cột để ẩn hoặc hiện cột đó."

    ' gvls(n) reads the program's hidden string heap, as StringResources.StringTable does.
    Private Function gvls(ByVal id As Integer) As String
        Return StringResources.StringTable.GetString(id)
    End Function

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally runs the base Dispose even if disposing the container throws.
        Try
            ' Managed components are released only on explicit disposal, and only when the
            ' container was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
