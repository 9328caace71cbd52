' Sets up and saves the header and line items of one outgoing stock voucher, working from another
' form held in WarehouseHelpers.OtherOutStockDataForm. On load, three lookup combos are bound to
' shared tables. The header and line table are then filled according to that form's mOperation
' value, which is "NEW", "EDIT" or a third mode read from the string table. The line table
' _voucherTable is bound to dgvVoucherContent. On save, pending grid edits are committed and
' ValidateVoucherInput must return True. Only then does the code call SaveOutStockVoucher or
' UpdateOutStockVoucher, chosen by the same mode value.
Imports AppInfo
Imports AppServices
Imports AppUtilities
Imports Common
Imports DataAccess
Imports DataHelpers
Imports Diagnostics
Imports EmployeeData
Imports Security
Imports StringResources
Imports Text

Namespace EasyWareHouseManagement
Partial Class frmOtherOutStockData_edit
    Inherits System.Windows.Forms.Form

    Private Sub LoadVoucherForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Restores the saved window position first. DoEvents lets the form repaint before the
            ' slower binding work that follows.
            Call WarehouseHelpers.RestoreFormLocation(Me)
            Application.DoEvents()

            ' Each toolbar icon is read from a file under the startup folder. The empty Catch
            ' means a missing or unreadable file only leaves the icons blank and never stops the
            ' form from loading.
            Try
                btnMoveUp.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634426))
                btnDeleteCurrentRow.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634484))
                btnSave.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634540))
                btnHelpTip.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634592))
                btnMoreOutTarget.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634650))
                btnSelectColumn.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(634708))
            Catch
            End Try

            strOutStockName.DataSource = OleDbLoader.Table
            strOutStockName.DisplayMember = StringTable.GetString(634774)
            strOutStockName.ValueMember = StringTable.GetString(634802)
            ' Clearing Text after binding stops the combo from showing its first bound row as if
            ' the user had chosen it. The same is done for the other two combos.
            strOutStockName.Text = ""


            strRelateEmployee.DataSource = EmployeeNotifier.RelateEmployeeTable
            strRelateEmployee.DisplayMember = StringTable.GetString(634830)
            strRelateEmployee.ValueMember = StringTable.GetString(634864)
            strRelateEmployee.Text = ""

            strOutTarget.DataSource = ContactRefresher.OutTargetTable
            strOutTarget.DisplayMember = StringTable.GetString(634898)
            strOutTarget.ValueMember = StringTable.GetString(634938)
            strOutTarget.Text = ""


            ' A fresh empty table is assigned first, so the grid still has something to bind if
            ' mOperation matches none of the cases below.
            _voucherTable = New DataTable

            Select Case WarehouseHelpers.OtherOutStockDataForm.mOperation
                Case "NEW"

                    Me.Text = StringTable.GetString(634988)
                    ' Clone copies only the schema of the source line table, so a new voucher
                    ' starts with the right columns and no rows.
                    _voucherTable = WarehouseHelpers.OtherOutStockDataForm.mDT_voucherSub.Clone
                    dtmVoucherDate.Text = Today.ToString(StringTable.GetString(635006))
                    ' The document number is built from the literal prefix and the date just
                    ' written to the field. CDate parses the formatted date text back, so the
                    ' number follows the day the form was opened.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PXK", CDate(dtmVoucherDate.Text))
                    strVoucherMaker.Text = FlagTable.Status

                ' This mode copies the source lines and the stock, target, employee and remark
                ' fields. It still gets today's date, a newly built number and the current maker,
                ' so the result is saved as a separate voucher.
                Case StringTable.GetString(635022)

                    Me.Text = StringTable.GetString(635034)
                    ' Copy takes schema and rows, so edits in this form do not touch the source
                    ' table until a save is made.
                    _voucherTable = WarehouseHelpers.OtherOutStockDataForm.mDT_voucherSub.Copy
                    dtmVoucherDate.Text = Today.ToString(StringTable.GetString(635052))
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PXK", CDate(dtmVoucherDate.Text))
                    strOutStockName.Text = WarehouseHelpers.OtherOutStockDataForm.strOutStockName.Text
                    strOutTarget.Text = WarehouseHelpers.OtherOutStockDataForm.strOutTarget.Text
                    strRelateEmployee.Text = WarehouseHelpers.OtherOutStockDataForm.strRelateEmployee.Text
                    strRemark.Text = WarehouseHelpers.OtherOutStockDataForm.strRemark.Text
                    strVoucherMaker.Text = FlagTable.Status

                ' Edit mode takes every header field from the source form, including its number,
                ' date and maker, so the existing voucher keeps its identity.
                Case "EDIT"
                    Me.Text = StringTable.GetString(635080)
                    _voucherTable = WarehouseHelpers.OtherOutStockDataForm.mDT_voucherSub.Copy
                    strStockVoucherID.Text = WarehouseHelpers.OtherOutStockDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = WarehouseHelpers.OtherOutStockDataForm.dtmVoucherDate.Text
                    strOutStockName.Text = WarehouseHelpers.OtherOutStockDataForm.strOutStockName.Text
                    strOutTarget.Text = WarehouseHelpers.OtherOutStockDataForm.strOutTarget.Text
                    strRelateEmployee.Text = WarehouseHelpers.OtherOutStockDataForm.strRelateEmployee.Text
                    strRemark.Text = WarehouseHelpers.OtherOutStockDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.OtherOutStockDataForm.strVoucherMaker.Text
            End Select

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(635098), MessageBoxIcon.Warning, False)
        End Try

        Try
            dgvVoucherContent.DataSource = _voucherTable

            WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)

            ' One column is forced read-only after the shared editable style has been applied,
            ' because that style would otherwise leave it editable.
            dgvVoucherContent.Columns(StringTable.GetString(635112)).ReadOnly = True

            dgvVoucherContent.Columns(StringTable.GetString(635146)).MinimumWidth = 50

            ' Sorting is switched off on every column, so rows stay in the order they were entered
            ' and in the order of the bound table.
            For Each G As DataGridViewColumn In dgvVoucherContent.Columns
                G.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(635176), MessageBoxIcon.Warning, False)
        End Try

        WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
        ' The summary text is computed from the grid as it now stands. SaveVoucher recomputes it
        ' after clearing the rows.
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)

        ' The lookup button is sized to fit inside one grid row, one pixel shorter than the
        ' new-row height. It is brought to the front and starts hidden.
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(635190))
        btnInputDate.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & StringTable.GetString(635250))

        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False

    End Sub

#Region "change buddle tab"

    ''' <summary>
    ''' Enter is turned into Tab so the user moves through the header fields with Enter. Setting
    ''' Handled stops the original Enter from reaching the control.
    ''' </summary>
    Private Sub HandleEnterAsTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, strOutTarget.KeyPress, strRelateEmployee.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Giving focus to any header field hides the material lookup list so it never covers the
    ''' header. The strOutTarget field is handled in the same way by its own handler.
    ''' </summary>
    Private Sub HideMaterialList(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.GotFocus, strOutStockName.GotFocus, strStockVoucherID.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HideMaterialListOnOutTargetFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strOutTarget.GotFocus
        dgvMaterialList.Visible = False
    End Sub

#End Region

    Private Sub FocusVoucherGridOnKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strOutStockName.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Try
                ' Enter on the stock combo moves input to a named cell in the first grid row. The
                ' empty Catch absorbs the error raised when that row or column is not there.
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(StringTable.GetString(635336))
                dgvVoucherContent.Focus()
            Catch

            End Try

            e.Handled = True
        End If
    End Sub

    Private Sub OpenDateInputDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDate.Click
        ' The date dialog receives the date control itself. The dialog is disposed explicitly
        ' because a form shown with ShowDialog is not disposed on close.
        Dim dateDialog As New frmSMInputDate(dtmVoucherDate)
        dateDialog.ShowDialog(Me)
        dateDialog.Dispose()
        strOutStockName.Focus()
        dgvMaterialList.Visible = False
        btnFindMaterialID.Visible = False
    End Sub

#Region "Save & Close"
    Private Sub SaveVoucher(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit commits the cell being typed in, and Validate runs the pending control
            ' validation, so the save sees the latest values.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(635366), MessageBoxIcon.Warning, True)
        End Try

        Select Case WarehouseHelpers.OtherOutStockDataForm.mOperation
            Case "NEW"
                If ValidateVoucherInput() = True Then
                    Call WarehouseHelpers.ShowWaitingForm(StringTable.GetString(635408))

                    Call SaveOutStockVoucher()
                    ' After saving a new voucher, only the lines and the remark are cleared. The
                    ' stock, target and employee fields stay filled so the next voucher can reuse
                    ' them.
                    _voucherTable.Clear()
                    txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
                    strRemark.Text = ""

                    ' Putting the caret at the end of the kept text lets the user keep typing or
                    ' replace the value easily.
                    strOutTarget.SelectionStart = strOutTarget.Text.Length
                    strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
                    dtmVoucherDate.Focus()

                    ' A fresh number is built for the next voucher from the current date field.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber("PXK", CDate(dtmVoucherDate.Text))

                    WarehouseHelpers.HideWaitingForm()
                End If
            Case StringTable.GetString(635430)
                If ValidateVoucherInput() = True Then
                    Call WarehouseHelpers.ShowWaitingForm(StringTable.GetString(635442))

                    Call SaveOutStockVoucher()
                    ' In the third mode the form closes straight after saving. Only one voucher is
                    ' produced.
                    Me.Close()

                    WarehouseHelpers.HideWaitingForm()
                End If
            Case "EDIT"
                If ValidateVoucherInput() = True Then
                    ' The edit mode calls the update routine without the waiting form, and the
                    ' form stays open afterwards.
                    Call UpdateOutStockVoucher()
                End If
        End Select
    End Sub
#End Region

#Region "Check điều kiện"
    ''' <summary>
    ''' Checks run in order: posting date, stock name, number present, forbidden characters, then
    ''' uniqueness. The first failure focuses the field at fault and returns False.
    ''' </summary>
    Private Function ValidateVoucherInput() As Boolean
        Try
            ' Only the date field is focused here; no message box is shown by this method for this
            ' check.
            If VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False Then dtmVoucherDate.Focus() : Return False

            If ConversionUtilities.IsNullOrEmptyValue(strOutStockName.Text) Then
                MessageBox.Show(StringTable.GetString(635466), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strOutStockName.Focus()
                ' Opening the dropdown puts the valid choices in front of the user right away.
                strOutStockName.DroppedDown = True
                Return False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show(StringTable.GetString(635486), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            End If
            ' The number is rejected if it holds any character from the set read from the string
            ' table.
            If StringHelper.ContainsAnyChar(strStockVoucherID.Text, StringTable.GetString(635506)) Then
                MessageBox.Show(StringTable.GetString(635514), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus()
                Return False
            End If

            Select Case WarehouseHelpers.OtherOutStockDataForm.mOperation
                Case "NEW"
                    If VoucherService.RecordExists(strStockVoucherID.Text) = True Then
                        MessageBox.Show(StringTable.GetString(635554) & strStockVoucherID.Text & StringTable.GetString(635568), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus()
                        Return False
                    End If
                Case "EDIT"
                    ' In edit mode a number that already exists is allowed only when it is still
                    ' the voucher's own number. For example, keeping the original number passes,
                    ' but changing it to another existing number fails. Both conditions are always
                    ' evaluated because And does not short-circuit.
                    If VoucherService.RecordExists(strStockVoucherID.Text) = True And strStockVoucherID.Text <> WarehouseHelpers.OtherOutStockDataForm.strStockVoucherID.Text Then
                        MessageBox.Show(StringTable.GetString(635608) & strStockVoucherID.Text & StringTable.GetString(635622), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus()
                        Return False
                    End If
            End Select

            Return True
        Catch ex As Exception
            ' Any exception during validation is logged and then treated as a failed check.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(635650), MessageBoxIcon.Warning, False)
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
