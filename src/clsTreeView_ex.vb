' Tree view that draws a one-pixel frame in the theme's primary color each time its base handler
' has processed message 15.
Namespace EasyWareHouseManagement
Public Class clsTreeView_ex
    Inherits TreeView

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then
            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
            With g
                Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                    ' Subtracting one from the width and height keeps the right and bottom edges
                    ' on visible pixels.
                    .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            End With
            g.Dispose()
        End If
    End Sub

End Class
End Namespace
