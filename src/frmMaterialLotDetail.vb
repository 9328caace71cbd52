' Shows the lots from the material lot list table that match a lot ID and, optionally, a stock and
' a material number, in a read-only grid sorted by Number. A caller fills the grid through
' CalcShowResult, which keeps its three filter values in form fields so that Refresh can run the
' same query again. Double-click and Open Voucher pass the row's Number value to the voucher
' service. A right-click on a column header builds a menu from the shared column settings table,
' and each tick there is written back at once and shows or hides that column.
#Region " Option "


#End Region

#Region " Imports "

Imports System.Data.OleDb

#End Region

Namespace EasyWareHouseManagement

Public Class frmMaterialLotDetail

#Region " Member Variables "
    ' The table and the condition that every added "And ..." filter follows.
    Private Const gc_strSQLForMaterialLot As String = "t_MatLotList Where 1=1"
    ' The "all stocks" value of the lot screens' stock lists.
    Private Const cs_AllString As String = "不指定"
    Private Const str_HelpKeyTip As String = "Double-click a row or press Open Voucher: opens the row's voucher." & vbCrLf & _
        "Refresh: runs the query again." & vbCrLf & "Export: sends the list to Excel."
#End Region

#Region " Constructors "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


#End Region

#Region " Properties "


#End Region

#Region " Overriden "


#End Region

#Region " Form Members "
    ''' <summary>
    ''' Filters of the last query, kept so that Refresh can repeat it without the caller.
    ''' </summary>
    Dim strLotID As String = ""
    Dim strStockName As String = ""
    Dim strMaterialID As String = ""
    ''' <summary>
    ''' Replaced by a new table on every query, so a refresh never mixes old rows with new ones.
    ''' </summary>
    Dim dt As DataTable
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' Created once and rebound to each new table, so the grid keeps the same binding source across
    ''' refreshes.
    ''' </summary>
    Dim bs As New BindingSource
    Public Sub CalcShowResult(ByVal strLotID As String, ByVal strStockName As String, ByVal strMaterialID As String)
        Try
            AppUtilities.WarehouseHelpers.ShowWaitingForm("Get Data Detail")
            AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
            Logging.DatabaseHelper.InsertRecord("Materia Lot Detail - ")
            ' Lets the waiting form paint before the query blocks the UI thread.
            Application.DoEvents()

            Me.strLotID = strLotID
            Me.strStockName = strStockName
            Me.strMaterialID = strMaterialID

            dt = New DataTable
            Dim lstParams As New List(Of String)
            Dim strQuery As String = gc_strSQLForMaterialLot
            ' A Nothing stock or material throws here; the catch logs it, and the waiting form is
            ' still hidden below.
            If Me.strStockName.Length > 0 AndAlso Not Me.strStockName = cs_AllString Then 'Optinal, need for All Material
                strQuery &= " And t_MatLotList.Stock like ?"
                lstParams.Add(Me.strStockName)
            End If
            If Me.strMaterialID.Length > 0 Then 'Optinal, need for All Material
                strQuery &= " And t_MatLotList.Number = ?"
                lstParams.Add(Me.strMaterialID)
            End If
            ' The lot filter is always applied. For example, stock "A", no material and lot "L%"
            ' give "Select * From t_MatLotList Where 1=1 And t_MatLotList.Stock like ? And
            ' t_MatLotList.LotID like ?" with parameters A and L%.
            strQuery &= " And t_MatLotList.LotID like ?"
            lstParams.Add(Me.strLotID)

            strQuery = "Select * From " & strQuery
            da = New OleDbDataAdapter(strQuery, AppInfo.AppConfig.GetConnection())
            ' OleDb binds "?" by position, not by name, so the list order must match the order in
            ' which the placeholders were appended.
            For Each strParam As String In lstParams
                da.SelectCommand.Parameters.AddWithValue("?", strParam)
            Next
            da.Fill(dt)
            bs.DataSource = dt
            ' Needs a Number column in the result, or this throws and the catch logs it.
            bs.Sort = "Number"
            dgvDataList.DataSource = bs
            Application.DoEvents()

            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
            AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDataList)

        Catch ex As Exception
            ' Not rethrown, so after a failure the grid keeps whatever it showed before.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".CalcShowResult", MessageBoxIcon.Exclamation, False)

        End Try

        ' Outside the Try, so the waiting form closes on both success and failure.
        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub
#End Region

#Region " Form Events "

    Private Sub frmMaterialLotDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDataList)

        ' A maximized or minimized window's bounds are not stored, so the last normal position is
        ' kept.
        If Me.WindowState = FormWindowState.Normal Then
            AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmMaterialLotDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()

        Try
            ' All four icons share one empty catch. If refresh.ico is missing, the throw skips the
            ' remaining loads and no button gets an image.
            Me.btnRefresh.Image = Image.FromFile(Application.StartupPath & "\Images\ToolbarIcon\refresh.ico")
            Me.btnOpenVoucher.Image = Image.FromFile(Application.StartupPath & "\Images\ToolbarIcon\Sheet.ico")
            Me.btnExportToExcel.Image = Image.FromFile(Application.StartupPath & "\Images\ExcelIcons\xls.ico")
            Me.btnHelpTip.Image = Image.FromFile(Application.StartupPath & "\images\menuicons\help.ico")
        Catch
        End Try


    End Sub

    Private Sub btnExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportToExcel.Click
        AppUtilities.WarehouseHelpers.ExportGridToExcel(dgvDataList, Me.Text, 1)

    End Sub

    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If dgvDataList.RowCount = 0 Then Exit Sub
        ' Row index -1 is the column header row, which has no voucher.
        If e.RowIndex = -1 Then Exit Sub
        Common.VoucherService.OpenVoucherForm(dgvDataList.Rows(e.RowIndex).Cells("Number").Value)
    End Sub

    Private Sub btnHelpTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpTip.Click
        MessageBox.Show(str_HelpKeyTip, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnOpenVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVoucher.Click
        If dgvDataList.RowCount = 0 Then Exit Sub
        ' If CurrentRow fails, for example because there is no current row, the catch selects the
        ' first row so that a second press opens it.
        Try
            Common.VoucherService.OpenVoucherForm(dgvDataList.CurrentRow.Cells("Number").Value)
        Catch
            dgvDataList.CurrentCell = dgvDataList.Rows(0).Cells("Number")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        AppUtilities.WarehouseHelpers.ShowWaitingForm("Get Your Data")

        ' Uses the stored filters, so CalcShowResult must have run once first. Otherwise the empty
        ' fields query lots with an empty lot ID.
        CalcShowResult(Me.strLotID, Me.strStockName, Me.strMaterialID)

        AppUtilities.WarehouseHelpers.HideWaitingForm()
    End Sub

#End Region

#Region " Context Menu "

#Region " Select Column Visibility "
    ''' <summary>
    ''' Empties the menu by removing item 0 as many times as it held items. It then adds one
    ''' checkable item per settings row of this form's grid, naming each item after its column and
    ''' keeping the row ID in its Tag.
    ''' </summary>
    Private Sub InitializeContextMenu(ByVal strFormName As String, ByVal strDgvName As String)
        Try
            For iIndex As Int16 = 0 To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next

            Dim RowTemp() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("FormName = '" & strFormName & "' AND DgvName = '" & strDgvName & "'")

            Dim newItem As ToolStripMenuItem
            For iIndex As Int16 = 0 To RowTemp.Length - 1
                newItem = New ToolStripMenuItem()
                newItem.Name = RowTemp(iIndex).Item("ColumnName")
                newItem.CheckOnClick = True
                newItem.Checked = RowTemp(iIndex).Item("Visibility")
                newItem.Text = RowTemp(iIndex).Item("HeaderName")
                newItem.Tag = RowTemp(iIndex).Item("ID")
                AddHandler newItem.CheckedChanged, AddressOf Me.ColumnMenuItem_CheckedChanged
                Me.ContextMenuDGV.Items.Add(newItem)
            Next

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Finds the settings row by the item's Tag ID and stores the new tick in it. It then pushes
    ''' the shared table through the shared adapter, and finally shows or hides the grid column
    ''' whose name matches the item's name.
    ''' </summary>
    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim RowTemp() As DataRow = AppUtilities.WarehouseHelpers.MainDataTable.Select("Id = " & Item.Tag)
            RowTemp(0).Item("Visibility") = Item.Checked

            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            ' Marks only this row unchanged after the update has been sent.
            RowTemp(0).AcceptChanges()
            dgvDataList.Columns(Item.Name).Visible = Item.Checked
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' The click position is relative to the header cell. Adding the column's left edge gives
        ' grid coordinates, so a left edge of 120 and a click at X 15 place the menu at 137.
        Dim xPos As Long = Me.dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left

        InitializeContextMenu(Me.Name, dgvDataList.Name)

        Me.ContextMenuDGV.Show(dgvDataList, xPos + e.Location.X + 2, e.Location.Y + 2)
    End Sub

#End Region


#End Region


#Region " Functions "

    Private Sub dgvDataList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDataList.CellFormatting
        Try
            If dgvDataList.Columns(e.ColumnIndex).Name = "LeadTime" Then
                ' A lead time of 5 shows as "5 day" followed by the description returned for that
                ' value.
                e.Value = e.Value & " day" & WarehouseData.InventoryData.GetFullDescription(e.Value)
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "StartDate" Then
                e.Value = Common.VoucherService.GetVoucherTypeName(e.Value)
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "SuggestDate" Then
                ' CDate of a time-only string gives midnight on the earliest date, so only that
                ' minimum date is blanked.
                If e.Value = CDate("12:00:00 AM") Then
                    e.Value = ""
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "AdjustDate" Then
                ' Compared as text, so only values whose text form matches one of these two
                ' strings exactly are blanked.
                If e.Value = "12:00:00 AM" Then
                    e.Value = ""
                ElseIf e.Value = "01/01/1899" Then
                    e.Value = ""
                End If
            ElseIf dgvDataList.Columns(e.ColumnIndex).Name = "Amount" OrElse _
                dgvDataList.Columns(e.ColumnIndex).Name = "Quantity" OrElse _
                dgvDataList.Columns(e.ColumnIndex).Name = "InOut" OrElse _
                dgvDataList.Columns(e.ColumnIndex).Name = "OnOrder" OrElse _
                dgvDataList.Columns(e.ColumnIndex).Name = "OnHand" Then
                ' Blanks any value that rounds to zero or below. Both 0.4 and -3 show empty, while
                ' 0.6 rounds to 1 and stays. DBNull or text values throw into the empty catch and
                ' keep their value.
                If Math.Round(e.Value) < 0.0000001 Then
                    e.Value = ""
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub


#End Region

    Private Sub frmMaterialLotDetail_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd, dgvDataList.Scroll
        ' Also runs on grid scroll, so that the cells drawn by the CellPainting handler are
        ' redrawn in their new places.
        Me.Refresh()
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        Global.Diagnostics.ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & ".DataError", MessageBoxIcon.Exclamation, True)
        ' Cancel stops the grid from raising its own error dialog after the error has been logged.
        e.Cancel = True
    End Sub

End Class
End Namespace
