' Fills the material edit form when it opens, using an operation mode and the current grid row
' taken from the shared material list form. Three modes come from the string table. One starts a
' blank record with defaults. One copies the selected row into editable fields with the ID locked.
' One copies the same row but locks every input and disables saving. Each assignment to the type
' code box raises TextChanged, so its handler refreshes the type name, and the lookup button opens
' a dialog on that same box.
Namespace EasyWareHouseManagement
Partial Public Class frmMaterial_edit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once on Load. The button images are set first and any failure there is caught, so a
    ''' missing image file does not stop the fields below from being filled.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            '获取程序所在路径，修改按钮的图片
            Me.btnFindMaterialType.Image = System.Drawing.Image.FromFile(Application.StartupPath + StringResources.StringTable.GetString(68618))
            Me.btnSave.Image = System.Drawing.Image.FromFile(Application.StartupPath + StringResources.StringTable.GetString(68678))
            Me.btnCancel.Image = System.Drawing.Image.FromFile(Application.StartupPath + StringResources.StringTable.GetString(68728))
        Catch ex As Exception

        End Try

        ' The row is read before the mode is checked. The first mode never uses it, while the
        ' other two read each field from it by column names taken from the string table.
        Dim curRow As DataGridViewRow = AppUtilities.WarehouseHelpers.MaterialForm.dgvDBList.CurrentRow
        ' The mode is a string compared against string table entries, so a value matching none of
        ' them falls through to Case Else.
        Select Case AppUtilities.WarehouseHelpers.MaterialForm.mOperation
            Case StringResources.StringTable.GetString(68784)
                ' In both editable modes the unit list is bound before any unit text is assigned,
                ' so the assignment works on the bound list.
                Call BindUnitList()

                Me.strMaterialID.Focus()
                ' The new record takes its type code from the node selected in the list form's
                ' type tree, so a node must be selected when this mode opens.
                Me.intMaterialTypeCode.Text = AppUtilities.WarehouseHelpers.MaterialForm.treeMaterialType.SelectedNode.Name
                Me.strUnit.Text = ""
                ' The default cost calculation method comes from SelectedItemCode, a value held in
                ' InventoryData rather than on this form.
                Me.strCostCalculationMethod.Text = WarehouseData.InventoryData.SelectedItemCode
                Me.fValid.Checked = True
                ' The setup time is stamped with the current local time in the default
                ' Now.ToString format.
                Me.dtmRecordSetupTime.Text = Now.ToString
                Me.Text = StringResources.StringTable.GetString(68794)
            Case StringResources.StringTable.GetString(68810)
                Call BindUnitList()

                ' The ID box is read-only and automatic ID is turned off, so the loaded record
                ' keeps its existing key.
                Me.strMaterialID.ReadOnly = True
                Me.checkAutoID.Enabled = False
                Me.strMaterialID.Text = CStr(curRow.Cells(StringResources.StringTable.GetString(68822)).Value)
                Me.strMaterialName.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(68852)).Value)
                Me.strSpecification.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(68886)).Value)
                Me.intMaterialTypeCode.Text = CStr(curRow.Cells(StringResources.StringTable.GetString(68922)).Value)
                Me.strBrand.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(68964)).Value)
                Me.strUnit.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(68984)).Value)
                Me.strProductionPlace.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69002)).Value)
                Me.strColor.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69042)).Value)
                Me.strDimension.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69062)).Value)
                Me.strBarCode.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69090)).Value)
                Me.strCostCalculationMethod.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69114)).Value)
                Me.fValid.Checked = CBool(curRow.Cells(StringResources.StringTable.GetString(69166)).Value)
                ' The material ID must be filled before this call because the stock range lookup
                ' is keyed on it. When the call returns False, the three purchase price boxes keep
                ' whatever they already held.
                If WarehouseData.InventoryData.LoadStockRange(Me.strMaterialID.Text) Then
                    Me.dblLastPrice_buy.Text = CStr(WarehouseData.InventoryData.FirstValue)
                    Me.dblMaximumPrice_buy.Text = CStr(WarehouseData.InventoryData.MaxValue)
                    Me.dblMinimumPrice_buy.Text = CStr(WarehouseData.InventoryData.MinValue)
                End If
                ' The sale price boxes follow the same pattern, using LoadCostRange and its
                ' FirstCost, MaxCost and MinCost values.
                If WarehouseData.InventoryData.LoadCostRange(Me.strMaterialID.Text) Then
                    Me.dblLastPrice_sale.Text = CStr(WarehouseData.InventoryData.FirstCost)
                    Me.dblMaximumPrice_sale.Text = CStr(WarehouseData.InventoryData.MaxCost)
                    Me.dblMinimumPrice_sale.Text = CStr(WarehouseData.InventoryData.MinCost)
                End If
                Me.strPinYinAbbr.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69182)).Value)
                ' Stock limits and shelf life go through ToDecimalOrDefault with an empty default,
                ' and the result is turned back into text for display.
                Me.dblMaximumStockQty.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69212)).Value, ""))
                Me.dblMinimumStockQty.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69252)).Value, ""))
                Me.lngShelfLife.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69292)).Value, ""))
                Me.strRemark.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69320)).Value)
                Me.dtmRecordSetupTime.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69342)).Value)
                Me.strPhotoPath.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69382)).Value)

                Me.Text = StringResources.StringTable.GetString(69410)
            ' This mode reads the same columns as the one above, through its own string table
            ' keys. It does not bind the unit list, and it disables saving, type lookup and
            ' automatic ID before filling.
            Case StringResources.StringTable.GetString(69426)
                Me.btnSave.Enabled = False
                Me.strMaterialID.ReadOnly = True
                Me.btnFindMaterialType.Enabled = False
                Me.checkAutoID.Enabled = False
                Me.strMaterialID.Text = CStr(curRow.Cells(StringResources.StringTable.GetString(69438)).Value)
                Me.strMaterialName.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69468)).Value)
                Me.strSpecification.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69502)).Value)
                Me.intMaterialTypeCode.Text = CStr(curRow.Cells(StringResources.StringTable.GetString(69538)).Value)
                Me.strBrand.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69580)).Value)
                Me.strUnit.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69600)).Value)
                Me.strProductionPlace.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69618)).Value)
                Me.strColor.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69658)).Value)
                Me.strDimension.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69678)).Value)
                Me.strBarCode.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69706)).Value)
                Me.strCostCalculationMethod.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69730)).Value)
                Me.fValid.Checked = CBool(curRow.Cells(StringResources.StringTable.GetString(69782)).Value)
                If WarehouseData.InventoryData.LoadStockRange(Me.strMaterialID.Text) Then
                    Me.dblLastPrice_buy.Text = CStr(WarehouseData.InventoryData.FirstValue)
                    Me.dblMaximumPrice_buy.Text = CStr(WarehouseData.InventoryData.MaxValue)
                    Me.dblMinimumPrice_buy.Text = CStr(WarehouseData.InventoryData.MinValue)
                End If
                If WarehouseData.InventoryData.LoadCostRange(Me.strMaterialID.Text) Then
                    Me.dblLastPrice_sale.Text = CStr(WarehouseData.InventoryData.FirstCost)
                    Me.dblMaximumPrice_sale.Text = CStr(WarehouseData.InventoryData.MaxCost)
                    Me.dblMinimumPrice_sale.Text = CStr(WarehouseData.InventoryData.MinCost)
                End If
                Me.strPinYinAbbr.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69798)).Value)
                Me.dblMaximumStockQty.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69828)).Value, ""))
                Me.dblMinimumStockQty.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69868)).Value, ""))
                Me.lngShelfLife.Text = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(curRow.Cells(StringResources.StringTable.GetString(69908)).Value, ""))
                Me.strRemark.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69936)).Value)
                Me.dtmRecordSetupTime.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69958)).Value)
                Me.strPhotoPath.Text = Convert.ToString(curRow.Cells(StringResources.StringTable.GetString(69998)).Value)

                ' Once everything is filled, all inputs are locked. Text boxes become read-only,
                ' so their contents can still be selected and copied. The unit and cost method
                ' lists, the valid check box and the photo buttons are disabled instead.
                Me.strMaterialName.ReadOnly = True
                Me.strSpecification.ReadOnly = True
                Me.intMaterialTypeCode.ReadOnly = True
                Me.strUnit.Enabled = False
                Me.strProductionPlace.ReadOnly = True
                Me.strColor.ReadOnly = True
                Me.strDimension.ReadOnly = True
                Me.strBrand.ReadOnly = True
                Me.strBarCode.ReadOnly = True
                Me.strCostCalculationMethod.Enabled = False
                Me.fValid.Enabled = False
                Me.strPinYinAbbr.ReadOnly = True
                Me.dblMaximumStockQty.ReadOnly = True
                Me.dblMinimumStockQty.ReadOnly = True
                Me.lngShelfLife.ReadOnly = True
                Me.strRemark.ReadOnly = True
                Me.btnSelectFile.Enabled = False
                Me.btnClearFile.Enabled = False

                Me.Text = StringResources.StringTable.GetString(70026)
            Case Else
                ' Any unrecognised mode closes the form without filling a single field.
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Binds the unit drop-down to UnitCatalog.UnitTable, taking the display and value column names
    ''' from the string table. If anything here throws, the exception is swallowed and the list is
    ''' left as it was.
    ''' </summary>
    Private Sub BindUnitList()
        Try
            '绑定物料单位到下拉列表框
            Me.strUnit.DataSource = UnitCatalog.UnitTable
            Me.strUnit.DisplayMember = StringResources.StringTable.GetString(70042)
            Me.strUnit.ValueMember = StringResources.StringTable.GetString(70068)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fires on every change to the type code text, including the assignments made during Load, and
    ''' shows the name converted from that code. If the conversion throws, a fixed text from the
    ''' string table is shown instead.
    ''' </summary>
    Private Sub RefreshMaterialTypeName(ByVal sender As Object, ByVal e As EventArgs) Handles intMaterialTypeCode.TextChanged
        Try
            Me.strMaterialTypeName.Text = WarehouseData.InventoryData.ConvertToCodes(Me.intMaterialTypeCode.Text)
        Catch ex As Exception
            Me.strMaterialTypeName.Text = StringResources.StringTable.GetString(70094)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is handed the type code box itself, so any text it writes there raises
    ''' TextChanged and refreshes the type name. The Using block disposes of the dialog once
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub btnFindMaterialType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindMaterialType.Click
        Using Criteria As New frmSMInputMaterialType(Me.intMaterialTypeCode)
            Criteria.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
