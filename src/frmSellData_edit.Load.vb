' Sets up and runs an editor form for one voucher's lines and header fields, and saves it when the
' user asks. Loading restores the window position, binds three combo boxes to shared lookup tables
' and builds the grid's table according to the mode found in
' WarehouseHelpers.SellDataForm.mOperation: create, quick clone or update. The target combo opens
' a popup contact grid as the user types, ranks it by similarity to the typed text and can be
' driven from the keyboard. Saving commits the grid, then checks with CheckData_Add and, by mode,
' saves and resets, saves and closes, or calls ExpandSaveAsNew. Closing hands the three grids and
' the form's location to the shared helpers.
Imports System.Math
Imports AppUtilities
Imports Common

Namespace EasyWareHouseManagement
Partial Public Class frmSellData_edit
    Inherits System.Windows.Forms.Form

#Region "//FORM CLOSING CONTROLLER"
    ''' <summary>
    ''' Runs on every close, including the Me.Close after a quick-clone save.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvVoucherContent)
        WarehouseHelpers.SaveGridChanges(Me, dgvMaterialList)
        WarehouseHelpers.SaveGridChanges(Me, dgvContactList)
        WarehouseHelpers.SaveFormLocation(Me)
    End Sub
#End Region

    '//FORM LOADING---------------------------------------------------------------------------------------
    Private Sub HandleFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            WarehouseHelpers.RestoreFormLocation(Me)
            ' Pumps pending window messages so the restored position is processed before the rest
            ' of the loading work.
            Application.DoEvents()

            ' Image.FromFile throws on a missing file; the empty Catch skips the icons after the
            ' one that failed, and loading carries on without them.
            Try
                '-LOAD BUTTON IMAGE
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "moveup.ico")
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "deleteCurrentRow.ico")
                btnSave.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "Save.ico")
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "Help.ico")
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "selectColumn.ico")
                btnMoreOutTarget.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "3ChamDoc.ico")
            Catch
            End Try
            '---------------------------------
            With strOutStockName
                ' Display and value use the same column, so the shown text is also the value;
                ' clearing Text drops the first row that binding would otherwise select.
                .DataSource = DataAccess.OleDbLoader.Table
                .DisplayMember = gsColAliace_ID
                .ValueMember = gsColAliace_ID

                .Text = ""
            End With
            '---------------------------------
            With strRelateEmployee
                .DataSource = EmployeeData.EmployeeNotifier.EmployeeTable
                .DisplayMember = gsColAliace_EmployeeName
                .ValueMember = gsColAliace_EmployeeName
                .Text = ""
            End With
            '---------------------------------
            With strOutTarget
                .DataSource = AppServices.ContactRefresher.ContactTable
                .DisplayMember = gsColAliace_FormalName
                .ValueMember = gsColAliace_FormalName
                .Text = ""
            End With
            '---------------------------------

            'TABLE ALL
            _voucherTable = New DataTable

            ' With no matching mode, _voucherTable stays the new, column-less table, and only the
            ' columns added after this block reach the grid.
            Select Case WarehouseHelpers.SellDataForm.mOperation

                Case csCREATE
                    Text = vLanguage(RegularWord168Key)
                    ' Clone copies the columns but no rows, so a new voucher starts with an empty
                    ' grid.
                    _voucherTable = WarehouseHelpers.SellDataForm.mDT_voucherSub.Clone  'Parse Column for the first run

                    '//DIEU KIEN NHAY NGAY VAR
                    dtmVoucherDate.Text = Date.Today.ToString(gsDateDisplayFormat)
                    ' The number is built from the date text set just above, so the date has to be
                    ' set first.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber(InVoucherSpecifiedCode, dtmVoucherDate.Text)
                    strVoucherMaker.Text = Global.Security.FlagTable.Status

                Case csQUICKCLONE
                    Text = vLanguage(RegularWord169Key)
                    ' Copy brings the rows too, while the date and number are made fresh so the
                    ' clone doesn't reuse the source's number.
                    _voucherTable = WarehouseHelpers.SellDataForm.mDT_voucherSub.Copy
                    '//DIEU KIEN NHAY NGAY VAR
                    dtmVoucherDate.Text = Date.Today.ToString(gsDateDisplayFormat)
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber(InVoucherSpecifiedCode, dtmVoucherDate.Text)
                    strRelateEmployee.Text = WarehouseHelpers.SellDataForm.strRelateEmployee.Text
                    strOutTarget.Text = WarehouseHelpers.SellDataForm.strOutTarget.Text
                    strOutStockName.Text = WarehouseHelpers.SellDataForm.strOutStockName.Text
                    strRemark.Text = WarehouseHelpers.SellDataForm.strRemark.Text
                    strVoucherMaker.Text = Global.Security.FlagTable.Status

                Case csUPDATE
                    Text = vLanguage(RegularWord327Key)
                    ' Update keeps the source's number, date and maker instead of generating new
                    ' ones.
                    _voucherTable = WarehouseHelpers.SellDataForm.mDT_voucherSub.Copy '//DUPLICATE DATASOURCE AFTER THAT WE WILL INSERT IT TO TABLE MASTER
                    strStockVoucherID.Text = WarehouseHelpers.SellDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = WarehouseHelpers.SellDataForm.dtmVoucherDate.Text
                    strRelateEmployee.Text = WarehouseHelpers.SellDataForm.strRelateEmployee.Text
                    strOutTarget.Text = WarehouseHelpers.SellDataForm.strOutTarget.Text
                    strOutStockName.Text = WarehouseHelpers.SellDataForm.strOutStockName.Text
                    strRemark.Text = WarehouseHelpers.SellDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.SellDataForm.strVoucherMaker.Text
            End Select
            ' The list's lines leave out columns that the lines saved here carry (ExpandSaveAsNew).
            For Each column As String In {col_Specification, col_UnitPrice, col_TotalAmount, col_SimpleBarCode, col_BarCode}
                ' Columns.Add with only a name makes a String column; the Contains check keeps a
                ' second add of an existing name from throwing.
                If Not _voucherTable.Columns.Contains(column) Then _voucherTable.Columns.Add(column)
            Next

        Catch
            ' An error in any step above jumps here and skips the steps after it, but the binding
            ' below still runs with whatever _voucherTable holds by then.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".HandleFormLoad", MessageBoxIcon.Exclamation, False)
        End Try

        ' Kept in its own Try so a binding or formatting failure doesn't stop the summary and
        ' button setup that follow.
        Try
            dgvVoucherContent.DataSource = _voucherTable
            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)


            dgvVoucherContent.Columns(gscDgvProdName).ReadOnly = True
            dgvVoucherContent.Columns(gscDgvQty).MinimumWidth = 50

            ' With sorting off, header clicks can't reorder the lines, so the grid shows rows in
            ' table order.
            For Each column As DataGridViewColumn In dgvVoucherContent.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "21qzxfHjmHr1", MessageBoxIcon.Exclamation, False)
        End Try

        WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, panelTotalRow, txtTotalRow)

        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
        ' Sizes the find button one pixel shorter than a grid row so it fits inside a cell; it
        ' stays hidden until something else shows it.
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "find_16_16.gif")

        btnInputDate.Image = Image.FromFile(Application.StartupPath & gsFormIconPath & "Calendar.gif")

        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False

    End Sub
#Region "//GET LIST CONTACT BASE ON RELATIVE FROM AUTO COMPLETE COMBOBOX SELECTED"
    Private Sub HideContactList(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles strOutTarget.DropDown

        dgvContactList.Visible = False
    End Sub

    ''' <summary>
    ''' Enter copies the current contact into the combo and closes the popup; Escape closes it; Up
    ''' and Down move the selection one row; any other key opens the popup if it is hidden. KeyDown
    ''' fires before TextChanged, so the key that opens the list is scored at once.
    ''' </summary>
    Private Sub strOutTarget_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles strOutTarget.KeyDown
        If e.KeyCode = Keys.Enter Then
            If dgvContactList.Visible Then
                If dgvContactList.CurrentRow IsNot Nothing Then strOutTarget.Text = dgvContactList.CurrentRow.Cells(gsColAliace_FormalName).Value
                dgvContactList.Visible = False
                e.Handled = True
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            If dgvContactList.Visible Then
                dgvContactList.Visible = False
                e.Handled = True
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.Up Then
            Try
                If Not dgvContactList.Visible Then Exit Try
                ' With no selected row, or at the first or last row, the index lookup throws and
                ' the empty Catch leaves the selection where it was.
                Dim rowIndex As Long = dgvContactList.SelectedRows(0).Index
                rowIndex -= 1
                dgvContactList.Rows(rowIndex).Selected = True
                dgvContactList.CurrentCell = dgvContactList.Rows(rowIndex).Cells(gsColAliace_FormalName)
                e.Handled = True
            Catch
            End Try

        Else
            If e.KeyCode = Keys.Down Then
                Try
                    If Not dgvContactList.Visible Then Exit Try
                    Dim rowIndex As Long = dgvContactList.SelectedRows(0).Index
                    rowIndex += 1
                    dgvContactList.Rows(rowIndex).Selected = True
                    dgvContactList.CurrentCell = dgvContactList.Rows(rowIndex).Cells(gsColAliace_FormalName)
                    e.Handled = True
                Catch
                End Try
            Else
                If dgvContactList.Visible = False Then
                    dgvContactList.Visible = True
                    dgvContactList.BringToFront()
                    ' Same height as the offset, so the popup's bottom edge lines up with the
                    ' combo's top edge.
                    dgvContactList.Top = strOutTarget.Top - 200
                    dgvContactList.Width = 400
                    dgvContactList.Height = 200
                    dgvContactList.Left = strOutTarget.Left

                    ' The scoring writes into this copy, so the table the combo is bound to is
                    ' left unchanged. Its score column is numeric, so the best match sorts first.
                    _contactTable = AppServices.ContactRefresher.ContactTable.Copy
                    ' Columns.Remove throws if the copied table has no such column, and nothing
                    ' here catches it.
                    _contactTable.Columns.Remove(gsCol_Initial)
                    _contactTable.Columns.Add(gsCol_Initial, GetType(Double))
                    _contactBindingSource.DataSource = _contactTable
                    ' Highest score first, ties in name order; every score is null until the first
                    ' text change fills them.
                    _contactBindingSource.Sort = gsCol_Initial & " DESC," & gsColAliace_FormalName & " ASC"
                    dgvContactList.DataSource = _contactBindingSource

                    WarehouseHelpers.ApplyCompactGridStyle(dgvContactList)
                    WarehouseHelpers.FormatGridColumns(Me, dgvContactList)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rescores only while the popup is open and the text isn't empty. Text that HasMultiByteChars
    ''' accepts is compared as typed; other text is compared with both sides passed through
    ''' TransliterateToLatin.
    ''' </summary>
    Private Sub FilterContactList(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles strOutTarget.TextChanged
        Try

            If dgvContactList.Visible = False Then Exit Sub
            If strOutTarget.Text.Length = 0 Then Exit Sub

            If Global.Text.StringHelper.HasMultiByteChars(strOutTarget.Text) Then

                For Each row As DataRow In _contactTable.Rows
                    row(gsCol_Initial) = Global.Text.StringHelper.ComputeSimilarity(row(gsColAliace_FormalName), strOutTarget.Text)
                    ' AcceptChanges leaves each row Unchanged, so the scores don't show up as
                    ' pending edits.
                    row.AcceptChanges()
                Next
            Else

                For Each row As DataRow In _contactTable.Rows
                    row(gsCol_Initial) = Global.Text.StringHelper.ComputeSimilarity(DataHelpers.ConversionUtilities.TransliterateToLatin(row(gsColAliace_FormalName)), DataHelpers.ConversionUtilities.TransliterateToLatin(strOutTarget.Text))
                    row.AcceptChanges()
                Next
            End If

            ' The binding source's sort has moved the best score to row 0; with no contacts,
            ' Rows(0) throws and the empty Catch ignores it.
            dgvContactList.Rows(0).Selected = True
            dgvContactList.CurrentCell = dgvContactList.Rows(0).Cells(gsColAliace_FormalName)
        Catch
            'Do nothing
        End Try

    End Sub
    Private Sub SelectContactOnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvContactList.CellMouseClick
        ' A negative row index means the header was clicked, not a contact.
        If e.RowIndex < 0 Then Exit Sub
        strOutTarget.Text = dgvContactList.Rows(e.RowIndex).Cells(gsColAliace_FormalName).Value
        dgvContactList.Visible = False
        strRelateEmployee.Focus()
    End Sub
#End Region

#Region "//KEYPRESS TOPLEVEL CONTROL"

    ''' <summary>
    ''' Turns Enter in these three controls into Tab, and marks the key handled so the character
    ''' goes no further.
    ''' </summary>
    Private Sub HandleKeyPressToSend(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles dtmVoucherDate.KeyPress, _
    strOutTarget.KeyPress, _
    strRelateEmployee.KeyPress
        If e.KeyChar = vbCr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
            Exit Sub
        End If
    End Sub

#End Region

#Region "//TOP LEVEL CTRL GOTFOCUS"
    ''' <summary>
    ''' Focus on any other header field closes both popups; the target combo has its own handler
    ''' that closes only the material list, since the contact list belongs to it.
    ''' </summary>
    Private Sub HideDropDownLists(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dtmVoucherDate.GotFocus, _
    strOutStockName.GotFocus, _
    strStockVoucherID.GotFocus, _
    strRemark.GotFocus, _
    strRelateEmployee.GotFocus
        dgvMaterialList.Visible = False
        dgvContactList.Visible = False

    End Sub

    Private Sub HideMaterialList(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles strOutTarget.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HideContactListOnGridFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles dgvVoucherContent.GotFocus
        dgvContactList.Visible = False
    End Sub

    Private Sub FocusVoucherContent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles strOutStockName.KeyPress
        ' Enter in the stock combo jumps to the first product cell rather than tabbing; if row 0
        ' doesn't exist, the Catch keeps focus where it is.
        If e.KeyChar = vbCr Then
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(gscDgvProdName)
                dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
            Exit Sub
        End If
    End Sub

#End Region
    '//INPUT DATE----------------------------------------------------------------------------------------
    Private Sub btnInputDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnInputDate.Click

        ' The dialog gets the date control itself to fill in, and a form shown with ShowDialog
        ' isn't disposed on close, hence the explicit Dispose.
        Dim inputDateForm As New frmSMInputDate(dtmVoucherDate)
        inputDateForm.ShowDialog(Me)
        inputDateForm.Dispose()
        strOutStockName.Focus()
        dgvMaterialList.Visible = False
        dgvContactList.Visible = False
        btnFindMaterialID.Visible = False

    End Sub

    '//SAVE------------------------------------------------------------------------------------------------
#Region "Save"
    Private Sub SaveVoucher(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnSave.Click

        Try
            ' EndEdit commits a cell still being edited before the table is checked. AcceptChanges
            ' then marks every row Unchanged. A failure here is logged, and the save below still
            ' goes ahead.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()

            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False

        Catch
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "v29VZRuGehMZ", MessageBoxIcon.Exclamation, True)
        End Try

        Select Case WarehouseHelpers.SellDataForm.mOperation
            Case csCREATE
                If CheckData_Add() = True Then
                    WarehouseHelpers.ShowWaitingForm(vLanguage(msgCreateSuccess1804Key))
                    SaveSellVoucher()
                    ' After a create, only the lines and remark are cleared, so target, employee
                    ' and stock carry over to the next voucher.
                    _voucherTable.Clear()
                    txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
                    strRemark.Text = ""
                    strOutTarget.SelectionStart = strOutTarget.Text.Length
                    strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length

                    dtmVoucherDate.Focus()
                    ' A fresh number from the date still in the box lets the next voucher be
                    ' entered without reopening the form.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber(InVoucherSpecifiedCode, dtmVoucherDate.Text)
                    WarehouseHelpers.HideWaitingForm()
                End If
            Case csQUICKCLONE
                If CheckData_Add() Then
                    WarehouseHelpers.ShowWaitingForm(vLanguage(msgQuitCreate1806Key))
                    SaveSellVoucher()
                    ' Close runs the closing handler before the waiting form is hidden.
                    Me.Close()
                    WarehouseHelpers.HideWaitingForm()
                End If
            Case csUPDATE
                If CheckData_Add() Then
                    ' Update saves only through ExpandSaveAsNew, with no waiting form and no
                    ' reset.
                    ExpandSaveAsNew()
                End If
        End Select
    End Sub
#End Region

End Class
End Namespace
