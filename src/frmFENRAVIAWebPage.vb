' Shows the web page whose address is held in RemoteConfig.ExtractedToken inside the embedded
' browser, sized to fit the MDI client area. The same address can be handed to
' WarehouseHelpers.OpenWebPage to open it in a separate window. A timer brings the form to the
' front once.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports AppUtilities
Imports WebConfigFetch

Namespace EasyWareHouseManagement
Public Class frmFENRAVIAWebPage

    Private Sub frmFENRAVIAWebPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception, such as a missing image file, is swallowed, and the load steps after it
        ' are skipped.
        Try

            btnNewWindow.Image = Image.FromFile(Application.StartupPath & "/Img/NewFSMAD.gif")
            btnExit.Image = Image.FromFile(Application.StartupPath & "/Img/Exit.gif")
            Me.Left = 2 : Me.Top = 30
            ' Leaves a margin: the form is 30 pixels narrower and 60 pixels shorter than the MDI
            ' client area.
            Me.Width = WarehouseHelpers.GetMdiClientWidth() - 30
            Me.Height = WarehouseHelpers.GetMdiClientHeight() - 60
            WebBrowser1.ScriptErrorsSuppressed = True
            WebBrowser1.Navigate(RemoteConfig.ExtractedToken)
            Me.Text = "Web strana: " & RemoteConfig.ExtractedToken
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNewWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewWindow.Click
        WarehouseHelpers.OpenWebPage(RemoteConfig.ExtractedToken)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.BringToFront()
        ' Disabling the timer here means the form is brought forward on the first tick only.
        Timer1.Enabled = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
End Namespace
