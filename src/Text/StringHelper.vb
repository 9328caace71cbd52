' General string helpers built mostly on VB's 1-based InStr and Mid: trimming to a length,
' character-set tests and filters, a similarity score, occurrence counts, and incrementing the
' number held in a code. IncrementTrailingNumber chains KeepDigits, TakeRight and Repeat, so
' changing those helpers changes its output. KeepDigits is also used by DateHelper. Several
' helpers catch every exception and return a fixed value instead of throwing.
Imports System.Text
Imports StringResources

Namespace Text
Module StringHelper
    Public Function TakeLeft(ByVal sCode As String, ByVal iLen As Integer) As String
        Try
            ' A length beyond the string returns it whole; a negative length makes Substring
            ' throw, which is caught and returned as an empty string.
            If sCode.Length < iLen Then Return sCode
            Return sCode.Substring(0, iLen)
        Catch
            Return ""
        End Try
    End Function
    Public Function TakeRight(ByVal sCode As String, ByVal iLen As Integer) As String
        Try
            If sCode.Length < iLen Then Return sCode
            Return sCode.Substring(sCode.Length - iLen, iLen)
        Catch
            Return ""
        End Try
    End Function
    Public Function GetLength(ByVal sCode As String) As Integer
        Return sCode.Length
    End Function
    ''' <summary>
    ''' True when any character of s2 occurs in s1; an empty s2 gives False.
    ''' </summary>
    Public Function ContainsAnyChar(ByVal s1 As String, ByVal s2 As String) As Boolean
        Dim lLen1 As Integer

        For lLen1 = 0 To s2.Length - 1
            If InStr(s1, s2.Substring(lLen1, 1)) > 0 Then Return True
        Next lLen1
        Return False
    End Function
    Public Function ComputeSimilarity(ByVal sSource As String, ByVal sNeedle As String) As Double
        Dim x As Long
        Dim lLenNeedle As Long
        Dim lLenSource As Long
        Dim lFoundFront As Double
        Dim lFoundBack As Double
        Dim dFouned As Double = 0

        Try
            sSource = sSource.ToUpper
            sNeedle = sNeedle.ToUpper

            lLenSource = Len(sSource)
            lLenNeedle = Len(sNeedle)

            ' Empty input jumps past the Try block to return 0.
            If lLenSource = 0 Or lLenNeedle = 0 Then GoTo SortOut

            For x = 1 To lLenNeedle
                If InStr(1, sSource, Mid(sNeedle, x, 1)) > 0 Then lFoundFront += 1
            Next x
            For x = 1 To lLenSource
                If InStr(1, sNeedle, Mid(sSource, x, 1)) > 0 Then lFoundBack += 1
            Next x

            ' Multiplies the share of needle characters found in the source by the share of source
            ' characters found in the needle, giving 0 to 1. Example: source ABC and needle AB
            ' give 2 x 2 / 6 = 0.667.
            dFouned = lFoundFront * lFoundBack / (lLenSource * lLenNeedle)

            ' Each needle prefix of two or more characters found in the source multiplies the
            ' score by 1.5 to the prefix length, so ABC and AB end at 0.667 x 2.25 = 1.5.
            For x = 2 To Len(sNeedle)
                If InStr(1, sSource, Left(sNeedle, x)) > 0 Then dFouned = dFouned * (1.5 ^ x)
            Next x

            Return dFouned
        Catch
            Return 100
        End Try
SortOut:
        Return 0
    End Function
    Public Function CountOccurrences(ByVal texto As String, ByVal busca As String, ByVal CaseSensitive As Boolean) As Int32
        Dim col As Integer
        Dim resto As Integer

        ' -1 marks empty input or a needle longer than the text, kept distinct from a count of 0.
        If Len(texto) = 0 Or Len(busca) = 0 Or Len(busca) > Len(texto) Then Return -1
        resto = 1

        Do
            If CaseSensitive Then
                col = InStr(resto, texto, busca, CompareMethod.Binary)
            Else
                col = InStr(resto, texto, busca, CompareMethod.Text)
            End If

            If col > 0 Then
                CountOccurrences += 1
                ' Searching resumes one past the match start, so overlapping matches count: AA in
                ' AAA gives 2.
                resto = col + 1
            End If
        Loop Until col = 0
    End Function
    Public Function Repeat(ByVal sChar As String, ByVal iNum As Integer) As String
        Dim lLen As Long

        Repeat = ""
        For lLen = 1 To iNum
            Repeat = Repeat & sChar
        Next lLen
    End Function
    Public Function RemoveChars(ByVal sSrc As String, ByVal sToken As String) As String
        Dim lLen As Long

        RemoveChars = ""
        For lLen = 1 To Len(sSrc)
            ' CompareMethod.Text makes the removal case-insensitive.
            If InStr(sToken, Mid(sSrc, lLen, 1), CompareMethod.Text) = 0 Then
                RemoveChars = RemoveChars & Mid(sSrc, lLen, 1)
            End If
        Next lLen
    End Function
    ''' <summary>
    ''' Keeps, in their original order, the characters that occur in resource 9144.
    ''' </summary>
    Public Function KeepDigits(ByVal sSource As String) As String
        Dim lLen As Long, sSrc As String
        sSrc = ""
        For lLen = 1 To sSource.Length
            If InStr(StringTable.GetString(9144), Mid(sSource, lLen, 1)) > 0 Then
                sSrc = sSrc & Mid(sSource, lLen, 1)
            End If
        Next lLen
        Return sSrc
    End Function
    Public Function HasMultiByteChars(ByVal sSource As String) As Boolean
        Dim lLen As Long, bytChar() As Byte

        Try
            For lLen = 1 To sSource.Length
                ' Each character is encoded on its own with Encoding.Default; any character
                ' needing more than one byte makes the result True.
                bytChar = System.Text.Encoding.Default.GetBytes(Mid(sSource, lLen, 1))
                If bytChar.Length > 1 Then Return True
            Next lLen
            Return False
        Catch
            Return False
        End Try
    End Function
    Public Function IncrementTrailingNumber(ByVal sSource As String) As String
        Dim lLen As Integer, lLenNew&
        Dim sSrc1, sSrc2, sChar As String

        ' All kept characters anywhere in sSource are read as one number, not only a trailing run.
        sSrc1 = KeepDigits(sSource) : lLen = sSrc1.Length
        If sSrc1.Length > 0 Then
            lLenNew = CLng(sSrc1) + 1
            ' The sum is converted to text and only its last lLen characters are kept, so an
            ' overflow wraps. For example, 99 becomes 100, then 00, then 0, before it is formatted
            ' with a pattern of lLen copies of resource 9168.
            sSrc1 = TakeRight(lLenNew, lLen)
            lLenNew = CLng(sSrc1)
            sSrc1 = Format(lLenNew, Repeat(StringTable.GetString(9168), lLen))
        Else
            Return sSource
        End If

        sSrc2 = "" : lLen = 1
        For lLenNew = 1 To sSource.Length
            ' Each position whose character is in resource 9174 takes the next character of the
            ' new number in turn; every other character is copied unchanged.
            If InStr(StringTable.GetString(9174), Mid(sSource, lLenNew, 1)) > 0 Then
                sSrc2 = sSrc2 & Mid(sSrc1, lLen, 1)
                lLen += 1
            Else
                sSrc2 = sSrc2 & Mid(sSource, lLenNew, 1)
            End If
        Next lLenNew

        Return sSrc2
    End Function
    Public Function RemoveTokens(ByVal s As String) As String
        ' The first string is removed everywhere before the second, case-sensitively, so removing
        ' the first can join text into a new match for the second.
        Return Replace(Replace(s, StringTable.GetString(9198), "", 1, -1, CompareMethod.Binary),
                      StringTable.GetString(9204), "", 1, -1, CompareMethod.Binary)
    End Function
End Module
End Namespace
