Namespace EasyWareHouseManagement
''' <summary>
''' The column chooser of the lists and edit forms: lists the grid's columns, ticked when shown,
''' and on OK shows the ticked ones, hides the others and saves the grid's layout for the form
''' (WarehouseHelpers.SaveGridChanges), as the form's own closing does.
''' </summary>
Partial Public Class frmSMDGVColumnSelect
    Private mForm As Form
    Private mGrid As DataGridView

    Public Sub New(ByVal frm As Form, ByVal dgv As DataGridView)
        InitializeComponent()
        mForm = frm
        mGrid = dgv
    End Sub

    Private Sub frmSMDGVColumnSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppInfo.AppConfig.AppTitle
        clbColumns.Items.Clear()
        For Each column As DataGridViewColumn In mGrid.Columns
            ' A column whose header text is empty is listed under its name.
            Dim caption As String = column.HeaderText
            If caption Is Nothing OrElse caption.Length = 0 Then caption = column.Name
            clbColumns.Items.Add(caption, column.Visible)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        For i As Integer = 0 To clbColumns.Items.Count - 1
            mGrid.Columns(i).Visible = clbColumns.GetItemChecked(i)
        Next
        AppUtilities.WarehouseHelpers.SaveGridChanges(mForm, mGrid)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
