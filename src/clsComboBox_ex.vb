' Flat combo box that draws a one-pixel border in the theme's primary color after its base handler
' has processed message 15.
Imports System.ComponentModel.Design

Namespace EasyWareHouseManagement
Public Class clsComboBox_ex
    Inherits ComboBox
    Public Sub New()
        MyBase.New()
        Me.FlatStyle = FlatStyle.Flat
    End Sub 'New

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
            With g
                Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                    ' Subtracting one keeps the edges inside the control: a 120 by 21 client area
                    ' puts them at x 119 and y 20.
                    .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            End With
            g.Dispose()
        End If
    End Sub


End Class
End Namespace
