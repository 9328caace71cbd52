' Maintains notes in the ms_SimpleNote table. A grid lists each note joined to its ms_MR row, and
' the fields below it show the note on the current grid row, with an optional file attachment
' stored as bytes in that same row. The TableState field holds one of "", "Load", "New" or "Edit",
' and the Save, Open and Save As handlers branch on it. Each query against ms_SimpleNote opens its
' own OleDbDataAdapter on AppConfig.ConnectionString, and saves and deletes end by calling LoadDGV
' so the list is refreshed from the database. Right-clicking a column header builds a
' column-visibility menu from WarehouseHelpers.MainDataTable and writes the choices back through
' WarehouseHelpers.MainDataAdapter.
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports FileAndText
Imports Logging
Imports Text

Namespace EasyWareHouseManagement
Public Class frmSMNote
#Region "Variable"
    ''' <summary>
    ''' Edit mode of the form: "" while viewing a saved note, "Load" while dgvDBList_RowEnter copies
    ''' a row into the fields, and "New" or "Edit" while changes are pending. The TextChanged
    ''' handlers switch to "Edit" only from "", so "Load" keeps filling the fields from counting as
    ''' a user edit.
    ''' </summary>
    Dim TableState As String = ""
    ''' <summary>
    ''' Grid whose header was last right-clicked. It is set in dgvDBList_ColumnHeaderMouseClick and
    ''' read by ContextMenuItem_CheckedChanged, so it stays Nothing until a header menu has been
    ''' opened once.
    ''' </summary>
    Dim dgvCurrent As System.Windows.Forms.DataGridView
#End Region

#Region "Event"
    ''' <summary>
    ''' The grid goes to WarehouseHelpers.SaveGridChanges before the form closes. The location is
    ''' stored only in Normal state, so the bounds of a maximized or minimized window are never
    ''' saved as the next start position.
    ''' </summary>
    Private Sub frmSMNote_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, Me.dgvDBList)
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmSMNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        ' DoEvents lets queued window messages, such as the repaint after the restored move, run
        ' before the slower image and data loading below.
        Application.DoEvents()
        Try
            ' Images come from the Img folder beside the executable. If one file is missing or
            ' unreadable, the empty Catch skips the remaining assignments, including the
            ' txtFileName reset, and loading continues without them.
            btnNew.Image = Image.FromFile(Application.StartupPath + "/Img/New.png")
            btnEdit.Image = Image.FromFile(Application.StartupPath + "/Img/Edit.png")
            btnDelete.Image = Image.FromFile(Application.StartupPath + "/Img/Delete.png")
            btnSave.Image = Image.FromFile(Application.StartupPath + "/Img/Save.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath + "/Img/Cancel.png")
            labelBoxIcon.Image = Image.FromFile(Application.StartupPath + "/Img/CloseFolder_Off.png")
            txtFileName.Text = ""
        Catch
        End Try

        DatabaseHelper.InsertRecord("メイリオ")

        Application.DoEvents()
        ' LoadDGV binds the grid first, so FormatGridColumns works on the columns the query
        ' produced; the waiting form is hidden only after both.
        LoadDGV()
        WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        WarehouseHelpers.HideWaitingForm()

    End Sub

    ''' <summary>
    ''' Reloads the note list with an inner join on 受付番号 = 登録番号, so a note without a matching ms_MR
    ''' row is not listed. ファイル名 is aliased FileName, the column name that dgvDBList_CellFormatting
    ''' tests.
    ''' </summary>
    Private Sub LoadDGV()
        Try
            Dim da As OleDb.OleDbDataAdapter
            Dim dt As DataTable

            Dim sqlSelect As String = "select FID,ms_SimpleNote.受付番号,ms_MR.ERPコード,ms_MR.MR名,ms_SimpleNote.件名,ms_SimpleNote.ファイル名 AS FileName from ms_SimpleNote INNER JOIN ms_MR ON ms_SimpleNote.受付番号=ms_MR.登録番号"
            da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
            dt = New DataTable()
            da.Fill(dt)

            ' Rebinding replaces the whole data source. On an empty result Edit and Delete are
            ' disabled here, and only dgvDBList_RowEnter turns them back on when a row becomes
            ' current.
            dgvDBList.DataSource = dt
            If dt.Rows.Count = 0 Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
            End If

            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".LoadDGV", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a grid row becomes current. It fetches that note's full row again by the FID of
    ''' the entered row, copies it into the edit fields and resets the buttons to the viewing
    ''' layout.
    ''' </summary>
    Private Sub dgvDBList_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDBList.RowEnter
        Try
            ' "Load" makes the TextChanged handlers ignore the field assignments below; the state
            ' returns to "" only after every field is set.
            TableState = "Load"
            btnNew.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            btnSave.Enabled = False
            btnCancel.Enabled = False

            Dim da As OleDb.OleDbDataAdapter
            Dim dt As DataTable

            Dim sqlSelect As String = "select * from ms_SimpleNote where FID=?"
            da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(e.RowIndex).Cells("FID").Value)
            dt = New DataTable()
            da.Fill(dt)

            ' dt.Rows(0) throws when no row matches the FID, and the Catch then clears the fields.
            strSubject.Text = ConversionUtilities.ToStringOrEmpty(dt.Rows(0)("件名"))
            strContent.Text = ConversionUtilities.ToStringOrEmpty(dt.Rows(0)("内容"))
            ' A date picker cannot show an empty value, so a blank 期日 is shown as today. Saving
            ' that note later writes today's date into 期日.
            If ConversionUtilities.ToStringOrEmpty(dt.Rows(0)("期日")) = "" Then
                dtmDueDate.Value = Today
            Else
                dtmDueDate.Value = CDate(dt.Rows(0)("期日"))
            End If

            If ConversionUtilities.ToStringOrEmpty(dt.Rows(0)("ファイル名")) = "" Then
                txtFileName.Text = ""
            Else
                txtFileName.Text = CStr(dt.Rows(0)("ファイル名"))
            End If

            TableState = ""
        Catch
            ' On any failure the fields are emptied and Edit, Save, Cancel and Delete are
            ' disabled, leaving New enabled as set at the start of the Try.
            strSubject.Text = ""
            strContent.Text = ""
            dtmDueDate.Value = Today
            btnEdit.Enabled = False
            btnSave.Enabled = False
            btnCancel.Enabled = False
            btnDelete.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Only the displayed value changes. A FileName cell holding any name is shown as 有, so the
    ''' grid marks that an attachment exists without showing its name, while the bound DataTable
    ''' keeps the real name.
    ''' </summary>
    Private Sub dgvDBList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvDBList.CellFormatting
        Try
            If ConversionUtilities.ToStringOrEmpty(dgvDBList.Rows(e.RowIndex).Cells("FileName").Value).Length > 0 And dgvDBList.Columns(e.ColumnIndex).Name = "FileName" Then
                e.Value = "有"
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Painting of every cell, headers included, is handed to WarehouseHelpers.PaintGroupedHeader.
    ''' </summary>
    Private Sub dgvDBList_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds ContextMenuDGV with one checkable item for each MainDataTable row whose FormName
    ''' and DGVName match. Name carries ColumnName, Checked carries Visible, Text carries
    ''' HeaderText, and Tag carries the ID that ContextMenuItem_CheckedChanged uses to find the row
    ''' again.
    ''' </summary>
    Private Sub CreateContextMenuDGV(ByVal FormName As String, ByVal DGVName As String)
        Try
            Dim i As Short
            Dim item As System.Windows.Forms.ToolStripMenuItem
            Dim rows() As DataRow

            ' The upper bound is read once when the loop starts, so removing index 0 that many
            ' times empties the menu. With four items, for example, it removes at 0 four times.
            For i = 0 To ContextMenuDGV.Items.Count - 1
                ContextMenuDGV.Items.RemoveAt(0)
            Next

            ' This filter is a DataTable.Select expression over the cached table, not a database
            ' query.
            rows = WarehouseHelpers.MainDataTable.Select("FormName='" & FormName & "' AND DGVName='" & DGVName & "'")
            For i = 0 To rows.Length - 1
                item = New System.Windows.Forms.ToolStripMenuItem
                item.Name = CStr(rows(i)("ColumnName"))
                item.CheckOnClick = True
                ' Checked is set before AddHandler, so filling the menu does not fire
                ' ContextMenuItem_CheckedChanged.
                item.Checked = CBool(rows(i)("Visible"))
                item.Text = CStr(rows(i)("HeaderText"))
                item.Tag = rows(i)("ID")
                AddHandler item.CheckedChanged, AddressOf ContextMenuItem_CheckedChanged
                ContextMenuDGV.Items.Add(item)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Persists a column's visibility. It finds the MainDataTable row by the ID kept in Tag, writes
    ''' the new Visible value, sends the table through MainDataAdapter.Update and marks the row
    ''' unchanged. It then shows or hides the dgvCurrent column named by the item; a missing row or
    ''' column is swallowed by the Catch.
    ''' </summary>
    Private Sub ContextMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim item As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            Dim rows() As DataRow = WarehouseHelpers.MainDataTable.Select("ID=" & item.Tag)
            rows(0)("Visible") = item.Checked
            WarehouseHelpers.MainDataAdapter.Update(WarehouseHelpers.MainDataTable)
            rows(0).AcceptChanges()
            dgvCurrent.Columns(item.Name).Visible = item.Checked
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only a right-click on a header opens the menu. e.Location is relative to the clicked header
    ''' cell, so the column's displayed left edge is added: with the column at X 120 and a click at
    ''' X 30 in the cell, the menu appears at X 152, two pixels below the click.
    ''' </summary>
    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            ' dgvCurrent must be set before the menu is built and shown, because the item handlers
            ' act on it.
            dgvCurrent = CType(sender, System.Windows.Forms.DataGridView)
            Dim columnLeft As Long = dgvCurrent.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            CreateContextMenuDGV(Me.Name, dgvCurrent.Name)
            ContextMenuDGV.Show(dgvCurrent, CInt(columnLeft + e.Location.X + 2), (e.Location.Y + 2))
        End If
    End Sub

    ''' <summary>
    ''' Forces the whole form, grid included, to repaint after each scroll, and ignores any
    ''' exception.
    ''' </summary>
    Private Sub dgvDBList_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvDBList.Scroll
        Try
            Me.Refresh()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The same full repaint runs once a resize drag ends.
    ''' </summary>
    Private Sub Form_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Me.Refresh()
        Catch
        End Try

    End Sub

    Private Sub strSubject_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strSubject.KeyPress
        If CStr(e.KeyChar) = vbCrLf Then
            SendKeys.Send("+{Enter}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the subject, content and file-name boxes. The first change made while viewing
    ''' (""), with at least one listed note, switches to "Edit" and the Save/Cancel layout. Changes
    ''' in "Load", "New" or "Edit" do nothing here, and with an empty grid the form stays in "".
    ''' </summary>
    Private Sub strSubjectAndstrContent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strSubject.TextChanged, strContent.TextChanged, txtFileName.TextChanged
        If TableState = "" And dgvDBList.Rows.Count > 0 Then
            TableState = "Edit"
            btnNew.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnSave.Enabled = True
            btnCancel.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Makes the same switch to "Edit" as strSubjectAndstrContent_TextChanged, for the due-date
    ''' picker.
    ''' </summary>
    Private Sub dtmDueDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmDueDate.TextChanged
        If TableState = "" And dgvDBList.Rows.Count > 0 Then
            TableState = "Edit"
            btnNew.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnSave.Enabled = True
            btnCancel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' "New" is set before the fields are cleared, so the TextChanged handlers, which switch only
    ''' from "", leave the state at "New". Clearing txtFileName also disables Open and Save As
    ''' through txtFileName_TextChanged.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        TableState = "New"
        btnNew.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnSaveAs.Enabled = False

        strSubject.Text = ""
        strContent.Text = ""
        dtmDueDate.Value = Today
        txtFileName.Text = ""
    End Sub

    ''' <summary>
    ''' Changes only the state and buttons, since the fields already hold the current row from
    ''' dgvDBList_RowEnter. Save As is disabled here, but a later change to txtFileName re-enables
    ''' it through txtFileName_TextChanged.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        TableState = "Edit"
        btnNew.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
        btnCancel.Enabled = True
        btnSaveAs.Enabled = False
    End Sub

    ''' <summary>
    ''' Deletes the note on the grid's current row after a Yes in the confirmation dialog; an empty
    ''' grid or a No leaves without touching the database.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvDBList.Rows.Count = 0 Then Exit Sub
        If MessageBox.Show("削除してもよろしいですか？", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        WarehouseHelpers.ShowWaitingForm("Begin tran")
        Try
            Dim cb As OleDb.OleDbCommandBuilder
            Dim da As OleDb.OleDbDataAdapter
            Dim dt As DataTable
            Dim sqlSelect As String = "select * from ms_SimpleNote where FID=?"
            da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
            ' The command builder derives the DELETE from this SELECT, which needs a primary key
            ' or unique column of ms_SimpleNote in the result.
            cb = New OleDb.OleDbCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)
            ' Only an exact single match is deleted; if the row is already gone, nothing is sent.
            If dt.Rows.Count = 1 Then
                dt.Rows(0).Delete()
                da.Update(dt)
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnDelete_Click", MessageBoxIcon.Exclamation, False)
        End Try

        ' The fields are cleared before LoadDGV, so nothing of the deleted note stays on screen if
        ' the reloaded grid is empty.
        strSubject.Text = ""
        strContent.Text = ""
        txtFileName.Text = ""
        LoadDGV()
        WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' Writes the fields to ms_SimpleNote, either as an insert ("New") or as an update of the
    ''' current row ("Edit"). An attachment's bytes, name and size are stored only when txtFileName
    ''' holds a path that exists.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The size limit applies only to an existing file, and the test is strictly greater than 5
        ' after dividing by 1024^2. For example, 6,000,000 gives about 5.72 and is refused, while
        ' exactly 5,242,880 gives 5 and passes.
        If FileHelper.FileExists(txtFileName.Text) = True Then
            If FileHelper.GetFileSize(txtFileName.Text) / 1024 ^ 2 > 5 Then
                MessageBox.Show("添付ファイルのサイズは5MB以下にしてください。", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                btnSelect.Focus()
                Exit Sub
            End If
        End If

        Select Case TableState
            Case "New"
                WarehouseHelpers.ShowWaitingForm("Begin tran")
                Try
                    Dim cb As OleDb.OleDbCommandBuilder
                    Dim da As OleDb.OleDbDataAdapter
                    Dim dt As DataTable

                    ' The whole table is filled only so dt has the column schema and the command
                    ' builder can generate the INSERT, which means every existing row is read.
                    Dim sqlSelect As String = "select * from ms_SimpleNote"
                    da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                    cb = New OleDb.OleDbCommandBuilder(da)
                    dt = New DataTable()
                    da.Fill(dt)

                    Dim dtr As DataRow
                    dtr = dt.NewRow
                    dtr("件名") = strSubject.Text
                    dtr("内容") = strContent.Text
                    dtr("期日") = dtmDueDate.Value
                    ' Without an existing file, the three attachment columns are left unset on the
                    ' new row.
                    If FileHelper.FileExists(txtFileName.Text) = True Then
                        dtr("添付") = FileHelper.ReadFileBytes(txtFileName.Text)
                        ' Only the last path segment is stored as the name, so the folder the file
                        ' came from is not kept.
                        dtr("ファイル名") = FileHelper.GetLastPathSegment(txtFileName.Text)
                        dtr("サイズ") = FileHelper.GetFileSize(txtFileName.Text)
                    End If

                    ' Update sends only the added row, because the filled rows are unchanged.
                    dt.Rows.Add(dtr)
                    da.Update(dt)
                Catch
                    ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click", MessageBoxIcon.Exclamation, False)
                End Try

                ' The grid is reloaded and the waiting form hidden even when the insert failed and
                ' was logged.
                LoadDGV()
                WarehouseHelpers.HideWaitingForm()
            Case "Edit"
                WarehouseHelpers.ShowWaitingForm("Begin tran")
                Try
                    Dim cb As OleDb.OleDbCommandBuilder
                    Dim da As OleDb.OleDbDataAdapter
                    Dim dt As DataTable

                    ' Re-reads the row by the FID of the grid's current row, so the update targets
                    ' that row and the command builder can generate its UPDATE.
                    Dim sqlSelect As String = "select * from ms_SimpleNote where FID=?"
                    da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                    da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
                    cb = New OleDb.OleDbCommandBuilder(da)
                    dt = New DataTable()
                    da.Fill(dt)

                    ' dt.Rows(0) throws when the row no longer exists; the Catch logs it and
                    ' nothing is written.
                    With dt.Rows(0)
                        .Item("件名") = strSubject.Text
                        .Item("内容") = strContent.Text
                        .Item("期日") = dtmDueDate.Value
                        ' A non-empty name that is not an existing path is the stored file name
                        ' loaded by dgvDBList_RowEnter, so the attachment columns are left as they are. Only a
                        ' freshly picked path replaces them, and an empty name clears all three.
                        If txtFileName.TextLength > 0 Then
                            If FileHelper.FileExists(txtFileName.Text) = True Then
                                .Item("添付") = FileHelper.ReadFileBytes(txtFileName.Text)
                                .Item("ファイル名") = FileHelper.GetLastPathSegment(txtFileName.Text)
                                .Item("サイズ") = FileHelper.GetFileSize(txtFileName.Text)
                            End If
                        Else
                            .Item("ファイル名") = DBNull.Value
                            .Item("添付") = DBNull.Value
                            .Item("サイズ") = 0
                        End If
                    End With

                    da.Update(dt)
                Catch
                    ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click", MessageBoxIcon.Exclamation, False)
                End Try

                LoadDGV()
                WarehouseHelpers.HideWaitingForm()
            ' Reached when Save is pressed with TableState "" or "Load"; no data is written.
            Case Else
                MsgBox("Error")
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancelling only rebinds the grid from the database, dropping the pending field values in
        ' favour of the stored row once dgvDBList_RowEnter runs for the current row.
        LoadDGV()
    End Sub

    ''' <summary>
    ''' Picking a file puts its full path in txtFileName, which separates it from a stored bare
    ''' name. btnSave_Click, btnOpen_Click and btnSaveAs_Click test it with FileHelper.FileExists to
    ''' choose between the local file and the stored bytes. While viewing, the change also switches
    ''' the form to "Edit".
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim open As New OpenFileDialog
        Try
            open.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            open.Filter = "All files(*.*)|*.*"
            Dim dr As DialogResult
            dr = open.ShowDialog(Me)
            If dr = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = open.FileName
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the attachment with the program associated with its type. Clicks on labelBoxIcon also
    ''' arrive here, so the guard at the top stops the handler while btnOpen is disabled, which
    ''' txtFileName_TextChanged does whenever txtFileName is empty.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click, labelBoxIcon.Click
        If btnOpen.Enabled = False Then Exit Sub
        Dim tmpFileName As String = ""

        ' "New" can only open a local file, "Edit" prefers a picked local file and otherwise
        ' extracts the stored bytes, and "" always extracts the stored bytes.
        Select Case TableState
            Case "New"
                If FileHelper.FileExists(txtFileName.Text) = True Then
                    Process.Start(txtFileName.Text)
                End If
            Case "Edit"
                If FileHelper.FileExists(txtFileName.Text) = True Then
                    Process.Start(txtFileName.Text)
                Else
                    Try
                        Dim sqlSelect As String = "select ファイル名,添付 from ms_SimpleNote where FID=?"
                        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                        da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
                        Dim dt As New DataTable
                        da.Fill(dt)

                        ' The stored bytes are written to the Temp folder under the executable.
                        ' The name is prefixed with StringHelper.KeepDigits of Now.ToString and an
                        ' underscore, so opening the same attachment again later writes a separate
                        ' copy instead of replacing one that may still be open.
                        tmpFileName = Application.StartupPath + "\Temp\" + StringHelper.KeepDigits(Now.ToString) + "_" & dt.Rows(0).Item("ファイル名")
                        FileHelper.WriteFileBytes(tmpFileName, CType(dt.Rows(0).Item("添付"), Byte()))

                        Try
                            ' A Process.Start failure shows the temp path. A failure before it,
                            ' such as a null 添付 that cannot be cast to Byte(), is swallowed by the
                            ' outer Catch.
                            Process.Start(tmpFileName)
                        Catch
                            MessageBox.Show("ファイルを開けません: " + tmpFileName, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End Try
                    Catch
                    End Try

                End If
            ' The viewing branch follows the same steps as the Edit branch without a local file.
            Case ""
                Try
                    Dim sqlSelect As String = "select ファイル名,添付 from ms_SimpleNote where FID=?"
                    Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                    da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
                    Dim dt As New DataTable
                    da.Fill(dt)

                    tmpFileName = Application.StartupPath + "\Temp\" + StringHelper.KeepDigits(Now.ToString) + "_" & dt.Rows(0).Item("ファイル名")
                    FileHelper.WriteFileBytes(tmpFileName, CType(dt.Rows(0).Item("添付"), Byte()))

                    Try
                        Process.Start(tmpFileName)
                        Exit Sub
                    Catch
                        MessageBox.Show("ファイルを開けません: " + tmpFileName, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End Try
                Catch
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the name disables Open and Save As and, while viewing, switches to "Edit". A
    ''' following save clears the stored attachment columns, as noted in btnSave_Click.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtFileName.Text = ""
    End Sub

    ''' <summary>
    ''' Saves the attachment under a name picked in a dialog. A local file path in txtFileName is
    ''' copied with FileSystem.FileCopy; otherwise the current note's stored 添付 bytes are written
    ''' out. All branches share the same dialog setup and name checks.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        Select Case TableState
            Case "New"
                If FileHelper.FileExists(txtFileName.Text) = True Then
                    Try
                        Dim tmpFileName, DrefaultExt, Filter As String
                        tmpFileName = ""
                        Dim save As New SaveFileDialog
                        DrefaultExt = ""
                        ' DrefaultExt is what FileHelper.GetLastSegmentOrEmpty returns for the
                        ' file name, and it is appended to the chosen name below when that name
                        ' does not already end with it.
                        DrefaultExt = FileHelper.GetLastSegmentOrEmpty(FileHelper.GetLastPathSegment(txtFileName.Text))
                        save.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        save.Filter = "All files(*.*)|*.*"
                        save.FileName = IIf(txtFileName.Text.Length <> 0, FileHelper.GetLastPathSegment(txtFileName.Text), "")
                        ' The dialog's own overwrite prompt is off because existence is checked
                        ' below on the final name, after an extension may have been added, and an
                        ' existing file is refused rather than overwritten.
                        save.OverwritePrompt = False
                        save.Title = "保存..."
                        Dim dr As DialogResult
                        dr = save.ShowDialog(Me)
                        If dr = Windows.Forms.DialogResult.OK Then
                            tmpFileName = save.FileName
                            ' Reversing both strings turns an ends-with test into a starts-with
                            ' test, compared without regard to case. With DrefaultExt pdf,
                            ' notes.PDF reverses to FDP.seton, InStr returns 1 and the name is
                            ' kept. notes reverses to seton, InStr returns 0 and the name becomes
                            ' notes.pdf.
                            If InStr(StrReverse(tmpFileName), StrReverse(DrefaultExt), CompareMethod.Text) <> 1 Then
                                tmpFileName = tmpFileName & "." & DrefaultExt
                            End If
                            If FileHelper.FileExists(tmpFileName) = True Then
                                MsgBox("File " + tmpFileName + " already exists.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
                                Exit Sub
                            Else
                                FileSystem.FileCopy(txtFileName.Text, tmpFileName)
                            End If
                        End If
                    Catch
                        ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSaveAs_Click", MessageBoxIcon.Exclamation, False)
                        Exit Sub
                    End Try
                End If
            Case "Edit"
                If FileHelper.FileExists(txtFileName.Text) = True Then
                    Try
                        Dim tmpFileName, DrefaultExt, Filter As String
                        tmpFileName = ""
                        Dim save As New SaveFileDialog
                        DrefaultExt = ""
                        DrefaultExt = FileHelper.GetLastSegmentOrEmpty(FileHelper.GetLastPathSegment(txtFileName.Text))
                        save.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        save.Filter = "All files(*.*)|*.*"
                        save.FileName = IIf(txtFileName.Text.Length <> 0, FileHelper.GetLastPathSegment(txtFileName.Text), "")
                        save.OverwritePrompt = False
                        save.Title = "保存..."
                        Dim dr As DialogResult
                        dr = save.ShowDialog(Me)
                        If dr = Windows.Forms.DialogResult.OK Then
                            tmpFileName = save.FileName
                            If InStr(StrReverse(tmpFileName), StrReverse(DrefaultExt), CompareMethod.Text) <> 1 Then
                                tmpFileName = tmpFileName & "." & DrefaultExt
                            End If
                            If FileHelper.FileExists(tmpFileName) = True Then
                                MsgBox("File " + tmpFileName + " already exists.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
                                Exit Sub
                            Else
                                FileSystem.FileCopy(txtFileName.Text, tmpFileName)
                            End If
                        End If
                    Catch
                        ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSaveAs_Click", MessageBoxIcon.Exclamation, False)
                        Exit Sub
                    End Try
                Else
                    ' Without a local path, txtFileName holds the stored name, so the bytes are
                    ' read from 添付 of the current row instead of copying a file.
                    Try
                        Dim tmpFileName, DrefaultExt, Filter As String
                        tmpFileName = ""
                        Dim save As New SaveFileDialog
                        DrefaultExt = ""
                        DrefaultExt = FileHelper.GetLastSegmentOrEmpty(FileHelper.GetLastPathSegment(txtFileName.Text))
                        save.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        save.Filter = "All files(*.*)|*.*"
                        save.FileName = IIf(txtFileName.Text.Length <> 0, FileHelper.GetLastPathSegment(txtFileName.Text), "")
                        save.OverwritePrompt = False
                        save.Title = "保存..."
                        Dim dr As DialogResult
                        dr = save.ShowDialog(Me)
                        If dr = Windows.Forms.DialogResult.OK Then
                            tmpFileName = save.FileName
                            If InStr(StrReverse(tmpFileName), StrReverse(DrefaultExt), CompareMethod.Text) <> 1 Then
                                tmpFileName = tmpFileName & "." & DrefaultExt
                            End If
                            If FileHelper.FileExists(tmpFileName) = True Then
                                MsgBox("File " + tmpFileName + " already exists.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
                                Exit Sub
                            Else
                                Dim sqlSelect As String
                                Dim da As OleDb.OleDbDataAdapter
                                Dim dt As DataTable

                                sqlSelect = "select 添付 from ms_SimpleNote where FID=?"
                                da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                                da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
                                dt = New DataTable()
                                da.Fill(dt)

                                FileHelper.WriteFileBytes(tmpFileName, CType(dt.Rows(0).Item("添付"), Byte()))
                            End If
                        End If
                    Catch
                        ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSaveAs_Click", MessageBoxIcon.Exclamation, False)
                        Exit Sub
                    End Try
                End If
            ' In viewing state the stored bytes of the current row are always written out, as in
            ' the Edit branch without a local file.
            Case ""
                Try
                    Dim tmpFileName, DrefaultExt, Filter As String
                    tmpFileName = ""
                    Dim save As New SaveFileDialog
                    DrefaultExt = ""
                    DrefaultExt = FileHelper.GetLastSegmentOrEmpty(FileHelper.GetLastPathSegment(txtFileName.Text))
                    save.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    save.Filter = "All files(*.*)|*.*"
                    save.FileName = IIf(txtFileName.Text.Length <> 0, FileHelper.GetLastPathSegment(txtFileName.Text), "")
                    save.OverwritePrompt = False
                    save.Title = "保存..."
                    Dim dr As DialogResult
                    dr = save.ShowDialog(Me)
                    If dr = Windows.Forms.DialogResult.OK Then
                        tmpFileName = save.FileName
                        If InStr(StrReverse(tmpFileName), StrReverse(DrefaultExt), CompareMethod.Text) <> 1 Then
                            tmpFileName = tmpFileName & "." & DrefaultExt
                        End If
                        If FileHelper.FileExists(tmpFileName) = True Then
                            MsgBox("File " + tmpFileName + " already exists.", MsgBoxStyle.OkOnly, AppConfig.AppTitle)
                            Exit Sub
                        Else

                            Dim sqlSelect As String = "select 添付 from ms_SimpleNote where FID=?"
                            Dim da As OleDb.OleDbDataAdapter
                            Dim dt As DataTable

                            da = New OleDb.OleDbDataAdapter(sqlSelect, AppConfig.ConnectionString)
                            da.SelectCommand.Parameters.AddWithValue("@FID", dgvDBList.Rows(dgvDBList.CurrentRow.Index).Cells("FID").Value)
                            dt = New DataTable()
                            da.Fill(dt)

                            FileHelper.WriteFileBytes(tmpFileName, CType(dt.Rows(0).Item("添付"), Byte()))
                        End If
                    End If
                Catch
                    ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSaveAs_Click", MessageBoxIcon.Exclamation, False)
                    Exit Sub
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Keeps Open and Save As usable only while txtFileName has text. It also swaps labelBoxIcon
    ''' between clip.png and CloseFolder_Off.png from the Img folder. This runs alongside
    ''' strSubjectAndstrContent_TextChanged, which handles the same event.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        If txtFileName.TextLength > 0 Then
            btnOpen.Enabled = True
            btnSaveAs.Enabled = True
            labelBoxIcon.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "Img", "clip.png"))
        Else
            btnOpen.Enabled = False
            btnSaveAs.Enabled = False
            labelBoxIcon.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "Img", "CloseFolder_Off.png"))
        End If
    End Sub

#End Region

End Class
End Namespace
