' A filter dialog where the user picks a lot ID, a stock name and a material ID, then hands the
' three choices to the material lot query window. On load, the stock list is filled from
' OleDbLoader.Table below a leading "不指定" row, and setupLot builds the lot list. Every change to
' the material ID text re-runs setupLot, so the lot list follows the typed ID. The filter action
' opens the query window when ActivateChildWindow returns False, passes the three current texts to
' CalcShowResult and closes the dialog.
Option Explicit On
Imports System.Data.OleDb
Imports System.Convert
Imports AppUtilities
Imports DataAccess
Imports WarehouseData
Imports DataHelpers
Imports Diagnostics


Namespace EasyWareHouseManagement
Public Class frmMaterialLotQuery_filter
    ''' <summary>
    ''' The three values are read only in the Load handler, so they shape the lists the first time
    ''' the form is shown.
    ''' </summary>
    Public Sub New(ByVal strLotID As String, ByVal strStockName As String, ByVal strMaterialID As String)

        ' 此為設計工具所需的呼叫。
        InitializeComponent()


        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        m_SelectedLotID = strLotID
        m_SelectedStockName = strStockName
        m_defaultMaterialID = strMaterialID
    End Sub
    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()


        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub


    ' The "not specified" entry that heads both lists; the query reads it as "any".
    Private Const UNDIFINED_STRING As String = "不指定"
    ' The lot table that the unfiltered list reads.
    Private Const TABLE_MLS As String = "Material_Lot_Stock"

    Private m_SelectedLotID As String = ""
    ''' <summary>
    ''' With the parameterless constructor, this default makes the stock list start on the
    ''' placeholder entry.
    ''' </summary>
    Private m_SelectedStockName As String = UNDIFINED_STRING
    Private m_defaultMaterialID As String = ""

    Private Sub frmMaterialLotQuery_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        ' Lets the form paint before the image loads and database queries run.
        Application.DoEvents() '先Render畫面出來，頓時覺得讀的好快:p
        Try
            ' The empty Catch below ignores a missing or unreadable image file, and the buttons
            ' are left without images.
            btnFilter.Image = Image.FromFile(Application.StartupPath & "\filter.png")
            btnCancel.Image = Image.FromFile(Application.StartupPath & "\cancel.png")
            btnFindMaterialID.Image = Image.FromFile(Application.StartupPath & "\searchMaterialID.png")
        Catch

        End Try

        Try
            txtMaterialID.Text = m_defaultMaterialID

            Dim dtStockName As DataTable
            ' Clone copies only the columns, so the placeholder row is added first and the loaded
            ' names are merged in after it.
            dtStockName = OleDbLoader.Table.Clone
            Dim drStockName As DataRow
            drStockName = dtStockName.NewRow
            drStockName("value") = "不指定"
            dtStockName.Rows.Add(drStockName)
            dtStockName.Merge(OleDbLoader.Table)

            comboStockName.DataSource = dtStockName
            comboStockName.DisplayMember = "value"
            comboStockName.ValueMember = "value"

            ' An empty stock name passed to the constructor falls back to the placeholder entry.
            comboStockName.SelectedValue = (If(m_SelectedStockName.Length = 0, "不指定", m_SelectedStockName))

            setupLot()

        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    '載入批號列表
    Private Sub setupLot()
        Dim da As OleDbDataAdapter
        Dim dr As DataRow
        Dim dt, dtTotal As DataTable

        Dim strSQL As String = ""
        If txtMaterialID.Text.Length > 0 Then
            ' The parameter below wraps the ID in %, so typing "A1" lists lots of every material
            ' whose ID contains "A1".
            strSQL = "select top 1000 LOT_ID from Material_Lot_Stock where Material_ID like ? order by lot_id desc"
        Else
            strSQL = "select top 1000 LOT_ID from " & TABLE_MLS & " order by lot_id desc"
        End If

        ' Grouping the inner result by LOT_ID makes a lot that appears in several rows show up
        ' only once.
        strSQL = "select top 1000 LOT_ID from (" & strSQL & ") D GROUP BY LOT_ID"

        da = New OleDbDataAdapter(strSQL, AppInfo.AppConfig.GetConnection())
        If txtMaterialID.Text.Length > 0 Then
            ' The parameter is added only when the SQL holds the ? placeholder, keeping the two in
            ' step; OleDb binds parameters by position, not by this name.
            da.SelectCommand.Parameters.AddWithValue("@MaterialID", "%" & txtMaterialID.Text & "%")
        End If

        dt = New DataTable
        dtTotal = New DataTable
        da.Fill(dt)
        ' The same placeholder-first build as the stock list gives the lot list its leading "不指定"
        ' row.
        dtTotal = dt.Clone
        dr = dtTotal.NewRow
        dr("LOT_ID") = "不指定"
        dtTotal.Rows.Add(dr)
        dtTotal.Merge(dt)

        comboLotID.DataSource = dtTotal
        comboLotID.DisplayMember = "LOT_ID"
        comboLotID.ValueMember = "LOT_ID"

        ' Each reload caused by typing a material ID puts the originally passed lot ID back into
        ' the box.
        comboLotID.Text = m_SelectedLotID

    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control, and marking the key handled stops the carriage return
    ''' from reaching the control.
    ''' </summary>
    Private Sub comboStockName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboStockName.KeyPress, comboLotID.KeyPress, txtMaterialID.KeyPress
        If e.KeyChar = vbCr Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try

            If Not ConversionUtilities.ActivateChildWindow("") Then
                WarehouseHelpers.ShowWaitingForm("")
                WarehouseHelpers.MaterialLotQueryForm = New frmMaterialLotQuery
                WarehouseHelpers.MaterialLotQueryForm.MdiParent = My.Forms.frmMain
                WarehouseHelpers.MaterialLotQueryForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If

            ' Text, not the selected value, is passed, so "不指定" is sent literally when nothing
            ' specific was chosen.
            WarehouseHelpers.MaterialLotQueryForm.CalcShowResult(comboLotID.Text, comboStockName.Text, txtMaterialID.Text)


            Me.Close()
        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

    ''' <summary>
    ''' Fires on every keystroke and when the picker sets the ID, so each change re-queries the lot
    ''' list.
    ''' </summary>
    Private Sub txtMaterialID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaterialID.TextChanged
        If txtMaterialID.Text.Length > 0 Then
            labelMaterialName.Text = InventoryData.GetFullDescription(txtMaterialID.Text)
        Else
            labelMaterialName.Text = ""
        End If
        setupLot()
    End Sub

    Private Sub btnFindMaterialID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindMaterialID.Click
        Try
            Dim MID As String = InventoryData.ShowMaterialPicker(Me)
            ' An empty result leaves the current material ID and its lot list as they were.
            If MID.Length > 0 Then
                txtMaterialID.Text = MID
            End If

        Catch
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & "", MessageBoxIcon.Exclamation, False)
        End Try

    End Sub

End Class
End Namespace
