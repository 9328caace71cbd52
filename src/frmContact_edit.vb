' Add, edit or view a single contact record in a dialog whose mode comes from the shared contact
' list form's mOperation value. On load, the mode decides which fields are filled from the list's
' current row and which are locked. Save validates the input, then writes through the shared
' ContactTable and ContactAdapter. After a successful write it refreshes the list grid, logs the
' action and closes. The name text box gets live error hints from its TextChanged and LostFocus
' handlers, which repeat the checks that save enforces.
Namespace EasyWareHouseManagement
Public Class frmContact_edit
    ''' <summary>
    ''' Holds the single-quote and double-quote characters; a contact name containing either is
    ''' rejected on save and flagged while typing.
    ''' </summary>
    Const blackListCharacters As String = "'"""

    Private Sub frmContact_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Application.StartupPathフォルダにあるアイコンファイルを読み込む
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath & My.Resources.contact_edit_loadbinary1_0)
            btnCancel.Image = Image.FromFile(Application.StartupPath & My.Resources.contact_edit_loadbinary2_0)
        Catch
        End Try
        'Data set
        Dim drCurSel As DataGridViewRow = AppUtilities.WarehouseHelpers.ContactForm.dgvDBList.CurrentRow

        Select Case AppUtilities.WarehouseHelpers.ContactForm.mOperation
            Case My.Resources.contact_edit_case1_0

                strContactUnitName.Focus()
                Me.Text = My.Resources.contact_edit_case1_1
            ' In edit mode the name is locked because EditDB finds the row to update by matching
            ' this name.
            Case My.Resources.contact_edit_case2_0
                strContactUnitName.ReadOnly = True
                strContactUnitName.TabStop = False
                strContactUnitName.Text = drCurSel.Cells.Item(My.Resources.contact_edit_case2_1).Value
                strContactPersonMethod.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case2_2).Value)
                strAddress.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case2_3).Value)
                strRemark.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case2_4).Value)
                dblReceivable.Text = DataHelpers.ConversionUtilities.ToDoubleOrZero(drCurSel.Cells.Item(My.Resources.contact_edit_case2_5).Value)
                dblPayable.Text = DataHelpers.ConversionUtilities.ToDoubleOrZero(drCurSel.Cells.Item(My.Resources.contact_edit_case2_6).Value)
                Me.Text = My.Resources.contact_edit_case2_7

            ' View mode locks the text fields and disables saving, so the values can only be read.
            Case My.Resources.contact_edit_case3_0
                btnSave.Enabled = False
                strContactUnitName.ReadOnly = True
                strContactPersonMethod.ReadOnly = True
                strAddress.ReadOnly = True
                strRemark.ReadOnly = True
                strContactUnitName.Text = drCurSel.Cells.Item(My.Resources.contact_edit_case3_1).Value

                strContactPersonMethod.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case3_2).Value)
                strAddress.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case3_3).Value)
                strRemark.Text = Convert.ToString(drCurSel.Cells.Item(My.Resources.contact_edit_case3_4).Value)
                dblReceivable.Text = DataHelpers.ConversionUtilities.ToDoubleOrZero(drCurSel.Cells.Item(My.Resources.contact_edit_case3_5).Value)
                dblPayable.Text = DataHelpers.ConversionUtilities.ToDoubleOrZero(drCurSel.Cells.Item(My.Resources.contact_edit_case3_6).Value)
                Me.Text = My.Resources.contact_edit_case3_7
            ' An unrecognised mode closes the dialog at once.
            Case Else

                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Also wired to the caption label, so clicking either the button or the label saves.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        Try
            Select Case AppUtilities.WarehouseHelpers.ContactForm.mOperation
                Case My.Resources.contact_edit_case4_0

                    ' Checks run in order and the first failure stops the save: blank name,
                    ' forbidden quote, duplicate name, then the two amounts.
                    If Trim(strContactUnitName.Text).Length <= 0 Then
                        ErrorProvider1.SetError(strContactUnitName, My.Resources.contact_edit_case4_1)
                        MessageBox.Show(My.Resources.contact_edit_case4_2, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strContactUnitName.Focus()
                        Exit Sub
                    ElseIf Global.Text.StringHelper.ContainsAnyChar(strContactUnitName.Text, blackListCharacters) Then
                        MessageBox.Show(My.Resources.contact_edit_case4_3, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strContactUnitName.Focus()
                        Exit Sub
                    ElseIf AppServices.ContactRefresher.ChkIsExist(strContactUnitName.Text) And AppUtilities.WarehouseHelpers.ContactForm.mOperation = My.Resources.contact_edit_case4_4 Then
                        MessageBox.Show(My.Resources.contact_edit_case4_5, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strContactUnitName.Focus()
                        Exit Sub
                    ElseIf Not GetInputNumber() Then
                        Exit Sub
                    End If


                    ' The form stays open when AddDB fails, keeping the user's input for another
                    ' attempt.
                    If AddDB() Then
                        Logging.DatabaseHelper.InsertRecord(My.Resources.contact_edit_case4_6 + strContactUnitName.Text + My.Resources.contact_edit_case4_7)
                        Me.Close()
                    End If

                ' Only the amounts are checked here, because the name field is read-only in this
                ' mode.
                Case My.Resources.contact_edit_case5_0

                    If Not GetInputNumber() Then
                        Exit Sub
                    End If

                    If EditDB() Then
                        Logging.DatabaseHelper.InsertRecord(My.Resources.contact_edit_case5_1 + strContactUnitName.Text + My.Resources.contact_edit_case5_2)
                        Me.Close()

                    End If
                ' View mode saves nothing; the button is also disabled on load.
                Case My.Resources.contact_edit_case6_0

                Case Else
                    Me.Close()
            End Select
        Catch
            ' Errors not caught further down, such as a failing ChkIsExist call, are logged
            ' instead of propagating out of the event handler.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & My.Resources.contact_edit_case7, MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>
    ''' Empty amount boxes are first given the default text from resources, then both must pass
    ''' IsNumeric. Returns False after showing a message and focusing the bad box, e.g. "12a" in
    ''' receivable stops the save.
    ''' </summary>
    Private Function GetInputNumber() As Boolean
        If dblReceivable.TextLength = 0 Then
            dblReceivable.Text = My.Resources.contact_edit_case8
        End If
        If dblPayable.TextLength = 0 Then
            dblPayable.Text = My.Resources.contact_edit_case9
        End If
        If Not IsNumeric(dblReceivable.Text) Then
            MessageBox.Show(My.Resources.contact_edit_case10, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK)
            dblReceivable.Focus()
            Return False
        ElseIf Not IsNumeric(dblPayable.Text) Then
            MessageBox.Show(My.Resources.contact_edit_case11, AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK)
            dblPayable.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Appends a new row to the shared table, stamps it with the current time and pushes it to the
    ''' database through the adapter. Returns True only when the update succeeds.
    ''' </summary>
    Private Function AddDB() As Boolean
        Dim drNewData As DataRow

        Try
            drNewData = AppServices.ContactRefresher.ContactTable.NewRow
            drNewData.Item(My.Resources.contact_edit_case12) = strContactUnitName.Text
            drNewData.Item(My.Resources.contact_edit_case13) = strContactPersonMethod.Text
            drNewData.Item(My.Resources.contact_edit_case14) = strAddress.Text
            drNewData.Item(My.Resources.contact_edit_case15) = strRemark.Text
            drNewData.Item(My.Resources.contact_edit_case16) = CDbl(dblReceivable.Text)
            drNewData.Item(My.Resources.contact_edit_case17) = CDbl(dblPayable.Text)
            drNewData.Item(My.Resources.contact_edit_case18) = Now
            AppServices.ContactRefresher.ContactTable.Rows.Add(drNewData)
            AppServices.ContactRefresher.ContactAdapter.Update(AppServices.ContactRefresher.ContactTable)
            ' Marks the written row as unchanged so a later adapter Update does not insert it
            ' again.
            AppServices.ContactRefresher.ContactTable.AcceptChanges()


            AppUtilities.WarehouseHelpers.ContactForm.dgvDBList.Refresh()
            Return True
        Catch
            ' Discards the unsaved row and any other pending table changes, so the grid does not
            ' show a contact the database lacks.
            AppServices.ContactRefresher.ContactTable.RejectChanges()
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & My.Resources.contact_edit_case19, MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates every row whose name column equals the name box. If none match, the adapter Update
    ''' still runs but has nothing to write.
    ''' </summary>
    Private Function EditDB() As Boolean
        Dim tmpDR As DataRow
        Try
            For Each tmpDR In AppServices.ContactRefresher.ContactTable.Rows
                If tmpDR.Item(My.Resources.contact_edit_case20) = strContactUnitName.Text Then
                    tmpDR.Item(My.Resources.contact_edit_case21) = strContactPersonMethod.Text
                    tmpDR.Item(My.Resources.contact_edit_case22) = strAddress.Text
                    tmpDR.Item(My.Resources.contact_edit_case23) = strRemark.Text
                    tmpDR.Item(My.Resources.contact_edit_case24) = CDbl(dblReceivable.Text)
                    tmpDR.Item(My.Resources.contact_edit_case25) = CDbl(dblPayable.Text)

                End If
            Next
            ' Sends all pending changes in the shared table, not only the rows modified here.
            AppServices.ContactRefresher.ContactAdapter.Update(AppServices.ContactRefresher.ContactTable)
            AppServices.ContactRefresher.ContactTable.AcceptChanges()


            AppUtilities.WarehouseHelpers.ContactForm.dgvDBList.Refresh()

            Return True

        Catch
            ' On failure the pending edits are reverted, so the grid shows the database values
            ' again.
            AppServices.ContactRefresher.ContactTable.RejectChanges()
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & My.Resources.contact_edit_case26, MessageBoxIcon.Error, False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Shared by three text boxes: when the typed key equals the configured character, the
    ''' configured keys are sent in its place and the original key is suppressed.
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strContactUnitName.KeyPress, strContactPersonMethod.KeyPress, strAddress.KeyPress
        If e.KeyChar = My.Resources.contact_edit_case27 Then
            SendKeys.Send(My.Resources.contact_edit_case28)
            e.Handled = True
        End If
    End Sub

    Private Sub strContactUnitName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strContactUnitName.LostFocus
        ' Skipped for an empty name; the blank-name hint comes from TextChanged instead.
        If strContactUnitName.Text.Length > 0 Then
            ' Only sets a hint here; the duplicate check in btnSave_Click is what actually blocks
            ' the save.
            If AppServices.ContactRefresher.ChkIsExist(strContactUnitName.Text) And AppUtilities.WarehouseHelpers.ContactForm.mOperation = My.Resources.contact_edit_case29 Then
                ErrorProvider1.SetError(strContactUnitName, My.Resources.contact_edit_case30)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on each change, including the programmatic fill in the Load handler.
    ''' </summary>
    Private Sub strContactUnitName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strContactUnitName.TextChanged
        If Trim(strContactUnitName.Text).Length <= 0 Then
            ErrorProvider1.SetError(strContactUnitName, My.Resources.contact_edit_case31)
        ElseIf Global.Text.StringHelper.ContainsAnyChar(strContactUnitName.Text, blackListCharacters) Then
            ErrorProvider1.SetError(strContactUnitName, My.Resources.contact_edit_case32)
        Else
            ' An empty message removes the error icon from the box.
            ErrorProvider1.SetError(strContactUnitName, "")
        End If

    End Sub

    ''' <summary>
    ''' Closes without writing; the caption label is wired to the same handler.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
