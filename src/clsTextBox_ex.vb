' Bordered, multiline text box that redraws its frame in the theme's primary color after its base
' handler has processed message 15.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel.Design

Namespace EasyWareHouseManagement
Public Class clsTextBox_ex
    Inherits TextBox

    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.FixedSingle
        ' Multiline frees the height from the font, so the box's height can be set freely.
        Me.Multiline = True
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado
            ' With no border there is nothing to recolor, so no frame is drawn.
            If Me.BorderStyle <> BorderStyle.None Then
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

                With g
                    Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                        .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                    End Using
                End With

                g.Dispose()
            End If
        End If
    End Sub

End Class
End Namespace
