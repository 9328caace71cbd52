Imports System.Data.OleDb
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSellData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnSC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSC2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDesignMethod As System.Windows.Forms.ToolStripMenuItem

    Dim _isBinding As Boolean

    Public mDA_voucherMain As OleDbDataAdapter
    ''' <summary>
    ''' Created with the form, so the table is empty rather than Nothing until an adapter fills it.
    ''' </summary>
    Public mDT_voucherMain As New DataTable

    Public mDA_voucherSub As OleDbDataAdapter
    Public mDT_voucherSub As New DataTable  'Khai bao DataTableVoucherSub se bi load lai moi khi goi Form

    ''' <summary>
    ''' Each form instance gets its own binding source, and it exists before InitializeComponent
    ''' runs.
    ''' </summary>
    Dim _bindingSource As New BindingSource

    Public mOperation As String

    Dim _image1, _image2, _image3, _image4 As Image
    Dim _image5, _image6, _image7, _image8 As Image
    Dim _image9, _image10, _image11, _image12 As Image

    Dim _dataGrid As System.Windows.Forms.DataGridView

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any control is touched, because every control field
    ''' below is Nothing until it does.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form release its handle and controls even if disposing the
        ' component container throws.
        Try
            ' Only an explicit Dispose call releases the container; on the finalizer path
            ' (disposing False), other managed objects may already be finalized. The Nothing check
            ' covers a container that was never assigned.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
End Namespace
