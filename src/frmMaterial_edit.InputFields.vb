' Handlers for a material edit form's input fields. As fields change they strip tokens from the
' text, keep an abbreviation field derived from name, ID and specification, and flag the ID with
' an error icon. Leaving the ID box checks it against stored records, and a checkbox fills the ID
' from the node selected in the material form's type tree. The photo path text box is the single
' source for the picture preview: browsing and clearing only set its text, and its TextChanged
' handler loads or drops the image.
Imports Text
Imports DataHelpers
Imports WarehouseData
Imports AppUtilities
Imports FileAndText
Imports AppInfo
Imports Diagnostics
Imports StringResources
Namespace EasyWareHouseManagement
Partial Public Class frmMaterial_edit
    Inherits System.Windows.Forms.Form


#Region " 代码设计器 "


#End Region

    ''' <summary>
    ''' If RemoveTokens throws, the error is swallowed and the ID keeps its typed text; the checks
    ''' below still run on it.
    ''' </summary>
    Private Sub OnMaterialIdChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strMaterialID.TextChanged
        Try
            strMaterialID.Text = StringHelper.RemoveTokens(strMaterialID.Text)
        Catch
        End Try
        ' The abbreviation is rebuilt from name, then ID, then specification, concatenated before
        ' transliterating; for name "A", ID "1" and spec "B" the input is "A1B". In this code only
        ' an ID change triggers the rebuild.
        strPinYinAbbr.Text = ConversionUtilities.TransliterateToLatin(strMaterialName.Text & strMaterialID.Text & strSpecification.Text)
        ' Exactly one error state results: an empty ID gets one message, an ID containing any
        ' character of resource 74686 gets another, and anything else clears the icon.
        If strMaterialID.Text.Length > 0 Then
            If StringHelper.ContainsAnyChar(strMaterialID.Text, StringTable.GetString(74686)) Then
                ErrorProvider1.SetError(strMaterialID, StringTable.GetString(74694))
            Else
                ErrorProvider1.SetError(strMaterialID, "")
            End If
        Else
            ErrorProvider1.SetError(strMaterialID, StringTable.GetString(74658))
        End If
    End Sub

    ''' <summary>
    ''' Same cleaning pattern as the other single-field handlers below; a failure leaves the text as
    ''' typed.
    ''' </summary>
    Private Sub OnProductionPlaceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strProductionPlace.TextChanged
        Try
            strProductionPlace.Text = StringHelper.RemoveTokens(strProductionPlace.Text)
        Catch
        End Try
    End Sub

    Private Sub OnColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strColor.TextChanged
        Try
            strColor.Text = StringHelper.RemoveTokens(strColor.Text)
        Catch
        End Try
    End Sub

    Private Sub OnDimensionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strDimension.TextChanged
        Try
            strDimension.Text = StringHelper.RemoveTokens(strDimension.Text)
        Catch
        End Try
    End Sub

    Private Sub OnBrandChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strBrand.TextChanged
        Try
            strBrand.Text = StringHelper.RemoveTokens(strBrand.Text)
        Catch
        End Try
    End Sub

    Private Sub OnBarCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strBarCode.TextChanged
        Try
            strBarCode.Text = StringHelper.RemoveTokens(strBarCode.Text)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shared by fourteen input controls. When the key matches resource 74724, the keystroke from
    ''' resource 74730 is sent and the original key is marked handled so it is not inserted.
    ''' </summary>
    Private Sub AdvanceOnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles strMaterialID.KeyPress, strSpecification.KeyPress, strMaterialName.KeyPress, strUnit.KeyPress, strBrand.KeyPress, strDimension.KeyPress, strColor.KeyPress, strProductionPlace.KeyPress, strCostCalculationMethod.KeyPress, strPinYinAbbr.KeyPress, lngShelfLife.KeyPress, dblMinimumStockQty.KeyPress, dblMaximumStockQty.KeyPress, strBarCode.KeyPress
        If e.KeyChar = StringTable.GetString(74724) Then
            SendKeys.Send(StringTable.GetString(74730))
            e.Handled = True
        End If
    End Sub

    Private Sub CheckIdAvailability(ByVal sender As Object, ByVal e As System.EventArgs) Handles strMaterialID.LostFocus
        ' The non-short-circuit And evaluates RecordExists even when the operation does not match
        ' 74744. This handler only sets the error; it is cleared by OnMaterialIdChanged when the
        ' ID is edited to a valid value.
        If strMaterialID.Text.Length > 0 AndAlso (InventoryData.RecordExists(strMaterialID.Text) And WarehouseHelpers.MaterialForm.mOperation = StringTable.GetString(74744)) Then
            ErrorProvider1.SetError(strMaterialID, StringTable.GetString(74754))
        End If
    End Sub

    Private Sub CenterButtons(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' An array of two elements, indices 0 and 1, for the save and cancel buttons.
        Dim thisControl(1) As System.Windows.Forms.Control
        thisControl(0) = btnSave
        thisControl(1) = btnCancel
        WarehouseHelpers.CenterControlsHorizontally(thisControl)
    End Sub

    Private Sub AutoGenerateId(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkAutoID.CheckedChanged
        ' Only checking acts; unchecking leaves the current ID in place.
        If checkAutoID.Checked = True Then
            Try
                Dim thisStr As String = WarehouseHelpers.MaterialForm.treeMaterialType.SelectedNode.Name.ToString
                ' Node names shorter than two characters use the first code. Any exception, such
                ' as having no selected node, falls back to the same first code.
                If thisStr.Length < 2 Then
                    strMaterialID.Text = InventoryData.GetFirstCode()
                Else
                    strMaterialID.Text = InventoryData.GetCodeByName(thisStr)
                End If
            Catch
                strMaterialID.Text = InventoryData.GetFirstCode()
            End Try
        End If
    End Sub

    Private Sub BrowsePhoto(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
        Try
            ' Starts in the folder of the current path when that folder exists, otherwise in My
            ' Documents.
            If strPhotoPath.Text.Length > 0 AndAlso FileHelper.DirectoryExists(FileHelper.TruncateAfterLastSeparator(strPhotoPath.Text)) Then OpenFileDialog1.InitialDirectory = FileHelper.TruncateAfterLastSeparator(strPhotoPath.Text) Else OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            OpenFileDialog1.Filter = StringTable.GetString(74778)
            ' Assigning the path raises strPhotoPath_TextChanged, which loads the preview.
            If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then strPhotoPath.Text = OpenFileDialog1.FileName
        Catch
        End Try
    End Sub

    Private Sub strPhotoPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles strPhotoPath.TextChanged
        Try
            If strPhotoPath.Text.Length > 0 AndAlso FileHelper.FileExists(strPhotoPath.Text) Then
                Dim newImage As Image = Image.FromFile(strPhotoPath.Text)
                Dim oldImage As Image = pictureMaterial.BackgroundImage
                ' The new image is assigned before the old one is disposed, so the picture box
                ' never shows a disposed image.
                pictureMaterial.BackgroundImage = newImage
                pictureMaterial.BackgroundImageLayout = ImageLayout.Zoom
                If oldImage IsNot Nothing Then oldImage.Dispose()
            Else
                Dim oldImage As Image = pictureMaterial.BackgroundImage
                pictureMaterial.BackgroundImage = Nothing
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        Catch
        End Try
    End Sub


    Private Sub ClearPhotoPath(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearFile.Click
        ' Emptying the text makes the TextChanged handler drop and dispose the preview.
        strPhotoPath.Text = ""
    End Sub

    Private Sub SavePhotoAs(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileSaveAs.Click
        Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog()
        Try
            If strPhotoPath.Text.Length > 0 AndAlso FileHelper.FileExists(strPhotoPath.Text) Then
                Dim thisName As String = strPhotoPath.Text
                With SaveFileDialog1
                    ' The extension is taken as the path's last segment from the helper, and the
                    ' filter text is built around it.
                    .DefaultExt = FileHelper.GetLastSegmentOrEmpty(strPhotoPath.Text)
                    .FileName = thisName
                    .Filter = StringTable.GetString(74916) & (.DefaultExt) & StringTable.GetString(74936) & (.DefaultExt) & StringTable.GetString(74940)
                    .FilterIndex = 1
                    .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
                    ' Overwriting is never allowed: an existing target is refused below with a
                    ' message, so the copy only ever creates a new file.
                    .OverwritePrompt = False
                    .Title = StringTable.GetString(74948)
                End With
                If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    thisName = SaveFileDialog1.FileName
                    If FileHelper.FileExists(thisName) Then
                        MessageBox.Show(StringTable.GetString(74968) & thisName & StringTable.GetString(74978), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        FileCopy(strPhotoPath.Text, thisName)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures are logged with the form name rather than raised.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringTable.GetString(75024), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub


    Private Sub OpenPhotoExternally(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictureMaterial.Click
        Try
            ' Hands the path to the shell's default handler; an empty or invalid path throws and
            ' is ignored.
            Process.Start(strPhotoPath.Text)
        Catch
        End Try
    End Sub
End Class
End Namespace
