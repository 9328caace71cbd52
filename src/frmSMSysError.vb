' Shows the rows returned by a query from the string table in a read-only grid, and lets the user
' export them to Excel or, after a flag check and a confirmation, delete them all from the
' database. iDs and iAdapter are the shared state: LoadErrorList rebuilds both, and the export and
' clear handlers read them. Load must therefore run LoadErrorList before either button is used.
' Right-clicking a column header builds a menu of column entries from the helper's MainDataTable,
' and checking an entry saves that column's visibility back through MainDataAdapter.
Namespace EasyWareHouseManagement
Public Class frmSMSysError
#Region "variables"
    ''' <summary>
    ''' Replaced on every LoadErrorList call; export and clear read its first table.
    ''' </summary>
    Private iDs As DataSet
    ''' <summary>
    ''' Kept so that btnClear can push row deletions through the commands that the command builder
    ''' generates for it.
    ''' </summary>
    Private iAdapter As OleDb.OleDbDataAdapter

#End Region

#Region "Form Events"


    Private Sub frmSMSysError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, dgvDBList.Click, txtRemark.Click
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Grid state is saved on every close, but the location only in the Normal state, so a
    ''' minimized or maximized window never overwrites the stored bounds.
    ''' </summary>
    Private Sub frmSMSysError_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        If Me.WindowState = FormWindowState.Normal Then
            Call AppUtilities.WarehouseHelpers.SaveFormLocation(Me)
        End If
    End Sub

    Private Sub frmSMSysError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AppUtilities.WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            ' If an image file is missing, Image.FromFile throws and the empty Catch skips the
            ' remaining lines in this block, including the remark text and colour.
            btnExport.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(251604))
            btnClear.Image = Image.FromFile(Application.StartupPath & StringResources.StringTable.GetString(251672))
            txtRemark.Text = _
                StringResources.StringTable.GetString(251728)
            txtRemark.BackColor = Me.BackColor
        Catch
        End Try
        Call AppUtilities.WarehouseHelpers.ApplyReadOnlyGridStyle(dgvDBList)
        ' A row height of 50 together with the wrap mode on columns 2 and 3 leaves room for
        ' multi-line text.
        dgvDBList.RowTemplate.Height = 50
        Call Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(251764))
        Application.DoEvents()

        LoadErrorList()

        Application.DoEvents()
        ' Runs after LoadErrorList because it needs the columns that binding to the data source
        ' creates.
        Call AppUtilities.WarehouseHelpers.FormatGridColumns(Me, dgvDBList)
        Call AppUtilities.WarehouseHelpers.SaveGridChanges(Me, dgvDBList)
        ' Requires the query to return at least four columns.
        dgvDBList.Columns(2).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvDBList.Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

#End Region

#Region "Form Method"
    Private Sub LoadErrorList()
        Dim iSQL As String
        Dim iDBCmd As New OleDb.OleDbCommandBuilder

        iSQL = StringResources.StringTable.GetString(251782)

        iDs = New DataSet

        iAdapter = New OleDb.OleDbDataAdapter(iSQL, AppInfo.AppConfig.GetConnection())

        ' Binding the builder to the adapter lets it derive the delete command from the select
        ' text, which btnClear's Update depends on; this needs the query to return a key column.
        iDBCmd = New OleDb.OleDbCommandBuilder(iAdapter)

        iAdapter.Fill(iDs, StringResources.StringTable.GetString(252028))

        dgvDBList.DataSource = iDs.Tables(StringResources.StringTable.GetString(252054))

    End Sub

    Private Sub dgvDBList_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvDBList.CellPainting
        ' Header cells are drawn by the shared helper.
        Call AppUtilities.WarehouseHelpers.PaintGroupedHeader(sender, e)
    End Sub

#End Region

#Region "Control Events"

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' An empty table only triggers a warning, and nothing is exported.
        If iDs.Tables(0).Rows.Count <= 0 Then
            MessageBox.Show(StringResources.StringTable.GetString(252080), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Call AppUtilities.WarehouseHelpers.ExportGridToExcel(dgvDBList, StringResources.StringTable.GetString(252108), 1)
    End Sub


    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim iDr As DataRow

        If Security.FlagTable.ReadFlag(StringResources.StringTable.GetString(252136)) = False Then
            MessageBox.Show(StringResources.StringTable.GetString(252174), AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show(StringResources.StringTable.GetString(252230), AppInfo.AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Delete only marks each row as Deleted, and the row stays in the collection, so For Each
        ' is not disturbed. Update then sends one delete per marked row, so three rows give three
        ' deletes.
        For Each iDr In iDs.Tables(0).Rows
            iDr.Delete()
        Next
        iAdapter.Update(iDs.Tables(0))
        ' Clears the Deleted marks once the database has accepted the deletes.
        iDs.AcceptChanges()
        Call Logging.DatabaseHelper.InsertRecord(StringResources.StringTable.GetString(252278))
        ' Reloading rebuilds the dataset and adapter, so the grid shows what the database now
        ' holds.
        Call LoadErrorList()
    End Sub

#End Region

#Region "DataGridView Method"
    Private Sub BuildColumnMenu(ByVal iCurrentMenuName As String, ByVal iGridName As String)
        Dim rows As DataRow()

        Try
            Dim i As Short
            '
            For i = 0 To Me.ContextMenuDGV.Items.Count - 1
                Me.ContextMenuDGV.Items.RemoveAt(0)
            Next
            '
            rows = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(252296) & iCurrentMenuName & StringResources.StringTable.GetString(252326) & iGridName & StringResources.StringTable.GetString(252374))
            '
            For i = 0 To rows.Length - 1
                Dim itm As ToolStripMenuItem = New ToolStripMenuItem

                itm.Name = CStr(rows(i)(StringResources.StringTable.GetString(252432)))
                itm.CheckOnClick = True
                itm.Checked = CBool(rows(i)(StringResources.StringTable.GetString(252462)))
                itm.Text = CType(rows(i)(StringResources.StringTable.GetString(252482)), String)
                ' The Tag keeps a row value that ColumnMenuItem_CheckedChanged later uses to find
                ' the same row again.
                itm.Tag = rows(i)(StringResources.StringTable.GetString(252514))
                '
                AddHandler itm.CheckedChanged, AddressOf ColumnMenuItem_CheckedChanged

                Me.ContextMenuDGV.Items.Add(itm)
            Next
        Catch

        End Try
    End Sub

    Private Sub ColumnMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iItem As ToolStripMenuItem
        Dim rows As DataRow()

        Try
            iItem = CType(sender, ToolStripMenuItem)
            ' If no row matches, rows(0) throws, the Catch swallows it, and the column keeps its
            ' current visibility.
            rows = AppUtilities.WarehouseHelpers.MainDataTable.Select(StringResources.StringTable.GetString(252530) & iItem.Tag)
            ' The new state is written into the row, persisted through the shared adapter, and the
            ' row is accepted; the grid column is then shown or hidden to match.
            rows(0)(StringResources.StringTable.GetString(252548)) = iItem.Checked
            AppUtilities.WarehouseHelpers.MainDataAdapter.Update(AppUtilities.WarehouseHelpers.MainDataTable)
            rows(0).AcceptChanges()
            dgvDBList.Columns(iItem.Name).Visible = iItem.Checked
        Catch

        End Try
    End Sub

    Private Sub dgvDBList_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDBList.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            Dim Pos As Long
            '
            Pos = dgvDBList.GetColumnDisplayRectangle(e.ColumnIndex, True).Left
            '
            Call BuildColumnMenu(Me.Name, dgvDBList.Name)
            '
            Me.ContextMenuDGV.Show(dgvDBList, CType(Pos + e.Location.X + 2, Integer), e.Location.Y + 2)
        End If
    End Sub

    Private Sub dgvDBList_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDBList.Scroll, Me.ResizeEnd
        ' Repainting the whole form after a scroll or resize redraws the custom-painted headers.
        Me.Refresh()
    End Sub

    Private Sub dgvDBList_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDBList.DataError
        ' Cancelling suppresses the grid's default data-error dialog.
        e.Cancel = True
    End Sub

#End Region
End Class
End Namespace
