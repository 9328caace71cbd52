' Lets the user create, edit or view one stock-information record in a dialog that reads the grid
' and the mOperation mode of WarehouseHelpers.StockInfoForm. Load picks the mode from mOperation.
' For edit and view it fills the fields from the grid's current row and locks the fields that must
' not change. Save checks the stock name in new mode, then calls DataAdd or DataUpdate. Both write
' to the DataTable shared through OleDbLoader, push it through its adapter and repaint the parent
' grid. The stock-name handlers keep an ErrorProvider mark in step with the same rules that Save
' enforces.
Imports AppInfo
Imports AppUtilities
Imports DataAccess
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Text

Namespace EasyWareHouseManagement
''' <summary>
''' Holds no state of its own beyond constants: the mode, the selected row and the data table all
''' live in other objects, so the caller must set mOperation and the grid's current row before this
''' form loads.
''' </summary>
Public Class frmStockInfo_edit
    '在庫名に使用できない文字
    Private Const INVALID_CHARS As String = "'"""
    ' The modes that frmStockInfo sets in mOperation: "c" new, "u" edit, "r" view.
    Private Const gstrConst_New_Mode As String = "c"
    ''' <summary>
    ''' Edit mode keeps the stock name read-only because DataUpdate finds the row to change by that
    ''' name.
    ''' </summary>
    Private Const gstrConst_Edit_Mode As String = "u"
    ''' <summary>
    ''' View mode disables btnSave, but labelSave shares the save handler, which therefore has its
    ''' own view-mode exit.
    ''' </summary>
    Private Const gstrConst_Enquire_Mode As String = "r"
    ' The name that the error log records for this dialog's saves.
    Private Const gREGIEST_KEY_NAME As String = "StockInfo"
    ' Button images, under the program folder.
    Private Const gstrPictureFilePath As String = "\Images\"
    Private Const gstrgImage_save_PictureName As String = "save.png"
    Private Const gstrgImage_cancel_PictureName As String = "cancel.png"

    ''*****************************************************************************************************
    '機能: frmStockInfo_edit_Load
    '引数: sender   - フォーム
    '      e        - イベント　データ
    '機能説明: 　フォームがロードしたとき初期処理
    '戻り値:  なし
    ''*****************************************************************************************************
    Private Sub frmStockInfo_edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '******************************************************************** 
        ': ローカル変数定義
        '******************************************************************** 
        Dim rowCurrent As DataGridViewRow
        ' Missing or unreadable image files are ignored, so the buttons simply show no image and
        ' the form still opens.
        Try
            btnSave.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & gstrPictureFilePath & gstrgImage_save_PictureName)
            btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & gstrPictureFilePath & gstrgImage_cancel_PictureName)
        Catch
        End Try

        ' In new mode this row is not used; only the edit and view branches read its cells.
        rowCurrent = WarehouseHelpers.StockInfoForm.dgvDBList.CurrentRow

        ' The mode is read from the parent form on every event rather than stored here, so Load
        ' and Save act on whatever value it holds at that moment.
        Select Case WarehouseHelpers.StockInfoForm.mOperation
            Case gstrConst_New_Mode
                strStockName.Focus()
                ' Shows the time the form opened; DataAdd stores its own Now at save time, so the
                ' saved value can differ by the time spent in the dialog.
                dtmRecordSetupTime.Text = Now.ToString
                Me.Text = "在庫情報の新規"

            Case gstrConst_Edit_Mode
                ' Locking the name keeps it equal to the grid row's value, which DataUpdate
                ' matches on; TabStop off makes Tab skip the locked field.
                strStockName.ReadOnly = True
                strStockName.TabStop = False
                strStockName.Text = rowCurrent.Cells("StockName").Value
                strLocation.Text = Convert.ToString(rowCurrent.Cells("Location").Value)
                strResponsiblePerson.Text = Convert.ToString(rowCurrent.Cells("ResponsiblePerson").Value)
                strPhone.Text = Convert.ToString(rowCurrent.Cells("Phone").Value)
                strRemark.Text = Convert.ToString(rowCurrent.Cells("Remark").Value)
                ' Shown for reference only; DataUpdate never writes RecordSetupTime back.
                dtmRecordSetupTime.Text = Convert.ToString(rowCurrent.Cells("RecordSetupTime").Value)
                strLocation.Focus()
                Me.Text = "在庫情報の編集"

            Case gstrConst_Enquire_Mode
                btnSave.Enabled = False
                strStockName.ReadOnly = True
                strLocation.ReadOnly = True
                strResponsiblePerson.ReadOnly = True
                strPhone.ReadOnly = True
                strRemark.ReadOnly = True
                strStockName.Text = rowCurrent.Cells("StockName").Value
                strLocation.Text = Convert.ToString(rowCurrent.Cells("Location").Value)
                strResponsiblePerson.Text = Convert.ToString(rowCurrent.Cells("ResponsiblePerson").Value)
                strPhone.Text = Convert.ToString(rowCurrent.Cells("Phone").Value)
                strRemark.Text = Convert.ToString(rowCurrent.Cells("Remark").Value)
                dtmRecordSetupTime.Text = Convert.ToString(rowCurrent.Cells("RecordSetupTime").Value)
                Me.Text = "在庫情報の参照"
            ' Any other mode value closes the dialog during Load, before the user can enter
            ' anything.
            Case Else
                Me.Close()
        End Select

    End Sub

    ''*****************************************************************************************************
    '機能: btnSave_Click
    '引数: sender   - オブジェクト・インスタンス
    '      e        - イベント　データ
    '機能説明: 　登録ボタンをクリックしたときの処理
    '戻り値:  なし
    ''*****************************************************************************************************
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        ' An exception raised here outside DataAdd and DataUpdate, which catch their own, is
        ' logged under this form's name and the StockInfo key, and the dialog stays open.
        Try
            '******************************************************************** 
            ': 動作モード毎の処理
            '******************************************************************** 
            Select Case WarehouseHelpers.StockInfoForm.mOperation
                '***************************************************************** 
                ': 新規モード
                '***************************************************************** 
                Case gstrConst_New_Mode
                    '**********************************************
                    ': 入力チェック
                    '**********************************************
                    '******************************************************************** 
                    ': 空白だったら
                    '******************************************************************** 
                    If Trim(strStockName.Text).Length <= 0 Then
                        ' Trim makes a name of only spaces count as empty, e.g. "   " trims to
                        ' length 0 and is refused here.
                        Me.ErrorProvider1.SetError(Me.strStockName, ConstMsg.MESSAGE_INPUT_ERROR_NULL)
                        MessageBox.Show(ConstMsg.MESSAGE_INPUT_ERROR_NULL, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockName.Focus()
                        Exit Sub
                    End If

                    '******************************************************************** 
                    ': 使用できない文字をチェック
                    '******************************************************************** 
                    If StringHelper.ContainsAnyChar(strStockName.Text, INVALID_CHARS) = True Then
                        ' INVALID_CHARS holds a single quote and a double quote, so a name such as
                        ' Shelf"A stops here; the message is the same constant TextChanged marks
                        ' for this case.
                        MessageBox.Show(ConstMsg.MESSAGE_INPUT_ERROR_IDENTICALNAME, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockName.Focus()
                        Exit Sub
                    End If

                    '新規モードだったとき
                    If OleDbLoader.RowExists(strStockName.Text) And WarehouseHelpers.StockInfoForm.mOperation = gstrConst_New_Mode Then
                        ' Reached when RowExists reports the name; with And both sides are
                        ' evaluated, and the mode test is always true inside this Case.
                        MessageBox.Show(ConstMsg.MESSAGE_INPUT_ERROR_SAMENAME, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strStockName.Focus()
                        Exit Sub
                    End If

                    '**********************************************
                    ': 入力チェック問題なければ登録処理
                    '**********************************************
                    If DataAdd() = True Then
                        ' Runs only after DataAdd returned True, passing a text that embeds the
                        ' stock name; on failure the dialog stays open so the user can retry or
                        ' cancel.
                        DatabaseHelper.InsertRecord("      在庫名:" & strStockName.Text & "   ")
                        Me.Close()
                    End If
                    '***************************************************************** 
                    ': 編集モード
                    '***************************************************************** 
                Case gstrConst_Edit_Mode
                    '**********************************************
                    ': 問題なければ登録処理
                    '**********************************************
                    If DataUpdate() = True Then
                        DatabaseHelper.InsertRecord("      在庫名:" & strStockName.Text & "   ")
                        Me.Close()
                    End If
                    '***************************************************************** 
                    ': 参照モード
                    '***************************************************************** 
                Case gstrConst_Enquire_Mode
                    ' View mode leaves without saving or closing; only Cancel closes the dialog.
                    Exit Sub
                Case Else
                    Me.Close()
            End Select

        Catch
            ' Err.Number and Err.Description are filled from the caught exception, so no exception
            ' variable is needed.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":" & gREGIEST_KEY_NAME, MessageBoxIcon.Exclamation, False)
        End Try

    End Sub
    ''*****************************************************************************************************
    '機能: 登録処理
    '引数: なし
    '機能説明:　在庫情報新規登録処理
    '戻り値:  True - 成功、False - 失敗
    ''*****************************************************************************************************
    Private Function DataAdd() As Boolean
        '******************************************************************** 
        ': ローカル変数定義
        '******************************************************************** 
        Dim objRow As DataRow

        ' The result starts as False, so any path that leaves without an explicit Return reports
        ' failure.
        DataAdd = False
        Try

            ' NewRow follows the table's schema, so every column named below must exist in
            ' OleDbLoader.Table or the assignment throws and the Catch rolls back.
            objRow = OleDbLoader.Table.NewRow
            objRow("StockName") = strStockName.Text
            objRow("Location") = strLocation.Text
            objRow("ResponsiblePerson") = strResponsiblePerson.Text
            objRow("Phone") = strPhone.Text
            objRow("Remark") = strRemark.Text
            objRow("RecordSetupTime") = Now
            OleDbLoader.Table.Rows.Add(objRow)

            ' The adapter sends the pending insert to the database; AcceptChanges then marks the
            ' row unchanged so a later Update does not send it again.
            OleDbLoader.Adapter.Update(OleDbLoader.Table)
            OleDbLoader.Table.AcceptChanges()
            ' Repaints the parent grid so the accepted row shows there.
            WarehouseHelpers.StockInfoForm.dgvDBList.Refresh()
            Return True
        Catch
            ' RejectChanges drops every pending change in the shared table, not only this row, so
            ' the unsaved new row vanishes from the grid.
            OleDbLoader.Table.RejectChanges()
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":" & gREGIEST_KEY_NAME, MessageBoxIcon.Error, False)
            Return (False)
        End Try

    End Function

    ''*****************************************************************************************************
    '機能: 更新処理
    '引数: なし
    '機能説明:　在庫情報更新登録処理
    '戻り値:  True - 成功、False - 失敗
    ''*****************************************************************************************************
    Private Function DataUpdate() As Boolean
        '******************************************************************** 
        ': ローカル変数定義
        '******************************************************************** 
        Dim objRow As DataRow

        DataUpdate = False
        Try

            ' Every row whose StockName equals the text is changed; the name is locked in edit
            ' mode, so this is the row loaded in Load. If none matches, nothing is pending, Update
            ' sends nothing and the function still returns True.
            For Each objRow In OleDbLoader.Table.Rows
                '******************************************************************** 
                ': 更新対象レコード検索
                '******************************************************************** 
                If objRow("StockName") = Me.strStockName.Text Then
                    ' StockName and RecordSetupTime are left untouched, so only these four columns
                    ' can change in edit mode.
                    objRow("Location") = strLocation.Text
                    objRow("ResponsiblePerson") = strResponsiblePerson.Text
                    objRow("Phone") = strPhone.Text
                    objRow("Remark") = strRemark.Text
                End If
            Next objRow

            '************************************************************** 
            ': 更新処理
            '************************************************************** 
            OleDbLoader.Adapter.Update(OleDbLoader.Table)
            OleDbLoader.Table.AcceptChanges()
            WarehouseHelpers.StockInfoForm.dgvDBList.Refresh()

            Return True

        Catch
            ' Restores the in-memory values if the database write fails, so the grid again shows
            ' what was stored.
            OleDbLoader.Table.RejectChanges()
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":" & gREGIEST_KEY_NAME, MessageBoxIcon.Error, False)
            Return (False)
        End Try
    End Function

    ''*****************************************************************************************************
    '機能: strStockName_KeyPress
    '引数: sender   - オブジェクト　インスタンス
    '      e        - イベント　データ
    '機能説明: 　キー押下が発生されたとき
    '戻り値:  なし
    ''*****************************************************************************************************
    Private Sub strStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    strPhone.KeyPress, strResponsiblePerson.KeyPress, strLocation.KeyPress, strStockName.KeyPress
        ' A Tab that reaches KeyPress in one of these four fields is replaced by a sent Tab and
        ' marked handled, so focus moves on; strRemark is not in the list and keeps its own Tab
        ' behaviour.
        If CStr(e.KeyChar) = vbTab Then
            SendKeys.Send("{Tab}")
            e.Handled = True
        End If
    End Sub

    ''*****************************************************************************************************
    '機能: strStockName_LostFocus
    '引数: sender   - オブジェクト　インスタンス
    '      e        - イベント　データ
    '機能説明:フォーカスを失った場合
    '戻り値:  なし
    ''*****************************************************************************************************
    Private Sub strStockName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles strStockName.LostFocus
        ' Flags a duplicate name only in new mode; the next text change overwrites or clears this
        ' mark through TextChanged.
        If strStockName.Text.Length > 0 Then
            If OleDbLoader.RowExists(strStockName.Text) And WarehouseHelpers.StockInfoForm.mOperation = gstrConst_New_Mode Then
                Me.ErrorProvider1.SetError(Me.strStockName, ConstMsg.MESSAGE_INPUT_ERROR_IDENTICALNAME)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and repeats the first two save checks, so the mark follows the
    ''' current text; setting an empty string removes it.
    ''' </summary>
    Private Sub strStockName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strStockName.TextChanged
        '******************************************************************** 
        ': 空白だったら
        '******************************************************************** 
        If Trim(strStockName.Text).Length <= 0 Then
            Me.ErrorProvider1.SetError(Me.strStockName, ConstMsg.MESSAGE_INPUT_ERROR_NULL)
        Else
            '******************************************************************** 
            ': 使用できない文字をチェック
            '******************************************************************** 
            If StringHelper.ContainsAnyChar(strStockName.Text, INVALID_CHARS) = True Then
                Me.ErrorProvider1.SetError(Me.strStockName, ConstMsg.MESSAGE_INPUT_ERROR_IDENTICALNAME)
            Else
                Me.ErrorProvider1.SetError(Me.strStockName, "")
            End If
        End If
    End Sub

    ''*****************************************************************************************************
    '機能: btnCancel_Click
    '引数: sender   - オブジェクト　インスタンス
    '      e        - イベント　データ
    '機能説明: キャンセルボタンをクリックしたとき
    '戻り値:  なし
    ''*****************************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Closing without saving leaves the shared table as it was, since edits reach it only
        ' through DataAdd or DataUpdate.
        Me.Close()
    End Sub

End Class
End Namespace
