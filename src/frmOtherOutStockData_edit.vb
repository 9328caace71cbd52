' Holds a Windows Forms dialog's data tables, binding sources and grid field, and disposes its
' component container before the base form.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _voucherTable As System.Data.DataTable
    ''' <summary>
    ''' The doubled quote is VB's escape, so this holds two characters: a single quote and a double
    ''' quote.
    ''' </summary>
    Private Const QuoteChars As String = "'"""
    Private DetailTable As System.Data.DataTable
    ''' <summary>
    ''' Field initializers run before the constructor body, so both binding sources exist before
    ''' InitializeComponent runs.
    ''' </summary>
    Private ContentBindingSource As System.Windows.Forms.BindingSource = New System.Windows.Forms.BindingSource
    Private MaterialTable As System.Data.DataTable
    Private MaterialBindingSource As System.Windows.Forms.BindingSource = New System.Windows.Forms.BindingSource
    Private DetailGrid As System.Windows.Forms.DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when called from a finalizer (disposing False) or when no components were
            ' ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
