Imports AppInfo
Imports AppUtilities
Imports Common
Imports WarehouseData

Namespace EasyWareHouseManagement
''' <summary>
''' The main window: the MDI container that holds the navigation and every screen it opens. Its
''' start loads what the screens read before login, then the login dialog opens over it.
''' </summary>
Partial Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppConfig.AppTitle
        ' Each loader catches its own errors and leaves its table empty, so a failed one does not
        ' stop the start.
        WarehouseHelpers.LoadMainData()
        WarehouseHelpers.LoadSettingsData()
        WarehouseHelpers.LoadControlStateData()
        DateUtilities.DateHelper.ApplyDefaultLocale()
        Try
            ' The command builder gives AppConfig.SystemAdapter the update command that
            ' frmSMSetting's save uses.
            AppConfig.SystemAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM SYSTEM_SETTING", AppConfig.GetConnectionSQL())
            Dim builder As New OleDb.OleDbCommandBuilder(AppConfig.SystemAdapter)
            AppConfig.SystemTable = New DataTable
            AppConfig.SystemAdapter.Fill(AppConfig.SystemTable)
            VoucherService.DefaultRate = CDbl(AppConfig.SystemTable.Rows(0)("Tax_Rate"))
            AppConfig.Company_Name = CStr(AppConfig.SystemTable.Rows(0)("Company_Name"))
            InventoryData.SelectedItemCode = CStr(AppConfig.SystemTable.Rows(0)("Default_Costing_Method"))
        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".frmMain_Load", MessageBoxIcon.Error, False)
        End Try
    End Sub

    ''' <summary>The login dialog opens once the main window is on screen; it hides the menu and tool strip until a user logs in.</summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim login As New frmSMLogin
        login.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Closing asks frmSMExit first (backup, then exit), which saves the settings and sets
    ''' FlagCloseSqlCe; without the flag the window stays open. Leaving from the login needs no
    ''' backup.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If AppConfig.ExitRequested OrElse AppConfig.FlagCloseSqlCe Then Return
        Dim exitForm As New frmSMExit
        exitForm.ShowDialog(Me)
        If Not AppConfig.FlagCloseSqlCe Then e.Cancel = True
    End Sub

    Public Sub ShowStatusLeft(ByVal text As String)
        labelStatusLeft.Text = text
    End Sub

    Public Sub ShowStatusRight(ByVal text As String)
        labelStatusRight.Text = text
    End Sub
End Class
End Namespace
