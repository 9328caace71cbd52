Namespace StringResources
''' <summary>
''' The program's hidden string heap. The heap itself is not part of the source and is not rebuilt,
''' so every id answers an empty string.
''' </summary>
Module StringTable
    Public Function GetString(ByVal id As Integer) As String
        Return ""
    End Function
End Module
End Namespace

Namespace EasyWareHouseManagement.ResourceStrings
''' <summary>
''' A second entry to the same hidden string heap (EasyWareHouseManagement.ResourceStrings.StringTable):
''' every id answers an empty string.
''' </summary>
Module StringTable
    Public Function GetString(ByVal id As Integer) As String
        Return ""
    End Function
End Module
End Namespace
