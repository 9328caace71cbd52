Imports System.Data.OleDb

Namespace EmployeeData
''' <summary>
''' The employees (table Employee). frmEmployee edits dt through da; the voucher forms offer
''' EmployeeTable (also reached as cl, RelateEmployeeTable and mDt_EmployeeData), ordered by how often
''' each employee was used, and count the employee of every voucher they save (IncrementUsedCount).
''' </summary>
Module EmployeeNotifier
    Public dt As DataTable
    Public da As OleDbDataAdapter
    Public EmployeeTable As DataTable
    Private EmployeeListAdapter As OleDbDataAdapter

    Public ReadOnly Property cl As DataTable
        Get
            Return EmployeeTable
        End Get
    End Property

    Public ReadOnly Property RelateEmployeeTable As DataTable
        Get
            Return EmployeeTable
        End Get
    End Property

    Public ReadOnly Property mDt_EmployeeData As DataTable
        Get
            Return EmployeeTable
        End Get
    End Property

    ''' <summary>Makes the tables and adapters on the data file now in use and loads them.</summary>
    Public Sub ReConnect()
        dt = New DataTable
        da = New OleDbDataAdapter("SELECT EmployeeName, UsedCount FROM Employee ORDER BY EmployeeName", AppInfo.AppConfig.GetConnection())
        Dim builder As New OleDbCommandBuilder(da)
        da.Fill(dt)
        dt.Columns("UsedCount").DefaultValue = 0
        ' The list names each employee under every name the voucher forms read (EmployeeName, _NAME_,
        ' ENa, personB, strEmployeeName; strEmployeeID as the value).
        EmployeeTable = New DataTable
        EmployeeListAdapter = New OleDbDataAdapter("SELECT EmployeeName, EmployeeName AS [_NAME_], EmployeeName AS ENa, EmployeeName AS personB, EmployeeName AS strEmployeeName, EmployeeName AS strEmployeeID FROM Employee ORDER BY UsedCount DESC, EmployeeName", AppInfo.AppConfig.GetConnection())
        EmployeeListAdapter.Fill(EmployeeTable)
    End Sub

    ''' <summary>
    ''' Counts one more voucher for the employee, entering the employee when the name is new, and
    ''' reloads the list. An empty name counts nobody.
    ''' </summary>
    Public Sub IncrementUsedCount(ByVal employeeName As String)
        If Trim(employeeName).Length = 0 Then Exit Sub
        Using connection As OleDbConnection = AppInfo.AppConfig.GetConnection()
            Dim command As New OleDbCommand("UPDATE Employee SET UsedCount = UsedCount + 1 WHERE EmployeeName = ?", connection)
            command.Parameters.AddWithValue("@EmployeeName", employeeName)
            If command.ExecuteNonQuery() = 0 Then
                command = New OleDbCommand("INSERT INTO Employee (EmployeeName, UsedCount) VALUES (?, 1)", connection)
                command.Parameters.AddWithValue("@EmployeeName", employeeName)
                command.ExecuteNonQuery()
            End If
        End Using
        EmployeeTable.Clear()
        EmployeeListAdapter.Fill(EmployeeTable)
    End Sub
End Module
End Namespace
