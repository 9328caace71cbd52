Imports EasyWareHouseManagement

''' <summary>A name typed into a bound grid's new row, as a user types it.</summary>
Public Class GridEntryTests
    <Fact>
    Public Sub Employee_TypedIntoTheNewRowAndSaved_IsTheOnlyEmployee()
        UseFreshDataFile()
        AppUtilities.WarehouseHelpers.LoadThemeColors()
        EmployeeData.EmployeeNotifier.ReConnect()
        Using screen As New frmEmployee
            screen.Show()
            Dim grid As DataGridView = screen.dgvDBList
            grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells(0)
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Ann"
            screen.btnSave.PerformClick()
        End Using
        Assert.Equal(New Object() {"Ann"}, Query("SELECT IFNULL(EmployeeName, '') FROM Employee").Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToArray())
    End Sub
End Class
