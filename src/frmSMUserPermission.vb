Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents mainTabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents currentUserTabPage As System.Windows.Forms.TabPage
    Friend WithEvents newUserButton2 As System.Windows.Forms.Button
    Friend WithEvents deleteUserButton2 As System.Windows.Forms.Button
    Friend WithEvents resetPasswordButton2 As System.Windows.Forms.Button
    Friend WithEvents permissionTabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents detailTabPage As System.Windows.Forms.TabPage
    Friend WithEvents saveUserPermissionButton As System.Windows.Forms.Button
    Friend WithEvents actionPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Material rights are split into separate view and edit boxes, so a user can be allowed to see
    ''' records without being allowed to change them.
    ''' </summary>
    Friend WithEvents materialEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents materialViewCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents settingsPanel As System.Windows.Forms.Panel
    Friend WithEvents smChangePasswordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents smRegisterPayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents smSecurityUserCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents smOperationLogClearCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents smOperationLogViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sysErrorPanel As System.Windows.Forms.Panel
    Friend WithEvents smSysErrorClearCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sysErrorHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents smSysErrorViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialTypeEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents materialTypePanel As System.Windows.Forms.Panel
    Friend WithEvents measureUnitCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents employeeCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents contactEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents contactHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents contactViewCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents contactPanel As System.Windows.Forms.Panel
    Friend WithEvents departmentEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents departmentHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents departmentViewCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents stockInfoEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents stockInfoHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents stockInfoViewCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents stockInfoPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each document group from here on has four boxes, print, post, edit and view, declared next
    ''' to the header label and panel that hold them. Each right is ticked separately.
    ''' </summary>
    Friend WithEvents initialDataPrintCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents initialDataPostCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents initialDataEditCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents initialDataHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents initialDataViewCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents initialDataPanel As System.Windows.Forms.Panel
    Friend WithEvents goodTransferDataPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents goodTransferDataPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents goodTransferDataEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents goodTransferViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents assembleDismountPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents assembleDismountPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents assembleDismountEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents assembleDismountViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sellPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sellPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sellEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents sellViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents purchasePrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents purchasePostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents purchaseEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents purchaseViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialRequisitionPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialRequisitionPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialRequisitionEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialRequisitionViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents finishGoodPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents finishGoodPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents finishGoodEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents finishGoodViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryLossPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryLossPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryLossEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryLossViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryProfitPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryProfitPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryProfitEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents inventoryProfitViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherOutPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherOutPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherOutEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherOutViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherInPrintCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherInPostCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents otherInEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents otherInStockViewBox As System.Windows.Forms.CheckBox
    Friend WithEvents generalTab As System.Windows.Forms.TabPage
    Friend WithEvents reportTab As System.Windows.Forms.TabPage
    Friend WithEvents panel17 As System.Windows.Forms.Panel
    ''' <summary>
    ''' From here each ledger or report has a single box, with no separate view, edit, post or print
    ''' boxes.
    ''' </summary>
    Friend WithEvents stockGeneralLedgerBox As System.Windows.Forms.CheckBox
    Friend WithEvents periodListBox As System.Windows.Forms.CheckBox
    Friend WithEvents panel18 As System.Windows.Forms.Panel
    Friend WithEvents stockInOutDetailBox As System.Windows.Forms.CheckBox
    Friend WithEvents stockSubsidiaryLedgerBox As System.Windows.Forms.CheckBox
    Friend WithEvents panel20 As System.Windows.Forms.Panel
    Friend WithEvents stockOutCostBox As System.Windows.Forms.CheckBox
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents materialRequisitionCostBox As System.Windows.Forms.CheckBox
    Friend WithEvents sellCostProfitBox As System.Windows.Forms.CheckBox
    Friend WithEvents idleMaterialPanel As System.Windows.Forms.Panel
    Friend WithEvents stockIdleMaterialBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialLotQueryBox As System.Windows.Forms.CheckBox
    Friend WithEvents materialLotPanel As System.Windows.Forms.Panel
    Friend WithEvents inventoryLabel As System.Windows.Forms.Label
    Friend WithEvents restoreImportDataBox As System.Windows.Forms.CheckBox
    Friend WithEvents currentInventoryBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The money in/out group has view, edit and report boxes instead of the post and print boxes
    ''' the document groups use.
    ''' </summary>
    Friend WithEvents moneyInOutPanel As System.Windows.Forms.Panel
    Friend WithEvents moneyInOutReportBox As System.Windows.Forms.CheckBox
    Friend WithEvents moneyInOutEditBox As System.Windows.Forms.CheckBox
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents moneyInOutViewBox As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Every control field below stays Nothing until InitializeComponent runs, so any setup that
    ''' touches them must come after that call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally keeps the base Form disposal running even if disposing the component
        ' container throws, so the window handle and child controls are still released.
        Try
            ' disposing is False when the finalizer calls in, and other managed objects may
            ' already be finalized then, so the container is only disposed on an explicit Dispose.
            ' _components stays Nothing when the form holds no non-visual components, which is why
            ' it is checked.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base Form disposes the child controls in its Controls collection, including
            ' every check box and panel declared above. Only the container of non-visual
            ' components is disposed here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
