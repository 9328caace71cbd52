' Closes the form when either the cancel button or the cancel label is clicked.
Namespace EasyWareHouseManagement
Partial Public Class frmMaterial_edit
    Inherits System.Windows.Forms.Form

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click, labelCancel.Click
        ' Only closes the form here; this handler saves nothing.
        Me.Close()
    End Sub

End Class
End Namespace
