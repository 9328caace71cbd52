' Edits two settings stores: tax rate, company name and default costing method go to row 0 of
' AppConfig.SystemTable, while the desktop picture path and five theme colours go to row 0 of
' DISPLAY_SETTING, which is loaded into dtSM through adapSM. Load fills the text boxes from the
' current in-memory values and builds a small preview grid. Each colour text box holds a colour as
' its ToArgb integer, and that box's TextChanged handler repaints the preview from the text. The
' colour pickers and the four preset styles only write those text boxes, so the preview is
' refreshed through TextChanged. Save validates the input, writes both tables back through their
' adapters, then pushes the new values into the shared WarehouseHelpers, VoucherService and
' InventoryData state before closing.
Imports System.Data.OleDb
Imports AppInfo
Imports AppUtilities
Imports Common
Imports DataHelpers
Imports Diagnostics
Imports FileAndText
Imports Logging
Imports WarehouseData
Namespace EasyWareHouseManagement
Public Class frmSMSetting
    ''' <summary>
    ''' Load creates adapSM and fills dtSM, and Save reuses both; the command builder made in Load
    ''' is what lets adapSM.Update write the edited row back.
    ''' </summary>
    Dim dtSM As DataTable = New DataTable, adapSM As OleDb.OleDbDataAdapter
    ' The columns of AppConfig.SystemTable (SYSTEM_SETTING, system database) and of dtSM (DISPLAY_SETTING, user data file).
    Private Const SQL_Command As String = "SELECT * FROM DISPLAY_SETTING"
    ''' <summary>
    ''' These three name columns written into AppConfig.SystemTable row 0 in Save; the six that
    ''' follow name columns written into dtSM row 0.
    ''' </summary>
    Private Const SQL_Tax_Rate As String = "Tax_Rate"
    Private Const SQL_Company_Name As String = "Company_Name"
    Private Const SQL_Default_Costing_Method As String = "Default_Costing_Method"
    Private Const SQL_Desktop_Background_Picture As String = "DesktopBackgroundPicture"
    ''' <summary>
    ''' The colour columns hold the ToArgb integer as text; an opaque colour has alpha 255 and so
    ''' gives a negative number, e.g. Color.FromArgb(189, 107, 9) gives -4363511.
    ''' </summary>
    Private Const SQL_Control_Border_Color As String = "ControlBorderColor"
    Private Const SQL_Grid_Line_Color As String = "GridLineColor"
    Private Const SQL_Grid_Header_Back_Color As String = "GridHeaderBackColor"
    Private Const SQL_Grid_Selection_Back_Color As String = "GridSelectionBackColor"
    Private Const SQL_Grid_Total_Row_Back_Color As String = "GridTotalRowBackColor"
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' The two Try blocks are independent: a failure while loading icons or settings ends the first
    ''' block early, but the preview grid in the second block is still built.
    ''' </summary>
    Private Sub frmSMSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The icons load from the Images folder under the startup path; a missing file throws
            ' and skips everything after it in this block, including the settings values.
            btnFindBackGroundPicture.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnClearPicture.Image = Image.FromFile(Application.StartupPath & "/Images/delete16.png")
            btnFindBorderColor.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnFindGridLineColor.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnFindGridSelectionBackColor.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnFindGridHeaderBackColor.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnFindTotalRowBackColor.Image = Image.FromFile(Application.StartupPath & "/Images/folder16.png")
            btnSave.Image = Image.FromFile(Application.StartupPath & "/Images/SaveDb16.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "/Images/undo16.png")
            ' The values come from the in-memory globals, not from the database; setting each
            ' colour Text fires its TextChanged handler, which colours the preview.
            txtDataFilePath.Text = AppConfig.DataFilePath
            txtTaxRate.Text = VoucherService.DefaultRate
            txtCompanyName.Text = AppConfig.Company_Name
            strDefaultCostCalculationMethod.Text = InventoryData.SelectedItemCode
            txtControlBorderColor.Text = WarehouseHelpers.PrimaryThemeColor.ToArgb
            txtControlBorderColor.BackColor = WarehouseHelpers.PrimaryThemeColor
            txtGridLineColor.Text = WarehouseHelpers.GridLineColor.ToArgb
            txtGridLineColor.BackColor = WarehouseHelpers.GridLineColor
            txtGridHeaderBackColor.Text = WarehouseHelpers.HeaderBackColor.ToArgb
            txtGridHeaderBackColor.BackColor = WarehouseHelpers.HeaderBackColor
            txtGridSelectionBackColor.Text = WarehouseHelpers.SelectionHighlightColor.ToArgb
            txtGridSelectionBackColor.BackColor = WarehouseHelpers.SelectionHighlightColor
            ' The total-row box is seeded from FormBackColor, and Save writes it back to that same
            ' property.
            txtGridTotalRowBackColor.Text = WarehouseHelpers.FormBackColor.ToArgb
            txtGridTotalRowBackColor.BackColor = WarehouseHelpers.FormBackColor
            ' Fill opens the connection itself if it is closed; the command builder must be
            ' attached before Save calls adapSM.Update.
            adapSM = New OleDb.OleDbDataAdapter(SQL_Command, AppConfig.GetConnection())
            Dim commandBuilderSM As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(adapSM)
            adapSM.Fill(dtSM)
            ' Only the picture path is read from dtSM; an empty table leaves the box blank.
            ' Setting Text loads the preview image through TextChanged.
            If dtSM.Rows.Count > 0 Then
                txtDesktopBackgroundPicture.Text = CStr(ConversionUtilities.ToDecimalOrDefault(dtSM.Rows(0).Item("DesktopBackgroundPicture"), ""))
            End If
        Catch
        End Try
        Try
            ' Each preset swatch shows the header colour that its click handler applies.
            Style1.BackColor = Color.FromArgb(250, 206, 156)
            Style2.BackColor = Color.FromArgb(110, 195, 201)
            Style3.BackColor = Color.FromArgb(191, 202, 230)
            Style0.BackColor = Color.FromArgb(215, 215, 215)
            ' Three columns and four empty rows are enough to show the header, grid-line and
            ' selection colours in the preview.
            WarehouseHelpers.ApplyReadOnlyGridStyle(dgvPreview)
            dgvPreview.BorderStyle = BorderStyle.None
            dgvPreview.ColumnHeadersHeight = 25
            dgvPreview.RowTemplate.Height = 18
            dgvPreview.RowHeadersWidth = 25
            dgvPreview.Columns.Add("AutoNumber", "STT")
            dgvPreview.Columns("AutoNumber").Width = 75
            dgvPreview.Columns.Add("Ma_VT", "Mã hàng")
            dgvPreview.Columns("Ma_VT").Width = 75
            dgvPreview.Columns.Add("Ten_VT", "Tên hàng")
            dgvPreview.Columns("Ten_VT").Width = 75
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            dgvPreview.Rows.Add()
            ' panelTotalRow stands in for a total row; DrawPreviewBorder adds its height to the
            ' border it draws.
            panelTotalRow.BackColor = WarehouseHelpers.FormBackColor
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Closing without saving discards every edit, because nothing is written before Save.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelCancel.Click, btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The first Try only validates the input; each Exit Sub returns before anything is written. An
    ''' empty tax rate is replaced with "0" rather than rejected.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, labelSave.Click
        Try
            If txtCompanyName.Text.Length <= 0 Then
                MessageBox.Show("Bạn chưa điền tên Công ty.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtCompanyName.Focus()
                Exit Sub
            End If
            If txtTaxRate.Text.Length > 0 Then
                If Not IsNumeric(txtTaxRate.Text) Then
                    MessageBox.Show("Thuế GTGT phải là số.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtTaxRate.Focus()
                    Exit Sub
                End If
            Else : txtTaxRate.Text = "0"
            End If
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "btnSave_click", MessageBoxIcon.Exclamation, False)
        End Try
        ' Steps run in order and the first exception jumps to the log call, leaving the form open;
        ' steps already done stay done, e.g. SystemTable may already be saved when a colour
        ' conversion fails.
        Try
            AppConfig.SystemTable.Rows(0)(SQL_Tax_Rate) = ConversionUtilities.ToDoubleOrZero(txtTaxRate.Text)
            AppConfig.SystemTable.Rows(0)(SQL_Company_Name) = ConversionUtilities.ToDecimalOrDefault(txtCompanyName.Text, "")
            AppConfig.SystemTable.Rows(0)(SQL_Default_Costing_Method) = ConversionUtilities.ToDecimalOrDefault(strDefaultCostCalculationMethod.Text, "")
            AppConfig.SystemAdapter.Update(AppConfig.SystemTable)
            ' The globals are read back from the row, not from the text boxes, so they hold the
            ' converted values that were stored, e.g. a tax text of "10" becomes 10.0.
            VoucherService.DefaultRate = CDbl(AppConfig.SystemTable.Rows(0)(SQL_Tax_Rate))
            AppConfig.Company_Name = CStr(AppConfig.SystemTable.Rows(0)(SQL_Company_Name))
            InventoryData.SelectedItemCode = CStr(AppConfig.SystemTable.Rows(0)(SQL_Default_Costing_Method))
            dtSM.Rows(0)(SQL_Desktop_Background_Picture) = txtDesktopBackgroundPicture.Text
            dtSM.Rows(0)(SQL_Control_Border_Color) = txtControlBorderColor.Text
            dtSM.Rows(0)(SQL_Grid_Line_Color) = txtGridLineColor.Text
            dtSM.Rows(0)(SQL_Grid_Header_Back_Color) = txtGridHeaderBackColor.Text
            dtSM.Rows(0)(SQL_Grid_Selection_Back_Color) = txtGridSelectionBackColor.Text
            dtSM.Rows(0)(SQL_Grid_Total_Row_Back_Color) = txtGridTotalRowBackColor.Text
            adapSM.Update(dtSM)
            ' The background is applied only when the file exists; an empty path is still stored,
            ' but this method does not change the current background.
            If txtDesktopBackgroundPicture.Text.Length > 0 AndAlso FileHelper.FileExists(txtDesktopBackgroundPicture.Text) Then
                WarehouseHelpers.SetMdiBackground(txtDesktopBackgroundPicture.Text)
            End If
            ' Each stored text is the signed ToArgb value, so "-4363511" converts back to (189,
            ' 107, 9) with alpha 255.
            WarehouseHelpers.PrimaryThemeColor = Color.FromArgb(CLng(txtControlBorderColor.Text))
            WarehouseHelpers.GridLineColor = Color.FromArgb(CLng(txtGridLineColor.Text))
            WarehouseHelpers.HeaderBackColor = Color.FromArgb(CLng(txtGridHeaderBackColor.Text))
            WarehouseHelpers.SelectionHighlightColor = Color.FromArgb(CLng(txtGridSelectionBackColor.Text))
            WarehouseHelpers.FormBackColor = Color.FromArgb(CLng(txtGridTotalRowBackColor.Text))
            WarehouseHelpers.SMNavigationForm.Text = txtCompanyName.Text
            DatabaseHelper.InsertRecord("costing_method_name")
            ' The form closes only after every step above has succeeded.
            Me.Close()
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "btnsave", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' The dialog opens on the colour now in the box. On OK, both BackColor and Text are set; the
    ''' Text assignment fires TextChanged, which also updates the preview border. Cancel leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub btnFindControlBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBorderColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = Color.FromArgb(CLng(ConversionUtilities.ToDecimalOrDefault(txtControlBorderColor.Text, 0)))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                txtControlBorderColor.BackColor = dlg.Color
                txtControlBorderColor.Text = dlg.Color.ToArgb
            Catch
                MessageBox.Show("Lỗi", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the border picker; the new text updates dgvPreview.GridColor through
    ''' TextChanged.
    ''' </summary>
    Private Sub btnFindGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridLineColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = Color.FromArgb(CLng(ConversionUtilities.ToDecimalOrDefault(txtGridLineColor.Text, 0)))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                txtGridLineColor.BackColor = dlg.Color
                txtGridLineColor.Text = dlg.Color.ToArgb
            Catch
                MessageBox.Show("Lỗi", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same pattern; TextChanged applies the colour to the row, column and top-left header cells of
    ''' the preview.
    ''' </summary>
    Private Sub btnFindGridHeaderBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridHeaderBackColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = Color.FromArgb(CLng(ConversionUtilities.ToDecimalOrDefault(txtGridHeaderBackColor.Text, 0)))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                txtGridHeaderBackColor.BackColor = dlg.Color
                txtGridHeaderBackColor.Text = dlg.Color.ToArgb
            Catch
                MessageBox.Show("Lỗi", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same pattern; TextChanged applies the colour as the preview's cell selection colour.
    ''' </summary>
    Private Sub btnFindGridSelectionBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGridSelectionBackColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = Color.FromArgb(CLng(ConversionUtilities.ToDecimalOrDefault(txtGridSelectionBackColor.Text, 0)))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                txtGridSelectionBackColor.BackColor = dlg.Color
                txtGridSelectionBackColor.Text = dlg.Color.ToArgb
            Catch
                MessageBox.Show("Lỗi", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same pattern; TextChanged recolours panelTotalRow.
    ''' </summary>
    Private Sub btnFindTotalRowBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindTotalRowBackColor.Click
        Dim dlg As New ColorDialog
        dlg.Color = Color.FromArgb(CLng(ConversionUtilities.ToDecimalOrDefault(txtGridTotalRowBackColor.Text, 0)))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                txtGridTotalRowBackColor.BackColor = dlg.Color
                txtGridTotalRowBackColor.Text = dlg.Color.ToArgb
            Catch
                MessageBox.Show("Lỗi", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The dialog starts in the folder of the current path when that folder exists, otherwise in My
    ''' Documents. A chosen file updates the preview through TextChanged.
    ''' </summary>
    Private Sub btnFindBackGroundPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBackGroundPicture.Click
        Dim dlg As New OpenFileDialog
        Try
            If txtDesktopBackgroundPicture.Text.Length > 0 AndAlso FileHelper.DirectoryExists(FileHelper.TruncateAfterLastSeparator(txtDesktopBackgroundPicture.Text)) Then
                dlg.InitialDirectory = FileHelper.TruncateAfterLastSeparator(txtDesktopBackgroundPicture.Text)
            Else : dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End If
            dlg.Filter = "Picture files (*.bmp, *.jpg, *.gif, *.png)|*.BMP;*.JPG;*.GIF;*.PNG"
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtDesktopBackgroundPicture.Text = dlg.FileName
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The old image is kept and disposed only after it has been replaced, so the control never
    ''' shows a disposed image. Disposing also releases the file that Image.FromFile holds open.
    ''' </summary>
    Private Sub txtDesktopBackgroundPicture_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesktopBackgroundPicture.TextChanged
        Dim oldImage As Image = picturePreview.BackgroundImage
        If txtDesktopBackgroundPicture.Text.Length > 0 AndAlso FileHelper.FileExists(txtDesktopBackgroundPicture.Text) Then
            picturePreview.BackgroundImage = Image.FromFile(txtDesktopBackgroundPicture.Text)
            picturePreview.BackgroundImageLayout = ImageLayout.Zoom
        Else : picturePreview.BackgroundImage = Nothing
        End If
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
    ''' <summary>
    ''' The text is converted implicitly to the Integer that Color.FromArgb takes; non-numeric text
    ''' throws and is ignored here, so the preview keeps its last colour.
    ''' </summary>
    Private Sub txtGridLineColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridLineColor.TextChanged
        Try
            dgvPreview.GridColor = Color.FromArgb(txtGridLineColor.Text)
            txtGridLineColor.BackColor = Color.FromArgb(txtGridLineColor.Text)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The border colour is not a grid property, so it is drawn by hand around the preview.
    ''' </summary>
    Private Sub txtControlBorderColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControlBorderColor.TextChanged
        txtControlBorderColor.BackColor = Color.FromArgb(txtControlBorderColor.Text)
        DrawPreviewBorder()
    End Sub
    ''' <summary>
    ''' Drawing happens only while the grid tab is selected. The rectangle sits one pixel outside
    ''' the grid and covers the panel's height too: for a grid at Left 10, Top 20, Width 300, Height
    ''' 120 and a panel 20 high, it starts at (9, 19) and is 301 by 140.
    ''' </summary>
    Private Sub DrawPreviewBorder()
        If tcSetting.SelectedTab.Name = pageGridView.Name Then
            Using myp As New Pen(Color.FromArgb(txtControlBorderColor.Text), 1), G As Graphics = Graphics.FromHwnd(pageGridView.Handle)
            G.DrawRectangle(myp, dgvPreview.Left - 1, dgvPreview.Top - 1, dgvPreview.Width + 1, dgvPreview.Height + panelTotalRow.Height)
            End Using
        End If
    End Sub
    Private Sub txtGridHeaderBackColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridHeaderBackColor.TextChanged
        txtGridHeaderBackColor.BackColor = Color.FromArgb(txtGridHeaderBackColor.Text)
        dgvPreview.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(txtGridHeaderBackColor.Text)
        dgvPreview.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(txtGridHeaderBackColor.Text)
        dgvPreview.TopLeftHeaderCell.Style.BackColor = Color.FromArgb(txtGridHeaderBackColor.Text)
        dgvPreview.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(txtGridHeaderBackColor.Text)
    End Sub
    Private Sub txtGridSelectionBackColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridSelectionBackColor.TextChanged
        txtGridSelectionBackColor.BackColor = Color.FromArgb(txtGridSelectionBackColor.Text)
        dgvPreview.DefaultCellStyle.SelectionBackColor = Color.FromArgb(txtGridSelectionBackColor.Text)
    End Sub
    Private Sub txtGridTotalRowBackColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridTotalRowBackColor.TextChanged
        txtGridTotalRowBackColor.BackColor = Color.FromArgb(txtGridTotalRowBackColor.Text)
        panelTotalRow.BackColor = Color.FromArgb(txtGridTotalRowBackColor.Text)
    End Sub
    ''' <summary>
    ''' Drawing through Graphics.FromHwnd is not kept when the page repaints, so the timer keeps
    ''' redrawing the border.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        DrawPreviewBorder()
    End Sub
    ''' <summary>
    ''' Header cells are painted by the shared WarehouseHelpers.PaintGroupedHeader.
    ''' </summary>
    Private Sub dgvPreview_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvPreview.CellPainting
        WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub
    ''' <summary>
    ''' Mouse movement over the grid, the picture or the form redraws the border after repaints have
    ''' erased it.
    ''' </summary>
    Private Sub dgvPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvPreview.MouseMove, picturePreview.MouseMove, Me.MouseMove
        DrawPreviewBorder()
    End Sub
    ''' <summary>
    ''' Each preset writes all five colour texts, and every write updates the preview through
    ''' TextChanged; nothing is stored until Save. In this style the border and grid lines share one
    ''' colour, and the header and total row share another.
    ''' </summary>
    Private Sub style1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Style1.Click
        txtControlBorderColor.Text = Color.FromArgb(189, 107, 9).ToArgb
        txtGridHeaderBackColor.Text = Color.FromArgb(250, 206, 156).ToArgb
        txtGridLineColor.Text = Color.FromArgb(189, 107, 9).ToArgb
        txtGridTotalRowBackColor.Text = Color.FromArgb(250, 206, 156).ToArgb
        txtGridSelectionBackColor.Text = Color.FromArgb(255, 250, 179).ToArgb
    End Sub
    Private Sub Style2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Style2.Click
        txtControlBorderColor.Text = Color.FromArgb(0, 132, 137).ToArgb
        txtGridHeaderBackColor.Text = Color.FromArgb(110, 195, 201).ToArgb
        txtGridLineColor.Text = Color.FromArgb(0, 132, 137).ToArgb
        txtGridTotalRowBackColor.Text = Color.FromArgb(0, 178, 191).ToArgb
        txtGridSelectionBackColor.Text = Color.FromArgb(252, 218, 213).ToArgb
    End Sub
    Private Sub Style3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Style3.Click
        txtControlBorderColor.Text = Color.FromArgb(66, 110, 180).ToArgb
        txtGridHeaderBackColor.Text = Color.FromArgb(191, 202, 230).ToArgb
        txtGridLineColor.Text = Color.FromArgb(66, 110, 180).ToArgb
        txtGridTotalRowBackColor.Text = Color.FromArgb(148, 170, 214).ToArgb
        txtGridSelectionBackColor.Text = Color.FromArgb(254, 235, 208).ToArgb
    End Sub
    Private Sub Style0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Style0.Click
        txtControlBorderColor.Text = Color.FromArgb(137, 137, 137).ToArgb
        txtGridHeaderBackColor.Text = Color.FromArgb(215, 215, 215).ToArgb
        txtGridLineColor.Text = Color.FromArgb(137, 137, 137).ToArgb
        txtGridTotalRowBackColor.Text = Color.FromArgb(194, 194, 194).ToArgb
        txtGridSelectionBackColor.Text = Color.FromArgb(255, 250, 179).ToArgb
    End Sub
    ''' <summary>
    ''' Enter in the tax or company box is turned into Tab to move focus on, and Handled keeps the
    ''' text box from processing the Enter.
    ''' </summary>
    Private Sub txtTaxRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxRate.KeyPress, txtCompanyName.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clearing the text removes and disposes the preview image through TextChanged; Save then
    ''' stores the empty path.
    ''' </summary>
    Private Sub btnClearPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearPicture.Click
        txtDesktopBackgroundPicture.Text = ""
    End Sub
End Class
End Namespace
