' Shared helpers used across the whole program. The module holds global references to the
' program's forms and theme colors, plus three OleDb-backed settings caches: grid column layouts,
' form positions and control texts. Each cache is filled by its Load function and then read or
' changed per form by filtering rows on the form's name. Changes are written back to the database
' only when SaveGridChanges, SaveSettingsData or SaveControlStateData runs. Call LoadThemeColors
' before the grid style methods, because they read GridLineColor and HeaderBackColor at call time.
' The remaining code covers two-row grouped header painting, an Excel export of a grid, a wait
' form and small UI utilities.
Imports System.Data.OleDb
Imports EasyWareHouseManagement
Imports StringResources.StringTable
Imports AppInfo
Imports Text
Imports DataHelpers.ConversionUtilities
Imports Diagnostics
Imports FileAndText

Namespace AppUtilities
''' <summary>
''' As a Module, every field here is shared by all callers. The form fields start as Nothing. Of
''' them, only MaterialRequisitionCostForm also gets a setter through a property below.
''' </summary>
Module WarehouseHelpers

    ''' <summary>
    ''' Fixed page addresses, all of the same shape. OpenWebPage is the shown way to open such a
    ''' string: it falls back to an in-app page form when the shell cannot start it.
    ''' </summary>
    Public Const ToolsPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2Tools.asp"
    Public Const ExportErrorPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2ExportError.asp"
    Public Const HomePageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2HomePage.asp"
    Public Const ContactUsPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2ContactUs.asp"
    Public Const RegisterPayPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2RegisterPay.asp"
    Public Const PriceDescriptionPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2PriceDescription.asp"
    Public Const FaqPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2FAQ.asp"
    Public Const EasySoftVersionPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2EasySoftVersion.asp"
    Public Const DownloadPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2Download.asp"
    Public Const NewUserGuidePageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2NewUserGuide.asp"
    Public Const BackupMethodPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2BackupMethod.asp"
    Public Const FastReportDesignPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2FastReportDesign.asp"
    Public Const UDiskWarningPageUrl = "http://www.vendor.example/RedirectPage/PC/EasyWarehouse/Redirect2UDiskWarning.asp"

    Public AssembleDismountDataForm As frmAssembleDismountData
    Public ContactForm As frmContact
    Public DepartmentForm As frmDepartment
    Public EmployeeForm As frmEmployee
    Public FinishGoodDataForm As frmFinishGoodData
    Public GoodTransferDataForm As frmGoodTransferData
    Public InitialDataForm As frmInitialData
    Public InventoryProfitDataForm As frmInventoryProfitData
    Public InventoryLossDataForm As frmInventoryLossData
    Public MaterialForm As frmMaterial
    Public MaterialLotDetailForm As frmMaterialLotDetail
    Public MaterialLotQueryForm As frmMaterialLotQuery
    Public MaterialRequisitionCostForm As frmMaterialRequisitionCost
    Public MaterialRequisitionDataForm As frmMaterialRequisitionData
    Public MoneyInOutListForm As frmMoneyInOutList
    Public MoneyPayableReceivableForm As frmMoney_payableReceivable
    Public MoneyPayableReceivableDetailForm As frmMoney_payableReceivable_detail
    Public OtherInStockDataForm As frmOtherInStockData
    Public OtherOutStockDataForm As frmOtherOutStockData
    Public PurchaseDataForm As frmPurchaseData
    Public SellCostProfitForm As frmSellCostProfit
    Public SellDataForm As frmSellData
    Public SMCalcForm As frmSMCalc
    Public SMNoteForm As frmSMNote
    Public SMNavigationForm As frmSMNavigation
    Public SMOperationLogForm As frmSMOperationLog
    Public SMSysErrorForm As frmSMSysError
    Public StockCurrentInventoryForm As frmStockCurrentInventory
    Public StockGeneralLedgerForm As frmStockGeneralLedger
    Public StockIdleMaterialForm As frmStockIdleMaterial
    Public StockInfoForm As frmStockInfo
    Public StockInOutDetailForm As frmStockInOutDetail
    Public StockOutCostForm As frmStockOutCost
    Public StockSubsidiaryLedgerForm As frmStockSubsidiaryLedger
    Public UnitForm As frmUnit
    ''' <summary>
    ''' ShowNotice and ClearNotice go through this field. While it is Nothing, their calls throw
    ''' inside a Try and are dropped without any message.
    ''' </summary>
    Public SMSysNoticeForm As frmSMSysNotice

    ''' <summary>The inventory-loss list whose voucher state (mOperation, mDT_voucherMain/Sub, header boxes) its edit form reads.</summary>
    Public ReadOnly Property VoucherProperty As frmInventoryLossData
        Get
            ' Read-only alias. It returns whatever InventoryLossDataForm holds at the moment of
            ' the call, so it is Nothing until that field has been assigned.
            Return InventoryLossDataForm
        End Get
    End Property
    ''' <summary>The material requisition cost report that its filter opens (MaterialRequisitionCostForm).</summary>
    Public Property frmMaterialRequisitionCostShow As frmMaterialRequisitionCost
        Get
            Return MaterialRequisitionCostForm
        End Get
        Set(ByVal value As frmMaterialRequisitionCost)
            ' The getter and the setter use the same field, so this property and
            ' MaterialRequisitionCostForm always refer to the same form instance.
            MaterialRequisitionCostForm = value
        End Set
    End Property

    ''' <summary>
    ''' In-memory copy of the grid column settings. The adapter is kept alongside the table because
    ''' SaveGridChanges builds its update commands from this adapter's select query.
    ''' </summary>
    Public MainDataTable As DataTable
    Public MainDataAdapter As OleDbDataAdapter

    ''' <summary>
    ''' Undoes a grid column-menu toggle whose settings row (MainDataTable) could not be read or saved:
    ''' the row change is rejected, the item's check is restored with its handler detached, so the
    ''' restore does not toggle again, and the error is shown. A failure after the row was saved (an
    ''' unknown column) leaves the check as it is.
    ''' </summary>
    Public Sub UndoColumnToggle(ByVal item As ToolStripMenuItem, ByVal settingRows() As DataRow, ByVal handler As EventHandler, ByVal ex As Exception)
        ' An empty or missing row list counts as a setting that could not be read, so the check is
        ' reverted. Rows still in the Unchanged state show that the save already went through.
        If settingRows Is Nothing OrElse settingRows.Length = 0 OrElse settingRows(0).RowState <> DataRowState.Unchanged Then
            ' RejectChanges restores the row's original values before the check is flipped, so the
            ' row and the menu item agree again.
            If settingRows IsNot Nothing AndAlso settingRows.Length > 0 Then settingRows(0).RejectChanges()
            RemoveHandler item.CheckedChanged, handler
            item.Checked = Not item.Checked
            AddHandler item.CheckedChanged, handler
        End If
        ' ex is read whether or not the check was restored, so it must not be Nothing.
        MessageBox.Show(ex.Message, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' These colors are defaults. LoadThemeColors overwrites PrimaryThemeColor, GridLineColor,
    ''' HeaderBackColor, SelectionHighlightColor and FormBackColor from the database.
    ''' GridBackgroundColor and SelectionForeColor are not loaded anywhere in this module.
    ''' </summary>
    Public GridBackgroundColor As Color = Color.Gainsboro
    Public SelectionHighlightColor As Color = Color.LemonChiffon
    Public SelectionForeColor As Color = Color.Black
    Public HeaderBackColor As Color = Color.FromArgb(201, 228, 214)
    ''' <summary>
    ''' These two fields have no initializer, so they hold Color.Empty until LoadThemeColors sets
    ''' them. LoadThemeColors sets both to DimGray before it queries the database.
    ''' </summary>
    Public GridLineColor As Color
    Public PrimaryThemeColor As Color
    Public FormBackColor As Color = Color.AliceBlue


    ''' <summary>
    ''' Replaces both the table and the adapter on every call. On failure it returns False and
    ''' leaves MainDataTable as a fresh, possibly empty table, so later filters find no rows rather
    ''' than old ones.
    ''' </summary>
    Public Function LoadMainData() As Boolean
        Try
            MainDataTable = New DataTable
            MainDataAdapter = New OleDbDataAdapter(GetString(23756), AppConfig.ConnectionString)
            MainDataAdapter.Fill(MainDataTable)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Applies the stored layout to one grid. It selects the rows whose filter matches both the
    ''' form's name and the grid's name, then sets header text, width, display order, alignment,
    ''' visibility and header cell for each row in turn. Any exception ends the loop silently, so
    ''' the rows before the failing one stay applied and the rows after it are skipped.
    ''' </summary>
    Public Sub FormatGridColumns(ByVal frm As Form, ByVal dgv As DataGridView)
        Try
            Dim drs() As DataRow
            drs = MainDataTable.Select(GetString(24270) & frm.Name & GetString(24300) & dgv.Name & GetString(24348))
            Dim dr As DataRow
            For Each dr In drs
                dgv.Columns(dr.Item(GetString(24366))).HeaderText = dr.Item(GetString(24420))
                ' Width receives a string, which VB converts to Integer on assignment. Text that
                ' is not a number throws here and ends the loop.
                dgv.Columns(dr.Item(GetString(24464))).Width = ToStringOrEmpty(dr.Item(GetString(24504)))
                ' Setting DisplayIndex shifts the other columns' indexes. The final order
                ' therefore depends on the order in which the rows are applied.
                dgv.Columns(dr.Item(GetString(24556))).DisplayIndex = dr.Item(GetString(24614))
                ' A stored alignment code that matches none of the three cases leaves the column's
                ' alignment as it was.
                Select Case dr.Item(GetString(24648))
                    Case GetString(24682)
                        dgv.Columns(dr.Item(GetString(24706))).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case GetString(24794)
                        dgv.Columns(dr.Item(GetString(24822))).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case GetString(24910)
                        dgv.Columns(dr.Item(GetString(24936))).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End Select
                ' When this flag is True, the stored visibility value decides. Otherwise the
                ' column is always hidden. A DBNull flag makes the comparison throw, which stops
                ' the loop.
                If dr.Item(GetString(25024)) = True Then
                    dgv.Columns(dr.Item(GetString(25056))).Visible = dr.Item(GetString(25100))
                Else
                    dgv.Columns(dr.Item(GetString(25132))).Visible = False
                End If
                ' HeaderText is kept in the header cell. So when this field has text, setting
                ' HeaderCell.Value replaces the header text set at the top of the loop.
                If ToStringOrEmpty(dr.Item(GetString(25180))).Length > 0 Then
                    dgv.Columns(dr.Item(GetString(25214))).HeaderCell.Value = dr.Item(GetString(25296))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies each matching column's current header text and visibility back into its settings row.
    ''' Only those rows are pushed through the adapter, and then the whole table is accepted. Width
    ''' and display order are not saved by this method. Errors are swallowed, so if Update fails the
    ''' rows stay modified in memory.
    ''' </summary>
    Public Sub SaveGridChanges(ByVal frm As Form, ByVal dgv As DataGridView)
        Try
            ' The builder must exist before Update so the adapter has generated update commands.
            ' It can only produce them if the select query returns a key column.
            Dim OleDbCB As New OleDbCommandBuilder(MainDataAdapter)
            Dim drs() As DataRow
            drs = MainDataTable.Select(GetString(25318) & frm.Name & GetString(25348) & dgv.Name & GetString(25396))
            Dim dr As DataRow
            For Each dr In drs
                dr(GetString(25402)) = dgv.Columns(dr.Item(GetString(25434))).HeaderText
                dr(GetString(25478)) = dgv.Columns(dr.Item(GetString(25524))).Visible
            Next
            MainDataAdapter.Update(drs)
            ' AcceptChanges marks every row in the table as Unchanged, not only the rows in drs.
            ' That Unchanged state is what UndoColumnToggle treats as already saved.
            MainDataTable.AcceptChanges()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Style for a read-only list: full-row selection, numbered row headers 40 pixels wide, fixed
    ''' 38-pixel column headers, alternating row shading, and columns the user can reorder but not
    ''' resize by height.
    ''' </summary>
    Public Sub ApplyReadOnlyGridStyle(ByVal dgv As DataGridView)
        dgv.BorderStyle = BorderStyle.None
        dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
        dgv.GridColor = GridLineColor
        dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor

        dgv.RowTemplate.Height = 24
        dgv.RowHeadersVisible = True
        dgv.RowHeadersWidth = 40
        dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

        dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
        dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dgv.ColumnHeadersHeight = 38
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.ReadOnly = True
        dgv.AllowUserToResizeRows = False

        dgv.DefaultCellStyle.SelectionBackColor = SelectionHighlightColor
        dgv.BackgroundColor = GridBackgroundColor
        dgv.DefaultCellStyle.SelectionForeColor = SelectionForeColor
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
        dgv.AllowUserToOrderColumns = True
    End Sub
    ''' <summary>
    ''' Style for a dense list. It has no row headers and allows single selection only. Its
    ''' background and selection colors are fixed; of the theme colors, only GridLineColor and
    ''' HeaderBackColor are used.
    ''' </summary>
    Public Sub ApplyCompactGridStyle(ByVal dgv As DataGridView)
        dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
        dgv.GridColor = GridLineColor

        dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor
        dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor

        ' 20 is only a floor here, because the height is raised again once the cell font is set.
        ' For example, a font Height of 16 gives Max(20, 16 + 6) = 22.
        dgv.RowTemplate.Height = 20
        dgv.RowHeadersVisible = False
        dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

        dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The header font and the cell font both come from the string table at size 10, so the
        ' header and cell text share the same face.
        dgv.ColumnHeadersDefaultCellStyle.Font = New Font(GetString(25582), 10, FontStyle.Regular)
        dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dgv.ColumnHeadersHeight = 32
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        dgv.DefaultCellStyle.Font = New Font(GetString(25590), 10, FontStyle.Regular)
        ' Mono draws no text in a cell lower than the font's height and 6 pixels.
        dgv.RowTemplate.Height = Math.Max(dgv.RowTemplate.Height, dgv.DefaultCellStyle.Font.Height + 6)

        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.ReadOnly = True
        dgv.AllowUserToResizeRows = False

        dgv.BackgroundColor = Color.AliceBlue
        dgv.DefaultCellStyle.SelectionBackColor = Color.DarkCyan
        dgv.DefaultCellStyle.SelectionForeColor = Color.White
        dgv.MultiSelect = False

        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    ''' <summary>
    ''' Style for an editable grid. Typing starts an edit, selection works per cell and only one
    ''' cell at a time, and row and column header sizes match the read-only style.
    ''' AllowUserToAddRows and AllowUserToDeleteRows are not touched, so they keep whatever values
    ''' the grid already has.
    ''' </summary>
    Public Sub ApplyEditableGridStyle(ByVal dgv As DataGridView)
        dgv.BorderStyle = BorderStyle.None
        dgv.CellBorderStyle = DataGridViewCellBorderStyle.Single
        dgv.GridColor = GridLineColor
        dgv.TopLeftHeaderCell.Style.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
        dgv.RowHeadersDefaultCellStyle.SelectionBackColor = HeaderBackColor
        dgv.ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
        dgv.RowTemplate.Height = 24
        dgv.RowHeadersVisible = True
        dgv.RowHeadersWidth = 40
        dgv.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dgv.ColumnHeadersHeight = 38
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgv.ReadOnly = False
        dgv.EditMode = DataGridViewEditMode.EditOnKeystroke
        dgv.MultiSelect = False

        dgv.AllowUserToResizeRows = False

        dgv.DefaultCellStyle.SelectionBackColor = SelectionHighlightColor
        dgv.BackgroundColor = GridBackgroundColor
        dgv.DefaultCellStyle.SelectionForeColor = SelectionForeColor
        dgv.SelectionMode = DataGridViewSelectionMode.CellSelect

        dgv.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 240, 240)
        dgv.AllowUserToOrderColumns = True
    End Sub

    ''' <summary>
    ''' CellPainting handler. A column whose Tag is empty gets its header text centred over the full
    ''' header height. Columns that share a non-empty Tag get that Tag as a common caption across
    ''' the top half and their own header text in the bottom half. Row header cells show a 1-based
    ''' row number. If anything throws, e.Handled stays False and the grid paints the cell itself.
    ''' </summary>
    Public Sub PaintGroupedHeader(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        Try
            Dim dgv As DataGridView = CType(sender, DataGridView)

            If e.RowIndex = -1 Then 'Handle column header's painting, 
                ' Drawing uses a Graphics object for the whole grid, not e.Graphics, because
                ' e.Graphics is clipped to the current cell. The shared caption has to span
                ' several cells.
                Using g As Graphics = Graphics.FromHwnd(dgv.Handle), backBrush As New SolidBrush(dgv.ColumnHeadersDefaultCellStyle.BackColor), foreBrush As New SolidBrush(dgv.ColumnHeadersDefaultCellStyle.ForeColor), gridPen As New Pen(dgv.GridColor), sf As New StringFormat 'Create a graphic from the DataGridView
                g.FillRectangle(backBrush, e.CellBounds) 'Clear the header's cell

                Dim r As New Rectangle
                ' Moving the rectangle 1 pixel left and cutting 1 pixel from its height makes each
                ' border overlap its neighbour's edge, so adjacent headers show a single line.
                r.X = e.CellBounds.X - 1
                r.Y = e.CellBounds.Y
                r.Width = e.CellBounds.Width
                r.Height = e.CellBounds.Height - 1

                g.DrawRectangle(gridPen, r) 'Redraw the grid irregularly

                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Tag is compared as text, so a column with no Tag takes the ungrouped branch. The
                ' top-left header cell, with ColumnIndex -1, matches neither branch and only gets
                ' the background and border.
                If e.ColumnIndex >= 0 AndAlso dgv.Columns(e.ColumnIndex).Tag = "" Then
                    Using f As New Font(GetString(25598), 14, FontStyle.Regular, GraphicsUnit.Pixel, CType(0, Byte))
                    ' The ungrouped header uses a 14-pixel font, and the text is moved 2 pixels
                    ' down inside the full cell height.
                    r.Y = r.Y + 2
                    g.DrawString(e.Value, f, foreBrush, r, sf)
                    End Using
                ElseIf e.ColumnIndex >= 0 AndAlso dgv.Columns(e.ColumnIndex).Tag <> "" Then '第二行
                    ' 9999 and -1 mean that no member is found yet; the visible members with the
                    ' lowest and the highest DisplayIndex are kept. If none is visible, right stays
                    ' -1 and painting stops. Int16 limits this to 32767 columns.
                    Dim iLeft As Int16 = 9999
                    Dim iRight As Int16 = -1
                    For Each col As DataGridViewColumn In dgv.Columns '查找匹配的多列, 判断并得到范围
                        If col.Tag = dgv.Columns(e.ColumnIndex).Tag AndAlso col.Visible = True Then
                            ' OrElse stops dgv.Columns(9999) from being indexed on the first
                            ' match. The later comparisons then use the display position of the
                            ' column found so far.
                            If iLeft = 9999 OrElse dgv.Columns(iLeft).DisplayIndex > col.DisplayIndex Then iLeft = col.Index
                            If iRight = -1 OrElse dgv.Columns(iRight).DisplayIndex < col.DisplayIndex Then iRight = col.Index
                        End If
                    Next
                    If iRight = -1 Then
                        e.Handled = True
                        Return
                    End If

                    ' The shared caption is drawn only when the rightmost visible member is
                    ' painted, because each member clears its own full bounds first and would
                    ' otherwise wipe a caption drawn earlier. Group members are ordered by DisplayIndex, so
                    ' they should sit next to each other on screen.
                    If iRight = e.ColumnIndex Then '该列是匹配多列的最后列, 绘制多列标题
                        r = New Rectangle
                        ' GetCellDisplayRectangle returns the header's on-screen rectangle. For a
                        ' member scrolled out of view it returns an empty rectangle whose Left is
                        ' 0. Example: left member at x = 100, right member at x = 180 with width
                        ' 60 gives a caption width of 180 + 60 - 100 - 1 = 139.
                        r.X = dgv.GetCellDisplayRectangle(iLeft, -1, True).Left '设置多列的左侧位置
                        r.Y = e.CellBounds.Y
                        r.Width = dgv.GetCellDisplayRectangle(iRight, -1, True).Left + dgv.Columns(iRight).Width - r.X - 1 '计算多列的宽度
                        ' The "/" operator gives a Double, which is rounded when stored in the
                        ' Integer field. A 38-pixel header gives a caption band 19 pixels high.
                        r.Height = e.CellBounds.Height / 2 '设置高度为单行的一半

                        g.FillRectangle(backBrush, r)
                        ' The divider line and the caption's Y position are absolute values. This
                        ' treats the top of the header row as y = 0.
                        g.DrawLine(gridPen, r.X, r.Height, r.X + r.Width, r.Height) '加横线
                        r.Y = 2 '设置y坐标值
                        g.DrawString(dgv.Columns(e.ColumnIndex).Tag, dgv.ColumnHeadersDefaultCellStyle.Font, foreBrush, r, sf)
                    End If

                    r = New Rectangle '单列总会绘制
                    r.X = e.CellBounds.X - 1
                    ' The member's own text goes in the lower half. For a 38-pixel header the box
                    ' starts at Y = 21 and is 17 pixels high.
                    r.Y = e.CellBounds.Height / 2 + 2
                    r.Width = e.CellBounds.Width
                    r.Height = e.CellBounds.Height / 2 - 2
                    g.DrawString(e.Value, dgv.ColumnHeadersDefaultCellStyle.Font, foreBrush, r, sf)
                End If
                End Using
                ' Marking the cell handled stops the grid's default header painting from drawing
                ' over the custom header.
                e.Handled = True
            ElseIf e.ColumnIndex < 0 And e.RowIndex >= 0 Then
                ' The row header is painted normally first, so the selection glyph and background
                ' stay, and the number is then drawn inside a box 2 pixels smaller on each side.
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                Dim indexRect As Rectangle = e.CellBounds
                indexRect.Inflate(-2, -2)
                ' RowIndex is 0-based, so adding 1 makes the first data row show 1.
                TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, indexRect, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies one color to every control given. An element that throws, such as Nothing, ends the
    ''' loop, and the controls after it keep their old color.
    ''' </summary>
    Public Sub SetControlsBackColor(ByVal clr As Color, ByVal ParamArray Ctls() As Control)
        Try
            For Each ctl As Control In Ctls
                ctl.BackColor = clr
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the file again for each button, so each button gets its own Image instance. If the
    ''' first load fails, no button is changed.
    ''' </summary>
    Public Sub SetButtonImages(ByVal Path As String, ByVal ParamArray ctlButtons() As Button)
        Try
            For Each btn As Button In ctlButtons
                btn.Image = Image.FromFile(Path)
                btn.TextImageRelation = TextImageRelation.ImageBeforeText
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the first returned row is used. Each color is stored as an ARGB integer, with DimGray's
    ''' ARGB text passed as the fallback; for example, -16777216 gives opaque black. If a step
    ''' throws, the colors after it keep their earlier values, which is why the two DimGray defaults
    ''' are set before the query.
    ''' </summary>
    Public Sub LoadThemeColors()
        Try
            PrimaryThemeColor = Color.DimGray
            GridLineColor = Color.DimGray

            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(GetString(25606), AppConfig.ConnectionString)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                ' The stored value is passed as text to SetMdiBackground and used there as an
                ' image path.
                SetMdiBackground(CStr(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25672)), "")))
                PrimaryThemeColor = Color.FromArgb(CInt(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25730)), Color.DimGray.ToArgb.ToString)))
                GridLineColor = Color.FromArgb(CInt(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25776)), Color.DimGray.ToArgb.ToString)))
                HeaderBackColor = Color.FromArgb(CInt(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25812)), Color.DimGray.ToArgb.ToString)))
                SelectionHighlightColor = Color.FromArgb(CInt(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25860)), Color.DimGray.ToArgb.ToString)))
                FormBackColor = Color.FromArgb(CInt(ToDecimalOrDefault(dt.Rows(0).Item(GetString(25914)), Color.DimGray.ToArgb.ToString)))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the background only on the first MdiClient found among the main form's controls. If the
    ''' path cannot be loaded as a bitmap, the Bitmap constructor throws and the background stays
    ''' unchanged.
    ''' </summary>
    Public Sub SetMdiBackground(ByVal imgPath As String)
        Try
            Dim o As Object
            For Each o In My.Forms.frmMain.Controls
                If TypeOf (o) Is System.Windows.Forms.MdiClient Then
                    CType(o, System.Windows.Forms.MdiClient).BackgroundImage = New System.Drawing.Bitmap(imgPath)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public SettingsDataSet As DataSet
    Public SettingsDataAdapter As OleDbDataAdapter

    ''' <summary>
    ''' Fills a single named table in SettingsDataSet. RestoreFormLocation, SaveFormLocation and
    ''' SaveSettingsData all refer to that table by name, so this must succeed before they are
    ''' called.
    ''' </summary>
    Public Function LoadSettingsData() As Boolean
        Try
            SettingsDataSet = New DataSet
            SettingsDataAdapter = New OleDbDataAdapter(GetString(25966), AppConfig.ConnectionString)
            SettingsDataAdapter.Fill(SettingsDataSet, GetString(26028))

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' If no row matches the form, drs(0) throws and the method returns False with the form
    ''' untouched. Position is applied before size, so a failure while reading the size still leaves
    ''' the new position in place.
    ''' </summary>
    Public Function RestoreFormLocation(ByVal frm As Form) As Boolean
        Try
            Dim drs() As DataRow
            drs = SettingsDataSet.Tables(GetString(26056)).Select(GetString(26084) & frm.Name & GetString(26114))

            frm.Left = drs(0).Item(GetString(26120))
            frm.Top = drs(0).Item(GetString(26138))
            ' A top edge lower than 200 pixels above the main form's bottom is reset to 0. For
            ' example, with a main form 800 pixels high, a Top of 650 is greater than 600, so Top
            ' becomes 0.
            If frm.Top > My.Forms.frmMain.Height - 200 Then frm.Top = 0

            If drs(0).Item(GetString(26154)) = True Then '记住窗体大小
                frm.Width = drs(0).Item(GetString(26180))
                frm.Height = drs(0).Item(GetString(26200))

                ' Restored sizes are given a minimum of 200 by 100, so a stored zero or tiny size
                ' cannot make the form disappear.
                If frm.Width < 200 Then frm.Width = 200
                If frm.Height < 100 Then frm.Height = 100
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Changes only the in-memory row. Nothing reaches the database until SaveSettingsData runs.
    ''' Negative positions are stored as 0, and the size is stored only when the row's flag asks for
    ''' it.
    ''' </summary>
    Public Function SaveFormLocation(ByVal frm As Form) As Boolean
        Try
            Dim drs() As DataRow
            drs = SettingsDataSet.Tables(GetString(26222)).Select(GetString(26250) & frm.Name & GetString(26280))

            drs(0).Item(GetString(26286)) = IIf(frm.Left < 0, 0, frm.Left)
            drs(0).Item(GetString(26304)) = IIf(frm.Top < 0, 0, frm.Top)

            If drs(0).Item(GetString(26320)) = True Then '记住窗体大小
                drs(0).Item(GetString(26346)) = frm.Width
                drs(0).Item(GetString(26366)) = frm.Height
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes every changed row of the settings table in one Update, then accepts all changes. If
    ''' Update throws, AcceptChanges is skipped and the rows stay pending.
    ''' </summary>
    Public Function SaveSettingsData() As Boolean
        Try
            Dim OleDbCB As New OleDbCommandBuilder(SettingsDataAdapter)
            SettingsDataAdapter.Update(SettingsDataSet, GetString(26388))

            SettingsDataSet.AcceptChanges()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Snaps a form to an MDI client edge when it is within 20 pixels of it. Example: client width
    ''' 1000, Left 700, width 290 gives a right edge at 990, 10 pixels away, so Left becomes 1000 -
    ''' 290 - 5 = 705. The left and top checks run last, so a form near both opposite edges ends up
    ''' at 0.
    ''' </summary>
    Public Sub SnapFormToEdges(ByVal frm As Form)
        Try
            If Math.Abs(frm.Left + frm.Width - GetMdiClientWidth()) < 20 Then frm.Left = GetMdiClientWidth() - frm.Width - 5
            If Math.Abs(frm.Top + frm.Height - GetMdiClientHeight()) < 20 Then frm.Top = GetMdiClientHeight() - frm.Height - 5

            If Math.Abs(frm.Left) < 20 Then frm.Left = 0
            If Math.Abs(frm.Top) < 20 Then frm.Top = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the width of the first MdiClient. 1024 is returned only when an exception occurs. If
    ''' no MdiClient exists, the loop ends without a Return and the function gives 0.
    ''' </summary>
    Public Function GetMdiClientWidth() As Integer
        Dim X As Object
        Try
            For Each X In My.Forms.frmMain.Controls
                If TypeOf (X) Is System.Windows.Forms.MdiClient Then
                    Return CType(X, System.Windows.Forms.MdiClient).Width
                End If
            Next
        Catch ex As Exception
            Return 1024
        End Try
    End Function
    ''' <summary>
    ''' Same search as GetMdiClientWidth: 768 is returned on an exception, and 0 is returned when no
    ''' MdiClient is found.
    ''' </summary>
    Public Function GetMdiClientHeight() As Integer
        Dim X As Object
        Try
            For Each X In My.Forms.frmMain.Controls
                If TypeOf (X) Is System.Windows.Forms.MdiClient Then
                    Return CType(X, System.Windows.Forms.MdiClient).Height
                End If
            Next
        Catch ex As Exception
            Return 768
        End Try
    End Function

    Public ControlStateDataTable As DataTable
    Public ControlStateDataAdapter As OleDbDataAdapter

    ''' <summary>
    ''' Replaces the control-text cache on each call. RestoreControlStates, SaveControlStates and
    ''' SaveControlStateData all depend on it having been loaded.
    ''' </summary>
    Public Function LoadControlStateData() As Boolean
        Try
            ControlStateDataTable = New DataTable
            ControlStateDataAdapter = New OleDbDataAdapter(GetString(26416), AppConfig.ConnectionString)
            ControlStateDataAdapter.Fill(ControlStateDataTable)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each matching row names a control and the text to restore into it. The string indexer of
    ''' frm.Controls searches only the form's direct children, so a control inside a container is
    ''' not found; setting Text on the result then throws, ending the loop and returning False after
    ''' the earlier rows were applied.
    ''' </summary>
    Public Function RestoreControlStates(ByVal frm As Form) As Boolean
        Try
            Dim drs() As DataRow
            drs = ControlStateDataTable.Select(GetString(26560) & frm.Name & GetString(26590))

            Dim i As Long
            For i = 0 To drs.Length - 1
                frm.Controls(drs(i).Item(GetString(26608))).Text = drs(i).Item(GetString(26654))
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the current control texts into the in-memory rows only. SaveControlStateData writes
    ''' them to the database.
    ''' </summary>
    Public Function SaveControlStates(ByVal frm As Form) As Boolean
        Try
            Dim drs() As DataRow
            drs = ControlStateDataTable.Select(GetString(26674) & frm.Name & GetString(26704))

            Dim i As Long
            For i = 0 To drs.Length - 1
                drs(i).Item(GetString(26710)) = frm.Controls(drs(i).Item(GetString(26742))).Text
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Persists every pending change in the control-state table and then accepts them. A failure
    ''' leaves the changes pending and returns False.
    ''' </summary>
    Public Function SaveControlStateData() As Boolean
        Try
            Dim OleDbCB As New OleDbCommandBuilder(ControlStateDataAdapter)
            ControlStateDataAdapter.Update(ControlStateDataTable)

            ControlStateDataTable.AcceptChanges()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Centers the controls as one row inside the first control's parent. The total width is the
    ''' sum of the widths plus ControlSpacing between each pair. Example: parent 400 with two
    ''' 75-pixel buttons gives 162, so the first Left is 119 and the second is 119 + 75 + 12 = 206.
    ''' It always returns True, even for an empty list, where Ctls(0) throws and the exception is
    ''' caught.
    ''' </summary>
    Public Function CenterControlsHorizontally(ByVal ParamArray Ctls() As Control)
        Try
            Dim ctl As Control
            Dim ICtrlsTotalWidth As Integer = (Ctls.Length - 1) * ControlSpacing

            For Each ctl In Ctls
                ICtrlsTotalWidth = ctl.Width + ICtrlsTotalWidth
            Next ctl

            ' The "/" result is rounded to even when stored in the Integer: (400 - 151) / 2 =
            ' 124.5 becomes 124.
            Dim l As Integer = (Ctls(0).Parent.Width - ICtrlsTotalWidth) / 2

            For Each ctl In Ctls
                ctl.Left = l
                l = l + ctl.Width + ControlSpacing
            Next
        Catch ex As Exception
        End Try
        Return True
    End Function

    Public Const ControlSpacing = 12
    ''' <summary>
    ''' Created once and reused. HideWaitingForm only hides it and never sets the field back to
    ''' Nothing. Only the first ShowWaitingForm call calls Show; later calls pass the new text to
    ''' ShowJob.
    ''' </summary>
    Public WaitingForm As frmSMWaiting

    Public Sub ShowWaitingForm(Optional ByVal strText As String = "Job processing")
        Try
            If WaitingForm Is Nothing Then
                WaitingForm = New frmSMWaiting
                WaitingForm.ShowJob(strText)
                WaitingForm.Show()
                ' DoEvents lets the wait form paint before the caller goes on with blocking work
                ' on the same thread.
                Application.DoEvents()
            Else
                WaitingForm.ShowJob(strText)
                Application.DoEvents()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub HideWaitingForm()
        Try
            If WaitingForm Is Nothing Then Exit Sub

            WaitingForm.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Grid column widths in pixels are divided by this value to get Excel column widths, so a
    ''' 150-pixel column becomes 20.
    ''' </summary>
    Public ScaleFactor As Double = 7.5

    Public Sub ShowNotice(ByVal strContent As String, ByVal newColor As Color)
        Try
            SMSysNoticeForm.ShowNewNotice(strContent, newColor)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ClearNotice()
        Try
            SMSysNoticeForm.ClearNotice()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exports the visible columns and all rows of a grid into a new, visible Excel workbook. Row
    ''' TitleTopMargin holds the export header text, the next row the title, rows +3 and +4 the
    ''' group caption and the column header, and data starts at row +5. The method returns False on
    ''' an empty grid, when Excel cannot be started, or on any later error, after showing or logging
    ''' a message.
    ''' </summary>
    Public Function ExportGridToExcel(ByVal dgv As DataGridView, ByVal SheetTitle As String, ByVal TitleTopMargin As Integer) As Boolean
        If dgv.RowCount = 0 Then
            MessageBox.Show(GetString(26788), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return (False)
        End If
        If SheetTitle.Length = 0 Then SheetTitle = GetString(26830)
        ' The margin is at least 1 because Excel rows start at 1.
        If TitleTopMargin < 1 Then TitleTopMargin = 1

        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Try
            xlApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        Catch ex As Exception
            MessageBox.Show(GetString(26842), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            OpenWebPage(GetString(27012))
            Return (False)
        End Try

        ShowWaitingForm(GetString(27178))

        Try
            Dim StrTemp As String
            xlApp.Workbooks.Add()
            xlApp.Visible = True
            ' Characters from the string table are removed from the title before it becomes the
            ' sheet name.
            xlApp.ActiveSheet.Name = StringHelper.TakeLeft(StringHelper.RemoveChars(SheetTitle, GetString(27214)), 31) '设置活动工作表名, 最大31个字符
            xlApp.ActiveSheet.Cells(TitleTopMargin, 1) = AppConfig.ExportHeaderText

            xlApp.ActiveSheet.Cells(TitleTopMargin + 1, 1) = SheetTitle '设置标题

            ' Visible columns are first collected with their 1-based display position, then sorted
            ' through a DataView and renumbered 1, 2, 3, and so on. Hidden columns therefore leave
            ' no gaps: display positions 0, 2 and 5 become sheet columns 1, 2 and 3.
            Dim iRow As Integer = TitleTopMargin + 3 '插入新表来排序要导出的列
            Dim dtOut As New DataTable
            Dim dc As New DataColumn
            dc.ColumnName = GetString(27260)
            dc.DataType = GetType(String)
            dc.MaxLength = 250
            dtOut.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = GetString(27290)
            dc.DataType = GetType(String)
            dc.MaxLength = 250
            dtOut.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = GetString(27330)
            dc.DataType = GetType(Integer)
            dtOut.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = GetString(27364)
            dc.DataType = GetType(String)
            dc.MaxLength = 3
            dtOut.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = GetString(27406)
            dc.DataType = GetType(Decimal)
            dtOut.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = GetString(27426)
            dc.DataType = GetType(String)
            dc.MaxLength = 100
            dtOut.Columns.Add(dc)
            For Each col As DataGridViewColumn In dgv.Columns '记录要导出的列
                If col.Visible = True Then
                    Dim drNew As DataRow = dtOut.NewRow
                    drNew.Item(GetString(27454)) = col.Name
                    drNew.Item(GetString(27484)) = col.Tag
                    drNew.Item(GetString(27524)) = col.DisplayIndex + 1 '1开始

                    drNew.Item(GetString(27558)) = ToColumnLetters(drNew.Item(GetString(27600)))
                    drNew.Item(GetString(27634)) = col.Width
                    Select Case col.DefaultCellStyle.Alignment
                        Case DataGridViewContentAlignment.MiddleLeft
                            drNew.Item(GetString(27654)) = GetString(27682)
                        Case DataGridViewContentAlignment.MiddleRight
                            drNew.Item(GetString(27694)) = GetString(27722)
                        Case Else
                            drNew.Item(GetString(27736)) = GetString(27764)
                    End Select
                    dtOut.Rows.Add(drNew)
                End If
            Next

            Dim ColsCount As Integer = dtOut.Rows.Count
            Dim ViewControlColumns As New DataView(dtOut) '排序要导出的列
            ViewControlColumns.Sort = GetString(27780)

            Dim dtOut1 As DataTable = dtOut.Clone
            For i = 0 To dtOut.Rows.Count - 1 '新排序列表, 为写DGV有序的列打下基础
                Dim drNew As DataRow = dtOut1.NewRow
                drNew.Item(GetString(27822)) = ViewControlColumns.Item(i).Item(GetString(27852))
                drNew.Item(GetString(27882)) = ViewControlColumns.Item(i).Item(GetString(27922))
                drNew.Item(GetString(27962)) = i + 1

                drNew.Item(GetString(27996)) = ToColumnLetters(i + 1)
                drNew.Item(GetString(28038)) = ViewControlColumns.Item(i).Item(GetString(28058))
                drNew.Item(GetString(28078)) = ViewControlColumns.Item(i).Item(GetString(28106))
                dtOut1.Rows.Add(drNew)
            Next

            For Each dr As DataRow In dtOut1.Rows
                xlApp.ActiveSheet.Cells(iRow, dr.Item(GetString(28148))) = dgv.Columns(dr.Item(GetString(28194))).Tag
                xlApp.ActiveSheet.Cells(iRow + 1, dr.Item(GetString(28248))) = dgv.Columns(dr.Item(GetString(28294))).HeaderText
                ' An ungrouped column has its two header cells merged vertically. A grouped column
                ' whose Tag matches the column before it by Index in the grid's collection has its
                ' caption cleared and merged with the previous sheet column.
                If dgv.Columns(dr.Item(GetString(28360))).Tag = "" Then
                    StrTemp = ToColumnLetters(dr.Item(GetString(28400))) & iRow & GetString(28434) & ToColumnLetters(dr.Item(GetString(28440))) & (iRow + 1)
                    xlApp.ActiveSheet.Range(StrTemp).Merge() '合并单元格, 解决导出有IGNORE时的问题
                ElseIf dgv.Columns(dr.Item(GetString(28578))).Index > 0 AndAlso dgv.Columns(dr.Item(GetString(28514))).Tag = dgv.Columns(dgv.Columns(dr.Item(GetString(28578))).Index - 1).Tag Then
                    xlApp.ActiveSheet.Cells(iRow, dr.Item(GetString(28646))) = ""
                    StrTemp = ToColumnLetters(dr.Item(GetString(28680)) - 1) & iRow & GetString(28714) & ToColumnLetters(dr.Item(GetString(28720))) & iRow
                    xlApp.ActiveSheet.Range(StrTemp).Merge() '合并上下标题行中相同的单元格, 解决导出有IGNORE时的问题
                End If
            Next

            ' Skips the two header rows so that the data starts at row TitleTopMargin + 5.
            iRow = iRow + 1
            iRow = iRow + 1
            For Each dgvr As DataGridViewRow In dgv.Rows
                For Each dr As DataRow In dtOut1.Rows
                    xlApp.ActiveSheet.Cells(iRow, dr.Item(GetString(28796))) = dgvr.Cells(dr.Item(GetString(28842))).Value
                Next
                iRow = iRow + 1
                ' Selecting the next row scrolls Excel as rows are written, and DoEvents keeps the
                ' application responsive during long exports.
                xlApp.ActiveSheet.Cells(iRow, 1).Select()
                Application.DoEvents()
            Next

            For Each dr As DataRow In dtOut1.Rows
                StrTemp = dr.Item(GetString(28938)) & GetString(28980) & dr.Item(GetString(28986))
                xlApp.ActiveSheet.Range(StrTemp).ColumnWidth = dgv.Columns(dr.Item(GetString(29084))).Width / ScaleFactor
            Next

            ' The export header row and the title row are each merged across all ColsCount
            ' exported columns.
            StrTemp = GetString(29128) & CStr(TitleTopMargin) & GetString(29134) & ToColumnLetters(ColsCount) & CStr(TitleTopMargin)
            xlApp.ActiveSheet.Range(StrTemp).Merge()
            xlApp.ActiveSheet.Range(StrTemp).HorizontalAlignment = -4108

            StrTemp = GetString(29224) & CStr(TitleTopMargin + 1) & GetString(29230) & ToColumnLetters(ColsCount) & CStr(TitleTopMargin + 1)
            xlApp.ActiveSheet.Range(StrTemp).Merge()
            xlApp.ActiveSheet.Range(StrTemp).Font.Size = 20 '大标题文字
            xlApp.ActiveSheet.Range(StrTemp).HorizontalAlignment = -4108

            ' iRow is one past the last data row, so iRow - 1 makes this range run from the first
            ' header row to the last data row. Each border is set in its own Try so that one
            ' failure does not skip the rest.
            StrTemp = GetString(29358) & CStr(TitleTopMargin + 3) & GetString(29364) & ToColumnLetters(ColsCount) & CStr(iRow - 1)
            Try '设置所有单元格出现边框线
                xlApp.ActiveSheet.Range(StrTemp).Borders(7).LineStyle = 1
            Catch ex As Exception
            End Try
            Try
                xlApp.ActiveSheet.Range(StrTemp).Borders(8).LineStyle = 1
            Catch ex As Exception
            End Try
            Try
                xlApp.ActiveSheet.Range(StrTemp).Borders(9).LineStyle = 1
            Catch ex As Exception
            End Try
            Try
                xlApp.ActiveSheet.Range(StrTemp).Borders(10).LineStyle = 1
            Catch ex As Exception
            End Try
            Try
                xlApp.ActiveSheet.Range(StrTemp).Borders(11).LineStyle = 1
            Catch ex As Exception
            End Try
            Try
                xlApp.ActiveSheet.Range(StrTemp).Borders(12).LineStyle = 1
            Catch ex As Exception
            End Try

            xlApp.ActiveSheet.Range(StrTemp).VerticalAlignment = -4160
            xlApp.ActiveSheet.Range(StrTemp).WrapText = True '自动换行
            For Each dr As DataRow In dtOut1.Rows
                ' Each column's stored alignment code is applied from the first header row down
                ' through row iRow.
                StrTemp = dr.Item(GetString(29780)) & (TitleTopMargin + 3) & GetString(29822) & dr.Item(GetString(29828)) & iRow
                Select Case dr.Item(GetString(29870))
                    Case GetString(29898)
                        xlApp.ActiveSheet.Range(StrTemp).HorizontalAlignment = -4131
                    Case GetString(29966)
                        xlApp.ActiveSheet.Range(StrTemp).HorizontalAlignment = -4152
                    Case Else
                        xlApp.ActiveSheet.Range(StrTemp).HorizontalAlignment = -4108
                End Select
            Next

            StrTemp = GetString(30092) & CStr(TitleTopMargin + 3) & GetString(30098) & ToColumnLetters(ColsCount) & CStr(TitleTopMargin + 4)
            xlApp.ActiveSheet.Range(StrTemp).VerticalAlignment = -4108
            xlApp.ActiveSheet.Range(StrTemp).Font.Bold = True
            xlApp.ActiveSheet.Range(StrTemp).Interior.ColorIndex = 36

            xlApp.ActiveSheet.Cells(TitleTopMargin, 1).Select()
            ' The split sits below the second header row, so the title and header rows stay in
            ' view while the data scrolls.
            xlApp.ActiveWindow.SplitRow = TitleTopMargin + 4
            xlApp.ActiveWindow.FreezePanes = True

            ' Only the reference is dropped. Excel stays open and visible with the finished sheet
            ' for the user.
            xlApp = Nothing
            HideWaitingForm()
        Catch ex As Exception
            ' In a VB Catch block, Err is filled from the exception. A few specific error numbers
            ' get their own messages, and any other error is logged instead of being shown.
            If Err.Number = 424 Or Err.Number = 91 Or Err.Number = -2147418111 Then
                MessageBox.Show(GetString(30290), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf Err.Number = 50290 Then
                MessageBox.Show(GetString(30326), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf Err.Number = 13 Then
                MessageBox.Show(GetString(30408), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ActivityLogger.WriteLogEntry(Err.Number, Err.Description, GetString(30756), MessageBoxIcon.Warning, False)
            End If
            HideWaitingForm()
            Return (False)
        End Try
        Return (True)
    End Function

    ''' <summary>
    ''' When the typed character equals the string-table value, a SendKeys sequence is sent in its
    ''' place. The key is marked handled so the control does not also process it.
    ''' </summary>
    Public Sub SendTabOnEnter(ByVal e As KeyPressEventArgs)
        If e.KeyChar = GetString(30820) Then
            SendKeys.Send(GetString(30826))
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the shell open the address. If that throws, the address is shown in a modal in-app page
    ''' form instead.
    ''' </summary>
    Public Sub OpenWebPage(ByVal UrlPath As String)
        Try
            Process.Start(UrlPath)
        Catch ex As Exception
            Dim frmOpenWebPage As New frmSMOpenWebPage(UrlPath)
            frmOpenWebPage.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Plays the file only if it exists. My.Computer.Audio.Play returns right away while the sound
    ''' plays in the background, and a file that cannot be played throws an exception that is
    ''' swallowed here.
    ''' </summary>
    Public Sub PlaySoundIfExists(ByVal strAudioPath As String)
        Try
            If FileHelper.FileExists(strAudioPath) = True Then My.Computer.Audio.Play(strAudioPath)
        Catch ex As Exception
        End Try
    End Sub

End Module
End Namespace
