' A Windows Forms window class, declared partial so its layout and event handling can live in
' other parts of the same class. It holds seventeen underlined-label fields plus two plain labels,
' and owns a component container that it releases when disposed.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMaterial_edit
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class bind to these controls with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ClsLabel_underLine1 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine3 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine2 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine11 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine10 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine9 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine8 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine7 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine6 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine5 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine4 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine17 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine16 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine15 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine14 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine13 As clsLabel_underLine
    Friend WithEvents ClsLabel_underLine12 As clsLabel_underLine
    ''' <summary>
    ''' Save and cancel are plain Labels, so their click behaviour comes only from attached
    ''' handlers.
    ''' </summary>
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelSave As System.Windows.Forms.Label

    Private Const QuoteChars As String = "'"""
    Private _retryCount As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on explicit disposal, not from the finalizer, and is
            ' skipped if never assigned.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Finally ensures base form cleanup runs even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
