' Drives a date picker built from a seven-by-seven grid of day labels, looked up by name as D01 to
' D49, that each keep their date as a "year/month/day" string in Tag. BuildCalendar fills that
' grid from a start date, colours it by month, stacks three month bars beside it and writes week
' numbers into N1 to N7. SetSelectedDate syncs the year, month and day spinners and recentres the
' grid, while the arrow, wheel and month-bar handlers scroll it by passing a date derived from
' DateLabel01.Tag back into BuildCalendar. _selectedDate is shared by all of them, and
' _spinnerEventsEnabled lets the day-click handler write the spinners without OnDateInputChanged
' reacting.
Imports DateUtilities

Namespace EasyWareHouseManagement
Partial Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each spinner assignment can raise ValueChanged, which re-enters OnDateInputChanged while
    ''' _spinnerEventsEnabled is True, so _selectedDate is set first.
    ''' </summary>
    Private Sub SetSelectedDate(ByVal d As Date, ByVal isClick As Boolean)
        _selectedDate = d
        nudYear.Value = d.Year
        nudMonth.Value = d.Month
        nudDay.Value = d.Day
        ' Going back 22 days always puts d in row 4, the middle row. For a Wednesday, d-22 is a
        ' Tuesday, its Sunday is d-23, cell 1 is d-22 and d lands in cell 24.
        BuildCalendar(DateAdd("d", -22, d), True)
    End Sub
    Private Sub BuildCalendar(ByVal ThisDay As Date, ByVal isAdjustDay As Boolean)
        ' Any failure is swallowed, leaving whatever cells were already rewritten.
        Try
            Dim strDateName As String = ""
            Dim D0 As Date
            If isAdjustDay = True Then
                ' Weekday with Sunday first returns 1 for Sunday, so for a Wednesday (4) this
                ' steps back 3 days to the Sunday. Cell 1 is D0 plus one day, so every row starts
                ' on a Monday.
                D0 = DateAdd("d", 1 - Weekday(ThisDay, FirstDayOfWeek.Sunday), ThisDay)
            Else
                ' Without adjustment the grid keeps its current first cell and is only redrawn,
                ' for example to move the highlight.
                D0 = DateAdd("d", -1, DateLabel01.Tag)
            End If
            Dim i As Byte
            Dim ThisD As Date
            ' Cells run left to right, seven per row, each one day after the previous.
            For i = 1 To 49 Step 1
                ThisD = DateAdd("d", i, D0)
                Me.Controls("D" + Format(i, "00")).Tag = ThisD.Year & "/" & ThisD.Month & "/" & ThisD.Day
                Me.Controls("D" + Format(i, "00")).Text = ThisD.Day

                Me.Controls("D" + Format(i, "00")).Font = New Font(DateLabel01.Font.FontFamily, 10)
                ' Year and month are joined as text so that only cells in the selected date's
                ' month get _currentMonthColor.
                If Not ((_selectedDate.Year & _selectedDate.Month) = (ThisD.Year & ThisD.Month)) Then
                    ' Equal real and integer division means an even month, so adjacent months
                    ' outside the selection alternate between two colours.
                    If ThisD.Month / 2 = ThisD.Month \ 2 Then
                        Me.Controls("D" + Format(i, "00")).BackColor = _evenMonthColor
                    Else
                        Me.Controls("D" + Format(i, "00")).BackColor = _oddMonthColor
                    End If
                Else
                    Me.Controls("D" + Format(i, "00")).BackColor = _currentMonthColor
                    If _selectedDate = ThisD Then
                        strDateName = Me.Controls("D" + Format(i, "00")).Name
                        Me.Controls("D" + Format(i, "00")).Font = New Font(DateLabel01.Font.FontFamily, 18)
                    End If
                End If
            Next

            ' The three bars take the months of the first cells of rows 1, 4 and 7.
            FirstMonthBar.Text = CDate(DateLabel01.Tag).Month
            MonthLabel2.Text = CDate(DateLabel22.Tag).Month
            DownArrowLabel.Text = CDate(DayCellLabel43.Tag).Month
            Dim _M1 As Byte = 0
            Dim _M2 As Byte = 0
            Dim _M3 As Byte = 0
            ' Only each row's first cell, the Monday, is checked, so a bar counts the rows that
            ' begin in its month.
            For i = 1 To 49 Step 7
                Dim _TD As Date = CDate(Me.Controls("D" + Format(i, "00")).Tag)
                ' The ElseIf order matters when two bars show the same month: rows go to the
                ' earlier bar and the later one counts zero.
                If _TD.Month = FirstMonthBar.Text Then
                    _M1 += 1
                    FirstMonthBar.BackColor = Me.Controls("D" + Format(i, "00")).BackColor
                ElseIf _TD.Month = MonthLabel2.Text Then
                    _M2 += 1
                    MonthLabel2.BackColor = Me.Controls("D" + Format(i, "00")).BackColor
                ElseIf _TD.Month = DownArrowLabel.Text Then
                    _M3 += 1
                    DownArrowLabel.BackColor = Me.Controls("D" + Format(i, "00")).BackColor
                End If
            Next

            ' If rows 1 and 2 start in one month and rows 3 to 7 in the next, the counts are 2, 5
            ' and 0, so the bars are two and five cells tall and the third collapses.
            FirstMonthBar.Height = _M1 * DateLabel01.Height
            MonthLabel2.Top = FirstMonthBar.Top + FirstMonthBar.Height
            MonthLabel2.Height = _M2 * DateLabel01.Height
            DownArrowLabel.Top = MonthLabel2.Top + MonthLabel2.Height
            DownArrowLabel.Height = _M3 * DateLabel01.Height

            TitleLabel.Text = CDate(DateLabel01.Tag).Year
            TitleLabel.BackColor = FirstMonthBar.BackColor

            ' The selected cell gets _headerColor only after the bars have copied their colours
            ' from the first-column cells, so a selected Monday doesn't tint a bar.
            If strDateName.Length > 0 Then
                Me.Controls(strDateName).BackColor = _headerColor
            End If

            Dim weekStartLabel As Label
            Dim weekEndLabel As Label
            Dim i1 As Byte
            For i1 = 1 To 7 Step 1
                weekStartLabel = Me.Controls("D" + Format(((i1 - 1) * 7) + 1, "00"))
                weekEndLabel = Me.Controls("D" + Format(((i1 - 1) * 7) + 7, "00"))
                Dim weekStartDate As Date = CDate(weekStartLabel.Tag)
                Dim weekEndDate As Date = CDate(weekEndLabel.Tag)
                ' A row that crosses a year boundary takes its week number from its Sunday and is
                ' shown in _disabledColor.
                If weekStartDate.Year <> weekEndDate.Year Then
                    Me.Controls("N" + CStr(i1)).Text = DateHelper.GetWeekOfYear(weekEndDate)
                    Me.Controls("N" + CStr(i1)).BackColor = _disabledColor
                Else
                    Me.Controls("N" + CStr(i1)).Text = DateHelper.GetWeekOfYear(CDate(weekStartLabel.Tag))
                    Me.Controls("N" + CStr(i1)).BackColor = _hoverColor
                End If
            Next
        Catch : End Try
    End Sub

    ''' <summary>
    ''' The grid is rebuilt from the 1st of the bar's month minus 7 days, which puts the 1st in row
    ''' 1 only when it is a Sunday and in row 2 otherwise. The year comes from cell 1 because the
    ''' first bar always shows cell 1's month.
    ''' </summary>
    Private Sub OnFirstMonthBarClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstMonthBar.Click
        Dim D As Date
        If (CDbl(FirstMonthBar.Text)) = 12 Then
            D = CDate(CDate(DateLabel01.Tag).Year & "/" & FirstMonthBar.Text & "/" & "1")
            BuildCalendar(DateAdd("d", -7, D), True)
            Exit Sub
        End If
        D = CDate(CDate(DateLabel01.Tag).Year & "/" & FirstMonthBar.Text & "/" & "1")
        BuildCalendar(DateAdd("d", -7, D), True)
    End Sub
    ''' <summary>
    ''' Same as the first bar, with the year taken from the first cell of row 4.
    ''' </summary>
    Private Sub OnSecondMonthBarClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthLabel2.Click
        Dim D As Date = CDate(CDate(DateLabel22.Tag).Year & "/" & MonthLabel2.Text & "/" & "1")
        BuildCalendar(DateAdd("d", -7, D), True)
    End Sub
    ''' <summary>
    ''' Same as the first bar, with the year taken from the first cell of row 7.
    ''' </summary>
    Private Sub OnThirdMonthBarClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownArrowLabel.Click
        Dim D As Date
        If CDbl(DownArrowLabel.Text) = 1 Then
            D = CDate(CDate(DayCellLabel43.Tag).Year & "/" & DownArrowLabel.Text & "/" & "1")
            BuildCalendar(DateAdd("d", -7, D), True)
            Exit Sub
        End If
        D = CDate(CDate(DayCellLabel43.Tag).Year & "/" & DownArrowLabel.Text & "/" & "1")
        BuildCalendar(DateAdd("d", -7, D), True)
    End Sub

    ''' <summary>
    ''' Cell 1 is a Monday, so minus 7 is the previous Monday and the grid shifts by exactly one
    ''' row.
    ''' </summary>
    Private Sub OnPreviousWeekClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrowColorLabel.Click
        BuildCalendar(DateAdd("d", -7, CDate(DateLabel01.Tag)), True)
    End Sub
    Private Sub OnNextWeekClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomArrowLabel.Click
        BuildCalendar(DateAdd("d", 7, CDate(DateLabel01.Tag)), True)
    End Sub
    ''' <summary>
    ''' Fourteen days moves the grid by two rows.
    ''' </summary>
    Private Sub OnPreviousTwoWeeksDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrowColorLabel.DoubleClick
        BuildCalendar(DateAdd("d", -14, CDate(DateLabel01.Tag)), True)
    End Sub
    Private Sub OnNextTwoWeeksDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomArrowLabel.DoubleClick
        BuildCalendar(DateAdd("d", 14, CDate(DateLabel01.Tag)), True)
    End Sub
    ''' <summary>
    ''' Recentres the grid on the selected date after scrolling.
    ''' </summary>
    Private Sub OnResetDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDay.DoubleClick
        SetSelectedDate(_selectedDate, True)
    End Sub
    Private Sub OnDateInputChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudYear.ValueChanged, nudMonth.ValueChanged, nudDay.ValueChanged
        Try
            If Not _spinnerEventsEnabled Then
                Exit Sub
            End If
            Dim strDate As String = nudYear.Value & "/" & nudMonth.Value & "/" & nudDay.Value
            Dim i As Byte
            For i = 1 To 49 Step 1
                ' The name lookup ignores case, so "d" finds the same cells as "D". A match
                ' redraws in place, but the step below still recentres.
                If Me.Controls("d" + Format(i, "00")).Tag = strDate Then
                    _selectedDate = CDate(strDate)
                    BuildCalendar(_selectedDate, False)
                End If
            Next
            If IsDate(strDate) Then
                SetSelectedDate(CDate(strDate), True)
                Exit Sub
            End If
            ' Subtraction binds tighter than the ampersand, so the day is lowered before joining.
            ' Month 2 with day 31 tries 30, then 29, then in a non-leap year uses 28. Month 4 with
            ' day 31 stops at 30.
            strDate = nudYear.Value & "/" & nudMonth.Value & "/" & CDec(nudDay.Value) - 1
            If IsDate(strDate) Then
                SetSelectedDate(CDate(strDate), True)
                Exit Sub
            End If
            strDate = nudYear.Value & "/" & nudMonth.Value & "/" & CDec(nudDay.Value) - 2
            If IsDate(strDate) Then
                SetSelectedDate(CDate(strDate), True)
                Exit Sub
            End If
            strDate = nudYear.Value & "/" & nudMonth.Value & "/" & CDec(nudDay.Value) - 3
            ' Used without checking validity, so a failure here ends in the swallowed exception.
            SetSelectedDate(CDate(strDate), True)
        Catch : End Try
    End Sub

    Private Sub OnDayLabelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateLabel01.Click, DateLabel02.Click, DateLabel03.Click, DateLabel04.Click, DateLabel05.Click, DateLabel06.Click, DateLabel07.Click, DateLabel14.Click, DateLabel13.Click, DateLabel12.Click, DateLabel11.Click, DateLabel10.Click, DateLabel09.Click, DateLabel08.Click, DateLabel21.Click, DateLabel20.Click, DateLabel19.Click, DateLabel18.Click, DateLabel17.Click, DateLabel16.Click, DateLabel15.Click, DateLabel42.Click, DateLabel41.Click, DateLabel40.Click, DateLabel39.Click, DateLabel38.Click, DateLabel37.Click, DateLabel36.Click, DateLabel35.Click, DateLabel34.Click, DateLabel33.Click, DateLabel32.Click, DateLabel31.Click, DateLabel30.Click, DateLabel29.Click, DateLabel28.Click, DateLabel27.Click, DateLabel26.Click, DateLabel25.Click, DateLabel24.Click, DateLabel23.Click, DateLabel22.Click, DayCellLabel49.Click, DayCellLabel48.Click, DayCellLabel47.Click, DayCellLabel46.Click, DayCellLabel45.Click, DayCellLabel44.Click, DayCellLabel43.Click
        Try
            Dim lbDate As Label = CType(sender, Label)
            ' The flag keeps the three spinner writes from triggering OnDateInputChanged, which
            ' would recentre the grid under the mouse.
            _spinnerEventsEnabled = False
            _selectedDate = lbDate.Tag
            nudYear.Value = CDate(lbDate.Tag).Year
            nudMonth.Value = CDate(lbDate.Tag).Month
            nudDay.Value = CDate(lbDate.Tag).Day
            _spinnerEventsEnabled = True
            ' Rebuilding without adjustment keeps the grid where it is and only moves the
            ' highlight.
            BuildCalendar(_selectedDate, False)
        Catch : End Try
        ' Runs even when the update above failed.
        btnSave.Focus()
    End Sub

    Private Sub OnTodayButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelToday.Click
        SetSelectedDate(Today, True)
    End Sub

    Private Sub OnCalendarMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Try
            ' A positive delta, the wheel turned away from the user, scrolls back one row. Any
            ' other value scrolls forward one row.
            If e.Delta > 0 Then
                BuildCalendar(DateAdd("d", -7, CDate(DateLabel01.Tag)), True)
            Else
                BuildCalendar(DateAdd("d", 7, CDate(DateLabel01.Tag)), True)
            End If
        Catch : End Try
    End Sub

    Private Sub OnDayLabelMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DateLabel01.MouseMove, DateLabel02.MouseMove, DateLabel03.MouseMove, DateLabel04.MouseMove, DateLabel05.MouseMove, DateLabel06.MouseMove, DateLabel07.MouseMove, DateLabel14.MouseMove, DateLabel13.MouseMove, DateLabel12.MouseMove, DateLabel11.MouseMove, DateLabel10.MouseMove, DateLabel09.MouseMove, DateLabel08.MouseMove, DateLabel21.MouseMove, DateLabel20.MouseMove, DateLabel19.MouseMove, DateLabel18.MouseMove, DateLabel17.MouseMove, DateLabel16.MouseMove, DateLabel15.MouseMove, DateLabel42.MouseMove, DateLabel41.MouseMove, DateLabel40.MouseMove, DateLabel39.MouseMove, DateLabel38.MouseMove, DateLabel37.MouseMove, DateLabel36.MouseMove, DateLabel35.MouseMove, DateLabel34.MouseMove, DateLabel33.MouseMove, DateLabel32.MouseMove, DateLabel31.MouseMove, DateLabel30.MouseMove, DateLabel29.MouseMove, DateLabel28.MouseMove, DateLabel27.MouseMove, DateLabel26.MouseMove, DateLabel25.MouseMove, DateLabel24.MouseMove, DateLabel23.MouseMove, DateLabel22.MouseMove, DayCellLabel49.MouseMove, DayCellLabel48.MouseMove, DayCellLabel47.MouseMove, DayCellLabel46.MouseMove, DayCellLabel45.MouseMove, DayCellLabel44.MouseMove, DayCellLabel43.MouseMove
        Try
            Dim lbHover As Label = CType(sender, Label)
            ' MouseMove fires repeatedly over one label, so the 49 borders are reset only when the
            ' pointer reaches a new cell.
            If lbHover.Name = _hoveredLabelName Then Exit Sub
            Dim ld As Label
            Dim i As Byte
            For i = 1 To 49 Step 1
                ld = CType(Me.Controls("D" + Format(i, "00")), Label)
                ld.BorderStyle = BorderStyle.Fixed3D
            Next
            _hoveredLabelName = lbHover.Name

            lbHover.BorderStyle = BorderStyle.FixedSingle
        Catch : End Try
    End Sub
    Private Sub OnOtherLabelMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowLabel6.MouseMove, RowLabel5.MouseMove, RowLabel4.MouseMove, RowLabel3.MouseMove, RowLabel2.MouseMove, ArrowColorLabel.MouseMove, WeekLabel0.MouseMove, WeekLabel6.MouseMove, WeekdayLabel5.MouseMove, WeekdayLabel4.MouseMove, WeekdayLabel3.MouseMove, WeekdayLabel2.MouseMove, WeekdayLabel1.MouseMove, DownArrowLabel.MouseMove, MonthLabel2.MouseMove, FirstMonthBar.MouseMove, BottomArrowLabel.MouseMove
        Try
            ' An empty name means no cell is outlined, so the borders are reset only once after
            ' leaving the grid.
            If _hoveredLabelName = "" Then Exit Sub
            Dim ld As Label
            Dim i As Byte
            For i = 1 To 49 Step 1
                ld = CType(Me.Controls("D" + Format(i, "00")), Label)
                ld.BorderStyle = BorderStyle.Fixed3D
            Next
            _hoveredLabelName = ""
        Catch : End Try
    End Sub

    Private Sub PaintPreviousWeekArrow(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ArrowColorLabel.Paint
        Try
            Dim g As Graphics = e.Graphics
            Dim p() As Point
            ' Draws an upward triangle in ForeColor: the tip at the top centre and a 10-pixel base
            ' 6 pixels lower.
            Dim p1 As New Point(ArrowColorLabel.Width / 2, 0)
            Dim p2 As New Point((ArrowColorLabel.Width / 2) - 5, 6)
            Dim p3 As New Point((ArrowColorLabel.Width / 2) + 5, 6)
            p = {p1, p2, p3}
            Using B As New SolidBrush(ArrowColorLabel.ForeColor)
                g.FillPolygon(B, p)
            End Using
        Catch : End Try
    End Sub
End Class
End Namespace
