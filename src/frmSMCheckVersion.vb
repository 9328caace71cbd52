' Shows an update notice. On load, it fills the description box from the two values RemoteConfig
' has already parsed, sets the download button's picture, and places the form near the
' bottom-right of the MDI client area. Its buttons either open the vendor's page or close the
' form.
Imports AppUtilities
Imports WebConfigFetch

Namespace EasyWareHouseManagement
Public Class frmSMCheckVersion
#Region "Fload"
    Private Sub frmSMCheckVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' A non-empty first value is treated as a newer version being available; an empty one
            ' shows the up-to-date message instead.
            If (RemoteConfig.ParsedFirstValue <> "") Then
                txtSoftWareDesc.Text = "Phiên bản mới: " & RemoteConfig.ParsedFirstValue & vbCrLf & RemoteConfig.ParsedSecondValue
            Else
                txtSoftWareDesc.Text = "Bạn đang sử dụng phiên bản mới nhất của phần mềm " & RemoteConfig.ParsedFirstValue & vbCrLf & RemoteConfig.ParsedSecondValue
            End If
            ' Lay hinh minh hoa 
            btnDownLoad.Image = Image.FromFile(Application.StartupPath + "\ud.jpg")
        Catch
        ' Bo qua  se khong load anh dc 
        End Try
        ' Kept in its own Try so a failed image load above still lets the form be positioned.
        Try
            ' Leaves a 30-pixel margin from the right and bottom edges; for example, client width
            ' 1000 and form width 300 give Left 670.
            Me.Left = WarehouseHelpers.GetMdiClientWidth() - Me.Width - 30
            Me.Top = WarehouseHelpers.GetMdiClientHeight() - Me.Height - 30
        Catch
        End Try
    End Sub
#End Region

    Private Sub btnDownLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownLoad.Click
        WarehouseHelpers.OpenWebPage("http://www.software-vendor.example")
    End Sub

    Private Sub btnNoUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoUpgrade.Click
        Me.Close()
    End Sub
End Class
End Namespace
