' Fixed-size, borderless label that draws a line in the theme color along its bottom after the
' base handler processes message 15.
Namespace EasyWareHouseManagement
Public Class clsLabel_underLine
    Inherits Label

    Public Sub New()
        MyBase.New()
        Me.AutoSize = False
        Me.BorderStyle = BorderStyle.None
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

            With g
                Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                    ' The line starts on the last pixel row, so a 30-pixel-high label draws it at
                    ' y 29 across its full width.
                    .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 1, Me.ClientRectangle.Width, 1)
                End Using
            End With

            g.Dispose()

        End If

    End Sub

End Class
End Namespace
