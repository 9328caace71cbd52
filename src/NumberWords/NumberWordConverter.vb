' Turns a numeric amount given as text into words, through two separate public entry points that
' validate, take the absolute value and round to two decimals before spelling. SpellAmountByDigits
' hands the amount to SpellByDigits, which scales it to a whole number of hundredths and walks
' those digits from the lowest place up, pairing each digit word from DigitWord with a place word.
' SpellAmountByGroups hands it to SpellByGroups, which splits the integer part into three-digit
' groups spelled by ThreeDigitWords and TwoDigitWords, adds a scale word per group and appends the
' fractional digits. Every word, connector and comparison character comes from StringTable by
' numeric id, and no state is kept between calls.
Imports StringResources

Namespace NumberWords
    Module NumberWordConverter

        ''' <summary>
        ''' The checks run in this order so that CDbl only ever sees non-empty numeric text; the
        ''' sign is dropped by Math.Abs, so "-12.3" and "12.3" both reach SpellByDigits as "12.3".
        ''' </summary>
        Public Function SpellAmountByDigits(ByVal amount As String) As String
            Try
                amount = Trim(amount)
                If amount = "" Then SpellAmountByDigits = "" : Exit Function
                If IsNumeric(amount) = False Then SpellAmountByDigits = "" : Exit Function
                ' Amounts beyond the limit read from the string table return a table message
                ' rather than an empty string.
                If Math.Abs(CDbl(amount)) > CDbl(StringTable.GetString(7196)) Then SpellAmountByDigits = StringTable.GetString(7226) : Exit Function
                SpellAmountByDigits = CStr(SpellByDigits(CStr(Math.Round(Math.Abs(CDbl(amount)), 2))))
            Catch ex As Exception
                ' Err.Number and Err.Description carry the caught exception's details; any failure
                ' is logged and the caller gets an empty string.
                Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, StringTable.GetString(7242), MessageBoxIcon.Exclamation, False)
                SpellAmountByDigits = ""
            End Try
        End Function

        ''' <summary>
        ''' Accepts either a one-character digit string from SpellByDigits or a Double power of ten;
        ''' the late-bound Select Case compares both against the numeric cases, and anything
        ''' unlisted, such as 10^15, yields an empty string. Places 10^4, 10^8 and 10^12 share one
        ''' word, as do 10^5, 10^9 and 10^13, and 10^6, 10^10 and 10^14, while 10^7 and 10^11 each
        ''' have their own.
        ''' </summary>
        Private Function DigitWord(ByVal value As Object) As Object
            Dim word As String
            word = ""
            Select Case value
                Case 0
                    word = StringTable.GetString(7284)
                Case 1
                    word = StringTable.GetString(7290)
                Case 2
                    word = StringTable.GetString(7296)
                Case 3
                    word = StringTable.GetString(7302)
                Case 4
                    word = StringTable.GetString(7308)
                Case 5
                    word = StringTable.GetString(7314)
                Case 6
                    word = StringTable.GetString(7320)
                Case 7
                    word = StringTable.GetString(7326)
                Case 8
                    word = StringTable.GetString(7332)
                Case 9
                    word = StringTable.GetString(7338)
                Case 10.0#
                    word = StringTable.GetString(7344)
                Case 100.0#
                    word = StringTable.GetString(7350)
                Case 1000.0#
                    word = StringTable.GetString(7356)
                Case 10000.0#, 1.0# * 10 ^ 8, 1.0# * 10 ^ 12
                    word = StringTable.GetString(7362)
                Case 100000.0#, 1.0# * 10 ^ 9, 1.0# * 10 ^ 13
                    word = StringTable.GetString(7368)
                Case 1000000.0#, 1.0# * 10 ^ 10, 1.0# * 10 ^ 14
                    word = StringTable.GetString(7374)
                Case 1.0# * 10 ^ 7
                    word = StringTable.GetString(7380)
                Case 1.0# * 10 ^ 11
                    word = StringTable.GetString(7386)
            End Select
            DigitWord = word
        End Function

        Private Function SpellByDigits(ByVal value As Object) As Object
            Dim cents, length As Object
            Dim digits As Object
            Dim result As Object
            Dim position As Object
            Dim word As Object
            ' The string value is multiplied late-bound as a Double; adding 0.5 before Int rounds
            ' to the nearest hundredth, so a product like 1229.9999 for "12.3" still becomes 1230.
            cents = Int(value * 100 + 0.5)
            length = Len(CStr(cents))
            digits = CStr(cents)
            result = ""
            ' Zero has no digits worth walking, so it is spelled as the single zero word.
            If cents = 0 Then
                SpellByDigits = DigitWord(0)
                Exit Function
            End If
            ' Position 1 is the rightmost character, and Mid at length - position + 1 steps
            ' leftward; each step prepends, so the finished text reads from the highest place
            ' down. For 1230, positions 1 to 4 read "0", "3", "2", "1" with place words
            ' DigitWord(10), DigitWord(100), DigitWord(1000) and DigitWord(10000).
            For position = 1 To length
                word = DigitWord(Mid(CStr(digits), length - position + 1, 1)) _
                + DigitWord(10 ^ position)
                Select Case position
                    Case 1
                        ' At position 1 result is still empty, so this check only seeds the tail
                        ' that follows the lowest digit's words.
                        If Mid(CStr(digits), length, 1) = StringTable.GetString(7392) Then
                            result = StringTable.GetString(7398)
                        End If
                        result = word + result
                    Case 2, 4, 5, 6, 8, 9, 10, 12, 13, 14
                        If Mid(CStr(digits), length - position + 1, 2) = StringTable.GetString(7404) Then
                            result = result
                        End If
                        ' A connector is prepended when this place's digit matches one table
                        ' character and the digit one place to the right does not match another.
                        If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7412) And _
                        Not Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7418) Then
                            result = StringTable.GetString(7424) + result
                        End If
                        result = word + result
                    ' Position 7 is handled differently depending on whether the number has at
                    ' least 11 digits.
                    Case 7
                        If length >= 11 Then
                            ' The four characters starting at length - 9 are the digits for places
                            ' 10 down to 7; when they equal the table string, result is left
                            ' unchanged, so place 7 adds no word at all.
                            If Mid(CStr(digits), length - position - 2, 4) = StringTable.GetString(7430) Then
                                result = result
                            Else
                                ' When both checks pass, an extra copy of the place word is
                                ' prepended ahead of the digit word and place word added at the
                                ' end of this branch.
                                If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7442) _
                                And Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7448) Then
                                    result = DigitWord(10 ^ position) + result
                                End If
                                ' With the same digit but a non-matching right-hand neighbour, the
                                ' extra place word comes with a connector instead.
                                If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7454) _
                                And Not Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7460) Then
                                    result = DigitWord(10 ^ position) + StringTable.GetString(7466) + result
                                End If
                                result = word + result
                            End If
                        Else
                            ' Shorter numbers skip the four-digit test and go straight to the same
                            ' two checks as the branch above.
                            If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7472) _
                            And Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7478) Then
                                result = DigitWord(10 ^ position) + result
                            End If
                            If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7484) _
                            And Not Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7490) Then
                                result = DigitWord(10 ^ position) + StringTable.GetString(7496) + result
                            End If
                            result = word + result
                        End If
                    ' Positions 3 and 11 follow the same rule as position 7 for shorter numbers,
                    ' with no group test.
                    Case 3, 11
                        If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7502) _
                            And Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7508) Then

                            result = DigitWord(10 ^ position) + result
                        End If
                        If Mid(CStr(digits), length - position + 1, 1) = StringTable.GetString(7514) _
                        And Not Mid(CStr(digits), length - position + 2, 1) = StringTable.GetString(7520) Then
                            result = DigitWord(10 ^ position) + StringTable.GetString(7526) + result
                        End If
                        result = word + result

                End Select


            Next
            SpellByDigits = result
        End Function


        ''' <summary>
        ''' Reads the first character of a three-character group; only indexes 1 to 9 are filled.
        ''' </summary>
        Private Function HundredsWord(ByVal value As Object) As Object
            Dim words(10) As Object
            words(1) = StringTable.GetString(7532)
            words(2) = StringTable.GetString(7542)
            words(3) = StringTable.GetString(7552)
            words(4) = StringTable.GetString(7566)
            words(5) = StringTable.GetString(7578)
            words(6) = StringTable.GetString(7590)
            words(7) = StringTable.GetString(7600)
            words(8) = StringTable.GetString(7614)
            words(9) = StringTable.GetString(7628)
            HundredsWord = words(CInt(Mid(CStr(value), 1, 1)))
        End Function

        ''' <summary>
        ''' Reads the third character of a three-character group as the units digit.
        ''' </summary>
        Private Function UnitsWord(ByVal value As Object) As Object
            Dim words(10) As Object
            words(1) = StringTable.GetString(7640)
            words(2) = StringTable.GetString(7650)
            words(3) = StringTable.GetString(7660)
            words(4) = StringTable.GetString(7674)
            words(5) = StringTable.GetString(7686)
            words(6) = StringTable.GetString(7698)
            words(7) = StringTable.GetString(7708)
            words(8) = StringTable.GetString(7722)
            words(9) = StringTable.GetString(7736)
            UnitsWord = words(CInt(Mid(CStr(value), 3, 1)))
        End Function

        ''' <summary>
        ''' Reads characters 2 and 3 together as an integer, so only values 10 to 19 have entries.
        ''' </summary>
        Private Function TeensWord(ByVal value As Object) As Object
            Dim words(20) As Object
            words(10) = StringTable.GetString(7748)
            words(11) = StringTable.GetString(7758)
            words(12) = StringTable.GetString(7774)
            words(13) = StringTable.GetString(7790)
            words(14) = StringTable.GetString(7810)
            words(15) = StringTable.GetString(7830)
            words(16) = StringTable.GetString(7848)
            words(17) = StringTable.GetString(7866)
            words(18) = StringTable.GetString(7888)
            words(19) = StringTable.GetString(7908)
            TeensWord = words(CInt(Mid(CStr(value), 2, 2)))
        End Function

        ''' <summary>
        ''' Reads the second character of a three-character group as the tens digit.
        ''' </summary>
        Private Function TensWord(ByVal value As Object) As Object
            Dim words(10) As Object
            words(1) = StringTable.GetString(7928)
            words(2) = StringTable.GetString(7938)
            words(3) = StringTable.GetString(7954)
            words(4) = StringTable.GetString(7970)
            words(5) = StringTable.GetString(7984)
            words(6) = StringTable.GetString(7998)
            words(7) = StringTable.GetString(8012)
            words(8) = StringTable.GetString(8030)
            words(9) = StringTable.GetString(8046)
            TensWord = words(CInt(Mid(CStr(value), 2, 1)))
        End Function

        ''' <summary>
        ''' Index 0, the lowest group, gets no scale word; indexes 1 to 3 are filled.
        ''' </summary>
        Private Function ScaleWord(ByVal index As Object) As Object
            Dim words(5) As Object
            words(0) = ""
            words(1) = StringTable.GetString(8062)
            words(2) = StringTable.GetString(8082)
            words(3) = StringTable.GetString(8100)
            ScaleWord = words(CInt(index))
        End Function

        ''' <summary>
        ''' Works on a three-character group, ignoring the first character: depending on table
        ''' matches it returns units alone, a teen word from characters 2 and 3, tens alone, or
        ''' tens, connector and units.
        ''' </summary>
        Private Function TwoDigitWords(ByVal value As Object) As Object
            If Mid(CStr(value), 2, 1) = StringTable.GetString(8118) Then
                TwoDigitWords = UnitsWord(value)
            ElseIf Mid(CStr(value), 2, 1) = StringTable.GetString(8124) Then
                TwoDigitWords = TeensWord(value)
            ElseIf Mid(CStr(value), 3, 1) = StringTable.GetString(8130) Then
                TwoDigitWords = TensWord(value)
            Else
                TwoDigitWords = TensWord(value) + StringTable.GetString(8136) + UnitsWord(value)
            End If
        End Function

        ''' <summary>
        ''' A matching first character skips the hundreds word; matching last two characters give
        ''' the hundreds word with two table strings and no two-digit part; otherwise the hundreds
        ''' word, five table strings and the two-digit words are joined.
        ''' </summary>
        Private Function ThreeDigitWords(ByVal value As Object) As Object
            If Mid(CStr(value), 1, 1) = StringTable.GetString(8142) Then
                ThreeDigitWords = TwoDigitWords(value)
            ElseIf Mid(CStr(value), 2, 2) = StringTable.GetString(8148) Then
                ThreeDigitWords = HundredsWord(value) + StringTable.GetString(8156) + StringTable.GetString(8162)
            Else
                ThreeDigitWords = HundredsWord(value) + StringTable.GetString(8180) + StringTable.GetString(8186) + StringTable.GetString(8204) + StringTable.GetString(8210) + StringTable.GetString(8220) + TwoDigitWords(value)
            End If
        End Function

        Private Function SpellByGroups(ByVal value As Object) As Object
            Dim groups(5) As Object
            Dim groupIndex As Object
            Dim integerPart As Object
            Dim reversed As Object
            Dim words As Object
            Dim roundedText As Object
            Dim fractionDigits As Object
            Dim fractionWords As Object
            Dim remainder As Integer
            Dim separatorPosition As Object

            SpellByGroups = ""
            fractionDigits = ""
            ' Empty input gives an empty result, non-numeric and zero input give table messages,
            ' and the zero test uses CSng.
            If Len(value) = 0 Then Exit Function
            If IsNumeric(value) = False Then SpellByGroups = StringTable.GetString(8226) : Exit Function
            If CSng(value) = 0 Then SpellByGroups = StringTable.GetString(8242) : Exit Function
            If Right(CStr(value), 1) = StringTable.GetString(8254) Then
                value = Left(CStr(value), Len(value) - 1)
            End If
            ' The separator position is taken before rounding and reused to slice the rounded
            ' text, so the integer part must keep its length through rounding; input already
            ' rounded by SpellAmountByGroups keeps it.
            separatorPosition = InStr(1, CStr(value), StringTable.GetString(8260), CompareMethod.Text)
            If separatorPosition <> 0 Then
                roundedText = CStr(Math.Round(CDbl(value), 2))
                ' The second-to-last character of the rounded text is checked and, on a match, a
                ' table string is appended so two characters after the separator can be taken.
                If Left(Right(CStr(roundedText), 2), 1) = StringTable.GetString(8266) Then
                    value = roundedText & StringTable.GetString(8272)
                Else
                    value = roundedText
                End If

                integerPart = Mid(CStr(value), 1, separatorPosition - 1)
                fractionDigits = Mid(CStr(value), separatorPosition + 1, 2)
            Else
                integerPart = value
            End If

            ' The integer part is reversed and padded with table strings according to its length
            ' modulo 3, so groups can be cut from the low end.
            reversed = StrReverse(CStr(integerPart))
            remainder = Len(reversed) Mod 3
            If remainder = CInt(StringTable.GetString(8278)) Then
                reversed = reversed + StringTable.GetString(8284)
            ElseIf remainder = CInt(StringTable.GetString(8292)) Then
                reversed = reversed + StringTable.GetString(8298)
            End If

            words = ""
            For groupIndex = 0 To Len(reversed) / 3 - 1
                ' Each three-character slice of the reversed text is reversed back, so groups(0)
                ' holds the lowest digits. For "123456", reversed "654321" gives groups(0) = "456"
                ' and groups(1) = "123".
                groups(groupIndex) = StrReverse(Mid(CStr(reversed), 3 * groupIndex + 1, 3))
                ' Groups other than the lowest are prepended with a scale word chosen by their
                ' index; the lowest group is assigned directly because words is still empty then.
                If groups(groupIndex) <> StringTable.GetString(8304) Then
                    If groupIndex <> 0 Then
                        words = ThreeDigitWords(groups(groupIndex)) + StringTable.GetString(8314) + _
                        ScaleWord(groupIndex) + StringTable.GetString(8320) + words
                    Else
                        words = ThreeDigitWords(groups(groupIndex))
                    End If
                Else
                    ' A group that equals the table string is spelled and prepended without a
                    ' scale word.
                    words = ThreeDigitWords(groups(groupIndex)) + words
                End If
            Next
            fractionWords = ""
            If separatorPosition <> 0 Then
                ' A table string is put in front of the two fraction digits, because TwoDigitWords
                ' reads from the second character onward.
                fractionWords = StringTable.GetString(8326) + TwoDigitWords(StringTable.GetString(8350) + fractionDigits) + StringTable.GetString(8356)
            End If
            SpellByGroups = words + StringTable.GetString(8362) + fractionWords + StringTable.GetString(8368)
        End Function

        ''' <summary>
        ''' Mirrors SpellAmountByDigits, with its own limit and message ids, but spells through
        ''' SpellByGroups.
        ''' </summary>
        Public Function SpellAmountByGroups(ByVal amount As String) As String
            Try
                amount = Trim(amount)
                If amount = "" Then SpellAmountByGroups = "" : Exit Function
                If IsNumeric(amount) = False Then SpellAmountByGroups = "" : Exit Function
                If Math.Abs(CDbl(amount)) > CDbl(StringTable.GetString(8380)) Then SpellAmountByGroups = StringTable.GetString(8410) : Exit Function
                SpellAmountByGroups = CStr(SpellByGroups(CStr(Math.Round(Math.Abs(CDbl(amount)), 2))))
            Catch ex As Exception
                Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, StringTable.GetString(8448), MessageBoxIcon.Exclamation, False)
                SpellAmountByGroups = ""
            End Try
        End Function

    End Module
End Namespace
