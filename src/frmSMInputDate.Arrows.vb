' Draws small filled triangles on three controls whenever they repaint: downward on
' BottomArrowLabel and DownArrowLabel, upward on FirstMonthBar. Each handler builds three points
' from the control's current size, so the arrows follow resizing.
Namespace EasyWareHouseManagement
Partial Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    Private Sub PaintBottomArrow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BottomArrowLabel.Paint
        Try
            Dim D As Drawing.Graphics = e.Graphics
            Dim Arr() As Point
            ' The tip sits 4 px above the bottom edge, and the 10 px base is 5 px higher. For a
            ' 20x20 label the points are (10,16), (5,11) and (15,11).
            Dim P1 As Point = New Point((BottomArrowLabel.Width / 2), BottomArrowLabel.Height - 4)
            Dim P2 As Point = New Point((BottomArrowLabel.Width / 2) - 5, BottomArrowLabel.Height - 5 - 4)
            Dim P3 As Point = New Point((BottomArrowLabel.Width / 2) + 5, BottomArrowLabel.Height - 5 - 4)
            Arr = New Point() {P1, P2, P3}
            ' The fill colour comes from ArrowColorLabel, not from the label being painted.
            Using B As New SolidBrush(ArrowColorLabel.ForeColor)
                D.FillPolygon(B, Arr)
            End Using
        Catch ex As Exception
        End Try

    End Sub

    Private Sub PaintUpArrow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FirstMonthBar.Paint
        Try
            Dim D As Drawing.Graphics = e.Graphics
            Dim Arr() As Point
            ' The tip touches the top edge at y 0 and the 12 px base lies at y 6, so the triangle
            ' points up.
            Dim P1 As Point = New Point((FirstMonthBar.Width / 2) - 1, 0)
            Dim P2 As Point = New Point((FirstMonthBar.Width / 2) - 7, 6)
            Dim P3 As Point = New Point((FirstMonthBar.Width / 2) + 5, 6)
            Arr = New Point() {P1, P2, P3}
            Using B As New SolidBrush(FirstMonthBar.ForeColor)
                D.FillPolygon(B, Arr)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PaintDownArrow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DownArrowLabel.Paint
        Try
            If DownArrowLabel.Height < 5 Then Exit Sub
            Dim D As Drawing.Graphics = e.Graphics
            Dim Arr() As Point
            ' The tip is 3 px above the bottom and the base runs from centre-7 to centre+3, so the
            ' whole arrow sits 2 px left of centre.
            Dim P1 As Point = New Point(CInt(DownArrowLabel.Width / 2) - 2, DownArrowLabel.Height - 3)
            Dim P2 As Point = New Point(CInt(DownArrowLabel.Width / 2) - 7, DownArrowLabel.Height - 5 - 3)
            Dim P3 As Point = New Point(CInt(DownArrowLabel.Width / 2) + 3, DownArrowLabel.Height - 5 - 3)
            Arr = New Point() {P1, P2, P3}
            Using B As New SolidBrush(DownArrowLabel.ForeColor)
                D.FillPolygon(B, Arr)
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
