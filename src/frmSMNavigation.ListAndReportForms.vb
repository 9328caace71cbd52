' Handles the navigation buttons of frmSMNavigation, and each handler except OpenRegisterPay first
' reads a permission flag from Security.FlagTable, showing a warning and returning before any form
' is built when the flag is False. List screens open as non-modal MDI children of frmMain. Most
' are first looked up with ActivateChildWindow, and when the lookup returns False a new instance
' is built while a waiting form is shown, then stored in a WarehouseHelpers field. Filter,
' settings and administration screens open as modal dialogs owned by this form and are disposed
' once closed. A timer tick may run a licence check and show the registration dialog, and
' ResizeEnd snaps the form to screen edges.
Imports System.Management
Imports System.Drawing.Drawing2D
Namespace EasyWareHouseManagement
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each button handler follows the same pattern: check the permission flag, stop with a warning
    ''' if it is not set, and then open the form. Each flag is the frmSMUserPermission column of the
    ''' screen the button opens.
    ''' </summary>
    Private Sub OpenDepartment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        ' Only a False result from ReadFlag blocks. The check runs before ActivateChildWindow, so
        ' a user without the flag cannot bring an already open Department window forward through
        ' this button either.
        If Security.FlagTable.ReadFlag("fDepartment_view") = False Then
            ' The warning is modal and uses AppConfig.AppTitle as its caption. Exit Sub follows,
            ' so nothing else runs after the user dismisses it.
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The lookup is keyed by the literal "frmDepartment". Only a False result leads into the
        ' block that builds a window, so a True result leaves the handler with nothing more to do.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmDepartment") = False Then
            ' The waiting form is shown before the constructor runs, so any work done while
            ' frmDepartment is being built happens with it on screen. The numeric argument selects
            ' its caption from StringTable.
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233512))
            ' The new instance goes into the shared DepartmentForm field and replaces any earlier
            ' reference held there.
            AppUtilities.WarehouseHelpers.DepartmentForm = New frmDepartment()
            ' MdiParent is set before Show, so the form opens inside frmMain's client area instead
            ' of as a separate top-level window.
            AppUtilities.WarehouseHelpers.DepartmentForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.DepartmentForm.Show()
            ' Runs only after Show returns, so the waiting form covers both construction and the
            ' first display of the child.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub
    Private Sub OpenUnit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button49.Click
        ' The flag strings are literals and each one names a different permission, so changing
        ' this text changes which permission guards the Unit screen.
        If Security.FlagTable.ReadFlag("fMeasureUnit") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Same lookup-then-create sequence as Department, keyed on "frmUnit" and stored in
        ' UnitForm.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmUnit") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233626))
            AppUtilities.WarehouseHelpers.UnitForm = New frmUnit()
            AppUtilities.WarehouseHelpers.UnitForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.UnitForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub
    Private Sub OpenContact(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        If Security.FlagTable.ReadFlag("fContact_view") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The Contact window is keyed on "frmContact" and kept in ContactForm. The string table id
        ' passed below gives the waiting form its own caption.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmContact") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233748))
            AppUtilities.WarehouseHelpers.ContactForm = New frmContact()
            AppUtilities.WarehouseHelpers.ContactForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.ContactForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    Private Sub OpenEmployee(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        If Security.FlagTable.ReadFlag("fEmployee") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Employee follows the same MDI sequence. Its guarding flag is "fEmployee", with no _view
        ' suffix.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmEmployee") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233862))
            AppUtilities.WarehouseHelpers.EmployeeForm = New frmEmployee()
            AppUtilities.WarehouseHelpers.EmployeeForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.EmployeeForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    Private Sub OpenOperationLog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button51.Click
        If Security.FlagTable.ReadFlag("fSMOperationLog_view") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Operation log and system error screens use flags prefixed fSM and are built only when
        ' the lookup by their type name returns False.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmSMOperationLog") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(234012))
            AppUtilities.WarehouseHelpers.SMOperationLogForm = New frmSMOperationLog()
            AppUtilities.WarehouseHelpers.SMOperationLogForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.SMOperationLogForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    Private Sub OpenSysError(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click
        If Security.FlagTable.ReadFlag("fSMSysError_view") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The system error window is stored in SMSysErrorForm, the shared field for this screen.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmSMSysError") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(234146))
            AppUtilities.WarehouseHelpers.SMSysErrorForm = New frmSMSysError()
            AppUtilities.WarehouseHelpers.SMSysErrorForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.SMSysErrorForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    Private Sub OpenSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        ' Settings opens modally, not as an MDI child, so there is no ActivateChildWindow lookup
        ' and no shared field, and each click builds a fresh frmSMSetting.
        If Security.FlagTable.ReadFlag("fSMSetting") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmSMSetting()
        ' ShowDialog(Me) blocks this handler until the dialog closes and makes this navigation
        ' form its owner.
        ob.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden, not disposed, when it closes. Dispose therefore
        ' releases its handle and controls after the user is done.
        ob.Dispose()
    End Sub

    Private Sub OpenResetPassword(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button56.Click
        ' The guarding flag is fSMChangePassword while the dialog is
        ' frmSMUserPermission_resetPassword, so renaming one does not imply renaming the other.
        If Security.FlagTable.ReadFlag("fSMChangePassword") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmSMUserPermission_resetPassword()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenCurrentInventory(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button89.Click
        If Security.FlagTable.ReadFlag("fCurrentInventory") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Current inventory is an MDI list like Department, stored in StockCurrentInventoryForm.
        If DataHelpers.ConversionUtilities.ActivateChildWindow("frmStockCurrentInventory") = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(234478))
            AppUtilities.WarehouseHelpers.StockCurrentInventoryForm = New frmStockCurrentInventory()
            AppUtilities.WarehouseHelpers.StockCurrentInventoryForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.StockCurrentInventoryForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    Private Sub OpenGeneralLedgerFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button81.Click
        If Security.FlagTable.ReadFlag("fStockGeneralLedger") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Nothing is read from the filter dialog after it closes. This handler only shows it and
        ' disposes it, and the same holds for the other _filter handlers below.
        Dim ob As New frmStockGeneralLedger_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenSubsidiaryLedgerFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button82.Click
        If Security.FlagTable.ReadFlag("fStockSubsidiaryLedger") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmStockSubsidiaryLedger_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenInOutDetailFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button83.Click
        If Security.FlagTable.ReadFlag("fStockInOutDetail") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmStockInOutDetail_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenSellCostProfitFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button86.Click
        If Security.FlagTable.ReadFlag("fSellCostProfit") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmSellCostProfit_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenMaterialRequisitionCostFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button87.Click
        ' Material requisition cost and stock-out cost each have their own flag and their own
        ' filter dialog, and neither flag implies the other.
        If Security.FlagTable.ReadFlag("fMaterialRequisitionCost") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmMaterialRequisitionCost_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenStockOutCostFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button88.Click
        If Security.FlagTable.ReadFlag("fStockOutCost") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmStockOutCost_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    ''' <summary>
    ''' This handler uses a different flag from OpenSettings. Each one is checked independently.
    ''' </summary>
    Private Sub OpenRestoreImportData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button00.Click
        If Security.FlagTable.ReadFlag("fSMSMRestoreImportData") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Like Settings, this opens as a modal dialog built fresh on each click.
        Dim ob As New frmSMRestoreImportData()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenUserPermission(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button54.Click
        ' User permission management is guarded by fSMSecurityUser.
        If Security.FlagTable.ReadFlag("fSMSecurityUser") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmSMUserPermission()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenRegisterPay(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button55.Click
        ' No flag is read here, so any user who can click the button reaches frmSMRegisterPay. The
        ' same dialog can also be opened by the timer handler below.
        Dim ob As New frmSMRegisterPay()
        ob.ShowDialog(Me)
    End Sub


    Private Sub OpenMaterialLotQueryFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button91.Click
        If Security.FlagTable.ReadFlag("fMaterialLotQuery") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmMaterialLotQuery_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub OpenPeriodList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodList.Click
        ' The flag check matches the other handlers, but the window that follows is handled
        ' differently.
        If Security.FlagTable.ReadFlag("fPeriodList") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' There is no ActivateChildWindow lookup, waiting form or WarehouseHelpers field here.
        ' Each click adds another frmPeriodList window, and the local variable is the only
        ' reference this code keeps.
        Dim frm As New frmPeriodList
        frm.MdiParent = My.Forms.frmMain
        frm.Show()

    End Sub

    Private Sub OpenIdleMaterialFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button93.Click
        If Security.FlagTable.ReadFlag("fStockIdleMaterial") = False Then
            MessageBox.Show("Bạn không có quyền truy cập vào chức năng này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim ob As New frmStockIdleMaterial_filter()
        ob.ShowDialog(Me)
        ob.Dispose()
    End Sub

    Private Sub CheckRegisterPayStatus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSetRegisterPayStatus.Tick
        ' The handler does its work only when CheckLimitValue equals the text of resource 235536.
        ' Otherwise the timer stays enabled and the comparison repeats on every tick.
        If Environment2.PathHelper.CheckLimitValue = StringResources.StringTable.GetString(235536) Then
            ' The timer is switched off before anything else, so this block runs at most once per
            ' enabling. This also keeps later ticks from re-entering the handler while the modal
            ' dialog below pumps messages.
            timerSetRegisterPayStatus.Enabled = False
            ' CheckLicense runs before LoadLicenseStatus, and GetStatusMessage is read only after
            ' both calls return.
            Licensing.LicenseValidator.CheckLicense()
            Licensing.LicenseValidator.LoadLicenseStatus()
            ' The stored status is compared with the Encode output of resource 235548, not
            ' with the plain resource text. Any other value, including an empty one, opens the
            ' registration dialog.
            If Licensing.LicenseValidator.GetStatusMessage() <> Constants.PasswordHasher.Encode(StringResources.StringTable.GetString(235548)) Then
                ' The dialog is owned by this form, and the tick handler stays blocked until it
                ' closes.
                Dim ob As New frmSMRegisterPay()
                ob.ShowDialog(Me)
            End If
        End If
    End Sub

    Private Sub SnapToEdgesOnResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' ResizeEnd fires once when the user finishes dragging to resize or move the form, not at
        ' each intermediate size, so SnapFormToEdges runs once per drag.
        Call AppUtilities.WarehouseHelpers.SnapFormToEdges(Me)
    End Sub
End Class
End Namespace
