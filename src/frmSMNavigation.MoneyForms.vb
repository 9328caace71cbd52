' Handlers on the navigation form open finance windows as children of the main window, each gated
' by a permission flag that shows a warning and stops when it is not granted. Every window-opening
' handler first tries to bring forward an open child window by its form name and builds a new one
' only when that call returns False. A new form goes through the same steps: show the waiting
' form, create it, store it in a shared helper field, attach it to the main window, show it, then
' hide the waiting form. The receipt and payment handlers then call a method on that stored list
' form, and the help handlers pass a page title to the helper that opens web pages.
Namespace EasyWareHouseManagement
Partial Public Class frmSMNavigation
    Inherits Form

#Region "chi tiet tài chinh"


#Region "tien trong - tien trong quy - gui ngan hang"
    ''' <summary>
    ''' Opens the cash and deposit list with only the view permission and adds no entry, unlike the
    ''' receipt and payment handlers below.
    ''' </summary>
    Private Sub OpenMoneyInOutList(ByVal sender As Object, ByVal e As EventArgs) Handles SecondPicture.Click
        ' The flag is checked before any window work, so a refused user leaves no waiting form or
        ' new window behind.
        If Security.FlagTable.ReadFlag("fMoneyInOut_view") = False Then
            MessageBox.Show("bạn không được cấp quyền truy cập vào danh mục này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The name passed here must match the form class created below, or every click would open
        ' another copy instead of reusing the open one.
        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmMoneyInOutList") Then

            AppUtilities.WarehouseHelpers.ShowWaitingForm("Mở danh mục Tiền mặt Tiền gửi")
            ' The form is kept in a shared helper field, where the receipt and payment handlers
            ' find it again after opening or reusing the list.
            AppUtilities.WarehouseHelpers.MoneyInOutListForm = New frmMoneyInOutList
            ' Setting the main window as MDI parent makes the list open inside it, where the name
            ' lookup above can find it next time.
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.Show()

            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub
#End Region


#Region "Thu chi"
    Private Sub OpenMoneyReceive(ByVal sender As Object, ByVal e As EventArgs) Handles labelReceiveMoney.Click
        ' Receipts and payments take the money edit permission, not the view permission of the plain
        ' cash and deposit list.
        If Security.FlagTable.ReadFlag("fMoneyInOut_edit") = False Then
            MessageBox.Show("bạn không được cấp quyền truy cập vào danh mục này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmMoneyInOutList") Then

            AppUtilities.WarehouseHelpers.ShowWaitingForm("Mở danh mục Tiền mặt Tiền gửi")
            AppUtilities.WarehouseHelpers.MoneyInOutListForm = New frmMoneyInOutList
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
        ' This runs whether the window was just created or only activated, so it relies on the
        ' shared field still holding that open list form, because only the creating branch assigns
        ' it.
        AppUtilities.WarehouseHelpers.MoneyInOutListForm.Money_Receive_new()
    End Sub
    ''' <summary>
    ''' Payments follow the receipt path step for step, sharing the same edit permission and the
    ''' same list window.
    ''' </summary>
    Private Sub OpenMoneyPay(ByVal sender As Object, ByVal e As EventArgs) Handles labelPayMoney.Click
        If Security.FlagTable.ReadFlag("fMoneyInOut_edit") = False Then
            MessageBox.Show("bạn không được cấp quyền truy cập vào danh mục này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmMoneyInOutList") Then

            AppUtilities.WarehouseHelpers.ShowWaitingForm("Mở danh mục Tiền mặt Tiền gửi")
            AppUtilities.WarehouseHelpers.MoneyInOutListForm = New frmMoneyInOutList
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MoneyInOutListForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
        ' The same list window receives a new payment entry rather than a receipt.
        AppUtilities.WarehouseHelpers.MoneyInOutListForm.Money_Pay_new()
    End Sub
#End Region


#Region "công nợ phải thu"
    ''' <summary>
    ''' The payable and receivable list has its own window and shared field, apart from the cash
    ''' list.
    ''' </summary>
    Private Sub OpenPayableReceivable(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoney_payableReceivable.Click
        If Security.FlagTable.ReadFlag("fMoneyInOut_report") = False Then
            MessageBox.Show("bạn không được cấp quyền truy cập vào danh mục này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmMoney_payableReceivable") Then

            AppUtilities.WarehouseHelpers.ShowWaitingForm("Mở danh mục Công nợ phải thu")
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableForm = New frmMoney_payableReceivable
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub
    ''' <summary>
    ''' The detail uses a separate form name, so it can be open at the same time as the payable and
    ''' receivable list.
    ''' </summary>
    Private Sub OpenPayableReceivableDetail(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoneyInOut_detail.Click
        ' Like the payable and receivable list, the detail takes the money report permission.
        If Security.FlagTable.ReadFlag("fMoneyInOut_report") = False Then
            MessageBox.Show("bạn không được cấp quyền truy cập vào danh mục này.", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If Not DataHelpers.ConversionUtilities.ActivateChildWindow("frmMoney_payableReceivable_detail") Then

            AppUtilities.WarehouseHelpers.ShowWaitingForm("Mở danh mục Chi tiết phải thu")
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableDetailForm = New frmMoney_payableReceivable_detail
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableDetailForm.MdiParent = My.Forms.frmMain
            AppUtilities.WarehouseHelpers.MoneyPayableReceivableDetailForm.Show()
            AppUtilities.WarehouseHelpers.HideWaitingForm()
        End If
    End Sub
#End Region

#End Region

#Region "trợ giúp - liên hệ"
    ''' <summary>
    ''' The help and contact handlers check no permission and pass only a page title to the web page
    ''' helper.
    ''' </summary>
    Private Sub OpenUserGuidePage(ByVal sender As Object, ByVal e As EventArgs) Handles labelNewUserGuide.Click
        AppUtilities.WarehouseHelpers.OpenWebPage("Hướng_dẫn_sử_dụng_phần_mềm_Kế_toán_cho_doanh_nghiệp_nhỏ")
    End Sub
    Private Sub OpenFaqPage(ByVal sender As Object, ByVal e As EventArgs) Handles labelFAQ.Click
        AppUtilities.WarehouseHelpers.OpenWebPage("Hỏi-Đáp_về_phần_mềm_Kế-toán-cho-doanh-nghiệp-nhỏ")
    End Sub
    Private Sub OpenContactUsPage(ByVal sender As Object, ByVal e As EventArgs) Handles labelContactUs.Click
        AppUtilities.WarehouseHelpers.OpenWebPage("Liên_hệ_về_phần_mềm_Kế_toán-cho-doanh-nghiệp_nhỏ")
    End Sub
#End Region

End Class
End Namespace
