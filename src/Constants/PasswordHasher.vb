Namespace Constants
''' <summary>
''' The program's one reversible text encoding: each character, shifted by the key's character at
''' its position, becomes four hex digits. Encode and Decode use the program's own key.
''' </summary>
Module PasswordHasher
    Private Const ProgramKey As String = "PasswordHasher"

    Public Function EncodePassword(ByVal text As String, ByVal key As String) As String
        Dim result As New System.Text.StringBuilder
        For i As Integer = 0 To text.Length - 1
            result.Append(((AscW(text(i)) + KeyCode(key, i)) And &HFFFF).ToString("X4"))
        Next
        Return result.ToString()
    End Function
    Public Function Encode(ByVal text As String) As String
        Return EncodePassword(text, ProgramKey)
    End Function
    ''' <summary>
    ''' Returns the text that Encode took; text that Encode cannot have made gives "".
    ''' </summary>
    Public Function Decode(ByVal text As String) As String
        Dim result As New System.Text.StringBuilder
        Try
            If text.Length Mod 4 <> 0 Then Return ""
            For i As Integer = 0 To text.Length \ 4 - 1
                result.Append(ChrW((Convert.ToInt32(text.Substring(i * 4, 4), 16) - KeyCode(ProgramKey, i)) And &HFFFF))
            Next
            Return result.ToString()
        Catch
            Return ""
        End Try
    End Function
    Private Function KeyCode(ByVal key As String, ByVal position As Integer) As Integer
        If String.IsNullOrEmpty(key) Then Return 0
        Return AscW(key(position Mod key.Length))
    End Function
End Module
End Namespace
