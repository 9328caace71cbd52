' Partial Windows Forms class that sets up the form through designer initialization, releases its
' component container on disposal, and declares private data tables, binding sources and a grid
' reference.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base cleanup runs even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private _voucherTable As DataTable
    ''' <summary>
    ''' Holds the single-quote and double-quote characters.
    ''' </summary>
    Private Const _quoteChars As String = "'"""

    Private _contactTable As DataTable
    Private _contactBindingSource As BindingSource = New BindingSource() '* Dữ liệu người liên hệ

    Public Sub New()
        InitializeComponent()
    End Sub

    Private _materialTable As DataTable
    Private _materialBindingSource As BindingSource = New BindingSource()
    Private _currentGrid As DataGridView
End Class
End Namespace
