' Loads a list of users from the database into dgvUserList and handles the grid's form-level
' events. On Load, the grid is styled read-only and a log record is inserted. Pending UI messages
' are then processed, LoadUserList fills the grid, the columns are formatted and
' WarehouseHelpers.SaveGridChanges is called; that same call runs again when the form closes. The
' query text, the log text and the error suffix all come from StringResources.StringTable by
' numeric ID.
Imports System.Data.OleDb
Namespace EasyWareHouseManagement
Partial Public Class frmSMUserPermission
    Inherits System.Windows.Forms.Form

    Friend WithEvents fOtherInStockData_print As System.Windows.Forms.CheckBox
    Friend WithEvents fOtherInStockData_post As System.Windows.Forms.CheckBox
    Friend WithEvents fOtherInStockData_edit As System.Windows.Forms.CheckBox
    Friend WithEvents fOtherInStockData_view As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents fStockGeneralLedger As System.Windows.Forms.CheckBox
    Friend WithEvents fPeriodList As System.Windows.Forms.CheckBox
    Friend WithEvents fStockInOutDetail As System.Windows.Forms.CheckBox
    Friend WithEvents fStockSubsidiaryLedger As System.Windows.Forms.CheckBox
    Friend WithEvents fStockOutCost As System.Windows.Forms.CheckBox
    Friend WithEvents fMaterialRequisitionCost As System.Windows.Forms.CheckBox
    Friend WithEvents fSellCostProfit As System.Windows.Forms.CheckBox
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents fStockIdleMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents fMaterialLotQuery As System.Windows.Forms.CheckBox
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents fSMSMRestoreImportData As System.Windows.Forms.CheckBox
    Friend WithEvents fCurrentInventory As System.Windows.Forms.CheckBox
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents fMoneyInOut_report As System.Windows.Forms.CheckBox
    Friend WithEvents fMoneyInOut_edit As System.Windows.Forms.CheckBox
    Friend WithEvents fMoneyInOut_view As System.Windows.Forms.CheckBox

#Region " Form Event "

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, Me.dgvUserList)
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(Me.dgvUserList)
        ' Set after ApplyReadOnlyGridStyle, so these sizes override any that the shared style
        ' chose.
        dgvUserList.ColumnHeadersHeight = 30
        dgvUserList.RowHeadersWidth = 30

        Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(359950))
        ' DoEvents lets pending window messages such as painting be processed before the blocking
        ' query in LoadUserList runs.
        Application.DoEvents()

        LoadUserList()
        ' Column formatting has to follow LoadUserList, because the grid's columns are generated
        ' only once DataSource is bound.
        AppUtilities.WarehouseHelpers.FormatGridColumns(Me, Me.dgvUserList)
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, Me.dgvUserList)
    End Sub

#End Region

#Region " Function "

    ''' <summary>
    ''' Fills a new DataTable from the query and binds it as the grid's DataSource; the adapter
    ''' opens and closes the connection itself if it is closed. On any exception the grid keeps its
    ''' previous data source, and the error number and description are written to the activity log
    ''' with this form's name.
    ''' </summary>
    Private Sub LoadUserList()
        Try
            Dim sql As String = StringResources.StringTable.GetString(359974)
            Dim da As New OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim dt As New DataTable
            da.Fill(dt)

            dgvUserList.DataSource = dt
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(360118), MessageBoxIcon.Error, False)
        End Try

    End Sub

#End Region

    Private Sub OnCellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvUserList.CellPainting
        ' Passes every painting event for the grid to a shared helper, which receives the raw
        ' event arguments.
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub OnDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvUserList.DataError
        ' Setting Cancel stops the grid from raising an exception for a value it cannot format or
        ' parse, so such errors are silently ignored.
        e.Cancel = True

    End Sub
End Class
End Namespace
