' Edits a purchase voucher in one of three modes, "New", "Copy" or "Edit", read from
' WarehouseHelpers.PurchaseDataForm.mOperation; the header fields and the line table are seeded
' from that other form. A contact grid pops up above strInSource when a key is typed there and is
' re-scored by similarity as the text changes. It is moved with Up and Down, taken with Enter or a
' click, and hidden by Escape or by focus landing on another field. Saving commits the grid and
' then either saves and resets for the next entry (New), saves and closes (Copy), or calls
' UpdateVoucher in place (Edit).
Imports AppServices
Imports AppUtilities
Imports Common
Imports DataAccess
Imports DataHelpers
Imports Diagnostics
Imports EmployeeData
Imports Security
Imports Text

Namespace EasyWareHouseManagement
Partial Public Class frmPurchaseData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every close, including the Me.Close() in the Copy save path, so all three grids and
    ''' the form location go to WarehouseHelpers either way.
    ''' </summary>
    Private Sub FormClosingCleanup(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        Call WarehouseHelpers.SaveGridChanges(Me, dgvContactList)
        Call WarehouseHelpers.SaveFormLocation(Me)
    End Sub
    ''' <summary>
    ''' Works in two guarded stages. An exception in the header and mode stage is logged, and the
    ''' grid stage still runs, binding whatever _voucherLineTable holds at that point (the empty
    ''' table created before the Select if the failure came later).
    ''' </summary>
    Private Sub InitializeForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call WarehouseHelpers.RestoreFormLocation(Me)
            System.Windows.Forms.Application.DoEvents()
            ' Each button's Tag holds a path relative to the startup folder. A missing file
            ' throws, and the empty Catch skips every assignment after it, so later buttons keep
            ' the image they already had.
            Try
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & Me.btnMoveUp.Tag)
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & Me.btnDeleteCurrentRow.Tag)
                btnSave.Image = Image.FromFile(Application.StartupPath & Me.btnSave.Tag)
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & Me.btnHelpTip.Tag)
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & Me.btnSelectColumn.Tag)
                btnMoreInsource.Image = Image.FromFile(Application.StartupPath & Me.btnMoreInsource.Tag)
                btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & Me.btnFindMaterialID.Tag)
                btnInputDate.Image = Image.FromFile(Application.StartupPath & Me.btnInputDate.Tag)
            Catch
            End Try
            'ComboBox_Ware
            strInStockName.DataSource = OleDbLoader.Table
            strInStockName.DisplayMember = "commodityWareName"
            strInStockName.ValueMember = "commodityWareName"
            ' Binding a DataSource selects its first row; clearing Text afterwards leaves the
            ' field blank until the mode below fills it.
            strInStockName.Text = ""
            strRelateEmployee.DataSource = EmployeeNotifier.EmployeeTable
            strRelateEmployee.DisplayMember = "EmployeeName"
            strRelateEmployee.ValueMember = "EmployeeName"
            strRelateEmployee.Text = ""
            ' A separate Copy is bound here because two combos on the same DataTable would share
            ' one currency manager, and picking an employee in one would move the other.
            strCheckPerson.DataSource = EmployeeNotifier.EmployeeTable.Copy
            strCheckPerson.DisplayMember = "EmployeeName"
            strCheckPerson.ValueMember = "EmployeeName"
            strCheckPerson.Text = ""
            strInSource.DataSource = ContactRefresher.ContactTable
            strInSource.DisplayMember = "contactName"
            strInSource.ValueMember = "contactName"
            strInSource.Text = ""
            _voucherLineTable = New DataTable
            ' An unknown mode matches no Case, so the grid is bound to the empty table created
            ' above.
            Select Case WarehouseHelpers.PurchaseDataForm.mOperation
                Case "New"
                    Me.Text = "采购单（new）"
                    ' Clone takes the columns only, so a new voucher starts with no lines.
                    _voucherLineTable = WarehouseHelpers.PurchaseDataForm.mDT_voucherSub.Clone
                    dtmVoucherDate.Text = Date.Today.ToString("yyyy/MM/dd")
                    ' The number is built from the prefix and the date parsed back from the text
                    ' just written, so it always matches the displayed date.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("HI", CDate(dtmVoucherDate.Text))
                    ' New and Copy record FlagTable.Status as maker, while Edit keeps the source
                    ' voucher's maker.
                    strVoucherMaker.Text = FlagTable.Status
                Case "Copy"
                    Me.Text = "采购单（Copy）"
                    _voucherLineTable = WarehouseHelpers.PurchaseDataForm.mDT_voucherSub.Copy
                    dtmVoucherDate.Text = Date.Today.ToString("yyyy/MM/dd")
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("HI", CDate(dtmVoucherDate.Text))
                    strInStockName.Text = WarehouseHelpers.PurchaseDataForm.strInStockName.Text
                    strInSource.Text = WarehouseHelpers.PurchaseDataForm.strInSource.Text
                    strRelateEmployee.Text = WarehouseHelpers.PurchaseDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = WarehouseHelpers.PurchaseDataForm.strCheckPerson.Text
                    strRemark.Text = WarehouseHelpers.PurchaseDataForm.strRemark.Text
                    strVoucherMaker.Text = FlagTable.Status
                Case "Edit"
                    Me.Text = "采购单（Edit）"
                    ' Copy gives this form its own rows, so grid edits do not reach the source
                    ' form's table directly.
                    _voucherLineTable = WarehouseHelpers.PurchaseDataForm.mDT_voucherSub.Copy
                    strStockVoucherID.Text = WarehouseHelpers.PurchaseDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = WarehouseHelpers.PurchaseDataForm.dtmVoucherDate.Text
                    strInStockName.Text = WarehouseHelpers.PurchaseDataForm.strInStockName.Text
                    strInSource.Text = WarehouseHelpers.PurchaseDataForm.strInSource.Text
                    strRelateEmployee.Text = WarehouseHelpers.PurchaseDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = WarehouseHelpers.PurchaseDataForm.strCheckPerson.Text
                    strRemark.Text = WarehouseHelpers.PurchaseDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.PurchaseDataForm.strVoucherMaker.Text
            End Select
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "_Load", MessageBoxIcon.Exclamation, False)
        End Try
        Try
            Me.dgvVoucherContent.DataSource = Me._voucherLineTable
            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Call WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)
            Me.dgvVoucherContent.Columns("sn").ReadOnly = True
            Me.dgvVoucherContent.Columns("rkp_remarks").MinimumWidth = 50
            ' Sorting is disabled so the grid's row order always matches the row order in
            ' _voucherLineTable.
            For Each col As DataGridViewColumn In Me.dgvVoucherContent.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "_LoadGrid", MessageBoxIcon.Exclamation, False)
        End Try
        Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {Me.panelTotalRow, Me.txtTotalRow})
        txtTotalRow.Text = VoucherService.BuildGridSummary(Me.dgvVoucherContent)
        'materialList
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False
    End Sub
    Private Sub HideContactListOnDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles strInSource.DropDown
        dgvContactList.Visible = False
    End Sub
    ''' <summary>
    ''' Enter and Escape only act, and mark the key handled, while the list is visible; otherwise
    ''' the combo handles them normally.
    ''' </summary>
    Private Sub HandleContactListKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles strInSource.KeyDown
        If e.KeyCode = Keys.Enter Then
            If dgvContactList.Visible Then
                If dgvContactList.CurrentRow IsNot Nothing Then strInSource.Text = dgvContactList.CurrentRow.Cells("contactName").Value
                dgvContactList.Visible = False
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            If dgvContactList.Visible Then
                dgvContactList.Visible = False
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Up Then
            Try
                If Not dgvContactList.Visible Then Exit Try
                ' At row 0, Up gives index -1 and Rows(-1) throws; Down past the last row or with
                ' no selection throws as well. The empty Catch then leaves the selection unchanged
                ' and the key unhandled.
                Dim tmpcrtrow As Long = dgvContactList.SelectedRows(0).Index
                tmpcrtrow = tmpcrtrow - 1
                dgvContactList.Rows(tmpcrtrow).Selected = True
                dgvContactList.CurrentCell = dgvContactList.Rows(tmpcrtrow).Cells(0)
                e.Handled = True
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Down Then
            Try
                If Not dgvContactList.Visible Then Exit Try
                Dim tmpcrtrow As Long = dgvContactList.SelectedRows(0).Index
                tmpcrtrow = tmpcrtrow + 1
                dgvContactList.Rows(tmpcrtrow).Selected = True
                dgvContactList.CurrentCell = dgvContactList.Rows(tmpcrtrow).Cells(0)
                e.Handled = True
            Catch
            End Try
        Else
            ' Any other key opens the list 200 pixels above the combo at its left edge, 400 by
            ' 200, so it sits directly over the field.
            If dgvContactList.Visible = False Then
                dgvContactList.Visible = True
                dgvContactList.BringToFront()
                dgvContactList.Top = strInSource.Top - 200
                dgvContactList.Width = 400
                dgvContactList.Height = 200
                dgvContactList.Left = strInSource.Left
                ' Scores are written into the ReMark column, so the list works on a copy and the
                ' shared ContactTable bound to strInSource is never altered. The copy is rebuilt
                ' only when the list opens, not on every keystroke. Its score column is numeric.
                _contactListTable = ContactRefresher.ContactTable.Copy
                ' Removing and re-adding the column drops the copied ReMark values and places the
                ' column last.
                _contactListTable.Columns.Remove("ReMark")
                _contactListTable.Columns.Add("ReMark", GetType(Double))
                _contactListBindingSource.DataSource = _contactListTable
                ' The best match comes first; equal scores fall back to the most used, then alphabetical order.
                _contactListBindingSource.Sort = "ReMark DESC,PastUsedCount DESC,ContactName ASC"
                dgvContactList.DataSource = _contactListBindingSource
                WarehouseHelpers.ApplyCompactGridStyle(dgvContactList)
                Call WarehouseHelpers.FormatGridColumns(Me, dgvContactList)
            End If
        End If
    End Sub
    Private Sub FilterContactRows(ByVal sender As Object, ByVal e As System.EventArgs) Handles strInSource.TextChanged
        Try
            If Not dgvContactList.Visible Then Exit Sub
            ' Clearing the text keeps the previous scores and order rather than resetting them.
            If strInSource.Text.Length = 0 Then Exit Sub
            ' Multi-byte input is compared with the names as they are; otherwise both the name and
            ' the query are transliterated to Latin first, so a Latin query can still match names
            ' written in other scripts.
            If StringHelper.HasMultiByteChars(strInSource.Text) Then
                '是中文
                For Each drv As DataRow In _contactListTable.Rows
                    drv("ReMark") = StringHelper.ComputeSimilarity(CType(drv("contactName"), String), strInSource.Text)
                    drv.AcceptChanges()
                Next
            Else
                '不是中文
                For Each drv As DataRow In _contactListTable.Rows
                    drv("ReMark") = StringHelper.ComputeSimilarity(ConversionUtilities.TransliterateToLatin(CType(drv("contactName"), String)), ConversionUtilities.TransliterateToLatin(strInSource.Text))
                    drv.AcceptChanges()
                Next
            End If
            ' Because the binding source sorts by ReMark DESC, row 0 is the best match. An empty
            ' list makes Rows(0) throw, and the Catch ignores it.
            dgvContactList.Rows(0).Selected = True
            dgvContactList.CurrentCell = dgvContactList.Rows(0).Cells(0)
        Catch
        End Try
    End Sub
    Private Sub SelectContactOnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvContactList.CellMouseClick
        ' A header click reports RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        strInSource.Text = dgvContactList.Rows(e.RowIndex).Cells("contactName").Value
        dgvContactList.Visible = False
        ' Focus moves on to the next header field once a contact is chosen.
        strRelateEmployee.Focus()
    End Sub
    Private Sub HandleKeyPressSendKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, strInSource.KeyPress, strRelateEmployee.KeyPress, strCheckPerson.KeyPress
        ' A semicolon is swallowed and instead selects the whole field text: END, then Shift+HOME.
        If e.KeyChar = ";" Then
            SendKeys.Send("{END}+{HOME}")
            e.Handled = True
        End If
    End Sub
    Private Sub HideDropdownLists(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.GotFocus, strInStockName.GotFocus, strStockVoucherID.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus
        dgvMaterialList.Visible = False
        dgvContactList.Visible = False
    End Sub

    ''' <summary>
    ''' Only the material list is hidden, because the contact list belongs to this combo and must
    ''' stay open while typing.
    ''' </summary>
    Private Sub HideMaterialList(ByVal sender As Object, ByVal e As System.EventArgs) Handles strInSource.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HideContactListOnGridFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent.GotFocus
        dgvContactList.Visible = False
    End Sub
    Private Sub FocusVoucherGridOnKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strInStockName.KeyPress
        ' In the warehouse combo a semicolon jumps to the first line's commodityID. With no rows
        ' Rows(0) throws, the error is ignored, and the semicolon is still swallowed.
        If e.KeyChar = ";" Then
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells("commodityID")
                dgvVoucherContent.Focus()
            Catch : End Try
            e.Handled = True
        End If
    End Sub
    Private Sub OpenInputDateDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDate.Click
        ' The dialog receives the date control itself, so any change it makes lands directly in
        ' dtmVoucherDate.
        Dim frm As New frmSMInputDate(dtmVoucherDate)
        frm.ShowDialog(Me)
        frm.Dispose()
        Me.strInStockName.Focus()
        dgvMaterialList.Visible = False
        dgvContactList.Visible = False
        Me.btnFindMaterialID.Visible = False
    End Sub
    Private Sub OnSaveOrCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit and Validate push pending cell and control edits into _voucherLineTable
            ' before AcceptChanges commits them; a failure is logged and validation below still
            ' runs.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherLineTable.AcceptChanges()
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "_Save", MessageBoxIcon.Exclamation, True)
        End Try
        Select Case WarehouseHelpers.PurchaseDataForm.mOperation
            Case "New"
                ' When ValidateInput returns False nothing is saved and the form stays as it is.
                If Me.ValidateInput() Then
                    WarehouseHelpers.ShowWaitingForm("purchase refresh")
                    Me.SaveVoucher()
                    ' After a New save only the lines and remark are cleared. Warehouse, source,
                    ' employees and date are kept for the next voucher, and a fresh number is
                    ' built from the kept date.
                    _voucherLineTable.Clear()
                    txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
                    strRemark.Text = ""
                    ' Carets go to the end of the kept texts so typing appends rather than
                    ' replacing.
                    strInSource.SelectionStart = strInSource.Text.Length
                    strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
                    strCheckPerson.SelectionStart = strCheckPerson.Text.Length
                    dtmVoucherDate.Focus()
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("HI", CDate(dtmVoucherDate.Text))
                    Call WarehouseHelpers.HideWaitingForm()
                End If
            Case "Copy"
                If Me.ValidateInput() Then
                    WarehouseHelpers.ShowWaitingForm("purchase refresh")
                    Me.SaveVoucher()
                    ' Close raises FormClosing, and the grid and location saves there run before
                    ' the waiting form is hidden.
                    Me.Close()
                    Call WarehouseHelpers.HideWaitingForm()
                End If
            Case "Edit"
                If Me.ValidateInput() Then
                    ' Edit saves through UpdateVoucher without the waiting form and leaves the form
                    ' open.
                    Me.UpdateVoucher()
                End If
        End Select
    End Sub
End Class
End Namespace
