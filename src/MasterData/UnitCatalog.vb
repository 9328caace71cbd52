Imports System.Data.OleDb

Namespace EasyWareHouseManagement
''' <summary>
''' The units that materials are counted in (table MaterialUnit). The material edit form offers
''' them in its unit list and adds a unit it saves that the list lacks; frmUnit maintains them.
''' </summary>
Module UnitCatalog
    Private mUnitTable As DataTable
    Private mUnitAdapter As OleDbDataAdapter

    ''' <summary>The unit rows, read from the data file on first use.</summary>
    Public ReadOnly Property UnitTable As DataTable
        Get
            If mUnitTable Is Nothing Then LoadUnitTable()
            Return mUnitTable
        End Get
    End Property

    ''' <summary>Reads the units again, sorted by name.</summary>
    Public Sub LoadUnitTable()
        Dim table As New DataTable
        mUnitAdapter = New OleDbDataAdapter("SELECT UnitName FROM MaterialUnit ORDER BY UnitName", AppInfo.AppConfig.GetConnection())
        Dim builder As New OleDbCommandBuilder(mUnitAdapter)
        mUnitAdapter.Fill(table)
        table.PrimaryKey = New DataColumn() {table.Columns("UnitName")}
        mUnitTable = table
    End Sub

    ''' <summary>Writes the added, changed and deleted unit rows to the data file.</summary>
    Public Sub SaveUnitTable()
        mUnitAdapter.Update(UnitTable)
        UnitTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Adds the unit a material was saved with when the table lacks it, so the list offers it next
    ''' time. An empty unit adds nothing.
    ''' </summary>
    Public Sub UpdateMaterialUnitTable(ByVal unitName As String)
        If unitName Is Nothing OrElse unitName.Trim.Length = 0 Then Exit Sub
        If UnitTable.Rows.Find(unitName.Trim) IsNot Nothing Then Exit Sub
        Dim row As DataRow = UnitTable.NewRow
        row("UnitName") = unitName.Trim
        UnitTable.Rows.Add(row)
        SaveUnitTable()
    End Sub
End Module
End Namespace
