' Panel that draws a one-pixel frame in the theme's primary color over its client area after its
' base handler processes message 15.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel.Design

Namespace EasyWareHouseManagement
Public Class clsPanel_ex
    Inherits Panel


    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado

            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

            With g
                Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                    ' Subtracting one keeps the frame inside the panel: a 200 by 100 area gets
                    ' edges at x 199 and y 99.
                    .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            End With

            g.Dispose()

        End If
    End Sub


End Class
End Namespace
