' Saves a material record from this edit form. The save handler reads the operation mode from the
' material list form, validates the fields for that mode, and then calls InsertMaterial or
' UpdateMaterial. Each of those writes tbl_Material_BasicInfo through an OleDb adapter whose
' command builder derives the write command. Each then copies the same values into the shared
' InventoryData.StockTable cache and refreshes the list grid. A successful insert clears the form
' for the next entry, a successful edit closes it, and two TextChanged handlers keep the
' abbreviation field in step with the name and specification.
Option Explicit On
Option Strict On

Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Text
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmMaterial_edit
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Raised by both btnSave and labelSave. The mode is chosen by comparing mOperation with
  ''' string-table entries, and any exception in the handler is only logged, never shown.
  ''' </summary>
  Private Sub SaveButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click, labelSave.Click
    '向数据库中添加数据
    Dim strAutoID As String

    Try

      '数据验证
      Select Case WarehouseHelpers.MaterialForm.mOperation
        ' Add mode runs its checks in a fixed order: empty ID, forbidden characters, duplicate ID,
        ' then missing type code. The first failure shows a message, focuses the offending control
        ' and leaves without saving.
        Case StringResources.StringTable.GetString(70114)      '新增模式
          '材料代码不能为空
          If strMaterialID.Text.Length <= 0 Then
            Me.ErrorProvider1.SetError(strMaterialID, "材料代码不能为空!")

            MessageBox.Show(StringResources.StringTable.GetString(70152), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            strMaterialID.Focus()
            Exit Sub
          End If

          ' The set of forbidden characters comes from the string table, not from this code.
          If StringHelper.ContainsAnyChar(strMaterialID.Text, StringResources.StringTable.GetString(70180)) Then

            MessageBox.Show(StringResources.StringTable.GetString(70188), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            strMaterialID.Focus()
            Exit Sub

          ElseIf InventoryData.RecordExists(strMaterialID.Text) And (WarehouseHelpers.MaterialForm.mOperation = StringResources.StringTable.GetString(70218)) Then

            ' VB's And evaluates both operands, so RecordExists queries on every pass through this
            ' branch, even when the mode comparison is false.
            MessageBox.Show(StringResources.StringTable.GetString(70228), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            strMaterialID.Focus()
            Exit Sub

          ElseIf intMaterialTypeCode.Text = "" Then

            MessageBox.Show(StringResources.StringTable.GetString(70258), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            btnFindMaterialType.Focus()
            Exit Sub

          Else
            ' The waiting form is hidden in the Finally below, so it also closes when
            ' InsertMaterial or the unit update throws.
            WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(70286))
            Try

            ' The unit table is updated only after InsertMaterial reports success for both the
            ' database and the cache.
            If InsertMaterial() = True Then
              '更新 Material Unit Table
              UnitCatalog.UpdateMaterialUnitTable(strUnit.Text)

              If checkAutoID.Checked = True Then
                '自动生成ID
                Try
                  ' If no tree node is selected, this line throws and the Catch falls back to
                  ' GetFirstCode. A node name of one character, such as "5", also uses
                  ' GetFirstCode, while "0101" is passed to GetCodeByName.
                  strAutoID = WarehouseHelpers.MaterialForm.treeMaterialType.SelectedNode.Name.ToString

                  If strAutoID.Length < 2 Then
                    strMaterialID.Text = InventoryData.GetFirstCode()

                  Else
                    strMaterialID.Text = InventoryData.GetCodeByName(strAutoID)

                  End If
                Catch ex As Exception
                  strMaterialID.Text = InventoryData.GetFirstCode()

                End Try
                strMaterialName.Focus()

              Else
                ' Without auto-ID the user must type the next code, so the field is emptied and
                ' focused.
                strMaterialID.Text = ""
                strMaterialID.Focus()

              End If

              ' Type code, unit and cost method are left as they are, so several items of one type
              ' can be entered in a row. Clearing name and specification fires their TextChanged
              ' handlers, which rebuild the abbreviation, so the abbreviation must be cleared
              ' after them.
              strMaterialName.Text = ""
              strSpecification.Text = ""
              strProductionPlace.Text = ""
              strColor.Text = ""
              strDimension.Text = ""
              strBrand.Text = ""
              fValid.Checked = True
              strPinYinAbbr.Text = ""
              dblMinimumStockQty.Text = ""
              dblMaximumStockQty.Text = ""
              lngShelfLife.Text = ""
              strBarCode.Text = ""
              strRemark.Text = ""
              ' The setup time is reset to the current time as display text.
              dtmRecordSetupTime.Text = Now.ToString
              strPhotoPath.Text = ""

            End If

            Finally
              WarehouseHelpers.HideWaitingForm()
            End Try

          End If

        ' Edit mode checks only the type code. The ID is not re-validated because UpdateMaterial
        ' uses it to find the existing row.
        Case StringResources.StringTable.GetString(70298)     '编辑模式
          If intMaterialTypeCode.Text = "" Then

            MessageBox.Show(StringResources.StringTable.GetString(70316), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            btnFindMaterialType.Focus()
            Exit Sub

          Else
            WarehouseHelpers.ShowWaitingForm(StringResources.StringTable.GetString(70344))
            Try

            If UpdateMaterial() = True Then
              '更新 Material Unit Table
              UnitCatalog.UpdateMaterialUnitTable(strUnit.Text)

              ' The form closes only on success. On failure it stays open with the user's entries
              ' intact.
              Me.Close()

            End If

            Finally
              WarehouseHelpers.HideWaitingForm()
            End Try

          End If

        ' This mode deliberately does nothing and keeps the form open.
        Case StringResources.StringTable.GetString(70356)
          '不做操作

        Case Else
          ' Any mode that matches none of the entries closes the form without saving.
          Me.Close()

      End Select

    Catch ex As Exception
      ' Err is filled from the caught exception, so its number and description are logged, with
      ' the form name for context.
      ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(70368), MessageBoxIcon.Exclamation, False)

    End Try

  End Sub

  ''' <summary>
  ''' Works in two phases: the database insert, then the StockTable cache. The cache phase runs only
  ''' if the database phase succeeded. A False from the cache phase still leaves the database row in
  ''' place.
  ''' </summary>
  Private Function InsertMaterial() As Boolean
    '向 tbl_Material_BasicInfo 中添加一条数据

    Dim dtAddRecord As New DataTable
    Dim daAddRecord As OleDb.OleDbDataAdapter
    Dim daCmdBuilder As OleDb.OleDbCommandBuilder
    Dim mySql As String
    Dim drNew As DataRow

    Try
      ' This query is used only to load the table schema. The command builder needs it to derive
      ' an INSERT, and Update sends only rows added afterwards.
      mySql = "select * from tbl_Material_BasicInfo where MaterialID = '-1'"
      daAddRecord = New OleDb.OleDbDataAdapter(mySql, AppInfo.AppConfig.GetConnection())
      ' The builder must be attached before Update so the adapter has an INSERT command to run.
      daCmdBuilder = New OleDb.OleDbCommandBuilder(daAddRecord)

      daAddRecord.Fill(dtAddRecord)

      '添加新记录
      drNew = dtAddRecord.NewRow
      drNew("MaterialID") = strMaterialID.Text
      drNew("MaterialName") = strMaterialName.Text
      drNew("MaterialSpy") = strSpecification.Text
      drNew("MaterialTypeCode") = intMaterialTypeCode.Text
      drNew("Debrand") = strBrand.Text
      drNew("Unit") = strUnit.Text
      drNew("ProductPlace") = strProductionPlace.Text
      drNew("Color") = strColor.Text
      drNew("Dimension") = strDimension.Text
      drNew("BarCode") = strBarCode.Text
      drNew("CostMethod") = strCostCalculationMethod.Text
      drNew("Valid") = fValid.Checked
      drNew("PinYinAbbr") = strPinYinAbbr.Text
      ' The 0 passed here is the fallback value for this numeric column, and the same fallback is
      ' used for the minimum and shelf-life columns.
      drNew("MaxStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMaximumStockQty.Text, 0)
      drNew("MinStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMinimumStockQty.Text, 0)
      drNew("ShelfLife") = ConversionUtilities.ToDecimalOrDefault(lngShelfLife.Text, 0)
      drNew("Remark") = strRemark.Text
      drNew("PhotoPath") = strPhotoPath.Text
      drNew("UserDate") = Now
      dtAddRecord.Rows.Add(drNew)

      ' The one row in Added state becomes a single INSERT. A key or constraint error lands in the
      ' Catch below.
      daAddRecord.Update(dtAddRecord)

    Catch ex As Exception
      ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(71918), MessageBoxIcon.Error, False)

      InsertMaterial = False
      Exit Function

    End Try

    ' The activity record is written only after the database write succeeded, since the Catch
    ' above exits first.
    DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(71946) & strMaterialID.Text & " -- 数据已经添加到数据库中！")

    '向 StockTable 中添加数据
    Try
      drNew = InventoryData.StockTable.NewRow
      drNew("MaterialID") = strMaterialID.Text
      drNew("MaterialName") = strMaterialName.Text
      drNew("MaterialSpy") = strSpecification.Text
      drNew("MaterialTypeCode") = intMaterialTypeCode.Text
      drNew("Debrand") = strBrand.Text
      drNew("Unit") = strUnit.Text
      drNew("ProductPlace") = strProductionPlace.Text
      drNew("Color") = strColor.Text
      drNew("Dimension") = strDimension.Text
      drNew("BarCode") = strBarCode.Text
      drNew("CostMethod") = strCostCalculationMethod.Text
      drNew("Valid") = fValid.Checked
      drNew("PinYinAbbr") = strPinYinAbbr.Text
      drNew("MaxStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMaximumStockQty.Text, 0)
      drNew("MinStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMinimumStockQty.Text, 0)
      drNew("ShelfLife") = ConversionUtilities.ToDecimalOrDefault(lngShelfLife.Text, 0)
      drNew("Remark") = strRemark.Text
      drNew("PhotoPath") = strPhotoPath.Text
      drNew("UserDate") = Now
      InventoryData.StockTable.Rows.Add(drNew)
      ' AcceptChanges marks the new cached row as unchanged, so the cache does not treat it as a
      ' pending change.
      InventoryData.StockTable.AcceptChanges()

      WarehouseHelpers.MaterialForm.dgvDBList.Refresh()
      InsertMaterial = True

    Catch ex As Exception
      ' RejectChanges discards every uncommitted change in StockTable, including the row just
      ' added, because AcceptChanges was not reached.
      InventoryData.StockTable.RejectChanges()
      InsertMaterial = False

    End Try

  End Function

  ''' <summary>
  ''' Loads the row by ID and edits its first row. MaterialID itself is never changed. If no row
  ''' matches, Rows(0) throws, and the Catch logs the error and returns False.
  ''' </summary>
  Private Function UpdateMaterial() As Boolean
    '更新tbl_Material_BasicInfo表中的信息

    Dim daTblCodes As OleDb.OleDbDataAdapter
    Dim daCmdBuilder As OleDb.OleDbCommandBuilder
    Dim dtTblCodes As New DataTable
    Dim mySql As String
    Dim drArr() As DataRow

    Try
      ' OleDb binds parameters by position, so the "?" takes the value added below whatever name
      ' it is given.
      mySql = "select * from tbl_Material_BasicInfo where MaterialID = ?"
      daTblCodes = New OleDb.OleDbDataAdapter(mySql, AppInfo.AppConfig.GetConnection())
      daTblCodes.SelectCommand.Parameters.AddWithValue("@MaterialID", strMaterialID.Text)
      ' The builder derives the UPDATE from this select, and Update sends only the columns edited
      ' on row 0.
      daCmdBuilder = New OleDb.OleDbCommandBuilder(daTblCodes)
      daTblCodes.Fill(dtTblCodes)
      dtTblCodes.Rows(0)("MaterialName") = strMaterialName.Text
      dtTblCodes.Rows(0)("MaterialSpy") = strSpecification.Text
      dtTblCodes.Rows(0)("MaterialTypeCode") = intMaterialTypeCode.Text
      dtTblCodes.Rows(0)("Debrand") = strBrand.Text
      dtTblCodes.Rows(0)("Unit") = strUnit.Text
      dtTblCodes.Rows(0)("ProductPlace") = strProductionPlace.Text
      dtTblCodes.Rows(0)("Color") = strColor.Text
      dtTblCodes.Rows(0)("Dimension") = strDimension.Text
      dtTblCodes.Rows(0)("BarCode") = strBarCode.Text
      dtTblCodes.Rows(0)("CostMethod") = strCostCalculationMethod.Text
      dtTblCodes.Rows(0)("Valid") = fValid.Checked
      dtTblCodes.Rows(0)("PinYinAbbr") = strPinYinAbbr.Text
      dtTblCodes.Rows(0)("MaxStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMaximumStockQty.Text, 0)
      dtTblCodes.Rows(0)("MinStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMinimumStockQty.Text, 0)
      dtTblCodes.Rows(0)("ShelfLife") = ConversionUtilities.ToDecimalOrDefault(lngShelfLife.Text, 0)
      dtTblCodes.Rows(0)("Remark") = strRemark.Text
      dtTblCodes.Rows(0)("PhotoPath") = strPhotoPath.Text
      dtTblCodes.Rows(0)("UserDate") = Now

      daTblCodes.Update(dtTblCodes)

    Catch ex As Exception
      ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & StringResources.StringTable.GetString(74042), MessageBoxIcon.Error, False)

      UpdateMaterial = False
      Exit Function

    End Try

    ' Logged only after the database update succeeded.
    DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(74072) & strMaterialID.Text & " -- 数据已经保存到数据库中！")

    '更新 StockTable 中的数据
    drArr = InventoryData.StockTable.Select("MaterialID = '" & strMaterialID.Text & "'")

    ' If the cache holds no row for this ID, drArr(0) throws and the method returns False, even
    ' though the database is already updated. Unlike the insert path, UserDate is not copied into
    ' the cached row.
    Try
      drArr(0)("MaterialName") = strMaterialName.Text
      drArr(0)("MaterialSpy") = strSpecification.Text
      drArr(0)("MaterialTypeCode") = intMaterialTypeCode.Text
      drArr(0)("Debrand") = strBrand.Text
      drArr(0)("Unit") = strUnit.Text
      drArr(0)("ProductPlace") = strProductionPlace.Text
      drArr(0)("Color") = strColor.Text
      drArr(0)("Dimension") = strDimension.Text
      drArr(0)("BarCode") = strBarCode.Text
      drArr(0)("CostMethod") = strCostCalculationMethod.Text
      drArr(0)("Valid") = fValid.Checked
      drArr(0)("PinYinAbbr") = strPinYinAbbr.Text
      drArr(0)("MaxStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMaximumStockQty.Text, 0)
      drArr(0)("MinStockQty") = ConversionUtilities.ToDecimalOrDefault(dblMinimumStockQty.Text, 0)
      drArr(0)("ShelfLife") = ConversionUtilities.ToDecimalOrDefault(lngShelfLife.Text, 0)
      drArr(0)("Remark") = strRemark.Text
      drArr(0)("PhotoPath") = strPhotoPath.Text

      ' Commits the edits to the cached row so the refreshed grid shows them.
      InventoryData.StockTable.AcceptChanges()

      WarehouseHelpers.MaterialForm.dgvDBList.Refresh()
      UpdateMaterial = True

    Catch ex As Exception
      InventoryData.StockTable.RejectChanges()
      UpdateMaterial = False

    End Try

  End Function

  ''' <summary>
  ''' When RemoveTokens changes the text, the assignment fires TextChanged again and re-enters this
  ''' handler. Its exceptions are swallowed, so the abbreviation is still rebuilt.
  ''' </summary>
  Private Sub OnMaterialNameChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles strMaterialName.TextChanged
    '自动生成助记码
    Try
      strMaterialName.Text = StringHelper.RemoveTokens(strMaterialName.Text)
    Catch ex As Exception
    End Try

    ' The abbreviation is built from name, ID and specification joined in that order. Here only
    ' name and specification edits rebuild it.
    strPinYinAbbr.Text = ConversionUtilities.TransliterateToLatin(strMaterialName.Text & strMaterialID.Text & strSpecification.Text)
  End Sub

  ''' <summary>
  ''' Mirrors the name handler so that specification edits also rebuild the abbreviation.
  ''' </summary>
  Private Sub OnSpecificationChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles strSpecification.TextChanged
    '自动生成助记码
    Try
      strSpecification.Text = StringHelper.RemoveTokens(strSpecification.Text)
    Catch ex As Exception

    End Try
    strPinYinAbbr.Text = ConversionUtilities.TransliterateToLatin(strMaterialName.Text & strMaterialID.Text & strSpecification.Text)
  End Sub
End Class
End Namespace
