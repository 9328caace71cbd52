Namespace WebConfigFetch
''' <summary>
''' The program's remote configuration: the latest version and its description, a notice web page
''' and the captions of the four advert buttons. It is read once, when first used, from the address
''' in My.Settings.RemoteConfigAddress: a text reply of "name=value" lines (Version,
''' VersionDescription, NoticePage, Advert1 ... Advert4). When nothing answers, every value stays
''' empty, which the callers read as "nothing to show".
''' </summary>
Module RemoteConfig
    ''' <summary>The latest version.</summary>
    Public ParsedFirstValue As String = ""
    ''' <summary>The latest version's description.</summary>
    Public ParsedSecondValue As String = ""
    ''' <summary>The address of the notice web page.</summary>
    Public ExtractedToken As String = ""
    ''' <summary>The captions of the advert buttons btnAD1 ... btnAD4.</summary>
    Public ConfigKey As String = ""
    Public SecondaryKey As String = ""
    Public TertiaryKey As String = ""
    Public QuaternaryKey As String = ""

    Sub New()
        Try
            Dim request As Global.System.Net.WebRequest = Global.System.Net.WebRequest.Create(My.Settings.RemoteConfigAddress)
            request.Timeout = 5000
            Using response As Global.System.Net.WebResponse = request.GetResponse()
                Using reader As New IO.StreamReader(response.GetResponseStream(), Global.System.Text.Encoding.UTF8)
                    Dim line As String = reader.ReadLine()
                    Do While line IsNot Nothing
                        Dim pair() As String = line.Split(New Char() {"="c}, 2)
                        If pair.Length = 2 Then
                            Select Case pair(0).Trim()
                                Case "Version" : ParsedFirstValue = pair(1).Trim()
                                Case "VersionDescription" : ParsedSecondValue = pair(1).Trim()
                                Case "NoticePage" : ExtractedToken = pair(1).Trim()
                                Case "Advert1" : ConfigKey = pair(1).Trim()
                                Case "Advert2" : SecondaryKey = pair(1).Trim()
                                Case "Advert3" : TertiaryKey = pair(1).Trim()
                                Case "Advert4" : QuaternaryKey = pair(1).Trim()
                            End Select
                        End If
                        line = reader.ReadLine()
                    Loop
                End Using
            End Using
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "RemoteConfig", MessageBoxIcon.Information, False)
        End Try
    End Sub
End Module
End Namespace
