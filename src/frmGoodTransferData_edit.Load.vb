' Sets up and drives the goods-transfer voucher edit form. On load it binds the warehouse and
' employee combo boxes, fills the header fields and detail grid from the shared list form
' WarehouseHelpers.GoodTransferDataForm according to its mOperation value, and then styles the
' grid. Key and focus handlers move input between fields and keep the material list popup hidden.
' Saving commits grid edits, runs ValidateVoucherInput, and then calls SaveTransfer or
' UpdateGoodTransfer. The list form's mOperation, mDT_voucherSub and header controls must be set
' before this form loads, because both Load and Save read them.
Imports AppUtilities
Imports Common
Imports DataAccess
Imports DataHelpers
Imports Diagnostics
Imports Security
Imports Text

Namespace EasyWareHouseManagement
Partial Public Class frmGoodTransferData_edit
    Inherits Form

    Private Sub frmGoodTransferData_edit_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim oColumn As DataGridViewColumn
        Try
            Call WarehouseHelpers.RestoreFormLocation(Me)
            Application.DoEvents() '強制刷新畫面,顯示Form控制項

            ' The inner Try with an empty Catch lets a missing or unreadable icon file leave its
            ' button without an image, while the combo and grid setup that follows still runs.
            Try
                btnMoveUp.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(467998))    '上一筆
                btnDeleteCurrentRow.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468056))   '刪除此列
                btnSave.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468112))    '儲存
                btnHelpTip.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468164)) '提示
                btnSelectColumn.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468222))   '選擇欄
            Catch
            End Try

            strInStockName.DataSource = OleDbLoader.Table
            strInStockName.DisplayMember = ResourceStrings.StringTable.GetString(468288)
            strInStockName.ValueMember = ResourceStrings.StringTable.GetString(468316)
            ' Binding a DataSource selects its first row, so clearing Text leaves the combo empty
            ' until the user or the edit branch below fills it.
            strInStockName.Text = ""

            ' Copy gives this combo its own DataTable. If both warehouse combos were bound to the
            ' same table on one form, they would share a CurrencyManager, and choosing in one
            ' would change the other. The two employee combos are split the same way.
            strOutStockName.DataSource = OleDbLoader.Table.Copy()
            strOutStockName.DisplayMember = ResourceStrings.StringTable.GetString(468344)
            strOutStockName.ValueMember = ResourceStrings.StringTable.GetString(468372)
            strOutStockName.Text = ""

            strRelateEmployee.DataSource = EmployeeData.EmployeeNotifier.mDt_EmployeeData
            strRelateEmployee.DisplayMember = ResourceStrings.StringTable.GetString(468400)
            strRelateEmployee.ValueMember = ResourceStrings.StringTable.GetString(468434)
            strRelateEmployee.Text = ""

            strCheckPerson.DataSource = EmployeeData.EmployeeNotifier.mDt_EmployeeData.Copy()
            strCheckPerson.DisplayMember = ResourceStrings.StringTable.GetString(468468)
            strCheckPerson.ValueMember = ResourceStrings.StringTable.GetString(468502)
            strCheckPerson.Text = ""

            ' The empty table means the grid binding below always gets a non-null source, even if
            ' no Case matches or an exception skips both branches.
            Me._voucherTable = New DataTable

            Select Case WarehouseHelpers.GoodTransferDataForm.mOperation
                Case ResourceStrings.StringTable.GetString(468536) '新增
                    Me.Text = ResourceStrings.StringTable.GetString(468546)
                    ' Clone copies only the schema of the list form's detail table, so a new
                    ' voucher starts with no rows.
                    Me._voucherTable = WarehouseHelpers.GoodTransferDataForm.mDT_voucherSub.Clone()      '當前項目清單 DataTable
                    dtmVoucherDate.Text = Date.Today.ToString(ResourceStrings.StringTable.GetString(468564)) '系統日期
                    ' The voucher number is built from the date text written on the line above.
                    ' CDate must be able to parse that formatted text, or the exception is caught
                    ' and logged below and the remaining header fields stay unset.
                    strStockVoucherID.Text = VoucherService.BuildDocumentNumber(ResourceStrings.StringTable.GetString(468570), CDate(dtmVoucherDate.Text))
                    strVoucherMaker.Text = FlagTable.Status
                Case ResourceStrings.StringTable.GetString(468580) '修改
                    Me.Text = ResourceStrings.StringTable.GetString(468592)
                    ' Copy takes both the schema and the rows, so edits in this grid do not touch
                    ' the list form's table directly.
                    Me._voucherTable = WarehouseHelpers.GoodTransferDataForm.mDT_voucherSub.Copy()
                    strStockVoucherID.Text = WarehouseHelpers.GoodTransferDataForm.strStockVoucherID.Text
                    dtmVoucherDate.Text = WarehouseHelpers.GoodTransferDataForm.dtmVoucherDate.Text
                    strOutStockName.Text = WarehouseHelpers.GoodTransferDataForm.strOutStockName.Text
                    strInStockName.Text = WarehouseHelpers.GoodTransferDataForm.strInStockName.Text
                    strRelateEmployee.Text = WarehouseHelpers.GoodTransferDataForm.strRelateEmployee.Text
                    strCheckPerson.Text = WarehouseHelpers.GoodTransferDataForm.strCheckPerson.Text
                    strRemark.Text = WarehouseHelpers.GoodTransferDataForm.strRemark.Text
                    strVoucherMaker.Text = WarehouseHelpers.GoodTransferDataForm.strVoucherMaker.Text
            End Select
        Catch ex As Exception
            ' Only logged, not rethrown, so the grid setup below still runs after a failure here.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(468610), _
                            MessageBoxIcon.Exclamation, False)
        End Try

        ' A separate Try so a failure in the grid formatting does not undo the header setup above,
        ' and the reverse.
        Try
            dgvVoucherContent.DataSource = Me._voucherTable
            Call WarehouseHelpers.FormatGridColumns(Me, dgvVoucherContent)
            Call WarehouseHelpers.ApplyEditableGridStyle(dgvVoucherContent)
            dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(468624)).ReadOnly = True  '設定欄位為唯讀
            dgvVoucherContent.Columns(ResourceStrings.StringTable.GetString(468658)).MinimumWidth = 50   '最小寬度

            ' Every column is set not sortable, so clicking a header cannot reorder the rows shown
            ' from _voucherTable.
            For Each oColumn In dgvVoucherContent.Columns
                oColumn.SortMode = DataGridViewColumnSortMode.NotSortable    '設定各個欄位不可排序
            Next
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(468688), _
                            MessageBoxIcon.Exclamation, False)
        End Try

        '---設定SUM-----------
        WarehouseHelpers.SetControlsBackColor(WarehouseHelpers.FormBackColor, New Control() {panelTotalRow, txtTotalRow})
        ' The summary row text is computed once here from the rows bound at load time.
        txtTotalRow.Text = VoucherService.BuildGridSummary(dgvVoucherContent)
        '-------------------------------------
        btnFindMaterialID.Height = dgvVoucherContent.Rows(dgvVoucherContent.NewRowIndex).Height - 1
        btnFindMaterialID.Width = 22
        btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468702))
        btnInputDate.Image = Image.FromFile(Application.StartupPath & ResourceStrings.StringTable.GetString(468762))

        ' BringToFront keeps the button drawn above the grid whenever it is shown later. It stays
        ' hidden until it is needed.
        btnFindMaterialID.BringToFront()
        btnFindMaterialID.Visible = False
    End Sub



    ''' <summary>
    ''' For the date, employee, checker and out-warehouse fields, a configured key character is
    ''' swapped for a configured SendKeys sequence. Setting Handled stops the original character
    ''' from reaching the control.
    ''' </summary>
    Private Sub HandleSendKeysKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles dtmVoucherDate.KeyPress, _
                                                strRelateEmployee.KeyPress, strCheckPerson.KeyPress, strOutStockName.KeyPress
        If e.KeyChar = ResourceStrings.StringTable.GetString(468822) Then
            SendKeys.Send(ResourceStrings.StringTable.GetString(468828))
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When focus moves to any of these header fields, the material list popup is hidden so it
    ''' cannot stay open over the form.
    ''' </summary>
    Private Sub HideMaterialListOnFocus(sender As Object, e As System.EventArgs) Handles dtmVoucherDate.GotFocus, strInStockName.GotFocus, _
                                                            strStockVoucherID.GotFocus, strRemark.GotFocus, strRelateEmployee.GotFocus, strOutStockName.GotFocus
        dgvMaterialList.Visible = False
    End Sub

    Private Sub HideMaterialListOnEnter(sender As Object, e As System.EventArgs)
        dgvMaterialList.Visible = False
    End Sub

    ''' <summary>
    ''' Only the in-warehouse combo uses this key. It jumps straight to a named column in the grid's
    ''' first row, so entry goes on into the detail lines.
    ''' </summary>
    Private Sub FocusFirstVoucherCell(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles strInStockName.KeyPress
        If e.KeyChar = ResourceStrings.StringTable.GetString(468842) Then
            ' The empty Catch ignores failures such as a missing first row or column. Handled is
            ' still set, so the key is used up either way.
            Try
                dgvVoucherContent.CurrentCell = dgvVoucherContent.Rows(0).Cells(ResourceStrings.StringTable.GetString(468848))
                dgvVoucherContent.Focus()
            Catch
            End Try
            e.Handled = True
        End If
    End Sub

    Private Sub OpenInputDateDialog(sender As Object, e As EventArgs) Handles btnInputDate.Click
        ' The date dialog is created with the voucher date control.
        Dim oForm As New frmSMInputDate(dtmVoucherDate)
        oForm.ShowDialog(Me)                   '單據日期清單
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        oForm.Dispose()
        strOutStockName.Focus()
        dgvMaterialList.Visible = False
        btnFindMaterialID.Visible = False
    End Sub


    '儲存單據內容
    Private Sub SaveVoucher(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            ' EndEdit pushes any cell still being edited into _voucherTable before validation and
            ' saving read it.
            dgvVoucherContent.EndEdit()
            Me.Validate()
            ' AcceptChanges marks every row Unchanged and drops rows marked Deleted. After this,
            ' the save routines cannot tell added, modified and deleted rows apart by RowState.
            _voucherTable.AcceptChanges()
            btnFindMaterialID.Visible = False
            dgvMaterialList.Visible = False
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(468878), _
                            MessageBoxIcon.Exclamation, True)
        End Try

        ' Both branches validate first. Only the branch that calls SaveTransfer shows the waiting
        ' form around the work. A failure in the commit block above is logged, but this dispatch
        ' still runs.
        Select Case WarehouseHelpers.GoodTransferDataForm.mOperation
            Case ResourceStrings.StringTable.GetString(468910)
                If ValidateVoucherInput() = True Then
                    WarehouseHelpers.ShowWaitingForm(ResourceStrings.StringTable.GetString(468920))
                    SaveTransfer()
                    WarehouseHelpers.HideWaitingForm()
                End If

            Case ResourceStrings.StringTable.GetString(468932)
                If ValidateVoucherInput() = True Then
                    Call UpdateGoodTransfer()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Checks run in a fixed order: posting date, in-warehouse, out-warehouse, the two warehouses
    ''' being different, voucher number present, number free of forbidden characters, and number
    ''' uniqueness. The first failure puts focus on its control and returns False. If an exception
    ''' is caught, no Return runs and the Function gives back its default, False.
    ''' </summary>
    Private Function ValidateVoucherInput() As Boolean
        Try
            '必須輸入內容驗證---
            If VoucherService.ValidatePostingDate(dtmVoucherDate.Text) = False Then
                dtmVoucherDate.Focus()
                Return False
            End If
            If ConversionUtilities.IsNullOrEmptyValue(strInStockName.Text) Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(468944), AppInfo.AppConfig.AppTitle, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strInStockName.Focus()
                ' DroppedDown opens the combo's list, so the user can pick a warehouse at once.
                strInStockName.DroppedDown = True
                Return False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strOutStockName.Text) Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(468964), AppInfo.AppConfig.AppTitle, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strOutStockName.Focus()
                strOutStockName.DroppedDown = True
                Return False
            End If

            ' The two warehouses are compared by their displayed text, so two entries with the
            ' same name are treated as the same warehouse.
            If strOutStockName.Text = strInStockName.Text Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(468984), AppInfo.AppConfig.AppTitle, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strOutStockName.Focus()
                strOutStockName.DroppedDown = True
                Return False
            End If

            If ConversionUtilities.IsNullOrEmptyValue(strStockVoucherID.Text) Then         '檢查是否有輸入單號
                MessageBox.Show(ResourceStrings.StringTable.GetString(469016), AppInfo.AppConfig.AppTitle, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If
            ' The number is rejected if it contains any character from the configured set.
            If StringHelper.ContainsAnyChar(strStockVoucherID.Text, ResourceStrings.StringTable.GetString(469036)) Then
                MessageBox.Show(ResourceStrings.StringTable.GetString(469044), AppInfo.AppConfig.AppTitle, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strStockVoucherID.Focus()
                Return False
            End If


            '--單號是否已存在-----------
            Select Case WarehouseHelpers.GoodTransferDataForm.mOperation
                Case ResourceStrings.StringTable.GetString(469074)        '新增
                    ' For a new voucher, any existing record with this number blocks the save.
                    If VoucherService.RecordExists(Me.strStockVoucherID.Text) Then
                        '是否已存在同一單號
                        MessageBox.Show(ResourceStrings.StringTable.GetString(469084) & Me.strStockVoucherID.Text & ResourceStrings.StringTable.GetString(469098), _
                            AppInfo.AppConfig.AppTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
                        Me.strStockVoucherID.Focus()
                        Return False
                    End If

                Case ResourceStrings.StringTable.GetString(469126)      '修改資料

                    '更動了單號,且已存在相同的單號
                    If VoucherService.RecordExists(Me.strStockVoucherID.Text) And _
                        Not (Me.strStockVoucherID.Text = WarehouseHelpers.GoodTransferDataForm.strStockVoucherID.Text) Then
                        MessageBox.Show(ResourceStrings.StringTable.GetString(469138) & Me.strStockVoucherID.Text & _
                                                ResourceStrings.StringTable.GetString(469152), _
                                        AppInfo.AppConfig.AppTitle, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        Me.strStockVoucherID.Focus()
                        Return False
                    End If
            End Select

            ' Reached only after every check above has passed.
            Return True

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ResourceStrings.StringTable.GetString(469180), _
                        MessageBoxIcon.Exclamation, False)
        End Try
    End Function

End Class
End Namespace
