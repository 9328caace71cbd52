' Date helpers for the application: setting the system short-date pattern, week numbers, month
' bounds, weekday names, short date keys, and a token built from two dates. Several results are
' built as text from resource strings and turned into Date values by implicit conversion, so they
' depend on that text parsing under the current culture. BuildSeededToken filters its numbers with
' KeepDigits from StringHelper. It is gated by a value in Licensing.LicenseValidator that a caller
' must set just before each call.
Imports StringResources
Imports Text.StringHelper

Namespace DateUtilities
Module DateHelper
    Private Declare Function SetLocaleInfo Lib "kernel32" Alias "SetLocaleInfoA" (ByVal lcid As Int32, ByVal lcType As Int32, ByVal lcData As String) As Boolean
    Private Declare Function GetSystemDefaultLCID Lib "kernel32" Alias "GetSystemDefaultLCID" () As Int32
    Private Const LOCALE_SSHORTDATE As Int32 = &H1F
    Private Const LocaleType1003 As Int32 = &H1003
    Private Const LocaleType1A As Int32 = &H1A
    Public Sub ApplyDefaultLocale()
        Try
            Dim lcid As Integer
            lcid = GetSystemDefaultLCID()
            ' Writes the resource pattern as the short date format of the system default locale
            ' through the ANSI API; any failure is swallowed.
            SetLocaleInfo(lcid, LOCALE_SSHORTDATE, StringTable.GetString(8924))
        Catch
        End Try
    End Sub
    Public Function GetWeekOfYear(ByVal dDate As Date) As Int32
        Dim dFirstDate As Date
        Dim iDayOfFirstDate As Int32
        Dim iDayDiff As Int32
        Dim strTemp As String

        strTemp = Format(dDate, StringTable.GetString(8948))
        ' The formatted date plus a second resource string is converted to a Date implicitly and
        ' serves as day one of week one.
        dFirstDate = strTemp & StringTable.GetString(8960)
        iDayOfFirstDate = Weekday(dFirstDate, FirstDayOfWeek.Monday)
        iDayDiff = DateDiff(DateInterval.Day, dFirstDate, dDate)
        ' With Monday as day 1, a start date on a Wednesday gives 3. A date five days later then
        ' yields (3 + 5 - 1) \ 7 + 1 = 2, so each Monday after the start date opens a new week.
        Return (iDayOfFirstDate + iDayDiff - 1) \ 7 + 1
    End Function
    Public Function GetDaysInMonth(ByVal dDate As Date) As Int32
        Return DateTime.DaysInMonth(Year(dDate), Month(dDate))
    End Function
    Public Function GetFirstDayOfMonth(ByVal dDate As Date) As Date
        ' The joined text becomes a Date by implicit conversion, so it must parse under the
        ' current culture.
        Return Year(dDate) & StringTable.GetString(8972) & Month(dDate) & StringTable.GetString(8978)
    End Function
    Public Function GetEndOfMonth(ByVal dDate As Date) As Date
        Return Year(dDate) & StringTable.GetString(8988) & Month(dDate) & StringTable.GetString(8994) & GetDaysInMonth(dDate)
    End Function
    Public Function BuildSeededToken(ByVal lMax As Long, ByVal sFinalDate As Date, ByVal sLastDate As Date) As String
        Dim dTmpMem As Double
        Dim lTmpMask As Long
        Dim sHash1 As String
        Dim sHash2 As String

        ' Returns ten random digits unless LastCheckTicks equals the rounded square root of the
        ' current OLE date times one million. A caller must therefore store that value from Now
        ' just before calling, before the rounded result moves on.
        If Licensing.LicenseValidator.LastCheckTicks <> CLng((Now.ToOADate() ^ 0.5) * 1000000) Then
            Application.DoEvents()
            Return RandomDigit() & RandomDigit() & RandomDigit() & RandomDigit() & RandomDigit() &
             RandomDigit() & RandomDigit() & RandomDigit() & RandomDigit() & RandomDigit()
        End If
        ' Clearing the value means each stored value admits only one call.
        Licensing.LicenseValidator.LastCheckTicks = 0
        Try

            sHash1 = ""
            sHash2 = ""

            dTmpMem = 0
            lTmpMask = 0


            ' For each half, the scaled value is converted to text and filtered by KeepDigits,
            ' then characters 4 to 8 are taken and reversed. Fewer than four kept characters give
            ' an empty half, so the result is at most ten characters.
            dTmpMem = (sFinalDate.ToOADate() + sFinalDate.ToOADate()) * (lMax ^ 0.5) * 314
            sHash1 = KeepDigits(dTmpMem)
            sHash1 = Mid(sHash1, 4, 5)
            sHash1 = StrReverse(sHash1)

            sHash2 = sHash1

            dTmpMem = (sLastDate.ToOADate() - sFinalDate.ToOADate()) * (lMax ^ 0.5) * 271828
            sHash1 = KeepDigits(dTmpMem)
            sHash1 = Mid(sHash1, 4, 5)
            sHash1 = StrReverse(sHash1)

            sHash2 = sHash2 & sHash1

            Return sHash2
        Catch
            Return ""
        End Try
    End Function
    Private Function RandomDigit() As String
        ' Rnd with a positive argument returns the next number of its sequence. CInt rounds, so 0
        ' and 9 come up about half as often as the other digits.
        Return CInt(Rnd(Now.ToOADate()) * 9)
    End Function
    Public Function GetWeekdayName(ByVal sDate As Date) As String
        ' Weekday counts from Sunday by default, so case 1 is Sunday and case 2 is Monday.
        Select Case Weekday(sDate)
            Case 2
                Return StringTable.GetString(9000)
            Case 3
                Return StringTable.GetString(9014)
            Case 4
                Return StringTable.GetString(9028)
            Case 5
                Return StringTable.GetString(9042)
            Case 6
                Return StringTable.GetString(9056)
            Case 7
                Return StringTable.GetString(9070)
            Case 1
                Return StringTable.GetString(9084)
            Case Else
                Return StringTable.GetString(9098)
        End Select
    End Function
    Public Function FormatDateKey(ByVal dDate As Date) As String
        ' Right keeps the last two year digits, for example 2024 gives 24; month and day are
        ' formatted with resource patterns.
        Return Right(Year(dDate), 2) & StringTable.GetString(9116) & _
               Format(Month(dDate), StringTable.GetString(9122)) & StringTable.GetString(9130) & _
               Format(DateAndTime.Day(dDate), StringTable.GetString(9136))
    End Function
    Public Function GetMonthsBetween(ByVal sDate1 As Date, ByVal sDate2 As Date) As Int32
        ' DateDiff counts month boundaries crossed, not whole months, so Jan 31 to Feb 1 gives 1.
        ' Abs makes the argument order irrelevant.
        Return Math.Abs(DateDiff(DateInterval.Month, sDate1, sDate2))
    End Function
End Module
End Namespace
