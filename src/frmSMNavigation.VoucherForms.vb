' Click handlers on the navigation form open stock-voucher and stock-data child windows inside the
' main MDI window, one handler per button. Each handler follows the same path: a permission flag
' read from Security.FlagTable gates the action, then ActivateChildWindow is called with a window
' key, and a fresh form is built under a waiting form only when that call returns False. The new
' instance is stored in a shared field of AppUtilities.WarehouseHelpers, so other code reaches the
' open form through that field rather than through this class. Voucher forms also receive a
' parameter through LoadParameterVoucher after they are shown, and the last two handlers skip that
' step.
Namespace EasyWareHouseManagement
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender and event arguments are never read, so the handler behaves the same however the
    ''' click is raised.
    ''' </summary>
    Private Sub OpenInitialDataForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button01.Click
        ' The flag key and all user-visible text come from StringResources.StringTable by numeric
        ' id, so changing a message or key means editing the table, not this code. A False flag
        ' stops the handler before any window work is done.
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(230770)) = False Then
            ' The message box is modal, so the handler resumes only after the user closes it. It
            ' then exits without touching the shared form field or the waiting form.
            MessageBox.Show(StringResources.StringTable.GetString(230808), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Construction happens only when this call returns False. On True the handler ends here
        ' and the shared field keeps whatever reference it already held. The window key, the
        ' waiting text and the voucher parameter each use their own string id, so any one of them
        ' can be changed without affecting the others.
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(230864)) = False Then
            ' The waiting form goes up before construction, so it stays visible through the
            ' constructor, Show and the voucher load. HideWaitingForm at the end of this block
            ' takes it down.
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(230896))
            ' A new instance overwrites any earlier reference in the shared field, so code that
            ' reads InitialDataForm afterwards gets this window.
            AppUtilities.WarehouseHelpers.InitialDataForm = New frmInitialData
            ' MdiParent is set before Show so the form first appears as a child of frmMain
            ' rather than as its own top-level window.
            AppUtilities.WarehouseHelpers.InitialDataForm.MdiParent = My.Forms.frmMain
            ' Show does not block, so the handler goes straight on to the voucher load while the
            ' child window is already on screen.
            AppUtilities.WarehouseHelpers.InitialDataForm.Show()
            ' This call runs after Show, so the form's own Load event has already fired by the
            ' time the parameter is applied. Moving it above Show would run it before that
            ' first-display initialization.
            AppUtilities.WarehouseHelpers.InitialDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(230910))
            ' This line is reached only on the creation path. When either check ends the handler
            ' early, no waiting form was shown, so there is nothing to hide.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This handler follows the same gate, check and build sequence as the initial-data handler,
    ''' using its own string ids and the GoodTransferDataForm field.
    ''' </summary>
    Private Sub OpenGoodTransferForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button02.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(230966)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(231014), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' For example, on a first click with the flag set, this call returns False and a
        ' frmGoodTransferData is built and stored. If a later click gets True here, the handler
        ' ends and the stored instance is left as it is.
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(231070)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(231112))
            AppUtilities.WarehouseHelpers.GoodTransferDataForm = New frmGoodTransferData
            AppUtilities.WarehouseHelpers.GoodTransferDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.GoodTransferDataForm.Show()
            ' As in every voucher handler, the parameter comes from the string table and is passed
            ' only after the form is visible.
            AppUtilities.WarehouseHelpers.GoodTransferDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(231126))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the assemble/dismount voucher, stored in
    ''' AssembleDismountDataForm.
    ''' </summary>
    Private Sub OpenAssembleDismountForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button03.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(231182)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(231238), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(231294)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(231344))
            AppUtilities.WarehouseHelpers.AssembleDismountDataForm = New frmAssembleDismountData
            AppUtilities.WarehouseHelpers.AssembleDismountDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.AssembleDismountDataForm.Show()
            AppUtilities.WarehouseHelpers.AssembleDismountDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(231358))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the purchase voucher, stored in PurchaseDataForm.
    ''' </summary>
    Private Sub OpenPurchaseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(231414)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(231454), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The window key id here differs from the flag, message and parameter ids, so renaming one
        ' of those entries leaves this check unaffected.
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(231510)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(231544))
            AppUtilities.WarehouseHelpers.PurchaseDataForm = New frmPurchaseData
            AppUtilities.WarehouseHelpers.PurchaseDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.PurchaseDataForm.Show()
            AppUtilities.WarehouseHelpers.PurchaseDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(231554))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the finish-good voucher, stored in FinishGoodDataForm.
    ''' </summary>
    Private Sub OpenFinishGoodForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(231610)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(231654), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(231710)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(231748))
            AppUtilities.WarehouseHelpers.FinishGoodDataForm = New frmFinishGoodData
            AppUtilities.WarehouseHelpers.FinishGoodDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.FinishGoodDataForm.Show()
            AppUtilities.WarehouseHelpers.FinishGoodDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(231762))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the other-in-stock voucher, stored in OtherInStockDataForm.
    ''' </summary>
    Private Sub OpenOtherInStockForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(231818)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(231866), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(231922)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(231964))
            AppUtilities.WarehouseHelpers.OtherInStockDataForm = New frmOtherInStockData
            AppUtilities.WarehouseHelpers.OtherInStockDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.OtherInStockDataForm.Show()
            AppUtilities.WarehouseHelpers.OtherInStockDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(231978))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the inventory-profit voucher, stored in
    ''' InventoryProfitDataForm.
    ''' </summary>
    Private Sub OpenInventoryProfitForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(232034)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(232088), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(232144)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(232192))
            AppUtilities.WarehouseHelpers.InventoryProfitDataForm = New frmInventoryProfitData
            AppUtilities.WarehouseHelpers.InventoryProfitDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.InventoryProfitDataForm.Show()
            AppUtilities.WarehouseHelpers.InventoryProfitDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(232206))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the sell voucher, stored in SellDataForm.
    ''' </summary>
    Private Sub OpenSellForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(232262)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(232294), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(232350)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(232376))
            AppUtilities.WarehouseHelpers.SellDataForm = New frmSellData
            ' The parent is set to My.Forms.frmMain, the default instance, so every child opened
            ' here shares one MDI container.
            AppUtilities.WarehouseHelpers.SellDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.SellDataForm.Show()
            AppUtilities.WarehouseHelpers.SellDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(232386))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the material-requisition voucher, stored in
    ''' MaterialRequisitionDataForm.
    ''' </summary>
    Private Sub OpenMaterialRequisitionForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(232442)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(232504), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(232560)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(232616))
            AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm = New frmMaterialRequisitionData
            AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm.Show()
            AppUtilities.WarehouseHelpers.MaterialRequisitionDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(232630))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the other-out-stock voucher, stored in OtherOutStockDataForm.
    ''' </summary>
    Private Sub OpenOtherOutStockForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(232686)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(232736), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(232792)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(232836))
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm = New frmOtherOutStockData
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm.Show()
            AppUtilities.WarehouseHelpers.OtherOutStockDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(232850))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same sequence for the inventory-loss voucher, stored in InventoryLossDataForm.
    ''' </summary>
    Private Sub OpenInventoryLossForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(232906)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(232956), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(233012)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233056))
            AppUtilities.WarehouseHelpers.InventoryLossDataForm = New frmInventoryLossData
            AppUtilities.WarehouseHelpers.InventoryLossDataForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.InventoryLossDataForm.Show()
            AppUtilities.WarehouseHelpers.InventoryLossDataForm.LoadParameterVoucher(StringResources.StringTable.GetString(233070))
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' The permission gate and the activation check match the voucher handlers, but this form gets
    ''' no LoadParameterVoucher call, so it opens with whatever its own startup code loads.
    ''' </summary>
    Private Sub OpenStockInfoForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(233126)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(233160), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(233216)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233244))
            AppUtilities.WarehouseHelpers.StockInfoForm = New frmStockInfo
            AppUtilities.WarehouseHelpers.StockInfoForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.StockInfoForm.Show()
            ' The waiting form is hidden right after Show, so here it covers only construction and
            ' the first display.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

    ''' <summary>
    ''' This is the same shortened sequence as the stock-info handler, building a frmMaterial and
    ''' storing it in MaterialForm.
    ''' </summary>
    Private Sub OpenMaterialForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(233256)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(233288), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If DataHelpers.ConversionUtilities.ActivateChildWindow(StringResources.StringTable.GetString(233344)) = False Then
            AppUtilities.WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(233370))
            ' As in every handler in this class, the shared field is overwritten only on the
            ' creation path.
            AppUtilities.WarehouseHelpers.MaterialForm = New frmMaterial
            AppUtilities.WarehouseHelpers.MaterialForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MaterialForm.Show()
            ' Hiding follows Show directly because there is no voucher parameter to apply.
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub

End Class
End Namespace
