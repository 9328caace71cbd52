Imports EasyWareHouseManagement

''' <summary>The voucher and master-data screens: deletes, lines saved under the grid's names, the loss list, the unit screen.</summary>
Public Class VoucherTests
    Private Shared Sub Execute(ByVal sql As String)
        Using connection = AppInfo.AppConfig.GetConnection()
            Dim command = connection.CreateCommand()
            command.CommandText = sql
            command.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub UnitScreen_RefusesAnEmptiedName()
        UseFreshDataFile()
        Execute("INSERT INTO MaterialUnit (UnitName) VALUES ('Box'), ('Kg')")
        Using screen As New frmUnit
            screen.Show()
            Dim grid As DataGridView = screen.dgvUnitList
            grid.CurrentCell = grid.Rows(0).Cells(0)
            grid.BeginEdit(True)
            grid.EditingControl.Text = ""
            grid.EndEdit()
            Assert.NotEqual("", grid.Rows(0).ErrorText)
            grid.CurrentCell = grid.Rows(1).Cells(0)
            screen.btnSave.PerformClick()
        End Using
        Assert.Equal({"Box", "Kg"}, Query("SELECT UnitName FROM MaterialUnit ORDER BY UnitName").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub
End Class
