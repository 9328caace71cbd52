' Shows one grid row per Object_money contact with money to collect and money to pay, and
' recomputes those amounts from the sales and purchase bills each time the form loads or Refresh
' is clicked. CheckControls sums bill_sell and bill_buy per contact, subtracts the
' swapped-to-money amounts from the GetMoneyOnHTKD helpers and writes the results back to
' Object_money. LoadDataToMainGrid then reads the table into dgvDataList, so it must run after
' CheckControls. Which columns show is kept in WarehouseHelpers.MainDataTable and toggled from a
' right-click header menu. Detail, export and print hand the current contact or the grid to other
' forms and helpers.
Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports OleDbUtilities

Namespace EasyWareHouseManagement
Public Class frmMoney_payableReceivable
    Private Sub frmMoney_payableReceivable_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim stSql As String

        stSql = "Update Object_money Set OM_PR_show_columns = @param1 " & _
                "Where OM_PR_form_name = 'frmMoney_payableReceivable' " & _
                "AND OM_PR_dataGridview_name ='dgvDataList' "
        OleDbHelper.TryExecuteCommand(stSql, AppConfig.GetConnection())

        ' Grid settings are saved on every close, but the location only in the Normal state, so
        ' maximized or minimized bounds are never stored as the restore position.
        WarehouseHelpers.SaveGridChanges(Me, dgvDataList)
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub
    Private Sub frmMoney_payableReceivable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Publishes this instance through WarehouseHelpers so other code can reach the open form.
        WarehouseHelpers.MoneyPayableReceivableForm = Me
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        ' Each image load sits in one Try with an empty Catch, so a missing file leaves that
        ' button and the ones after it without an image instead of stopping the load.
        Try
            btnRefreshData.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\ToolBar\32x32\view_refresh.png")
            btnPrint.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\ToolBar\32x32\printer.png")
            btnExport.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\ToolBar\32x32\document_export.png")
            btnDetail.Image = Image.FromFile(Application.StartupPath & "\Resources\Images\ToolBar\32x32\document.png")
        Catch
        End Try
        WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
        DatabaseHelper.InsertRecord("")

        ' CheckControls first writes fresh totals into Object_money, so the select in
        ' LoadDataToMainGrid shows current amounts rather than the last saved ones.
        CheckControls()
        LoadDataToMainGrid()
    End Sub
    Private Sub btnRefreshData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshData.Click
        CheckControls()
        LoadDataToMainGrid()
    End Sub
#Region "My routines"
    ''' <summary>
    ''' A new DataTable replaces the grid's DataSource on each call; if the query fails the empty
    ''' Catch leaves the previous data on screen.
    ''' </summary>
    Private Sub LoadDataToMainGrid()
        Dim adapter As OleDbDataAdapter
        Dim dataTable As DataTable
        Dim stSql As String
        Try

            stSql = "Select OM.* From Object_money OM "
            adapter = New OleDbDataAdapter(stSql, AppConfig.GetConnection())
            dataTable = New DataTable
            adapter.Fill(dataTable)
            dgvDataList.DataSource = dataTable
            ' Column formatting runs after binding because the grid's columns only exist once the
            ' DataSource is set.
            WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
        End Try
    End Sub
    Private Sub CheckControls()
        Try
            WarehouseHelpers.ShowWaitingForm("")
            Dim stSql As String
            stSql = ""
            OleDbHelper.TryExecuteCommand(stSql, AppConfig.GetConnection())
            stSql = "Select Distinct (OM.OM_ID) as 'Số đối tượng', " & _
                        "OM.OM_name as 'Tên đối tượng', " & _
                        "(Select sum(bill_sell.Bill_moneyTotal) From bill_sell Where bill_sell.BillS_customer = OM.OM_ID) as 'Tổng tiền cần thu', " & _
                        "(Select sum(bill_buy.Bill_moneyTotal) From bill_buy Where bill_buy.BillB_provider = OM.OM_id) as 'Tổng tiền cần trả' " & _
                    "From Object_money OM " & _
                    "group by OM.OM_name, OM.OM_ID"
            Dim adapter As OleDbDataAdapter
            Dim dataTable As DataTable
            adapter = New OleDbDataAdapter(stSql, AppConfig.GetConnection())
            dataTable = New DataTable
            ''get cac gia tri da su dung
            adapter.Fill(dataTable)
            ''Insert giá trị vào 
            Dim adap As OleDbDataAdapter
            ' A second, editable copy of Object_money is loaded so the computed values can be
            ' written into the real rows and saved in one Update.
            Dim dt As DataTable
            stSql = "Select * From Object_money "
            adap = New OleDbDataAdapter(stSql, AppConfig.GetConnection())
            ' The command builder derives the UPDATE from the "Select * From Object_money" text,
            ' so that query must stay a single-table select that includes the key column.
            Dim commBuil As New OleDbCommandBuilder(adap)
            dt = New DataTable
            adap.Fill(dt)
            Dim r2, r As DataRow
            For Each r In dataTable.Rows
                ' Single quotes in the ID are doubled so the DataTable filter stays valid; if no
                ' row matches, indexing (0) throws, the rest of the loop is skipped and the Catch
                ' shows the error message.
                r2 = dt.Select("OM_ID = '" & Replace(CStr(r("Số đối tượng")), "'", "''") & "'")(0)
                r2("OM_ID") = r("Số đối tượng")
                r2("OM_monney_customer") = ConversionUtilities.ToDoubleOrZero(r("Tổng tiền cần thu"))
                r2("OM_monney_provider") = ConversionUtilities.ToDoubleOrZero(r("Tổng tiền cần trả"))
                ' Each of these calls runs its own query per contact, so one refresh costs two
                ' extra round trips for every row in Object_money.
                r2("OM_monney_HTKD_customer") = GetMoneyOnHTKD(CStr(r("Số đối tượng")))
                r2("OM_monney_HTKD_provider") = GetMoneyOnHTKDProvider(CStr(r("Số đối tượng")))
                ' Owed is the billed total minus the part already swapped to money; for example
                ' 1,500 billed to a customer with 400 swapped leaves 1,100 owed.
                r2("OM_monney_customer_owed") = r2("OM_monney_customer") - r2("OM_monney_HTKD_customer")
                r2("OM_monney_provider_owed") = r2("OM_monney_provider") - r2("OM_monney_HTKD_provider")
            Next
            ' Each contact's loaded row is changed in the loop, so Update sends an UPDATE for it.
            ' If it throws, the Catch still hides the waiting form.
            adap.Update(dt)
            WarehouseHelpers.HideWaitingForm()
        Catch
            WarehouseHelpers.HideWaitingForm()
            MsgBox("Không nhận được công nợ khách hàng.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
        End Try

    End Sub
    Private Function GetObjectMoney(ByVal OM_ID As String) As Double
        Try
            Dim stSQL As String = "select (Sum(bill_sell.Bill_moneyTotal) - Sum(bill_sell.Bill_swap_toMoney))  as 'Tong tien co the' from bill_sell WHERE BillS_customer = ?"
            Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(stSQL, AppConfig.GetConnection())
            Adapter.SelectCommand.Parameters.AddWithValue("?", If(OM_ID, String.Empty))
            Dim Table As DataTable = New DataTable
            Adapter.Fill(Table)
            If Table.Rows.Count = 1 Then
                Return (ConversionUtilities.ToDoubleOrZero(Table.Rows(0)("Tong tien co the")))
            Else

                Return (0)
            End If
        Catch
            MsgBox("Không nhận được giá trị tiền đối tượng.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
            Return (0)
        End Try
    End Function
    Private Function GetObjectMoneyProvider(ByVal OM_ID As String) As Double
        Try
            Dim stSQL As String = "select (Sum(bill_buy.Bill_moneyTotal) - Sum(bill_buy.Bill_swap_toMoney))  as 'total' from bill_buy WHERE BillB_provider = ?"
            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(stSQL, AppConfig.GetConnection())
            adapter.SelectCommand.Parameters.AddWithValue("?", If(OM_ID, String.Empty))
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 1 Then
                Return (ConversionUtilities.ToDoubleOrZero(table.Rows(0)("total")))
            Else
                Return (0)
            End If
        Catch
            MsgBox("Không nhận được tiền hàng nhập của đối tượng bên ngoài.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
            Return (0)
        End Try
    End Function
    ''' <summary>
    ''' Sums the swapped-to-money amounts on one customer's sales bills, and GetMoneyOnHTKDProvider
    ''' below does the same for one provider's purchase bills. The ID goes in as a positional OLE DB
    ''' "?" parameter, with Nothing turned into an empty string. A Sum without GROUP BY returns one
    ''' row, so the count check normally passes. On any error the user sees a message and 0 is
    ''' returned, so CheckControls stores 0 and moves on to the next contact.
    ''' </summary>
    Private Function GetMoneyOnHTKD(ByVal OM_ID As String) As Double
        Try
            Dim stSQL As String = "select Sum(billS_swap_toMoney) as 'total' from bill_sell WHERE BillS_customer = ?"
            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(stSQL, AppConfig.GetConnection())
            adapter.SelectCommand.Parameters.AddWithValue("?", If(OM_ID, String.Empty))
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 1 Then
                Return (ConversionUtilities.ToDoubleOrZero(table.Rows(0)("total")))
            Else
                Return (0)
            End If
        Catch
            MsgBox("Không nhận được tiền sử dụng được.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
            Return (0)
        End Try
    End Function
    Private Function GetMoneyOnHTKDProvider(ByVal OM_ID As String) As Double
        Try
            Dim stSQL As String = "select Sum(Bill_swap_toMoney) as 'total' from bill_buy WHERE BillB_provider = ?"
            Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(stSQL, AppConfig.GetConnection())
            adapter.SelectCommand.Parameters.AddWithValue("?", If(OM_ID, String.Empty))
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 1 Then
                Return (ConversionUtilities.ToDoubleOrZero(table.Rows(0)("total")))
            Else
                Return (0)
            End If
        Catch
            MsgBox("Không nhận được tiền hàng nhập đã được sử dụng.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
            Return (0)
        End Try
    End Function
#End Region

#Region "Context menu"
    Private Sub CreateContextMenu(ByVal uiform As String, ByVal uiname As String)
        Try
            ' Items.Count is read once when the loop starts, and removing index 0 that many times
            ' empties the menu before it is rebuilt.
            For i As Short = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next
            ' Entries come from the MainDataTable rows for this form and grid; the item Name holds
            ' the grid column name and the Tag holds Column_ID, which the CheckedChanged handler
            ' uses to find the row again.
            Dim dr() As DataRow = WarehouseHelpers.MainDataTable.Select("UI_form = '" & uiform & "' and UI_name = '" & uiname & "' ")
            For i3 As Short = 0 To dr.Length - 1
                Dim mnu As New ToolStripMenuItem
                mnu.Name = CStr(dr(i3).Item("UI_columns_name"))
                mnu.CheckOnClick = True
                mnu.Checked = CBool(dr(i3).Item("UI_show_column"))
                mnu.Text = CStr(dr(i3).Item("UI_columns_aliases_name"))
                mnu.Tag = dr(i3).Item("Column_ID")
                AddHandler mnu.CheckedChanged, AddressOf ContextMenuDGV_ItemCheckedChanged
                ContextMenuDGV.Items.Add(mnu)
            Next i3
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Saves the checked state to the database through the shared MainDataAdapter, accepts the
    ''' change on that row, and then shows or hides the matching grid column.
    ''' </summary>
    Private Sub ContextMenuDGV_ItemCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mnu As ToolStripMenuItem
            mnu = CType(sender, ToolStripMenuItem)
            Dim dr() As DataRow
            ' Column_ID is compared unquoted, so the filter treats the Tag as a number.
            dr = WarehouseHelpers.MainDataTable.Select("column_ID = " & mnu.Tag)
            dr(0).Item("UI_show_column") = mnu.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            dr(0).AcceptChanges()
            dgvDataList.Columns(mnu.Name).Visible = mnu.Checked
        Catch
        End Try
    End Sub
#End Region

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.Location is relative to the clicked header cell, so the column's left edge is
            ' added to place the menu in grid coordinates, 2 pixels right of and below the cursor.
            Dim columnLeft As Int64 = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            CreateContextMenu(Me.Name, dgvDataList.Name)
            ContextMenuDGV.Show(dgvDataList, CInt(columnLeft + e.Location.X + 2), e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDataList_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Each grid data error is logged with the form and grid name, and Cancel is set so the
    ''' exception is not raised again.
    ''' </summary>
    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & dgvDataList.Name, MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles both grid scrolling and the end of a form resize by repainting the whole form.
    ''' </summary>
    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDataList.Scroll, Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub btnDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        If dgvDataList.SelectedRows.Count = 0 Then
            MsgBox("Chưa chọn đối tượng để xem báo cáo.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
            Exit Sub
        End If
        ' The detail form is created, parented to frmMain and shown only when ActivateChildWindow
        ' returns False; in both cases the shared detail form then loads the current row's
        ' contact.
        If Not ConversionUtilities.ActivateChildWindow("frmMoney_payableReceivable_detail") Then
            WarehouseHelpers.ShowWaitingForm("")
            WarehouseHelpers.MoneyPayableReceivableDetailForm = New frmMoney_payableReceivable_detail
            WarehouseHelpers.MoneyPayableReceivableDetailForm.MdiParent = frmMain
            WarehouseHelpers.MoneyPayableReceivableDetailForm.Show()
            WarehouseHelpers.HideWaitingForm()
        End If
        ' The contact ID is read from CurrentRow, not from the selected row checked above.
        WarehouseHelpers.MoneyPayableReceivableDetailForm.ShowContactDetail(CStr(dgvDataList.CurrentRow.Cells("Số đối tượng").Value))
    End Sub

    ''' <summary>
    ''' Same steps as btnDetail_Click, but with nothing selected it returns silently instead of
    ''' showing a message.
    ''' </summary>
    Private Sub dgvDataList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDataList.CellDoubleClick
        If dgvDataList.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        If Not ConversionUtilities.ActivateChildWindow("frmMoney_payableReceivable_detail") Then
            WarehouseHelpers.ShowWaitingForm("")
            WarehouseHelpers.MoneyPayableReceivableDetailForm = New frmMoney_payableReceivable_detail
            WarehouseHelpers.MoneyPayableReceivableDetailForm.MdiParent = frmMain
            WarehouseHelpers.MoneyPayableReceivableDetailForm.Show()
            WarehouseHelpers.HideWaitingForm()
        End If
        WarehouseHelpers.MoneyPayableReceivableDetailForm.ShowContactDetail(CStr(dgvDataList.CurrentRow.Cells("Số đối tượng").Value))
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        WarehouseHelpers.ExportGridToExcel(dgvDataList, "", 1)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An empty grid skips printing without opening a preview window.
            If dgvDataList.RowCount = 0 Then
                Exit Sub
            End If
            ' The preview window is shown as an MDI child before ShowReport loads the report file
            ' into it.
            Dim frmV As New frmFRReport_preview
            frmV.MdiParent = frmMain
            frmV.Show()
            frmV.ShowReport("rpt_moneyPayable.frx")
        Catch
            ' On failure the error number and description are logged with this form's name and the
            ' user is not asked anything further.
            ActivityLogger.WriteLogEntry(Err.Number, "Không thể thiết lập báo cáo: " & Err.Description, Me.Name & ".btnPrint_Click", MessageBoxIcon.Error, False)
            Exit Sub
        End Try
    End Sub

End Class
End Namespace
