Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents dgvVoucherContent_before As clsDataGridView_ex
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnFindMaterialID_before As System.Windows.Forms.Button
    Friend WithEvents dgvMaterialList_before As System.Windows.Forms.DataGridView
    Friend WithEvents btnHelpTip As System.Windows.Forms.ToolStripButton

    Dim _voucherTable As System.Data.DataTable
    Dim _afterContentTable As System.Data.DataTable


    ''' <summary>
    ''' Holds the two characters ' and "; inside a VB literal the doubled quote stands for a single
    ''' ".
    ''' </summary>
    Private Const QuoteChars As String = "'"""

    Dim _stockTable As System.Data.DataTable
    ''' <summary>
    ''' Created with the field, so the binding sources are never Nothing, even before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim _contentBindingSource As BindingSource = New BindingSource
    Dim _activeGridName As String = "MATERIAL_ID,MATERIAL_NUMBER,MATERIAL_NAME," & _
            "AMOUNT, UNIT,CURRENT_PRICE,CREATE_TIME, NOTE"

    Dim _checkTable As System.Data.DataTable
    Dim _beforeBindingSource As BindingSource = New BindingSource
    Dim _detailTable As System.Data.DataTable
    Dim _afterBindingSource As BindingSource = New BindingSource

    ''' <summary>
    ''' Both totals start at zero for each new form instance.
    ''' </summary>
    Private _totalAfter2 As Double = 0D
    Private _totalAfter As Double = 0D
    Private _activeGrid As DataGridView

    ''' <summary>
    ''' InitializeComponent must run first; every WithEvents control stays Nothing until it has.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so the managed container
            ' is left alone; a Nothing container means no components were ever added.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form always releases its handle and controls, even when
            ' disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
