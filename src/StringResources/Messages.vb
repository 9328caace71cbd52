''' <summary>
''' Message texts that the program keeps in its hidden string heap (see StringResources.StringTable).
''' The heap is not part of the source and is not rebuilt, so every message is an empty string.
''' </summary>
Module Messages
    Public ReadOnly I229532 As String = ""
    Public ReadOnly I229554 As String = ""
    Public ReadOnly I230470 As String = ""
    Public ReadOnly I230522 As String = ""
    Public ReadOnly I230566 As String = ""
    Public ReadOnly I230628 As String = ""
    Public ReadOnly I230700 As String = ""
    Public ReadOnly I230724 As String = ""
End Module
