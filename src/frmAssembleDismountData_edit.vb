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

    ' The modes the list form sets in mOperation, as HandleFormLoad compares them: a new
    ' assembly, a copy of the shown voucher (lines and header taken over), an edit of it.
    Private Const constAdd As String = "add_assemble"
    Private Const constCopy As String = "add_dismount"
    Private Const constEdit As String = "viewEdit_dismount_after"
    ''' <summary>The mode in which the shown voucher keeps its number (OnVoucherDateChanged).</summary>
    Private NotInheritable Class eOperation
        Public Const View As String = constEdit
    End Class
    ' Prefix of the next number after a copy is saved (HandleFormLoad numbers a copy with it).
    Private Const constSTOCKVOUCHER_ID_PRE As String = "CX"
    ' The tables SaveVoucherToDatabase inserts into (the ones SaveVoucher writes); 1=0 loads
    ' only their columns.
    Private Const constSTOCK_CARD As String = "Select * FROM tb_AssembleAndDismount_voucher WHERE 1=0"
    Private Const constSTOCK_VOUCHER_CONTENT_AFTER As String = "Select * FROM tb_AssembleAndDismount_voucher_Content WHERE 1=0"
    ' Their columns, as SaveVoucher names them; the line columns SaveVoucher has no name for are
    ' the content table's strNoUM, strYear, monAmount, strRef, strStockCdSys and strRemark.
    Private Const STOCKVOUCHER_ID As String = "strStockVoucherID"
    Private Const VOUCHER_DATE As String = "dtmVoucherDate"
    Private Const VOUCHER_TYPE As String = "strStockName"
    Private Const PARTNER_ID As String = "strSubStockName"
    Private Const EMPLOYEE_ID As String = "strCustom01"
    Private Const EMPLOYEE_NAME As String = "strCustom02"
    Private Const RELATE_EMPLOYEE As String = "strRelateEmployee"
    Private Const CHECK_PERSON As String = "strCheckperson"
    Private Const NOTE As String = "strRemark"
    Private Const USER_CREATED As String = "strStorePerson"
    Private Const MODIFIED_DATE As String = "tmCreated"
    Private Const STOCK_ID As String = "strMaterialID"
    Private Const STOCK_VOUCHER_CONTENT_UM As String = "strItemUnit"
    Private Const STOCK_VOUCHER_CONTENT_NO_UM As String = "strNoUM"
    Private Const STOCK_VOUCHER_CONTENT_QUANTITY As String = "monQuantity"
    Private Const STOCK_VOUCHER_CONTENT_UNIT_PRICE As String = "monItemPrice"
    Private Const STOCK_VOUCHER_CONTENT_YEAR As String = "strYear"
    Private Const STOCK_VOUCHER_CONTENT_AMOUNT As String = "monAmount"
    Private Const STOCK_VOUCHER_CONTENT_REF As String = "strRef"
    Private Const STOCK_CD_SYS As String = "strStockCdSys"
    ' Column names of the "before" grid (HandleMaterialPicked, RecalculateTotals).
    Private Const colMaterialID_before As String = "MaterialID"
    Private Const colMaterialName_before As String = "MaterialName"
    Private Const colMetTotal_before As String = "Amount"
    Private Const colBankTotal_before As String = "MaterialTotal"
    ' Between the form name and the handler name in the error log.
    Private Const gsSEP As String = "->"
    Private Const HelpString As String = "- Nhập Mã vật tư: danh sách vật tư hiện ra; phím mũi tên lên/xuống để chọn, Enter để nhận, Esc để đóng danh sách." & vbCrLf & "- Nhấp chuột phải vào tiêu đề cột để ẩn hoặc hiện cột đó."

    Dim _stockTable As System.Data.DataTable
    ''' <summary>
    ''' Created with the field, so the binding sources are never Nothing, even before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim _contentBindingSource As BindingSource = New BindingSource
    Dim _activeGridName As String = "MATERIAL_ID,MATERIAL_NUMBER,MATERIAL_NAME," & _
            "AMOUNT, UNIT,CURRENT_PRICE,CREATE_TIME, NOTE"

    Dim _materialListAfterTable As System.Data.DataTable
    Dim _materialListAfterSource As BindingSource = New BindingSource
    Dim _materialListBeforeTable As System.Data.DataTable
    Dim _materialListBeforeSource As BindingSource = New BindingSource

    ''' <summary>
    ''' Both totals start at zero for each new form instance.
    ''' </summary>
    Private _totalBefore As Double = 0D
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
