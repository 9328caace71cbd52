' Gathers small conversion helpers used by data and UI code: turning spreadsheet column numbers
' into letters, mapping character ranges to letters, and normalising database values such as
' DBNull, empty text and near-zero numbers into defaults. It also wires an OleDb adapter's
' commands to one connection and transaction, and detects a second running copy of the executable.
' The functions share no state, so each can be called on its own in any order.
Imports System.Data.OleDb
Imports System.Math
Imports EasyWareHouseManagement

Namespace DataHelpers
Module ConversionUtilities

#Region "Excel Functions"
    ''' <summary>
    ''' Builds at most two letters, so anything above 256 yields "-". For example, 28 gives 28\26=1
    ''' and 28 Mod 26=2, which is "AB".
    ''' </summary>
    Public Function ToColumnLetters(ByVal index As Int64) As String
        If index > 256 Then
            Return "-"
        ElseIf index <= 26 Then
            Return Chr(Asc("A") + index - 1)
        Else
            If index Mod 26 <> 0 Then
                Dim ind1 As Int64 = index \ 26
                Dim ind2 As Int64 = index Mod 26
                Return Chr(Asc("A") + ind1 - 1) & Chr(Asc("A") + ind2 - 1)
            Else
                ' A multiple of 26 ends in Z and borrows one from the first letter, so 52 gives
                ' Chr(65+2-2) & "Z", which is "AZ".
                Return Chr(Asc("A") + (index \ 26) - 2) & "Z"
            End If
        End If
    End Function

    Public Function TransliterateToLatin(ByVal InputString As String) As String
        Dim Str As String = ""
        Dim RChar As String
        Dim I As Long
        Dim J As Long

        For I = 1 To InputString.Length
            ' Offsetting Asc by 65536 puts the code into the range that the Case bounds below are
            ' written against; Select Case uses the first clause that matches.
            J = 65536 + Asc(Mid(InputString, I, 1))
            Select Case J
                Case 45217 To 45252
                    RChar = "a"
                Case 45253 To 45760
                    RChar = "e"
                Case 45761 To 46317
                    RChar = "o"
                Case 46318 To 46825
                    RChar = "u"
                Case 46826 To 47009
                    RChar = "i"
                Case 47010 To 47296
                    RChar = "y"
                Case 47297 To 47613
                    RChar = "d"

                Case 47614 To 48118
                    RChar = "i"

                Case 48119 To 49061
                    RChar = "u"

                Case 49062 To 49323
                    RChar = "o"

                Case 49324 To 49895
                    RChar = "c"

                Case 49896 To 50370
                    RChar = "y"
                Case 50371 To 50613

                    RChar = "ă"

                Case 50614 To 50621
                    RChar = "â"

                Case 50622 To 50905
                    RChar = "ê"

                Case 50906 To 51386
                    RChar = "ô"

                Case 51387 To 51445
                    ' These ranges, and the single code after them, map to an empty string, so
                    ' those characters are dropped from the output.
                    RChar = ""

                Case 51446 To 52217
                    RChar = ""

                Case 52218 To 52697
                    RChar = ""

                Case 60869

                    RChar = ""
                Case 52698 To 52979
                    RChar = ""

                Case 52980 To 53688
                    RChar = "o"

                Case 53689 To 54480
                    RChar = "õ"

                Case 54481 To 55289
                    RChar = "ó"

                Case Else
                    ' Any code outside the listed ranges is copied through unchanged.
                    RChar = Mid(InputString, I, 1)
            End Select
            Str = Str & RChar
        Next
        ' Uppercasing and stripping spaces happen after the whole mapping, so the returned key has
        ' no spaces, e.g. "ab c" becomes "ABC".
        Return Replace(Str.ToUpper, " ", "")
    End Function
#End Region

    Public Function EvaluateExpressionOrText(ByVal ExpChuoi As String) As Object
        Try
            ' Only the first element of the Eval result is returned, and any exception, such as
            ' one from text that cannot be evaluated, falls back to the original string.
            Return clsCalculator.Eval(ExpChuoi, Nothing)(0)
        Catch
            Return ExpChuoi
        End Try
    End Function

    Public Function ActivateChildWindow(ByVal CaptionForm As String) As Boolean
        For Each frm As Form In My.Forms.frmMain.MdiChildren
            ' Matches on the form's Name, not its caption text, and activates only the first
            ' match.
            If frm.Name = CaptionForm Then
                frm.Activate()
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsNullOrEmptyValue(ByVal object1 As Object) As Boolean
        Try
            If object1 Is Nothing Then Return True
            If IsDBNull(object1) Then Return True
            ' CStr throws for values that cannot become text, and the Catch turns that into False;
            ' a value passing every test falls off the end and returns the Boolean default, False.
            If CStr(object1).Length <= 0 Then Return True
            If object1 = String.Empty Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Null, DBNull and empty text give defaultValue, which is "" unless supplied; numeric values
    ''' come back as Decimal, and anything else, including values that throw, comes back unchanged.
    ''' </summary>
    Public Function ToDecimalOrDefault(ByVal object1 As [Object], Optional ByVal defaultValue As [Object] = "") As [Object]
        Try
            If object1 Is Nothing Then
                Return defaultValue
            End If
            If IsDBNull(object1) Then
                Return defaultValue
            End If
            If CStr(object1).Length <= 0 Then
                Return defaultValue
            End If
            If object1 = String.Empty Then
                Return defaultValue
            End If
            If IsNumeric(object1) Then
                Return CDec(object1)
            Else
                Return object1
            End If
        Catch
            Return object1
        End Try
    End Function

    Public Function ToDoubleOrZero(ByVal pO As Object) As Double
        Try
            If Convert.IsDBNull(pO) Then Return 0
            ' CDbl(Nothing) is 0 in Visual Basic, and non-numeric text throws into the Catch, so
            ' this always yields a number.
            Return CDbl(pO)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function ZeroToDbNull(ByVal d As Object) As Object
        Try
            If Convert.IsDBNull(d) Then Return d
            ' Values that cannot convert to Double throw and are returned as they are, so only a
            ' numeric zero becomes DBNull.
            If CDbl(d) = 0 Then Return DBNull.Value
            Return d
        Catch
            Return d
        End Try
    End Function

    Public Function ToStringOrEmpty(ByVal obj As Object) As String
        Try
            If Convert.IsDBNull(obj) Then Return ""
            ' Relies on implicit conversion to String; a failed conversion is caught and gives "".
            Return obj
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ToSignificantDouble(ByVal obj As Object) As Double
        Try
            If Convert.IsDBNull(obj) Then Return 0
            Dim value As Double = CDbl(obj)
            ' Magnitudes below 1e-10 are treated as rounding noise, e.g. 5e-11 returns 0 while
            ' 1e-9 is kept.
            If Abs(value) < 0.0000000001 Then Return 0
            Return value
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub ConfigureAdapterCommands(ByVal ada As OleDbDataAdapter, _
                               ByVal strSQL As String, _
                               ByVal pConnection As OleDbConnection, _
                               ByVal pTran As OleDbTransaction)
        ' The builder attaches to the adapter and derives DELETE, UPDATE and INSERT from
        ' SelectCommand, so the select must be set before the Get calls below.
        Dim cmBuilder As New OleDbCommandBuilder(ada)
        ada.SelectCommand = New OleDbCommand(strSQL, pConnection, pTran)
        ada.DeleteCommand = New OleDbCommand("", pConnection, pTran)
        ada.UpdateCommand = New OleDbCommand("", pConnection, pTran)
        ada.InsertCommand = New OleDbCommand("", pConnection, pTran)
        ' These builder-generated commands replace the empty-text placeholders created just above.
        ada.DeleteCommand = cmBuilder.GetDeleteCommand
        ada.UpdateCommand = cmBuilder.GetUpdateCommand
        ada.InsertCommand = cmBuilder.GetInsertCommand
    End Sub

    Public Function IsAnotherInstanceRunning() As Boolean
        Try
            Dim currentProcess As Process = Process.GetCurrentProcess
            ' Removing ".vshost." makes a run under the Visual Studio hosting process compare
            ' equal to the plain executable path.
            Dim nameApp As String = Reflection.Assembly.GetExecutingAssembly.Location.Replace(".vshost.", ".")

            For Each otherProcess As Process In Process.GetProcessesByName(currentProcess.ProcessName)
                ' Skips the current process by Id and requires the same full path, so a
                ' differently located copy with the same name is not counted; a MainModule access
                ' failure lands in the Catch and returns False.
                If otherProcess.Id <> currentProcess.Id AndAlso nameApp = otherProcess.MainModule.FileName.Replace(".vshost.", ".") Then
                    Return True
                End If
            Next
            Return False
        Catch
            Return False
        End Try
    End Function
End Module
End Namespace
