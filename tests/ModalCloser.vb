''' <summary>
''' Test helper: closes the message boxes that the code under test shows, and keeps their texts.
''' </summary>
Public Class ModalCloser
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private WithEvents closeTimer As New Timer With {.Interval = 200}

    Public Sub New()
        closeTimer.Start()
    End Sub
    Private Sub closeTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closeTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal Then
                Texts.Add(String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & f.Text)
                f.Close()
            End If
        Next
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        closeTimer.Dispose()
    End Sub
End Class
