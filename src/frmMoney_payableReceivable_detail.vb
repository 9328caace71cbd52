' Shows a running payable/receivable ledger for one contact, built through a temporary database.
' FillDataToGrid reads four transaction queries from the main connection, each filtered by the
' current contact name, and writes their rows into a temporary table. It then reads them back,
' puts opening-balance rows first, and stores each row with running balances in a second temporary
' table. DesignGridView binds the grid to a query on the temporary connection, so every path that
' reloads data calls FillDataToGrid first and DesignGridView second. Closing the form runs a
' command on the temporary connection and saves the grid and window settings.
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports OleDbUtilities
Imports EasyWareHouseManagement.ResourceStrings

Namespace EasyWareHouseManagement
Public Class frmMoney_payableReceivable_detail
    ''' <summary>
    ''' Contact whose ledger is built. It starts empty and is set by ShowContactDetail or by a combo
    ''' selection. FillDataToGrid splices it into every filtered query and writes it into every
    ''' output row.
    ''' </summary>
    Dim m_strContactName As String = ""
    Private Sub frmMoney_payableReceivable_detail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs a fixed command on the temporary connection before the grid and location are saved,
        ' so it happens on every close, whatever the window state.
        Dim strSQL As String = StringTable.GetString(106688)
        Call OleDbHelper.TryExecuteCommand(strSQL, AppConfig.GetTempConnection())

        Call WarehouseHelpers.SaveGridChanges(Me, dgvDataList)

        ' Only a normal-state window is saved, so a minimised or maximised close keeps the last
        ' normal bounds.
        If WindowState = FormWindowState.Normal Then Call WarehouseHelpers.SaveFormLocation(Me)

    End Sub

    Private Sub frmMoney_payableReceivable_detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers this instance with WarehouseHelpers so other code can reach the open form.
        WarehouseHelpers.MoneyPayableReceivableDetailForm = Me
        Call WarehouseHelpers.RestoreFormLocation(Me)

        Application.DoEvents()
        ' Any missing or unreadable image file is ignored, and the buttons simply have no picture.
        Try
            btnRefreshData.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.GetString(106786))
            btnPrint.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.GetString(106844))
            btnExport.Image = System.Drawing.Image.FromFile(Application.StartupPath & StringTable.GetString(106902))
        Catch
        End Try

        'Load list of contacts
        comboContactName.Items.Clear()
        Dim daContact As OleDb.OleDbDataAdapter
        Dim dtbContact As DataTable

        Dim strSQL As String

        strSQL = StringTable.GetString(106970)
        daContact = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
        dtbContact = New DataTable
        daContact.Fill(dtbContact)
        For Each dtrContact As DataRow In dtbContact.Rows
            ' Each contact row gives one combo entry, taken from a single column of the result, in
            ' query order.
            comboContactName.Items.Add(dtrContact.Item(StringTable.GetString(107074)))
        Next

        comboContactName.Text = StringTable.GetString(107114)
        Call WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDataList)
        ' Runs after the combo is filled and the grid is styled. The grid gets no data until a
        ' contact is chosen or ShowContactDetail is called.
        Call DatabaseHelper.InsertRecord(StringTable.GetString(107132))
    End Sub

    ''' <summary>
    ''' Public way in for other forms: it stores the name and sets the combo text, then rebuilds and
    ''' rebinds the grid in the required order.
    ''' </summary>
    Public Sub ShowContactDetail(ByVal strContactName As String)
        m_strContactName = strContactName
        comboContactName.Text = m_strContactName
        Call FillDataToGrid()

        Call DesignGridView()
    End Sub

    Private Sub btnRefreshData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshData.Click
        Call FillDataToGrid()
        Call DesignGridView()
    End Sub

    ''' <summary>
    ''' Binds the grid to a fresh DataTable read from the temporary connection and applies the
    ''' shared column formatting. Any failure is swallowed, and the grid keeps its previous
    ''' contents.
    ''' </summary>
    Private Sub DesignGridView()
        Try
            Dim daTemp As OleDb.OleDbDataAdapter
            Dim dtbTemp As DataTable
            Dim strSQL As String = StringTable.GetString(107152)

            daTemp = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetTempConnection())
            dtbTemp = New DataTable
            daTemp.Fill(dtbTemp)
            dgvDataList.DataSource = dtbTemp

            Call WarehouseHelpers.FormatGridColumns(Me, dgvDataList)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds the ledger in two passes through the temporary database and shows a waiting form
    ''' while it works. Any exception hides the waiting form, restores the cursor, logs the error
    ''' and shows a message box. Because the first Update runs before the later steps, a failure
    ''' after it can leave the first pass already written.
    ''' </summary>
    Private Sub FillDataToGrid()
        Dim cbuTemp As OleDb.OleDbCommandBuilder
        Dim daMoneyCollect, daTemp As OleDb.OleDbDataAdapter
        Dim dblTotalDeliverMoney, dblTotalPaidMoney As Double
        Dim dtbMoneyCollect, dtbTemp, dtbInput As DataTable
        Dim strSQL As String
        Dim drwMoneyCollect, drwTemp, drwOpenBalance, drwNew, drwInput As DataRow
        Try
            Me.Cursor = Cursors.WaitCursor
            Call WarehouseHelpers.ShowWaitingForm(StringTable.GetString(107280))

            strSQL = StringTable.GetString(107292)
            ' Runs a fixed command on the temporary connection before any rows are added.
            Call OleDbHelper.TryExecuteCommand(strSQL, AppConfig.GetTempConnection())

            strSQL = StringTable.GetString(107390)
            daTemp = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetTempConnection())
            ' The command builder gives daTemp the insert command that the later Update needs for
            ' the new rows.
            cbuTemp = New OleDb.OleDbCommandBuilder(daTemp)
            dtbTemp = New DataTable
            daTemp.Fill(dtbTemp)

            ' Single quotes in the contact name are doubled before it is spliced into the SQL
            ' text, so a name containing an apostrophe, such as O'Neil, is sent as O''Neil.
            strSQL = StringTable.GetString(107488) & Replace(m_strContactName, "'", "''") & StringTable.GetString(108038)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)
            For Each drwMoneyCollect In dtbMoneyCollect.Rows
                drwTemp = dtbTemp.NewRow()
                ' The date is rebuilt as year/month/day, with month and day padded to two digits.
                ' For example, month 3 becomes "03", so the text sorts in date order.
                drwTemp.Item("TrxDate") = CDate(drwMoneyCollect.Item(StringTable.GetString(108364))).Year & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(108402))).Month, "00") & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(108448))).Day, "00")
                drwTemp.Item(StringTable.GetString(108488)) = drwMoneyCollect.Item(StringTable.GetString(108510))
                drwTemp.Item(StringTable.GetString(108548)) = ConversionUtilities.ToDoubleOrZero(drwMoneyCollect.Item(StringTable.GetString(108580)))
                ' Rows from this first source fill only the first amount column. The other amount
                ' columns get zero, so each row carries exactly one nonzero figure.
                drwTemp.Item(StringTable.GetString(108622)) = 0
                drwTemp.Item(StringTable.GetString(108660)) = 0
                drwTemp.Item(StringTable.GetString(108696)) = 0
                drwTemp.Item(StringTable.GetString(108738)) = 0
                drwTemp.Item(StringTable.GetString(108778)) = 0
                dtbTemp.Rows.Add(drwTemp)
            Next

            strSQL = StringTable.GetString(108824) & Replace(m_strContactName, "'", "''") & StringTable.GetString(109376)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)
            For Each drwMoneyCollect In dtbMoneyCollect.Rows
                drwTemp = dtbTemp.NewRow()
                drwTemp.Item("TrxDate") = CDate(drwMoneyCollect.Item(StringTable.GetString(109704))).Year & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(109742))).Month, "00") & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(109788))).Day, "00")
                drwTemp.Item(StringTable.GetString(109828)) = drwMoneyCollect.Item(StringTable.GetString(109850))
                ' Second source: same date and text handling, but its amount goes into the second
                ' amount column.
                drwTemp.Item(StringTable.GetString(109888)) = 0
                drwTemp.Item(StringTable.GetString(109920)) = ConversionUtilities.ToDoubleOrZero(drwMoneyCollect.Item(StringTable.GetString(109958)))
                drwTemp.Item(StringTable.GetString(110000)) = 0
                drwTemp.Item(StringTable.GetString(110036)) = 0
                drwTemp.Item(StringTable.GetString(110078)) = 0
                drwTemp.Item(StringTable.GetString(110118)) = 0
                dtbTemp.Rows.Add(drwTemp)
            Next

            strSQL = StringTable.GetString(110164) & Replace(m_strContactName, "'", "''") & StringTable.GetString(110322)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)
            For Each drwMoneyCollect In dtbMoneyCollect.Rows
                drwTemp = dtbTemp.NewRow()
                drwTemp.Item("TrxDate") = CDate(drwMoneyCollect.Item(StringTable.GetString(110350))).Year & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(110374))).Month, "00") & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(110406))).Day, "00")
                drwTemp.Item(StringTable.GetString(110432)) = drwMoneyCollect.Item(StringTable.GetString(110454))
                drwTemp.Item(StringTable.GetString(110476)) = 0
                drwTemp.Item(StringTable.GetString(110508)) = 0
                ' Third source: its amount goes into the third amount column, and the rest are
                ' zero.
                drwTemp.Item(StringTable.GetString(110546)) = ConversionUtilities.ToDoubleOrZero(drwMoneyCollect.Item(StringTable.GetString(110582)))
                drwTemp.Item(StringTable.GetString(110604)) = 0
                drwTemp.Item(StringTable.GetString(110646)) = 0
                drwTemp.Item(StringTable.GetString(110686)) = 0
                dtbTemp.Rows.Add(drwTemp)
            Next

            strSQL = StringTable.GetString(110732) & Replace(m_strContactName, "'", "''") & StringTable.GetString(110888)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)
            For Each drwMoneyCollect In dtbMoneyCollect.Rows
                drwTemp = dtbTemp.NewRow()
                drwTemp.Item("TrxDate") = CDate(drwMoneyCollect.Item(StringTable.GetString(110916))).Year & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(110940))).Month, "00") & "/" & _
                                            Format(CDate(drwMoneyCollect.Item(StringTable.GetString(110972))).Day, "00")
                drwTemp.Item(StringTable.GetString(110998)) = drwMoneyCollect.Item(StringTable.GetString(111020))
                drwTemp.Item(StringTable.GetString(111042)) = 0
                drwTemp.Item(StringTable.GetString(111074)) = 0
                drwTemp.Item(StringTable.GetString(111112)) = 0
                ' Fourth source: its amount goes into the fourth amount column.
                drwTemp.Item(StringTable.GetString(111148)) = ConversionUtilities.ToDoubleOrZero(drwMoneyCollect.Item(StringTable.GetString(111190)))
                drwTemp.Item(StringTable.GetString(111212)) = 0
                drwTemp.Item(StringTable.GetString(111252)) = 0
                dtbTemp.Rows.Add(drwTemp)
            Next

            ' Writes all collected rows from the four sources to the temporary table in one
            ' Update.
            daTemp.Update(dtbTemp)

            strSQL = StringTable.GetString(111298)
            daTemp = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetTempConnection())
            cbuTemp = New OleDb.OleDbCommandBuilder(daTemp)
            dtbTemp = New DataTable
            ' Reads the first-pass rows back from the temporary connection into a new table.
            daTemp.Fill(dtbTemp)

            strSQL = StringTable.GetString(111442)
            Call OleDbHelper.TryExecuteCommand(strSQL, AppConfig.GetTempConnection())

            strSQL = StringTable.GetString(111540)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetTempConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)
            ' Copy detaches the rows from daTemp, so dtbTemp can be reassigned below while
            ' dtbInput still holds the first-pass rows for the balance loop.
            dtbInput = dtbTemp.Copy

            ' Opening-balance query for the same contact, with the same quote doubling.
            strSQL = StringTable.GetString(111684) & Replace(m_strContactName, "'", "''") & StringTable.GetString(111786)
            daMoneyCollect = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetConnection())
            dtbMoneyCollect = New DataTable
            daMoneyCollect.Fill(dtbMoneyCollect)

            strSQL = StringTable.GetString(111792)
            daTemp = New OleDb.OleDbDataAdapter(strSQL, AppConfig.GetTempConnection())
            ' Second output table on the temporary connection. Its command builder is what lets
            ' the final Update insert the ledger rows.
            cbuTemp = New OleDb.OleDbCommandBuilder(daTemp)
            dtbTemp = New DataTable
            daTemp.Fill(dtbTemp)

            'Tinh so du dau ky
            dblTotalDeliverMoney = 0
            dblTotalPaidMoney = 0

            ' Each opening-balance row becomes a first row with a fixed date label and zero
            ' movements. The two running totals are assigned, not added, so when several rows come
            ' back, the last one sets the starting balances.
            For Each drwOpenBalance In dtbMoneyCollect.Rows
                drwNew = dtbTemp.NewRow
                drwNew.Item("TrxDate") = StringTable.GetString(111908)
                drwNew.Item(StringTable.GetString(111922)) = ""
                drwNew.Item(StringTable.GetString(111944)) = 0
                drwNew.Item(StringTable.GetString(111976)) = 0
                drwNew.Item(StringTable.GetString(112014)) = 0
                drwNew.Item(StringTable.GetString(112050)) = 0
                drwNew.Item(StringTable.GetString(112092)) = ConversionUtilities.ToDoubleOrZero(drwOpenBalance.Item(StringTable.GetString(112132)))
                drwNew.Item(StringTable.GetString(112156)) = ConversionUtilities.ToDoubleOrZero(drwOpenBalance.Item(StringTable.GetString(112202)))
                dtbTemp.Rows.Add(drwNew)
                dblTotalDeliverMoney = CDbl(drwNew.Item(StringTable.GetString(112232)))
                dblTotalPaidMoney = CDbl(drwNew.Item(StringTable.GetString(112272)))
            Next

            For Each drwInput In dtbInput.Rows
                drwNew = dtbTemp.NewRow
                drwNew.Item(StringTable.GetString(112318)) = drwInput.Item(StringTable.GetString(112336))
                drwNew.Item(StringTable.GetString(112354)) = drwInput.Item(StringTable.GetString(112376))
                drwNew.Item(StringTable.GetString(112398)) = ConversionUtilities.ToDoubleOrZero(drwInput.Item(StringTable.GetString(112430)))
                drwNew.Item(StringTable.GetString(112462)) = ConversionUtilities.ToDoubleOrZero(drwInput.Item(StringTable.GetString(112500)))
                drwNew.Item(StringTable.GetString(112538)) = ConversionUtilities.ToDoubleOrZero(drwInput.Item(StringTable.GetString(112574)))
                drwNew.Item(StringTable.GetString(112610)) = ConversionUtilities.ToDoubleOrZero(drwInput.Item(StringTable.GetString(112652)))
                ' Each balance grows by one amount column and shrinks by its paired column. For
                ' example, an opening balance of 100 followed by a row with 30 and 10 gives 120 on
                ' that row and carries 120 forward.
                dblTotalDeliverMoney = dblTotalDeliverMoney + drwNew.Item(StringTable.GetString(112694)) - drwNew.Item(StringTable.GetString(112726))
                dblTotalPaidMoney = dblTotalPaidMoney + drwNew.Item(StringTable.GetString(112762)) - drwNew.Item(StringTable.GetString(112800))
                ' The running values are stored on every row, so the last row holds the closing
                ' balance.
                drwNew.Item(StringTable.GetString(112842)) = dblTotalDeliverMoney
                drwNew.Item(StringTable.GetString(112882)) = dblTotalPaidMoney
                dtbTemp.Rows.Add(drwNew)
            Next

            'Dien vao cac truong dong
            For Each drwTemp In dtbTemp.Rows
                drwTemp.Item(StringTable.GetString(112928)) = m_strContactName
                ' The zero-to-null pass runs after all balances are computed, so the arithmetic
                ' above always sees numbers and never DBNull.
                drwTemp.Item(StringTable.GetString(112960)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(112992)))
                drwTemp.Item(StringTable.GetString(113024)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(113062)))
                drwTemp.Item(StringTable.GetString(113100)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(113136)))
                drwTemp.Item(StringTable.GetString(113172)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(113214)))
                drwTemp.Item(StringTable.GetString(113256)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(113296)))
                drwTemp.Item(StringTable.GetString(113336)) = ConversionUtilities.ZeroToDbNull(drwTemp.Item(StringTable.GetString(113382)))
            Next
            ' Inserts the opening and running-balance rows into the temporary table.
            ' DesignGridView's query on that connection runs after this.
            daTemp.Update(dtbTemp)

            Call WarehouseHelpers.HideWaitingForm()
            Me.Cursor = Cursors.Default
        Catch
            Me.Cursor = Cursors.Default
            Call WarehouseHelpers.HideWaitingForm()
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(113428), MessageBoxIcon.Exclamation, False)
            MsgBox(StringTable.GetString(113450), MsgBoxStyle.OkOnly, AppConfig.AppTitle)
        End Try
    End Sub

    Private Sub comboContactName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboContactName.SelectedIndexChanged
        ' Selecting a contact makes it current and rebuilds, then rebinds, the grid in the same
        ' order as the refresh button.
        m_strContactName = comboContactName.Text
        Call FillDataToGrid()
        Call DesignGridView()
    End Sub

    ''' <summary>
    ''' Rebuilds the column-visibility menu from the rows in WarehouseHelpers.MainDataTable that
    ''' match this form and grid. Each row becomes one checkable item that starts in the stored
    ''' checked state. Any error leaves the menu as far as it was built.
    ''' </summary>
    Private Sub BuildContextMenu(ByVal strFormName As String, ByVal strGridName As String)
        Dim rudMenuItem As System.Windows.Forms.ToolStripMenuItem
        Dim MyRow() As DataRow
        Dim intCtr As Short
        Try
            ' The loop runs once per item that existed at the start and always removes index 0,
            ' which empties the menu.
            For intCtr = 0 To (ContextMenuDGV.Items.Count - 1)
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            MyRow = WarehouseHelpers.MainDataTable.Select(StringTable.GetString(113488) & strFormName & StringTable.GetString(113518) & strGridName & StringTable.GetString(113566))
            For intCtr = 0 To MyRow.Length - 1
                rudMenuItem = New System.Windows.Forms.ToolStripMenuItem
                ' The item Name must equal the grid column name, because ContextMenu_CheckedChanged looks
                ' up the column by it.
                rudMenuItem.Name = MyRow(intCtr).Item(StringTable.GetString(113624))
                rudMenuItem.CheckOnClick = True
                rudMenuItem.Checked = MyRow(intCtr).Item(StringTable.GetString(113654))
                rudMenuItem.Text = MyRow(intCtr).Item(StringTable.GetString(113674))
                ' Tag holds the key that ContextMenu_CheckedChanged uses to find this row again.
                rudMenuItem.Tag = MyRow(intCtr).Item(StringTable.GetString(113706))
                AddHandler rudMenuItem.CheckedChanged, AddressOf ContextMenu_CheckedChanged

                ContextMenuDGV.Items.Add(rudMenuItem)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Saves a toggled item's checked state to its MainDataTable row through the shared adapter,
    ''' then shows or hides the grid column with that name. If no row matches the tag, MyRow(0)
    ''' throws, the error is swallowed, and the column stays as it was.
    ''' </summary>
    Private Sub ContextMenu_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim rudMenuItem As ToolStripMenuItem
            rudMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            Dim MyRow() As DataRow
            MyRow = WarehouseHelpers.MainDataTable.Select(StringTable.GetString(113722) & rudMenuItem.Tag)
            MyRow(0).Item(StringTable.GetString(113740)) = rudMenuItem.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            ' Marks the edited row unchanged after the save.
            MyRow(0).AcceptChanges()
            dgvDataList.Columns(rudMenuItem.Name).Visible = rudMenuItem.Checked
        Catch
        End Try
    End Sub

    Private Sub dgvDataList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDataList.ColumnHeaderMouseClick

        ' Only a right-click on a header opens the menu. It is rebuilt each time, so it reflects
        ' the latest stored choices.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim RightClickedColumnLeft As Long
            ' e.Location is relative to the clicked header cell, so the column's left edge on
            ' screen is added to place the menu under the pointer, offset by 2 pixels.
            RightClickedColumnLeft = dgvDataList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            Call BuildContextMenu(Me.Name, dgvDataList.Name)
            ContextMenuDGV.Show(dgvDataList, CInt(RightClickedColumnLeft + e.Location.X + 2), e.Location.Y + 2)
        End If

    End Sub


    Private Sub dgvDataList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDataList.CellPainting
        ' Header and cell painting is handed to the shared grouped-header painter.
        Call WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    Private Sub dgvDataList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDataList.DataError
        ' Binding errors are logged with the flag set to True rather than raised, and the event is
        ' marked cancelled.
        ActivityLogger.WriteLogEntry(e.Exception.HResult, e.Exception.Message, Me.Name & StringTable.GetString(113760), MessageBoxIcon.Exclamation, True)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles both grid scrolling and the end of a form resize, and repaints the whole form so the
    ''' custom-painted headers are redrawn.
    ''' </summary>
    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDataList.Scroll, Me.ResizeEnd
        Me.Refresh()
    End Sub

    Private Sub dgvDataList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' An empty grid prints nothing.
            If dgvDataList.RowCount = 0 Then Exit Sub
            Dim frm As New frmFRReport_preview
            ' The preview opens as an MDI child of frmMain and is shown before the report is
            ' loaded into it.
            frm.MdiParent = frmMain
            frm.Show()
            frm.ShowReport(StringTable.GetString(113808))
        Catch
            ' Print failures are logged with the hand icon and the show flag False. No message box
            ' is shown, unlike a failure in FillDataToGrid.
            ActivityLogger.WriteLogEntry(Err.Number, StringTable.GetString(113834) & Err.Description, Me.Name & StringTable.GetString(113862), MessageBoxIcon.Hand, False)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' The export name starts with the current combo text and an underscore, so each contact's
        ' export is named after that contact.
        Call WarehouseHelpers.ExportGridToExcel(dgvDataList, comboContactName.Text & "_", 1)
    End Sub
End Class
End Namespace
