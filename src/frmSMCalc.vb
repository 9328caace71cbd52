' Builds an arithmetic formula in txtFormula from button clicks or typing, and shows the formula's
' value, that value rounded to two places, and two spelled forms of the rounded value. Button
' handlers pass a fixed string to CalcInput, which splices it into the formula at the selection
' saved in curFPos and curFLength; BackChar deletes at that same saved position. SetCursor copies
' the live selection into those fields after each key or mouse release in txtFormula, and the
' button handlers rely on the saved copy rather than the live selection. After each edit the
' formula is evaluated again, and any conversion failure blanks the outputs. Copy buttons put one
' output box's text on the clipboard, and the form's location is restored on load and saved on
' disposal.
Imports System.Windows.Forms
Imports AppUtilities
Imports DataHelpers
Imports NumberWords

Namespace EasyWareHouseManagement
Public Class frmSMCalc

    '全局变量
    Dim curFPos As Integer
    ''' <summary>
    ''' Together with curFPos above, holds the start and length of the formula selection. Clicking a
    ''' button moves focus away from txtFormula, so these fields keep the place where button input
    ''' goes.
    ''' </summary>
    Dim curFLength As Integer
  
    '自定义函数
    Private Sub CalcInput(ByVal gsCalc As String)

        Try
            ' With an empty formula there is nothing to splice, so the input becomes the whole
            ' text and the caret goes to its end.
            If Len(txtFormula.Text) <= 0 Then
                txtFormula.Text = gsCalc
                curFPos = Len(gsCalc)
                curFLength = 0
            Else
                ' Replaces the saved selection with the input. Example: "12+3" with position 2 and
                ' length 1 plus "*" gives "12*3" and position 3.
                ' The text may have been shortened without a key or mouse event (context menu), so
                ' the saved position and length are kept within the current text.
                curFPos = Math.Min(curFPos, Len(txtFormula.Text))
                ' The saved length is clamped after the position, because the room left for a
                ' selection depends on the clamped position.
                curFLength = Math.Min(curFLength, Len(txtFormula.Text) - curFPos)
                Dim newFormula = txtFormula.Text.Substring(0, curFPos)
                newFormula = newFormula & gsCalc
                ' The tail starts just past the replaced selection and runs to the end of the
                ' text, so the selected characters are dropped.
                newFormula = newFormula & txtFormula.Text.Substring(curFPos + curFLength, Len(txtFormula.Text) - curFPos - curFLength)
                txtFormula.Text = newFormula
                ' The caret moves past the inserted text, and the selection collapses. Consecutive
                ' clicks therefore append in order, so "1" and then "2" at position 0 give "12".
                curFPos = curFPos + Len(gsCalc)
                curFLength = 0
            End If
            ' Assigning Text resets the caret, so the selection is restored from the fields after
            ' the assignment. This keeps typing and the next button click at the same place.
            txtFormula.Focus()
            txtFormula.SelectionStart = curFPos
            txtFormula.SelectionLength = curFLength
            DoCalculate()
        Catch ex As Exception
            ' Only errors from the text edits reach this handler, because DoCalculate catches its
            ' own errors.
            txtValue.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' An empty formula leaves all four outputs unchanged, so their last values remain visible.
    ''' </summary>
    Private Sub DoCalculate()

        Try
            If txtFormula.Text.Length > 0 Then
                ' Text that is already a number is shown exactly as typed. Anything else goes to
                ' the expression evaluator.
                If IsNumeric(txtFormula.Text) = True Then
                    txtValue.Text = txtFormula.Text
                    ' Math.Round on a Decimal rounds half to even by default. For example, 2.345
                    ' becomes 2.34 and 2.355 becomes 2.36. The spelled forms are built from this
                    ' rounded text, not from the full value.
                    txtValue_Round2.Text = Math.Round(CDec(txtValue.Text), 2)
                    txtRMBUpperCase.Text = NumberWordConverter.SpellAmountByDigits(txtValue_Round2.Text)
                    txtRMBUpperCase_E.Text = NumberWordConverter.SpellAmountByGroups(txtValue_Round2.Text)
                Else
                    ' If the result cannot be read by CDec on the next line, the exception clears
                    ' all four outputs together.
                    txtValue.Text = (ConversionUtilities.EvaluateExpressionOrText(txtFormula.Text))
                    txtValue_Round2.Text = Math.Round(CDec(txtValue.Text), 2)
                    txtRMBUpperCase.Text = NumberWordConverter.SpellAmountByDigits(txtValue_Round2.Text)
                    txtRMBUpperCase_E.Text = NumberWordConverter.SpellAmountByGroups(txtValue_Round2.Text)
                End If
            End If
        Catch ex As Exception
            txtValue.Text = ""
            txtValue_Round2.Text = ""
            txtRMBUpperCase.Text = ""
            txtRMBUpperCase_E.Text = ""
        End Try

    End Sub

    '事件处理
    Private Sub btnExit_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnExit.Click, labelExit.Click
        Me.Close()
    End Sub

    Private Sub btnOpenSystemCalc_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnOpenSystemCalc.Click
        ' Starts the system calculator as a separate process, with its window shown and focused.
        ' This form does not track that process.
        Call Shell("Calc.exe", AppWinStyle.NormalFocus)
    End Sub

    Private Sub frmSMCalc_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The image was loaded from a file in frmSMCalc_Load, so it is released here along with
        ' the form.
        WarehouseHelpers.SaveFormLocation(Me)
        If btnExit.Image IsNot Nothing Then
            btnExit.Image.Dispose()
        End If
    End Sub
   
    Private Sub frmSMCalc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        ' Handles pending window messages after the location change and before the icon file is
        ' read.
        Application.DoEvents()
        btnExit.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "flclose3.ico"))
    End Sub

    '数值输入事件处理
    Private Sub btn1_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn1.Click
        ' Each input button follows this same pattern: it passes its literal character to
        ' CalcInput, which handles placement and evaluation.
        CalcInput("1")
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn2.Click
        CalcInput("2")
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn00.Click
        ' Both zeros are inserted as one edit, so a single Back click afterwards removes only one
        ' of them.
        CalcInput("00")
    End Sub

    Private Sub btnDot_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnDot.Click
        CalcInput(".")
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn0.Click
        CalcInput("0")
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn3.Click
        CalcInput("3")
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn4.Click
        CalcInput("4")
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn5.Click
        CalcInput("5")
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn6.Click
        CalcInput("6")
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn7.Click
        CalcInput("7")
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn8.Click
        CalcInput("8")
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btn9.Click
        CalcInput("9")
    End Sub

    Private Sub btnLeftBracket_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnLeftBracket.Click
        CalcInput("(")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAdd.Click
        CalcInput("+")
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnMinus.Click
        CalcInput("-")
    End Sub

    Private Sub btnRightBracket_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnRightBracket.Click
        CalcInput(")")
    End Sub

    Private Sub btnMulti_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnMulti.Click
        CalcInput("*")
    End Sub

    Private Sub btnDivide_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnDivide.Click
        CalcInput("/")
    End Sub

    '按键反应
    Private Sub btnBack_MouseDoubleClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBack.MouseDoubleClick
        BackChar()
        ' Two calls remove two characters, each against the position left by the call before.
        BackChar()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnBack.Click
        BackChar()
    End Sub

    Private Sub BackChar()

        Dim newFormula As String
        Try
            ' The text may have been shortened without a key or mouse event (context menu), so
            ' the saved position and length are kept within the current text.
            curFPos = Math.Min(curFPos, Len(txtFormula.Text))
            curFLength = Math.Min(curFLength, Len(txtFormula.Text) - curFPos)
            ' A selection is removed as a whole and the caret stays at its start. For example,
            ' "12+3" with position 1 and length 2 becomes "13" with position 1.
            If curFLength > 0 Then
                newFormula = txtFormula.Text.Substring(0, curFPos)
                newFormula = newFormula & txtFormula.Text.Substring(curFPos + curFLength, Len(txtFormula.Text) - curFPos - curFLength)
                txtFormula.Text = newFormula
                curFLength = 0
            Else
                If curFPos > 0 Then
                    ' With no selection, the character before the caret is removed. For example,
                    ' "12+3" with the caret at 4 becomes "12+" with the caret at 3.
                    newFormula = txtFormula.Text.Substring(0, curFPos - 1)
                    newFormula = newFormula & txtFormula.Text.Substring(curFPos, Len(txtFormula.Text) - curFPos)
                    txtFormula.Text = newFormula
                    curFPos = curFPos - 1
                    curFLength = 0
                Else
                    ' There is nothing before the caret to delete, so the text, the focus and the
                    ' outputs stay as they are.
                    Exit Sub
                End If
            End If
            txtFormula.Focus()
            txtFormula.SelectionStart = curFPos
            txtFormula.SelectionLength = curFLength

            ' This repeats the evaluation in DoCalculate, with the same number path, the same
            ' expression path and the same clearing on error.
            If txtFormula.Text.Length > 0 Then
                If IsNumeric(txtFormula.Text) = True Then
                    txtValue.Text = txtFormula.Text
                    txtValue_Round2.Text = Math.Round(CDec(txtValue.Text), 2)
                    txtRMBUpperCase.Text = NumberWordConverter.SpellAmountByDigits(txtValue_Round2.Text)
                    txtRMBUpperCase_E.Text = NumberWordConverter.SpellAmountByGroups(txtValue_Round2.Text)
                Else
                    txtValue.Text = (ConversionUtilities.EvaluateExpressionOrText(txtFormula.Text))
                    txtValue_Round2.Text = Math.Round(CDec(txtValue.Text), 2)
                    txtRMBUpperCase.Text = NumberWordConverter.SpellAmountByDigits(txtValue_Round2.Text)
                    txtRMBUpperCase_E.Text = NumberWordConverter.SpellAmountByGroups(txtValue_Round2.Text)
                End If
            End If
            Exit Sub

        Catch ex As Exception
            txtValue.Text = ""
            txtValue_Round2.Text = ""
            txtRMBUpperCase.Text = ""
            txtRMBUpperCase_E.Text = ""
        End Try


    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClear.Click
        txtFormula.Text = ""
        txtValue.Text = ""
        txtValue_Round2.Text = ""
        txtRMBUpperCase.Text = ""
        txtRMBUpperCase_E.Text = ""
        ' The fields are reset as well, so the next button input starts at the beginning of the
        ' empty formula.
        curFPos = 0
        curFLength = 0
        txtFormula.Focus()
        txtFormula.SelectionStart = curFPos
        txtFormula.SelectionLength = curFLength
    End Sub

    '复制
    Private Sub btnCopy_N_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCopy_N.Click
        ' Copies the two-place value. btnCopy_value below copies the unrounded value instead.
        Clipboard.SetDataObject(txtValue_Round2.Text)
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCopy.Click
        Clipboard.SetDataObject(txtRMBUpperCase.Text)
    End Sub

    Private Sub btnCopy_E_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCopy_E.Click
        Clipboard.SetDataObject(txtRMBUpperCase_E.Text)
    End Sub

    'txtValue只用于显示
    Private Sub btnCopy_value_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCopy_value.Click
        Clipboard.SetDataObject(txtValue.Text)
    End Sub

    Private Sub frmCalc_ResizeEnd(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' Only btnExit is passed, so it is the only control re-centred when a resize ends.
        Dim ctrl() As Control = New Control() {btnExit}
        WarehouseHelpers.CenterControlsHorizontally(ctrl)
    End Sub

    Private Sub txtFormula_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormula.KeyUp
        SetCursor()
        ' Typing can change the text directly, so the selection is saved first and then the
        ' formula is evaluated again. Mouse events only move the caret, so they save the selection
        ' without evaluating.
        DoCalculate()
    End Sub

    Private Sub txtFormula_MouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseClick
        SetCursor()
    End Sub

    Private Sub txtFormula_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseUp
        SetCursor()
    End Sub

    Private Sub SetCursor()

        ' Changes to the text that bring no key or mouse event to txtFormula leave these fields
        ' stale. CalcInput and BackChar clamp the fields to the text length for that case.
        curFPos = txtFormula.SelectionStart
        curFLength = txtFormula.SelectionLength

    End Sub
End Class
End Namespace
