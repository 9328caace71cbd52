Namespace EasyWareHouseManagement
Public Class clsDataGridView_ex
    Inherits DataGridView


    ''' <summary>
    ''' After the base paint, this draws a theme-coloured outline inside the client area, sized as
    ''' in the combo box.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado

            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

            With g
                .DrawRectangle(New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor), Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
            End With

            g.Dispose()

        End If
    End Sub

    Public Event EnterKeyDown()

    Public Event EscKeyDown()

    Public Event ArrowUpKeyDown(ByRef Handled As Boolean)
    Public Event ArrowDownKeyDown(ByRef Handled As Boolean)


    ''' <summary>
    ''' Enter and Escape are handled both here and in ProcessDataGridViewKey, so the form gets the
    ''' events whichever path the key takes. Masking with Keys.KeyCode drops Shift, Ctrl and Alt, so
    ''' Shift+Enter also counts as Enter.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean

        If (keyData And Keys.KeyCode) = Keys.Enter Then
            ' The event is raised before the move, so handlers still see the current cell.
            RaiseEvent EnterKeyDown()
            ' Enter moves on like Tab instead of the grid's default Enter handling.
            Return MyBase.ProcessTabKey(keyData)
        ElseIf (keyData And Keys.KeyCode) = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessTabKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If

    End Function
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean


        If e.KeyCode = Keys.Enter Then
           RaiseEvent EnterKeyDown()
            Return MyBase.ProcessTabKey(e.KeyCode)
        ElseIf e.KeyCode = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessEscapeKey(e.KeyCode)
        ElseIf e.KeyCode = Keys.Up Then 'Handle up
            ' Handled starts as False. A handler sets it to True to stop the grid's own row move.
            Dim Handled As Boolean
            RaiseEvent ArrowUpKeyDown(Handled)
            If Handled = True Then
                Return True
            Else
                Return MyBase.ProcessUpKey(e.KeyCode)
            End If
        ElseIf e.KeyCode = Keys.Down Then 'Handle down
            Dim Handled As Boolean
            RaiseEvent ArrowDownKeyDown(Handled)
            If Handled = True Then
                Return True
            Else
                Return MyBase.ProcessDownKey(e.KeyCode)
            End If
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function

End Class
End Namespace
