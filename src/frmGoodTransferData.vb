' Part of a form class that holds two OleDb adapter and DataTable pairs, a binding source, an
' operation string, twelve images and a grid, and that releases its component container when the
' form is disposed.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports System.ComponentModel

Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGoodTransferData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Dim _isEditing As Boolean

    'DA, DT
    Public mDA_voucherMain As OleDb.OleDbDataAdapter     '这个表是主X传单
    ''' <summary>
    ''' Each table is created with the form, so it is never Nothing, while the adapter above it
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDb.OleDbDataAdapter     '这个表是X传单内容
    Public mDT_voucherSub As New DataTable

    Private _bindingSource As New BindingSource

    Public mOperation As String

    ''' <summary>
    ''' All twelve image fields start as Nothing.
    ''' </summary>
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

    Private _gridView As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True, and a Nothing container
            ' is skipped.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
