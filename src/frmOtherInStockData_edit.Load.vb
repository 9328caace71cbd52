' Sets up and saves an "other in-stock" voucher whose header fields and detail grid are seeded
' from the shared parent form in AppUtilities.WarehouseHelpers.OtherInStockDataForm. On load, the
' four lookup combo boxes are bound to shared tables. The parent's mOperation string then picks
' one of three modes, which decides how _voucherTable is built and which header values are copied
' or generated. The same mOperation is read again by ValidateVoucherInput and SaveVoucher.
' Together they choose the duplicate-number rule, whether SaveInStock or UpdateInStock runs, and
' whether the form stays open for the next entry or closes.
Namespace EasyWareHouseManagement
Partial Public Class frmOtherInStockData_edit
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The saved position is restored first, and DoEvents lets the form repaint there
            ' before the slower binding work below runs.
            AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
            Windows.Forms.Application.DoEvents()
            ' The empty Catch means a missing or unreadable icon only leaves buttons without
            ' images; it does not abort the rest of the load.
            Try
                btnMoveUp.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\moveup.ico")
                btnDeleteCurrentRow.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\delete.ico")
                btnSave.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\save.ico")
                btnHelpTip.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\questionMark.ico")
                btnMoreInSource.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\add.ico")
                btnSelectColumn.Image = Drawing.Image.FromFile(Application.StartupPath & "\pic\selectColumn.ico")
            Catch
            End Try
            '初始化控件
            strInStockName.DataSource = DataAccess.OleDbLoader.Table
            ' Display and value members are the same column, so the selected value equals the
            ' shown text. Later code only reads .Text. Clearing Text after binding removes the
            ' first row that binding selects automatically.
            strInStockName.DisplayMember = "_Name_"
            strInStockName.ValueMember = "_Name_"
            strInStockName.Text = ""
            '初始化经手人
            strRelateEmployee.DataSource = EmployeeData.EmployeeNotifier.EmployeeTable
            strRelateEmployee.DisplayMember = "_NAME_"
            strRelateEmployee.ValueMember = "_NAME_"
            strRelateEmployee.Text = ""
            '初始化入库审核人：
            strCheckPerson.DataSource = EmployeeData.EmployeeNotifier.EmployeeTable.Copy
            strCheckPerson.DisplayMember = "_NAME_"
            strCheckPerson.ValueMember = "_NAME_"
            strCheckPerson.Text = ""

            '初始化入账来源
            strInSource.DataSource = AppServices.ContactRefresher.InSourceTable
            strInSource.DisplayMember = "_NAME_"
            strInSource.ValueMember = "_NAME_"
            strInSource.Text = ""
            ' If mOperation matches none of the three cases, this empty, column-less table is what
            ' gets bound. The column lookups in the second Try then fail and are logged.
            _voucherTable = New DataTable
            Select Case AppUtilities.WarehouseHelpers.OtherInStockDataForm.mOperation
                Case "立即添加"
                    Me.Text = "基于单头的单身添加"
                    ' Clone copies only the schema, so this mode starts with an empty grid. The
                    ' other two modes use Copy and bring over the parent's detail rows.
                    _voucherTable = AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherSub.Clone
                    Me.dtmVoucherDate.Text = Date.Today.ToString("yyyy-MM-dd")
                    ' The number is built from the "BO" prefix and the date parsed back out of the
                    ' textbox. The yyyy-MM-dd text written just above is what makes CDate succeed
                    ' here.
                    Me.strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("BO", CDate(dtmVoucherDate.Text))
                    Me.strVoucherMaker.Text = Security.FlagTable.Status
                Case "开始添加"
                    Me.Text = "添加单据（新单）"
                    _voucherTable = AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherSub.Copy
                    Me.dtmVoucherDate.Text = Date.Today.ToString("yyyy-MM-dd")
                    Me.strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("BO", CDate(dtmVoucherDate.Text))
                    Me.strInStockName.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strInStockName.Text
                    Me.strInSource.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strInSource.Text
                    Me.strRelateEmployee.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strRelateEmployee.Text
                    Me.strCheckPerson.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strCheckPerson.Text
                    Me.strRemark.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strRemark.Text
                    Me.strVoucherMaker.Text = Security.FlagTable.Status
                Case "继续添加"
                    Me.Text = "添加重复单据（被复制的单据）"
                    _voucherTable = AppUtilities.WarehouseHelpers.OtherInStockDataForm.mDT_voucherSub.Copy
                    ' This mode keeps the parent's voucher number. ValidateVoucherInput accepts
                    ' that number as already existing only while it stays unchanged.
                    Me.strStockVoucherID.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strStockVoucherID.Text
                    Me.dtmVoucherDate.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.dtmVoucherDate.Text
                    Me.strInStockName.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strInStockName.Text
                    Me.strInSource.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strInSource.Text
                    Me.strRelateEmployee.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strRelateEmployee.Text
                    Me.strCheckPerson.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strCheckPerson.Text
                    Me.strRemark.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strRemark.Text
                    Me.strVoucherMaker.Text = AppUtilities.WarehouseHelpers.OtherInStockDataForm.strVoucherMaker.Text
            End Select
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " ", MessageBoxIcon.Exclamation, False)
        End Try

        Try
            ' This runs in its own Try, so the grid is still bound and formatted even if the
            ' header setup above failed.
            dgvVoucherContent.DataSource = Me._voucherTable
            Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, Me.dgvVoucherContent)
            Call AppUtilities.WarehouseHelpers.ApplyEditableGridStyle(Me.dgvVoucherContent)
            ' Columns are looked up by their header names, so _voucherTable must contain 序号 and 数量
            ' columns or this block stops at the first missing one.
            Me.dgvVoucherContent.Columns("序号").ReadOnly = True
            Me.dgvVoucherContent.Columns("数量").MinimumWidth = 50
            ' With sorting turned off, clicking a header cannot reorder rows, so the grid keeps
            ' the table's row order.
            For Each d_clm As DataGridViewColumn In Me.dgvVoucherContent.Columns
                d_clm.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " ", MessageBoxIcon.Exclamation, False)
        End Try
        ' From here to the end of Load, nothing is inside a Try. A missing zoomselect or inputdate
        ' icon therefore raises an exception out of the Load handler, unlike the icons above.
        Call AppUtilities.WarehouseHelpers.SetControlsBackColor(AppUtilities.WarehouseHelpers.FormBackColor, New Control() {Me.panelTotalRow, Me.txtTotalRow})
        txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
        ' The lookup button is sized one pixel shorter than a grid row so it can sit inside a
        ' cell. BringToFront keeps it drawn above the grid once it is made visible.
        Me.btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        Me.btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Drawing.Image.FromFile(Application.StartupPath & "/pic/zoomselect.ico")
        btnInputDate.Image = Drawing.Image.FromFile(Application.StartupPath & "/pic/inputdate.ico")
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False
    End Sub
    ''' <summary>
    ''' Pressing Enter in these header fields moves focus to the next control as Tab would. Handled
    ''' stops the Enter character itself from reaching the control.
    ''' </summary>
    Private Sub HandleInputKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, strInSource.KeyPress, strRelateEmployee.KeyPress, strCheckPerson.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send("{tab}")
            e.Handled = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Giving focus to any of these header fields hides the floating material list that belongs to
    ''' the grid.
    ''' </summary>
    Private Sub HideMaterialListOnFocus(sender As Object, e As System.EventArgs) Handles dtmVoucherDate.GotFocus, strRemark.GotFocus, strStockVoucherID.GotFocus, strInStockName.GotFocus, strRelateEmployee.GotFocus
        Me.dgvMaterialList.Visible = False
    End Sub

    Private Sub HideMaterialListOnInSourceFocus(sender As Object, e As System.EventArgs) Handles strInSource.GotFocus
        Me.dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' Pressing Enter in the category combo jumps to the 代码 cell of the first grid row. The empty
    ''' Catch covers a grid with no rows or no such column.
    ''' </summary>
    Private Sub FocusFirstVoucherCell(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles strInStockName.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Try
                Me.dgvVoucherContent.CurrentCell = Me.dgvVoucherContent.Rows(0).Cells("代码")
                Me.dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub OpenInputDateDialog(sender As System.Object, e As System.EventArgs) Handles btnInputDate.Click
        ' The dialog receives the date control itself. Dispose is called explicitly because a form
        ' shown with ShowDialog is not disposed when it closes.
        Dim frmSm_InputDate As New frmSMInputDate(Me.dtmVoucherDate)
        frmSm_InputDate.ShowDialog(Me)
        frmSm_InputDate.Dispose()
        Me.strInStockName.Focus()
        Me.dgvMaterialList.Visible = False
        Me.btnFindMaterialID.Visible = False
    End Sub


    Private Sub SaveVoucher(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            ' EndEdit commits a cell still being edited into _voucherTable. AcceptChanges then
            ' marks every row Unchanged before the save routines run.
            Me.dgvVoucherContent.EndEdit()
            Me.Validate()
            _voucherTable.AcceptChanges()
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " ", MessageBoxIcon.Exclamation, True)
        End Try
        ' The validation result decides whether anything is saved. A failure has already moved
        ' focus to the offending control.
        Select Case AppUtilities.WarehouseHelpers.OtherInStockDataForm.mOperation
            Case "立即添加"
                If ValidateVoucherInput() = False Then
                    Exit Sub
                Else
                    ' The Finally hides the waiting form even if SaveInStock throws.
                    AppUtilities.WarehouseHelpers.ShowWaitingForm("保存基于单头的单身添加。用户")
                    Try
                    SaveInStock()
                    ' After saving, the grid and remark are cleared and a new number is generated
                    ' from the current date. The other header fields are kept, and their carets
                    ' are put at the end of the text, ready for the next voucher.
                    Me._voucherTable.Clear()
                    Me.txtTotalRow.Text = Common.VoucherService.BuildGridSummary(dgvVoucherContent)
                    Me.strRemark.Text = ""
                    Me.strInSource.SelectionStart = Me.strInSource.Text.Length
                    Me.strRelateEmployee.SelectionStart = Me.strRelateEmployee.Text.Length
                    Me.strCheckPerson.SelectionStart = Me.strCheckPerson.Text.Length
                    Me.dtmVoucherDate.Focus()
                    Me.strStockVoucherID.Text = Common.VoucherService.BuildDocumentNumber("BO", CDate(dtmVoucherDate.Text))
                    Finally
                        AppUtilities.WarehouseHelpers.HideWaitingForm()
                    End Try
                End If
            Case "开始添加"
                If ValidateVoucherInput() = False Then
                    Exit Sub
                Else
                    AppUtilities.WarehouseHelpers.ShowWaitingForm("保存开始添加。用户")
                    Try
                    SaveInStock()
                    ' Close runs inside the Try, and the Finally still hides the waiting form
                    ' afterwards.
                    Me.Close()
                    Finally
                        AppUtilities.WarehouseHelpers.HideWaitingForm()
                    End Try
                End If
            Case "继续添加"
                If ValidateVoucherInput() = False Then
                    Exit Sub
                Else
                    ' This mode shows no waiting form and leaves the form open after
                    ' UpdateInStock.
                    UpdateInStock()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, returning False after focusing
    ''' the relevant control. If an exception is logged, the function falls off its end, and a VB
    ''' Boolean function then returns False.
    ''' </summary>
    Private Function ValidateVoucherInput() As Boolean
        Try
            If Common.VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False Then
                dtmVoucherDate.Focus()
                Return False
            End If
            ' On an empty category, the drop-down is opened so the user can pick one straight
            ' away.
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) = True Then
                MessageBox.Show("请选择一个入库类别！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strInStockName.Focus()
                strInStockName.DroppedDown = True
                Return False
            End If
            If DataHelpers.ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) = True Then
                MessageBox.Show("单号不能为空", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If
            ' In new-voucher mode, any number that RecordExists reports is rejected, including the
            ' one generated during load.
            If AppUtilities.WarehouseHelpers.OtherInStockDataForm.mOperation = "开始添加" AndAlso Common.VoucherService.RecordExists(strStockVoucherID.Text) = True Then
                MessageBox.Show("单号已存在，请分配一个新单号！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If
            Select Case AppUtilities.WarehouseHelpers.OtherInStockDataForm.mOperation
                Case "立即添加"
                    ' Immediate-add mode applies the same existence rule with a different message.
                    If Common.VoucherService.RecordExists(Me.strStockVoucherID.Text) = True Then
                        MessageBox.Show("注意，单号 " & strStockVoucherID.Text & " 已存在，而且正在使用中！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If
                Case "继续添加"
                    ' A number is rejected only if it exists and differs from the parent's. For
                    ' example, with parent number X, keeping X passes even though X exists, while
                    ' changing it to an existing Y fails. Because And evaluates both sides,
                    ' RecordExists is always queried.
                    If Common.VoucherService.RecordExists(Me.strStockVoucherID.Text) = True And strStockVoucherID.Text <> AppUtilities.WarehouseHelpers.OtherInStockDataForm.strStockVoucherID.Text Then
                        MessageBox.Show("注意，单号 " & strStockVoucherID.Text & " 已存在，而且正在使用中！", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockVoucherID.Focus()
                        Return False
                    End If
            End Select
            Return True
        Catch ex As Exception
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & " ", MessageBoxIcon.Exclamation, False)
        End Try
    End Function
End Class
End Namespace
