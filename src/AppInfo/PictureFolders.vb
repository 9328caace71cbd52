''' <summary>
''' The folder, under the program's folder, of the button and tree pictures that
''' frmSMInputMaterialType loads.
''' </summary>
Module PictureFolders
    Public Const ButtonBitmapsPath As String = "images"
End Module
