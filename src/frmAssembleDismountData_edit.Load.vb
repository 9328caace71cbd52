' Sets up and tears down a form for editing an assemble or dismount voucher, which has a "before"
' side and an "after" side, each with a voucher-content grid, a material-list grid and a
' find-material button. On load it restores the saved window position, loads the button images and
' binds the stock and employee combo boxes. It then reads the operation value on
' WarehouseHelpers.AssembleDismountDataForm, copies tables and header values from that form, and
' binds and formats both content grids. On closing it saves the settings of all four grids and the
' form position. Key and focus handlers move input through the header fields and keep the material
' pickers hidden.
Imports AppUtilities
Imports Common
Imports DataAccess
Imports Diagnostics
Imports EmployeeData
Imports Security
Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form

#Region " 窗体事件 "

    ''' <summary>
    ''' Saves the state of each of the four grids and then the window position, which HandleFormLoad
    ''' reads back through RestoreFormLocation.
    ''' </summary>
    Private Sub HandleFormClosing(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent_after)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvMaterialList_after)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvVoucherContent_before)
        Call WarehouseHelpers.SaveGridChanges(Me, Me.dgvMaterialList_before)
        Call WarehouseHelpers.SaveFormLocation(Me)
    End Sub

    Private Sub HandleFormLoad(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles Me.Load
        Try
            WarehouseHelpers.RestoreFormLocation(Me)
            ' Processes pending window messages so the restored position is applied before the
            ' rest of the loading work runs.
            System.Windows.Forms.Application.DoEvents()

            ' If any image file cannot be loaded, the error is ignored and the remaining buttons
            ' after it get no image.
            Try
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & _
                                                       "\image\btnDelete.png")
                btnSave.Image = Image.FromFile(Application.StartupPath & _
                                                       "\image\btnSave.bmp")
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & _
                                                       "\image\btnHelpTip.bmp")
            Catch
            End Try

            Me.strStockName.DataSource = OleDbLoader.Table
            Me.strStockName.DisplayMember = "StockName"
            Me.strStockName.ValueMember = "StockName"
            Me.strStockName.Text = ""


            Me.strRelateEmployee.DataSource = EmployeeNotifier.cl
            Me.strRelateEmployee.DisplayMember = "strEmployeeName"
            Me.strRelateEmployee.ValueMember = "strEmployeeName"
            Me.strRelateEmployee.Text = ""

            ' Copy gives the check-person combo its own table, so its selection is not tied to
            ' strRelateEmployee through a shared binding on the same DataTable.
            Me.strCheckPerson.DataSource = EmployeeNotifier.cl.Copy
            Me.strCheckPerson.DisplayMember = "strEmployeeName"
            Me.strCheckPerson.ValueMember = "strEmployeeName"
            Me.strCheckPerson.Text = ""

            _voucherTable = New DataTable
            _afterContentTable = New DataTable

            ' The mode comes from the calling form. A value matching no case leaves both tables as
            ' the empty ones created above, with no columns, and leaves the title unchanged.
            Select Case WarehouseHelpers.AssembleDismountDataForm.mOperation
                Case "add_assemble"

                    Me.Text = "装配单据-增加"
                    ' Clone copies only the column layout, so a new assemble voucher starts with
                    ' empty grids. The dismount and edit cases below use Copy, which also brings
                    ' over the caller's rows.
                    _voucherTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_before.Clone
                    _afterContentTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_after.Clone
                    Me.dtmVoucherDate.Text = Date.Today.ToString("yyyy-MM-dd")
                    ' The voucher number is built from a type prefix and the date just written to
                    ' the text box, read back with CDate. "ZZ" is used for assemble and "CX" for
                    ' dismount.
                    Me.strStockVoucherID.Text = VoucherService.BuildDocumentNumber("ZZ", CDate(Me.dtmVoucherDate.Text))
                    Me.strVoucherMaker.Text = FlagTable.Status

                Case "add_dismount"
                    Me.Text = "拆卸单据-增加"
                    _voucherTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_before.Copy
                    _afterContentTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_after.Copy

                    Me.dtmVoucherDate.Text = Date.Today.ToString("yyyy-MM-dd")
                    Me.strStockVoucherID.Text = VoucherService.BuildDocumentNumber("CX", CDate(Me.dtmVoucherDate.Text))
                    Me.strStockName.Text = WarehouseHelpers.AssembleDismountDataForm.strStockName.Text
                    Me.strRelateEmployee.Text = WarehouseHelpers.AssembleDismountDataForm.strRelateEmployee.Text
                    Me.strCheckPerson.Text = WarehouseHelpers.AssembleDismountDataForm.strCheckPerson.Text
                    Me.strRemark.Text = WarehouseHelpers.AssembleDismountDataForm.strRemark.Text
                    Me.strVoucherMaker.Text = FlagTable.Status

                Case "viewEdit_dismount_after"
                    Me.Text = "拆卸单据-编辑"
                    _voucherTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_before.Copy
                    _afterContentTable = WarehouseHelpers.AssembleDismountDataForm.mDT_voucherSub_after.Copy

                    Me.strStockVoucherID.Text = WarehouseHelpers.AssembleDismountDataForm.strStockVoucherID.Text
                    Me.dtmVoucherDate.Text = WarehouseHelpers.AssembleDismountDataForm.dtmVoucherDate.Text
                    Me.strStockName.Text = WarehouseHelpers.AssembleDismountDataForm.strStockName.Text
                    Me.strRelateEmployee.Text = WarehouseHelpers.AssembleDismountDataForm.strRelateEmployee.Text
                    Me.strCheckPerson.Text = WarehouseHelpers.AssembleDismountDataForm.strCheckPerson.Text
                    Me.strRemark.Text = WarehouseHelpers.AssembleDismountDataForm.strRemark.Text
                    Me.strVoucherMaker.Text = WarehouseHelpers.AssembleDismountDataForm.strVoucherMaker.Text

            End Select
        Catch ex As Exception
            ' Err.Number and Err.Description hold the caught exception's details. Binding below
            ' still runs after a failure here.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->frmAssembleDismountData_edit_Load", MessageBoxIcon.Exclamation, False)
        End Try

        ' Runs whether or not the first block succeeded, so the grids are bound to whatever tables
        ' the mode selection left.
        Try
            Me.dgvVoucherContent_before.DataSource = _voucherTable
            Me.dgvVoucherContent_after.DataSource = _afterContentTable

            Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent_before)
            Call WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent_after)
            Call WarehouseHelpers.ApplyEditableGridStyle(Me.dgvVoucherContent_before)
            Call WarehouseHelpers.ApplyEditableGridStyle(Me.dgvVoucherContent_after)
            ' Looking up a column by name throws if the bound table has no such column. The catch
            ' then skips the remaining setup steps in this block.
            Me.dgvVoucherContent_before.Columns("SerialID").ReadOnly = True
            Me.dgvVoucherContent_after.Columns("SerialID").ReadOnly = True
            Me.dgvVoucherContent_before.Columns("MaterialID").MinimumWidth = 50
            Me.dgvVoucherContent_after.Columns("MaterialID").MinimumWidth = 50

            Dim col As DataGridViewColumn
            ' Sorting is turned off on every column, so rows keep the order of the bound table.
            For Each col In Me.dgvVoucherContent_before.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For Each col In Me.dgvVoucherContent_after.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "->frmAssembleDismountData_edit_Load", MessageBoxIcon.Exclamation, False)
        End Try

        '状态信息颜色设定
        Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, Me.panelTotalRow_before, Me.txtTotalRow_before)
        ' Gives the total-row panels and text boxes of both sides the shared form background
        ' color.
        Call WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, Me.panelTotalRow_after, Me.txtTotalRow_after)
        ' Runs once the grids are bound and styled.
        Call RecalculateTotals()

        Try
            ' Sizes each find button to the height of its grid's new-row line. If the grid has no
            ' new row, NewRowIndex is -1 and the lookup throws. The catch then leaves the
            ' remaining buttons unsized and without images.
            Me.btnFindMaterialID_before.Height = Me.dgvVoucherContent_before.Rows(Me.dgvVoucherContent_before.NewRowIndex).Height
            Me.btnFindMaterialID_before.Width = 22
            Me.btnFindMaterialID_before.Image = Image.FromFile(Application.StartupPath & "/Image/btnFindMaterialID.bmp")
            Me.btnFindMaterialID_before.BringToFront()

            Me.btnFindMaterialID_after.Height = Me.dgvVoucherContent_after.Rows(Me.dgvVoucherContent_after.NewRowIndex).Height
            Me.btnFindMaterialID_after.Width = 22
            Me.btnFindMaterialID_after.Image = Image.FromFile(Application.StartupPath & "/Image/btnFindMaterialID.bmp")
            Me.btnFindMaterialID_after.BringToFront()
            Me.btnInputDate.Image = Image.FromFile(Application.StartupPath & "/Image/btnInputDate.png")
        Catch ex As Exception

        End Try
        ' Called last, so both pickers and both find buttons start out hidden after sizing.
        Call HidePickerControls()
    End Sub
    Private Sub HandleEnterKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
 dtmVoucherDate.KeyPress, strRelateEmployee.KeyPress, _
strCheckPerson.KeyPress
        ' ControlChars.Cr is Enter. It is turned into Tab to move to the next field, and Handled stops the
        ' key from reaching the control.
        If e.KeyChar = ControlChars.Cr Then
            ' The Tab key press moves focus to the next control in tab order.
            System.Windows.Forms.SendKeys.Send("{Tab}")
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Focusing any of these header fields closes the material pickers. strCheckPerson is not in
    ''' this list.
    ''' </summary>
    Private Sub HandleHidePickers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtmVoucherDate.GotFocus, _
    strStockName.GotFocus, strStockVoucherID.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus
        HidePickerControls()
    End Sub
    ''' <summary>
    ''' Enter in the stock field jumps to the MaterialID cell of the first "before" row. If that
    ''' grid has no rows, the lookup throws and focus stays put, but the key is still marked
    ''' handled.
    ''' </summary>
    Private Sub strStockName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strStockName.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Try
                Me.dgvVoucherContent_before.CurrentCell = Me.dgvVoucherContent_before.Rows(0).Cells("MaterialID")
                Me.dgvVoucherContent_before.Focus()
            Catch
            End Try
            e.Handled = True
        End If
    End Sub
    Private Sub HandleDateButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDate.Click

        ' The date dialog receives the date control itself. Using disposes the dialog once it
        ' closes.
        Using fDate As New frmSMInputDate(Me.dtmVoucherDate)
            fDate.ShowDialog(Me)
        End Using
        ' Afterwards focus moves to the stock field, the next field after the date.
        Me.strStockName.Focus()
        HidePickerControls()
    End Sub
#End Region

    ''' <summary>
    ''' Hides the material lists and find buttons of both sides. Other handlers call it whenever
    ''' focus leaves the grids for a header field.
    ''' </summary>
    Private Sub HidePickerControls()
        Me.dgvMaterialList_after.Visible = False
        Me.dgvMaterialList_before.Visible = False
        Me.btnFindMaterialID_after.Visible = False
        Me.btnFindMaterialID_before.Visible = False
    End Sub


End Class
End Namespace
