' Loads the startup navigation form: one Load handler sets up the main window, calls the data
' loaders, opens a notice child form and loads every picture. It then configures FastReport's
' locale and settings, logs startup and uses remote-config strings to decide which extra MDI child
' forms and frmMain advert buttons appear. Most steps share the outer Try described on OnFormLoad,
' but the notice form and the locale/config block each have their own empty Catch, so their
' failures are ignored. A click handler only writes a log record.
#Region "Imports..."
Imports FastReport.Utils
#End Region

Namespace EasyWareHouseManagement
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    Friend WithEvents button91 As System.Windows.Forms.Button
    Friend WithEvents timerSetRegisterPayStatus As System.Windows.Forms.Timer
    Friend WithEvents btnPeriodList As System.Windows.Forms.Button
    ''' <summary>
    ''' Despite the label prefix, these two are Buttons, not Labels.
    ''' </summary>
    Friend WithEvents labelPayMoney As System.Windows.Forms.Button
    Friend WithEvents labelReceiveMoney As System.Windows.Forms.Button
    Friend WithEvents btnMoney_payableReceivable As System.Windows.Forms.Button
    Friend WithEvents btnMoneyInOut_detail As System.Windows.Forms.Button
    Friend WithEvents labelNewUserGuide As System.Windows.Forms.Label
    Friend WithEvents labelFAQ As System.Windows.Forms.Label
    Friend WithEvents labelContactUs As System.Windows.Forms.Label

#Region "V2014092301"
    Private Sub OnActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Activate()
    End Sub
#End Region

#Region "V2014081802"
    ''' <summary>
    ''' Writes one log record and does nothing else.
    ''' </summary>
    Private Sub OnStartupTaskClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Logging.DatabaseHelper.InsertRecord(Messages.I229532)
    End Sub
    ''' <summary>
    ''' Everything here runs inside one Try whose Catch shows the error, so the first exception
    ''' skips every later step. A missing icon file, for example, means no locale setup, no log
    ''' record and no version or advert items.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Left = 0
            Me.Top = 0
            My.Forms.frmMain.MenuStrip1.Visible = True
            My.Forms.frmMain.ToolStrip1.Visible = True

            ' Me.Text is copied from AppConfig.title, so SetWindowTitle must run before that
            ' assignment.
            AppInfo.AppConfig.IsPopupMessage = False
            Call AppInfo.AppConfig.SetWindowTitle()
            Me.Text = AppInfo.AppConfig.title


            ' The data loaders are called in this fixed order, and only after all of them is
            ' HasPendingChanges reset to False.
            WarehouseData.InventoryData.LoadDataAsync()


            UnitCatalog.LoadUnitTable()
            AppServices.ContactRefresher.ReconnectOrCreate()


            EmployeeData.EmployeeNotifier.ReConnect()


            DataAccess.OleDbLoader.LoadDataAsync()

            DataAccess2.AccessTableLoader.StartLoad()

            WarehouseData.InventoryData.HasPendingChanges = False

            ' Any failure creating or showing the notice form is dropped here, so the rest of the
            ' load still runs. The form is kept in WarehouseHelpers.SMSysNoticeForm, not a local,
            ' and DoEvents lets it paint before the long image loading that follows.
            Try
                AppUtilities.WarehouseHelpers.SMSysNoticeForm = New frmSMSysNotice
                AppUtilities.WarehouseHelpers.SMSysNoticeForm.MdiParent = My.Forms.frmMain
                AppUtilities.WarehouseHelpers.SMSysNoticeForm.Show()
                System.Windows.Forms.Application.DoEvents()
            Catch
            End Try

            Dim getScreenSize As Rectangle _
                = Screen.PrimaryScreen.Bounds
            ' The width is narrowed to Short, which holds up to 32767 pixels. An 800-pixel-wide
            ' screen gives 800 < 1000 and shows the red notice; a 1024-pixel screen shows nothing.
            Dim Width3 As Short = getScreenSize.Width
            If Width3 < 1000 Then
                AppUtilities.WarehouseHelpers.ShowNotice(Messages.I229554, Color.Red)
            End If


            ' Image.FromFile throws if a file is missing and keeps the file open while the Image
            ' lives. The paths mix "/" and "\", and Windows accepts both.
            pb1.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/logoSLE.JPG")
            SecondPicture.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/left_nav_logo.png")

            labelNewUserGuide.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/newsbutton01.gif")
            labelFAQ.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/newsbutton02.gif")
            labelContactUs.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/newsbutton03.gif")
            Dim nPath As String = Application.StartupPath & "/Resources/icons/arrow01.gif"
            ' Each arrow gets its own Image object read from the same arrow01.gif path.
            Arrow01.Image = Image.FromFile(nPath)
            Arrow02.Image = Image.FromFile(nPath)
            Arrow03.Image = Image.FromFile(nPath)
            Arrow04.Image = Image.FromFile(nPath)
            Arrow05.Image = Image.FromFile(nPath)
            Arrow06.Image = Image.FromFile(nPath)
            Arrow07.Image = Image.FromFile(nPath)
            Arrow08.Image = Image.FromFile(nPath)
            Arrow09.Image = Image.FromFile(nPath)
            Arrow10.Image = Image.FromFile(nPath)
            Arrow11.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/arrow03.gif")
            Arrow12.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/arrow04.gif")
            Arrow13.Image = Image.FromFile(Application.StartupPath & "/Resources/icons/arrow05.gif")


            'Cac files ve Recent
            nPath = Application.StartupPath & "\Resources\icons\Recent1.gif"
            ' The Recent1.gif path and ten buttons are handed to SetButtonImages in a single call.
            AppUtilities.WarehouseHelpers.SetButtonImages(nPath, Button81, Button82, Button83, Button86, Button87, Button88, Button89, button91, btnPeriodList, Button93)

            ' Unlike the image steps, failures here (for example a missing LocaleEN.xml or Soft10
            ' node) are swallowed, and the load continues.
            Try
                'Load Locale
                Res.LoadLocale(Application.StartupPath & "\Resources\LocaleEN.xml")
                'Load Config
                Dim xe As New XmlItem
                ' The XmlItem created just above is discarded and replaced by the Soft10 node
                ' found under Language in FastReport's Config.
                xe = Config.Root.FindItem("Language").FindItem("Soft10")
                xe.SetProp("Flags", Messages.I230470)
                xe.SetProp("CoReport", Messages.I230522)
                xe.SetProp("ViewReport", Messages.I230566)
                xe.SetProp("MdiReport", Messages.I230628)
                xe.SetProp("hDistant", 0)
                xe.SetProp("vDistant", 0)
                xe.SetProp("Memo1", Messages.I230700)
            Catch
            End Try


            ' This record is written only if every image above loaded without error.
            Logging.DatabaseHelper.InsertRecord(Messages.I230724)
            ' In Visual Basic, Nothing compares equal to "". So an empty or Nothing value, or
            ' exactly "I.T Department", skips the version check; any other value opens it.
            If WebConfigFetch.RemoteConfig.ParsedFirstValue <> "" AndAlso "I.T Department" <> WebConfigFetch.RemoteConfig.ParsedFirstValue Then
                Dim fm As New frmSMCheckVersion
                fm.MdiParent = My.Forms.frmMain
                fm.Show()
            End If

            ' These remote-config strings must not be Nothing. Reading Length on Nothing throws,
            ' and the outer Catch then shows the error and ends the method.
            If WebConfigFetch.RemoteConfig.ExtractedToken.Length > 0 Then
                Dim fm As New frmFENRAVIAWebPage
                fm.MdiParent = My.Forms.frmMain
                fm.Show()
            End If

            ' Each advert button is handled on its own. A non-empty key sets that button's text
            ' and shows it, and an empty key leaves the button untouched.
            If WebConfigFetch.RemoteConfig.ConfigKey.Length > 0 Then
                My.Forms.frmMain.btnAD1.Text = WebConfigFetch.RemoteConfig.ConfigKey
                My.Forms.frmMain.btnAD1.Visible = True
            End If
            If WebConfigFetch.RemoteConfig.SecondaryKey.Length > 0 Then
                My.Forms.frmMain.btnAD2.Text = WebConfigFetch.RemoteConfig.SecondaryKey
                My.Forms.frmMain.btnAD2.Visible = True
            End If
            If WebConfigFetch.RemoteConfig.TertiaryKey.Length > 0 Then
                My.Forms.frmMain.btnAD3.Text = WebConfigFetch.RemoteConfig.TertiaryKey
                My.Forms.frmMain.btnAD3.Visible = True
            End If
            If WebConfigFetch.RemoteConfig.QuaternaryKey.Length > 0 Then
                My.Forms.frmMain.btnAD4.Text = WebConfigFetch.RemoteConfig.QuaternaryKey
                My.Forms.frmMain.btnAD4.Visible = True
            End If
        Catch ex As Exception
            ' The location passed to the logger is the form name plus ".OnFormLoad", so entries
            ' show which handler failed.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, ex.Message, Me.Name & ".OnFormLoad", MessageBoxIcon.Error, True)
        End Try
    End Sub
#End Region
End Class
End Namespace
