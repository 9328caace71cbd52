' Loads and edits a finished-goods stock-in voucher, which has header fields (date, number, stock,
' source, employees, remark) and a grid of content rows. On load, the form reads its mode from
' mOperation on AppUtilities.WarehouseHelpers.FinishGoodDataForm. It fills the header and the row
' table from that form's controls and from mDT_voucherSub. _contentTable is bound to
' dgvVoucherContent and is the state that loading, the row summary and saving all share. Saving
' commits pending grid edits, runs ValidateInput, then saves or updates according to the same mode
' string, so mOperation must be set before this form is shown.
Namespace EasyWareHouseManagement
Partial Public Class frmFinishGoodData_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header setup and grid setup sit in separate Try blocks, so a failure in the first is logged
    ''' and the grid is still bound and formatted.
    ''' </summary>
    Private Sub FormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' DoEvents lets pending window messages run once the form has been moved to its saved
            ' location, before the remaining setup starts.
            Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
            System.Windows.Forms.Application.DoEvents()
            '------------------------------------------------------------
            Try
                ' Each icon path is the startup folder plus a string table entry; if any file is
                ' missing, the empty Catch skips the rest of this block and those buttons keep no
                ' icon.
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(437806))
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(437864))
                btnSave.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(437920))
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(437972))
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(438030))
            Catch

            End Try
            '------------------------------------------------------------

            strInStockName.DataSource = DataAccess.OleDbLoader.Table
            ' The combo shows the name column and keeps the ID column as its value; clearing Text
            ' afterwards leaves the box blank instead of showing the first row.
            strInStockName.DisplayMember = "strInStockName"
            strInStockName.ValueMember = "strInStockID"
            strInStockName.Text = ""

            strRelateEmployee.DataSource = EmployeeData.EmployeeNotifier.cl
            strRelateEmployee.DisplayMember = "ENa"
            strRelateEmployee.ValueMember = "strEmployeeID"
            strRelateEmployee.Text = ""

            ' This combo gets a Copy of the employee table rather than the same instance, so it
            ' does not share a binding position with strRelateEmployee and picking in one does not
            ' move the other.
            strCheckPerson.DataSource = EmployeeData.EmployeeNotifier.cl.Copy
            strCheckPerson.DisplayMember = "ENa"
            strCheckPerson.ValueMember = "strEmployeeID"
            strCheckPerson.Text = ""

            strInSource.DataSource = DataAccess2.AccessTableLoader.LoadedTable
            strInSource.DisplayMember = "strSourceName"
            strInSource.ValueMember = "strSourceID"
            strInSource.Text = ""

            ' Starting from an empty table means the grid still has something to bind if
            ' mOperation matches none of the three cases.
            _contentTable = New System.Data.DataTable
            '------------------------------------------------------------
            Select Case AppUtilities.WarehouseHelpers.FinishGoodDataForm.mOperation
                Case "Add_Voucher"
                    Me.Text = "Add New Finish good Input Voucher"
                    ' Clone copies only the columns of mDT_voucherSub, so a new voucher starts
                    ' with no rows; the Duplicate and Edit cases use Copy, which brings the rows
                    ' too.
                    _contentTable = AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherSub.Clone
                    ' The date is stored as dd-MMM-yyyy text and CDate parses it back, so the new
                    ' number is built from today's date and the "Stock In ID" key.
                    dtmVoucherDate.Text = Date.Today.ToString("dd-MMM-yyyy")
                    strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("Stock In ID", CDate(dtmVoucherDate.Text))
                    strVoucherMaker.Text = Security.FlagTable.Status

                Case "Duplicate_Voucher"
                    Me.Text = "Duplicate Finish good Voucher Input"
                    ' A duplicate keeps the source voucher's rows and header values but gets
                    ' today's date, a fresh number and the current maker, so it is saved as a new
                    ' voucher.
                    _contentTable = AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherSub.Copy
                    dtmVoucherDate.Text = Date.Today.ToString("dd-MMM-yyyy")
                    strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("Stock In ID", CDate(dtmVoucherDate.Text))
                    strInStockName.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strInStockName.Text
                    strInSource.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strInSource.Text
                    strRelateEmployee.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strCheckPerson.Text
                    strRemark.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strRemark.Text
                    strVoucherMaker.Text = Security.FlagTable.Status
                Case "Edit_Voucher"
                    Me.Text = "Edit Finish good Input Voucher"
                    _contentTable = AppUtilities.WarehouseHelpers.FinishGoodDataForm.mDT_voucherSub.Copy
                    ' Edit keeps the source voucher's own number, date and maker; ValidateInput
                    ' runs no existence check in this mode, because the number is already stored.
                    strStockVoucherID.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.dtmVoucherDate.Text
                    strInStockName.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strInStockName.Text
                    strInSource.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strInSource.Text
                    strRelateEmployee.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strCheckPerson.Text
                    strRemark.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strRemark.Text
                    strVoucherMaker.Text = AppUtilities.WarehouseHelpers.FinishGoodDataForm.strVoucherMaker.Text
            End Select
        Catch ex As Exception
            ' Inside a Catch, the VB Err object holds the caught exception, so its number and
            ' description are what gets logged.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": load", MessageBoxIcon.Exclamation, False)
        End Try
        '------------------------------------------------------------
        Try
            ' This runs even after a load failure, binding whatever _contentTable holds at that
            ' point.
            dgvVoucherContent.DataSource = _contentTable
            AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)

            AppUtilities.WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)
            ' Grid columns come from the table schema; if "Material ID" or "strMaterialName" is
            ' absent, the lookup returns Nothing, the exception is logged, and the loop that turns
            ' off sorting is skipped.
            dgvVoucherContent.Columns("Material ID").ReadOnly = True
            dgvVoucherContent.Columns("strMaterialName").MinimumWidth = 50

            '-> Does't allow to sort column in datagridview
            For Each col As DataGridViewColumn In dgvVoucherContent.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(438562), MessageBoxIcon.Exclamation, False)
        End Try
        '------------------------------------------------------------
        Call AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
        ' The summary is built after binding, so it counts the rows copied in for the Duplicate
        ' and Edit modes.
        txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)

        ' The lookup button is one pixel shorter than a grid row and 22 pixels wide, is raised
        ' above the grid and stays hidden until needed, so it can sit over a cell.
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "/Images/CommonButton/findSample.png")
        btnInputDate.Image = Image.FromFile(Application.StartupPath & "/Images/CommonButton/dateTime.png")
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False
    End Sub

    Private Sub OnInputKeyPress(sender As Object, e As KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, strInSource.KeyPress, strRelateEmployee.KeyPress, strCheckPerson.KeyPress
        ' Enter becomes a Tab, so focus moves to the next field; setting Handled keeps the Enter
        ' key from being processed any further.
        If e.KeyChar = vbCr Then SendKeys.Send("{TAB}") : e.Handled = True
    End Sub

    Private Sub HideMaterialListOnEnter(sender As Object, e As EventArgs) Handles dtmVoucherDate.GotFocus, strInStockName.GotFocus, strStockVoucherID.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus
        ' Entering any header field hides the material lookup list, so it does not stay open over
        ' the form.
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HideMaterialListOnSourceFocus(sender As Object, e As EventArgs) Handles strInSource.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub FocusFirstVoucherCell(sender As Object, e As KeyPressEventArgs) Handles strInStockName.KeyPress
        ' Enter in the stock combo moves into the grid instead of tabbing.
        If e.KeyChar = vbCr Then 'select the next control, datagridview
            '----------------------------------------------
            Try
                ' If the grid has no row 0 or no "NO" column, the empty Catch swallows the error
                ' and focus stays where it is; Handled is still set.
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells("NO")
                Me.dgvVoucherContent.Focus()
            Catch ex As Exception
            End Try
            e.Handled = True
        End If
    End Sub

    Private Sub OpenDatePicker(sender As Object, e As EventArgs) Handles btnInputDate.Click
        ' The picker is given the dtmVoucherDate control itself, is disposed once the modal dialog
        ' closes, and focus then goes to the stock combo with both lookup controls hidden.
        Dim datePicker As New frmSMInputDate(dtmVoucherDate)
        datePicker.ShowDialog(Me)
        datePicker.Dispose()
        strInStockName.Focus()
        dgvMaterialList.Visible = False
        btnFindMaterialID.Visible = False
    End Sub

    Private Sub SaveVoucher(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' EndEdit pushes the cell being edited into _contentTable, Validate runs pending
            ' control validation, and AcceptChanges marks every row unchanged; if any of these
            ' fails, the error is logged but the mode switch below still runs.
            dgvVoucherContent.EndEdit() '27.01.2010
            Me.Validate() '27.01.2010
            _contentTable.AcceptChanges() '27.01.2010
            btnFindMaterialID.Visible = False '06.07.2010
            dgvMaterialList.Visible = False '06.07.2010
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": save", MessageBoxIcon.Exclamation, True)
        End Try

        Select Case AppUtilities.WarehouseHelpers.FinishGoodDataForm.mOperation
            '----------------------------------------------------------------------
            Case "Add_Voucher"
                ' After an Add, the form stays open for the next voucher: rows and remark are
                ' cleared, stock, source and employee fields are kept, and a new number is made
                ' from the current date.
                If ValidateInput() = True Then
                    AppUtilities.WarehouseHelpers.ShowWaitingForm(" - Save a Stock In Data (Table InStockName and Tpadding Voucher Sub)")
                    SaveVoucher()
                    _contentTable.Clear()
                    txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
                    strRemark.Text = ""
                    ' The caret is moved to the end of each kept value, so typing adds to it
                    ' instead of replacing a selection.
                    strInSource.SelectionStart = strInSource.Text.Length
                    strRelateEmployee.SelectionStart = strRelateEmployee.Text.Length
                    strCheckPerson.SelectionStart = strCheckPerson.Text.Length
                    dtmVoucherDate.Focus()
                    strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("Stock In ID", CDate(dtmVoucherDate.Text))
                    Call AppUtilities.WarehouseHelpers.HideWaitingForm()
                End If
                '----------------------------------------------------------------------
            Case "Duplicate_Voucher"
                If ValidateInput() = True Then
                    AppUtilities.WarehouseHelpers.ShowWaitingForm(" - Duplicate a Stock In Data (Table InStockName and Tpadding Voucher Sub)")
                    SaveVoucher()
                    ' A duplicate is saved once and the form closes; the waiting form is hidden
                    ' after Close returns.
                    Me.Close()
                    Call AppUtilities.WarehouseHelpers.HideWaitingForm()
                End If
                '----------------------------------------------------------------------
            Case "Edit_Voucher"
                If ValidateInput() = True Then
                    ' Edit goes straight to UpdateVoucher and shows no waiting form.
                    UpdateVoucher()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which returns False and focuses
    ''' the field at fault: posting date, stock name, a non-empty number, disallowed characters,
    ''' then for Add and Duplicate whether the number is already stored; any exception is logged and
    ''' also returns False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try
            ' A rejected date only moves focus back to the date box; no message is shown from
            ' here.
            If Common.VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False Then dtmVoucherDate.Focus() : Return False
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(438852), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Opening the drop-down shows the list, so a stock can be picked right away.
                strInStockName.Focus() : strInStockName.DroppedDown = True : Return False
            End If
            '-----> kiem tra text cua ma phieu 
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then
                MessageBox.Show(StringResources.StringTable.GetString(438872), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus() : Return False
            End If
            ' The number is rejected if it contains any character from the string table entry that
            ' is passed in.
            If Global.Text.StringHelper.ContainsAnyChar(strStockVoucherID.Text, StringResources.StringTable.GetString(438892)) = True Then
                MessageBox.Show(StringResources.StringTable.GetString(438900), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strStockVoucherID.Focus() : Return False
            End If
            Select Case AppUtilities.WarehouseHelpers.FinishGoodDataForm.mOperation
                '---------------------------------------------------------
                Case "Add_Voucher"
                    ' Before a new voucher is saved, the number must not match an existing record;
                    ' the message shows the number between two string table parts.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) = True Then
                        MessageBox.Show(StringResources.StringTable.GetString(438940) & strStockVoucherID.Text & StringResources.StringTable.GetString(438954), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus()
                        Return False
                    End If
                    '---------------------------------------------------------
                Case "Duplicate_Voucher"
                    ' A duplicate is saved as a new voucher, so any existing number blocks it.
                    If Common.VoucherService.RecordExists(strStockVoucherID.Text) = True Then
                        MessageBox.Show(StringResources.StringTable.GetString(438994) & strStockVoucherID.Text & StringResources.StringTable.GetString(439008), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        strStockVoucherID.Focus() : Return False
                    End If
                    '---------------------------------------------------------
            End Select
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ": check inputdata", MessageBoxIcon.Exclamation, False)
            Return False
        End Try
        '----------------------------------------------------------
        Return True
    End Function

End Class
End Namespace
