' Edits an existing assemble/dismount voucher. The header and both content grids are written back
' in one database transaction, then the matching cached header row on the form reached through
' WarehouseHelpers.AssembleDismountDataForm is patched, and this form closes. The two content
' grids share the _activeGridName marker, which is set when a grid gets focus. The delete button
' acts on whichever grid last took focus, and focusing one grid hides the other grid's material
' lookup controls. Cell formatting shows full material descriptions in place of codes, and cell
' painting is passed to a shared grouped-header painter.
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics
Imports Logging
Imports Security
Imports WarehouseData

Namespace EasyWareHouseManagement
Partial Public Class frmAssembleDismountData_edit
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Text box that edits cells in the after grid. When a cell is left, its TextChanged and
    ''' KeyDown handlers are removed, so they only run during one cell edit.
    ''' </summary>
    Private WithEvents mdgvTextBox_after As DataGridViewTextBoxEditingControl


    ''' <summary>
    ''' Saves the header by deleting the stored row and inserting a rebuilt one, then inserts every
    ''' non-blank before and after content row, all under one transaction. On success it writes an
    ''' audit record, updates the cached list row and closes the form. On failure it logs the error
    ''' and leaves the form open.
    ''' </summary>
    Private Sub SaveVoucher()

        Dim mCN As System.Data.OleDb.OleDbConnection = Nothing
        Dim gMyTrans As System.Data.OleDb.OleDbTransaction

        Try
            ' If opening the connection or starting the transaction fails, the error is logged,
            ' the connection is disposed and nothing is written.
            mCN = AppInfo.AppConfig.GetConnection()
            gMyTrans = mCN.BeginTransaction
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":建立数据库连接失败", MessageBoxIcon.Warning, False)
            If mCN IsNot Nothing Then mCN.Dispose()
            Exit Sub
        End Try


        Try
            '删除单据主表中的一条数据
            Dim strSQL As String = "Select * FROM tb_AssembleAndDismount_voucher WHERE  strStockVoucherID='" & Replace(WarehouseHelpers.AssembleDismountDataForm.strStockVoucherID.Text, "'", "''") & "'"

            Dim daVoucher As New OleDb.OleDbDataAdapter(strSQL, mCN)

            ' Ties the adapter's commands to the open transaction, so its deletes and inserts
            ' commit or roll back together with the rest.
            ConversionUtilities.ConfigureAdapterCommands(daVoucher, strSQL, mCN, gMyTrans)

            Dim mDT As New DataTable

            daVoucher.Fill(mDT)

            ' If no row matches the old ID, Rows(0) throws, and the catch below rolls everything
            ' back.
            mDT.Rows(0).Delete()
            ' The delete is sent before the new row is added, so a rebuilt row that keeps the same
            ' ID is inserted only after the old one is gone.
            daVoucher.Update(mDT)

            '对单据主表的合并单元格不支持，合并单元格的更新，只能是一个个单元格的更新进去，就是先删掉，再更新
            Dim mDR As DataRow
            mDR = mDT.NewRow

            mDR("strStockVoucherID") = strStockVoucherID.Text
            mDR("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
            mDR("strStockName") = strStockName.Text
            ' The sub-stock name is filled from the same stock name textbox.
            mDR("strSubStockName") = strStockName.Text
            mDR("strCustom01") = "AssembleAndDismount_voucher"
            mDR("strCustom02") = "ShowForm"
            mDR("strCustom03") = "组装拆卸单主表数据"
            mDR("strRelateEmployee") = strRelateEmployee.Text
            mDR("strCheckperson") = strCheckPerson.Text
            ' strStorePerson takes FlagTable.Status rather than a value typed on this form.
            mDR("strStorePerson") = FlagTable.Status
            mDR("strRemark") = strRemark.Text
            mDR("tmCreated") = Now

            mDT.Rows.Add(mDR)

            daVoucher.Update(mDT)

            ' The 1=0 filter returns no rows, only the table's columns. NewRow therefore has the
            ' right schema, and the later Update only sends inserts.
            strSQL = "Select * FROM tb_AssembleAndDismount_voucher_Content WHERE 1=0"
            Dim daVoucherContent As New OleDb.OleDbDataAdapter(strSQL, mCN)
            ConversionUtilities.ConfigureAdapterCommands(daVoucherContent, strSQL, mCN, gMyTrans)
            Dim mDT_voucherContent As New DataTable

            daVoucherContent.Fill(mDT_voucherContent)

            Dim i As Int32


            ' Rows with an empty material name are skipped. For example, three grid rows with one
            ' blank name give two inserts tagged "before".
            For i = 0 To _voucherTable.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(_voucherTable.Rows(i)("strMaterialName")) Then
                    mDR = mDT_voucherContent.NewRow

                    mDR("strStockVoucherID") = strStockVoucherID.Text
                    mDR("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    mDR("strStockName") = strStockName.Text

                    mDR("strMaterialID") = _voucherTable.Rows(i)("strMaterialID")
                    mDR("strCustom01") = "before"
                    mDR("strMaterialName") = _voucherTable.Rows(i)("strMaterialName")
                    mDR("strItemModel") = _voucherTable.Rows(i)("strItemModel")
                    mDR("strItemUnit") = _voucherTable.Rows(i)("strItemUnit")
                    ' Item price is stored as 0 for every content row, on both sides.
                    mDR("monItemPrice") = 0
                    mDR("monQuantity") = _voucherTable.Rows(i)("monQuantity")
                    mDR("strDepot") = _voucherTable.Rows(i)("strDepot")
                    mDR("strShelfName") = _voucherTable.Rows(i)("strShelfName")
                    mDR("strlayerName") = _voucherTable.Rows(i)("strlayerName")

                    mDR("tmCreated") = Now

                    mDT_voucherContent.Rows.Add(mDR)
                End If
            Next

            ' The same copy is made for the after grid, with rows tagged "after" in strCustom01 so
            ' both sides share one content table.
            For i = 0 To _afterContentTable.Rows.Count - 1
                If Not ConversionUtilities.IsNullOrEmptyValue(_afterContentTable.Rows(i)("strMaterialName")) Then
                    mDR = mDT_voucherContent.NewRow

                    mDR("strStockVoucherID") = strStockVoucherID.Text
                    mDR("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    mDR("strStockName") = strStockName.Text

                    mDR("strMaterialID") = _afterContentTable.Rows(i)("strMaterialID")
                    mDR("strCustom01") = "after"
                    mDR("strMaterialName") = _afterContentTable.Rows(i)("strMaterialName")
                    mDR("strItemModel") = _afterContentTable.Rows(i)("strItemModel")
                    mDR("strItemUnit") = _afterContentTable.Rows(i)("strItemUnit")
                    mDR("monItemPrice") = 0
                    mDR("monQuantity") = _afterContentTable.Rows(i)("monQuantity")
                    mDR("strDepot") = _afterContentTable.Rows(i)("strDepot")
                    mDR("strShelfName") = _afterContentTable.Rows(i)("strShelfName")
                    mDR("strlayerName") = _afterContentTable.Rows(i)("strlayerName")

                    mDR("tmCreated") = Now

                    mDT_voucherContent.Rows.Add(mDR)
                End If
            Next

            ' One Update sends all queued before and after inserts through the transaction.
            daVoucherContent.Update(mDT_voucherContent)

            ' The commit is reached only after the header delete, the header insert and all
            ' content inserts have succeeded.
            gMyTrans.Commit()

        Catch ex As Exception
            Try
                ' Rollback errors are swallowed so that logging still happens. Exit Sub then skips
                ' the audit record, the cache update and the close, while Finally still disposes
                ' the transaction and connection.
                gMyTrans.Rollback()
            Catch : End Try

            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ":数据存储失败", MessageBoxIcon.Warning, False)
            Exit Sub

        Finally
            gMyTrans.Dispose()
            mCN.Dispose()
        End Try


        ' The audit entry records both the new and the original voucher IDs. It is written after
        ' the commit and outside the transaction.
        DatabaseHelper.InsertRecord("修改了单据ID:" & strStockVoucherID.Text & "，原单据ID:" & WarehouseHelpers.AssembleDismountDataForm.strStockVoucherID.Text & " 的数据")

        Try
            ' Updates the list form's cached header rows that still carry the old ID, so that form
            ' shows the edit without reloading. AcceptChanges marks these edits as unchanged in
            ' that table. Any error here is ignored and the form still closes.
            For Each mDR As DataRow In WarehouseHelpers.AssembleDismountDataForm.mDT_voucherMain.Rows
                If mDR("strStockVoucherID") = WarehouseHelpers.AssembleDismountDataForm.strStockVoucherID.Text Then

                    mDR("strStockVoucherID") = strStockVoucherID.Text
                    mDR("dtmVoucherDate") = CDate(dtmVoucherDate.Text)
                    mDR("strStockName") = strStockName.Text
                    mDR("strSubStockName") = strStockName.Text
                    mDR("strCustom01") = "AssembleAndDismount_voucher"
                    mDR("strCustom02") = "ShowForm"
                    mDR("strCustom03") = "组装拆卸单主表数据"
                    mDR("strRelateEmployee") = strRelateEmployee.Text
                    mDR("strCheckperson") = strCheckPerson.Text
                    mDR("strRemark") = strRemark.Text
                    mDR("strStorePerson") = FlagTable.Status
                    WarehouseHelpers.AssembleDismountDataForm.mDT_voucherMain.AcceptChanges()

                End If
            Next
        Catch
        End Try


        Me.Close()

    End Sub

    ''' <summary>
    ''' If no editing control has been assigned yet, removing the handlers throws, and the exception
    ''' is swallowed.
    ''' </summary>
    Private Sub DetachAfterEditHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent_after.CellLeave

        Try
            RemoveHandler mdgvTextBox_after.TextChanged, AddressOf FilterMaterialList
            RemoveHandler mdgvTextBox_after.KeyDown, AddressOf OnTextBoxKeyDown
        Catch : End Try

    End Sub

    ''' <summary>
    ''' Records the before grid as the target for the delete button and hides the after grid's
    ''' material lookup.
    ''' </summary>
    Private Sub SetBeforeSide(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent_before.GotFocus
        _activeGridName = "dgvVoucherContent_before"
        Me.btnFindMaterialID_after.Visible = False
        Me.dgvMaterialList_after.Visible = False
    End Sub

    Private WithEvents mdgvTextBox_before As DataGridViewTextBoxEditingControl

    Private Sub DetachBeforeEditHandlers(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoucherContent_before.CellLeave
        Try
            RemoveHandler mdgvTextBox_before.TextChanged, AddressOf OnEditingTextChanged
            RemoveHandler mdgvTextBox_before.KeyDown, AddressOf OnEditingKeyDown
        Catch : End Try
    End Sub
    Private Sub SetAfterSide(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoucherContent_after.GotFocus
        _activeGridName = "dgvVoucherContent_after"
        Me.btnFindMaterialID_before.Visible = False
        Me.dgvMaterialList_before.Visible = False
    End Sub


    ''' <summary>
    ''' Deletes the current row of the grid that last took focus. With no grid focused yet, or no
    ''' current row, nothing happens, because any exception is swallowed.
    ''' </summary>
    Private Sub DeleteCurrentRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCurrentRow.Click
        '删除当前行
        Try
            Select Case _activeGridName
                Case "dgvVoucherContent_before"
                    ' The grid's new-row placeholder has no bound row, so it is never deleted.
                    If dgvVoucherContent_before.CurrentRow.Index = dgvVoucherContent_before.NewRowIndex Then Exit Try
                    ' Asks for confirmation only when the row has a material code or a non-zero
                    ' quantity. For example, an empty code with quantity 0 is deleted silently,
                    ' while a code with quantity 5 prompts first.
                    If (ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_before.CurrentRow.Cells("strChildMaterialID").Value) = "" And _
                        ConversionUtilities.ToDoubleOrZero(dgvVoucherContent_before.CurrentRow.Cells("monQuantity").Value) = 0) Then

                    Else
                        If MessageBox.Show("确定要删除当前行数据吗？", AppInfo.AppConfig.AppTitle, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    ' Deletes through the bound DataRowView, so the row is removed from the
                    ' underlying table that SaveVoucher later reads.
                    CType(dgvVoucherContent_before.CurrentRow.DataBoundItem, DataRowView).Delete()

                Case "dgvVoucherContent_after"

                    If dgvVoucherContent_after.CurrentRow.Index = dgvVoucherContent_after.NewRowIndex Then Exit Try
                    ' The after grid keys its emptiness test on strMaterialID, while the before
                    ' grid uses strChildMaterialID.
                    If (ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_after.CurrentRow.Cells("strMaterialID").Value) = "" And _
                        ConversionUtilities.ToDoubleOrZero(dgvVoucherContent_after.CurrentRow.Cells("monQuantity").Value) = 0) Then

                    Else
                        If MessageBox.Show("确定要删除当前行数据吗？", AppInfo.AppConfig.AppTitle, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    CType(dgvVoucherContent_after.CurrentRow.DataBoundItem, DataRowView).Delete()

            End Select
        Catch : End Try

    End Sub




    ''' <summary>
    ''' Shows the full description instead of the stored code in the before grid. Only the displayed
    ''' value changes; the cell value keeps the code. An empty code leaves the display as is, an
    ''' empty lookup result shows the "未确定" placeholder, and errors are swallowed.
    ''' </summary>
    Private Sub FormatBeforeCell(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent_before.CellFormatting
        Try
            If dgvVoucherContent_before.Columns(e.ColumnIndex).Name = "strChildMaterialID" And e.RowIndex <> dgvVoucherContent_before.NewRowIndex Then
                Dim materialCode As String

                materialCode = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_before.Rows(e.RowIndex).Cells("strChildMaterialID").Value)

                If (materialCode = "") Then Exit Try

                Dim description As String

                description = InventoryData.GetFullDescription(materialCode)

                If description.Length = 0 Then
                    description = "未确定"
                End If

                e.Value = description

            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Does the same code-to-description display for strMaterialID in the after grid.
    ''' </summary>
    Private Sub FormatAfterCell(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvVoucherContent_after.CellFormatting
        Try
            If dgvVoucherContent_after.Columns(e.ColumnIndex).Name = "strMaterialID" And e.RowIndex <> dgvVoucherContent_after.NewRowIndex Then
                Dim materialCode As String

                materialCode = ConversionUtilities.ToStringOrEmpty(dgvVoucherContent_after.Rows(e.RowIndex).Cells("strMaterialID").Value)

                If (materialCode = "") Then Exit Try

                Dim description As String

                description = InventoryData.GetFullDescription(materialCode)

                If description.Length = 0 Then
                    description = "未确定"
                End If

                e.Value = description

            End If
        Catch : End Try
    End Sub
    ''' <summary>
    ''' Both grids pass their cell painting to the shared grouped-header helper.
    ''' </summary>
    Private Sub PaintCell(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvVoucherContent_before.CellPainting, dgvVoucherContent_after.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

End Class
End Namespace
