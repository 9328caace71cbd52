' Provides a date-picker form that writes a chosen date as text into the control passed to its
' constructor. The constructors seed the picker through SetSelectedDate. Load restores the saved
' window position, loads button images and colours a 49-cell day grid and its headers. Save writes
' the three spinner values, while double-clicking a day cell writes that cell's Tag. Both then
' close the form, and closing always stores the window position for the next Load.
Namespace EasyWareHouseManagement
Partial Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    Private _hoveredLabelName As String = ""
    ''' <summary>
    ''' These colours are used only as assigned in OnFormLoad: _otherMonthColor, _outlineColor,
    ''' _hoverColor and _borderColor.
    ''' </summary>
    Private _evenMonthColor As Color = Color.LightGray
    Private _oddMonthColor As Color = Color.White
    Private _currentMonthColor As Color = Color.LightYellow
    Private _headerColor As Color = Color.Pink
    Private _borderColor As Color = Color.White
    Private _hoverColor As Color = Color.DimGray
    Private _disabledColor As Color = Color.DimGray
    Private _otherMonthColor As Color = Color.Green
    Private _outlineColor As Color = Color.Black
    Private _spinnerEventsEnabled As Boolean = True

    Public Sub New(ByVal Ctl As Control)
        MyBase.New()
        Call InitializeComponent()
        _activeControl = Ctl
        ' If the target's text does not parse as a date, the picker starts on Today instead.
        If IsDate(_activeControl.Text) = True Then
            Call SetSelectedDate(CDate(_activeControl.Text), True)
        Else
            Call SetSelectedDate(Today, True)
        End If
    End Sub


    ''' <summary>
    ''' With this constructor no target control is stored, so Save and double-click only close the
    ''' form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call InitializeComponent()
        Call SetSelectedDate(Today, True)
    End Sub

#Region "Link ToolStript To Form Event"
    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub OnFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
    End Sub


    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        ' Every step shares one Try, so a failed image load skips all of the grid and header
        ' colouring that follows it.
        Try
            btnSave.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(222832))
            btnCancel.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(222880))
            labelToday.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(222936))
            For o As Byte = 1 To 49
                ' The cells run in rows of seven, so remainders 6 and 0 mark the last two cells of
                ' each row. For example, cells 13 and 14 get _otherMonthColor, while cell 12 gets
                ' _outlineColor.
                If o Mod 7 = 6 Or o Mod 7 = 0 Then
                    Me.Controls(StringResources.StringTable.GetString(222988) & Format(o, StringResources.StringTable.GetString(222994))).ForeColor = _otherMonthColor
                Else
                    Me.Controls(StringResources.StringTable.GetString(223002) & Format(o, StringResources.StringTable.GetString(223008))).ForeColor = _outlineColor
                End If
            Next
            ' One control family is numbered 0 to 6 and another 1 to 7, which is why one name uses
            ' i and the other uses i + 1.
            For i As Byte = 0 To 6
                Me.Controls(StringResources.StringTable.GetString(223016) & CStr(i)).BackColor = _hoverColor
                Me.Controls(StringResources.StringTable.GetString(223022) & CStr(i + 1)).BackColor = _hoverColor
                Me.Controls(StringResources.StringTable.GetString(223028) & CStr(i)).ForeColor = _borderColor
                Me.Controls(StringResources.StringTable.GetString(223034) & CStr(i + 1)).ForeColor = _borderColor
            Next
        Catch
        End Try
    End Sub


    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Numeric values are joined without padding, so a month of 3 is written as "3", not
            ' "03". Any exception while writing is caught, and the form closes either way.
            _activeControl.Text = nudYear.Value & "/" & nudMonth.Value & "/" & nudDay.Value
        Catch
        End Try
        Me.Close()
    End Sub


    Private Sub OnDayLabelDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateLabel01.DoubleClick, DateLabel02.DoubleClick, DateLabel03.DoubleClick, DateLabel04.DoubleClick, DateLabel05.DoubleClick, DateLabel06.DoubleClick, DateLabel07.DoubleClick,
            DateLabel14.DoubleClick, DateLabel13.DoubleClick, DateLabel12.DoubleClick, DateLabel11.DoubleClick, DateLabel10.DoubleClick, DateLabel09.DoubleClick, DateLabel08.DoubleClick,
            DateLabel21.DoubleClick, DateLabel20.DoubleClick, DateLabel19.DoubleClick, DateLabel18.DoubleClick, DateLabel17.DoubleClick, DateLabel16.DoubleClick, DateLabel15.DoubleClick,
            DateLabel42.DoubleClick, DateLabel41.DoubleClick, DateLabel40.DoubleClick, DateLabel39.DoubleClick, DateLabel38.DoubleClick, DateLabel37.DoubleClick, DateLabel36.DoubleClick,
            DateLabel35.DoubleClick, DateLabel34.DoubleClick, DateLabel33.DoubleClick, DateLabel32.DoubleClick, DateLabel31.DoubleClick, DateLabel30.DoubleClick, DateLabel29.DoubleClick,
            DateLabel28.DoubleClick, DateLabel27.DoubleClick, DateLabel26.DoubleClick, DateLabel25.DoubleClick, DateLabel24.DoubleClick, DateLabel23.DoubleClick, DateLabel22.DoubleClick,
            DayCellLabel49.DoubleClick, DayCellLabel48.DoubleClick, DayCellLabel47.DoubleClick, DayCellLabel46.DoubleClick,
            DayCellLabel45.DoubleClick, DayCellLabel44.DoubleClick, DayCellLabel43.DoubleClick
        Try
            ' The cell is looked up again by its name in the form's Controls, and its Tag becomes
            ' the target text.
            _activeControl.Text = CStr(Me.Controls(CType(sender, Label).Name).Tag)
        Catch
        End Try
        Me.Close()
    End Sub

#End Region
End Class
End Namespace
