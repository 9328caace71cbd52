Imports AppUtilities
Imports Diagnostics
Imports Logging

Namespace EasyWareHouseManagement
''' <summary>
''' Maintains the units that materials are counted in (UnitCatalog.UnitTable, table MaterialUnit):
''' units are added, renamed and deleted in the grid and written to the data file by Save.
''' </summary>
Partial Public Class frmUnit

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmUnit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        WarehouseHelpers.RestoreFormLocation(Me)
        Application.DoEvents()
        Try
            UnitCatalog.LoadUnitTable()
            dgvUnitList.DataSource = UnitCatalog.UnitTable
            WarehouseHelpers.FormatGridColumns(Me, dgvUnitList)
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    ''' <summary>Edits that were not saved are dropped, so the material form offers only saved units.</summary>
    Private Sub frmUnit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        WarehouseHelpers.SaveGridChanges(Me, dgvUnitList)
        If Me.WindowState = FormWindowState.Normal Then
            WarehouseHelpers.SaveFormLocation(Me)
        End If
        Try
            UnitCatalog.UnitTable.RejectChanges()
        Catch
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            ' A refused name keeps its cell open, and nothing is saved.
            If Not dgvUnitList.EndEdit() Then Exit Sub
            Me.Validate()
            UnitCatalog.SaveUnitTable()
            DatabaseHelper.InsertRecord("Đơn vị tính: đã lưu.")
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Save", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If dgvUnitList.CurrentRow Is Nothing OrElse dgvUnitList.CurrentRow.IsNewRow Then Exit Sub
        ' The cell is left first, so no current cell stays on the deleted row.
        Dim deletedRow As DataRowView = CType(dgvUnitList.CurrentRow.DataBoundItem, DataRowView)
        dgvUnitList.CurrentCell = Nothing
        deletedRow.Delete()
    End Sub

    Private Sub dgvUnitList_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvUnitList.CellValidating
        If dgvUnitList.Rows(e.RowIndex).IsNewRow OrElse Trim(CStr(e.FormattedValue)).Length > 0 Then Exit Sub
        dgvUnitList.Rows(e.RowIndex).ErrorText = "Đơn vị tính không được để trống."
        e.Cancel = True
    End Sub

    Private Sub dgvUnitList_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvUnitList.DataError
        ' A unit already listed is refused on the row (an emptied one in CellValidating above).
        dgvUnitList.Rows(e.RowIndex).ErrorText = e.Exception.Message
        e.Cancel = True
    End Sub

    Private Sub dgvUnitList_RowLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvUnitList.RowLeave
        dgvUnitList.Rows(e.RowIndex).ErrorText = ""
    End Sub

End Class
End Namespace
