Namespace EasyWareHouseManagement
''' <summary>
''' Paths, flag and node names that frmMaterial_find imports (Imports EasyWareHouseManagement.strings).
''' The image paths lie under the program folder.
''' </summary>
Public NotInheritable Class strings
    Public Const cls_Path_Image_Save As String = "/Images/save.png"
    Public Const cls_Path_Image_Cancel As String = "/Images/cancel.png"
    Public Const cls_Path_Image_Edit As String = "/Images/edit.png"
    Public Const cls_Path_Image_materialType_find_closeTypeNode As String = "/Images/materialType_closeTypeNode.png"
    Public Const cls_Path_Image_materialType_find_openTypeNode As String = "/Images/materialType_openTypeNode.png"
    Public Const cls_Path_Image_materialType_find_selectedTypeNode As String = "/Images/materialType_selectedTypeNode.png"
    Public Const cls_Path_Image_materialType_find_materialNode As String = "/Images/materialType_materialNode.png"
    Public Const cls_Path_Image_materialType_find_materialNodeUnaccounted As String = "/Images/materialType_materialNodeUnaccounted.png"
    ''' <summary>The gap between the name, ID and unit of a material node.</summary>
    Public Const String_Double_Space As String = "  "
    ''' <summary>The four-character Tag prefix that marks a material node (the rest is its ID).</summary>
    Public Const cls_materialNode As String = "MAT:"
    ''' <summary>The permission flag for adding and editing materials.</summary>
    Public Const cls_user_AddOneMaterial As String = "fMaterial_edit"
End Class

''' <summary>Messages of frmMaterial_find (Imports EasyWareHouseManagement.msg).</summary>
Public NotInheritable Class msg
    Public Const cls_selectedAMaterial As String = "Vui lòng chọn một vật tư."
    Public Const cls_You_Do_Not_Have_Permission As String = "Bạn không có quyền truy cập vào chức năng này."
End Class

''' <summary>Input-check messages of the master-data edit dialogs.</summary>
Public NotInheritable Class ConstMsg
    Public Const MESSAGE_INPUT_ERROR_NULL As String = "名前を入力して下さい。"
    Public Const MESSAGE_INPUT_ERROR_IDENTICALNAME As String = "使用できない文字が含まれているか、既に登録されている名前です。"
    Public Const MESSAGE_INPUT_ERROR_SAMENAME As String = "同じ名前が既に登録されています。"
End Class

''' <summary>Values that the report filters pass on (EasyWareHouseManagement.strBeginDate).</summary>
Module ReportFilterValues
    ''' <summary>The start date that "earliest" and "all" stand for.</summary>
    Public Const strBeginDate As String = "1900/01/01"
End Module
End Namespace
