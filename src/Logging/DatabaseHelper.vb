Namespace Logging
''' <summary>
''' The operation log: InsertRecord adds one row (user, time, text) to View_OperatorLog of the user
''' data file in use, which frmSMOperationLog lists. A row that cannot be written is left out and
''' the error goes to the error log; the caller's work goes on.
''' </summary>
Module DatabaseHelper
    Public Function InsertRecord(ByVal text As String) As Boolean
        Try
            Using connection As OleDb.OleDbConnection = AppInfo.AppConfig.GetConnection()
                Dim command As New OleDb.OleDbCommand("INSERT INTO View_OperatorLog (UserName, OperateTime, Operation) VALUES (?, ?, ?)", connection)
                command.Parameters.AddWithValue("@UserName", Global.Security.FlagTable.Status)
                command.Parameters.AddWithValue("@OperateTime", Now)
                command.Parameters.AddWithValue("@Operation", text)
                command.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "DatabaseHelper.InsertRecord", MessageBoxIcon.Warning, False)
            Return False
        End Try
    End Function
End Module
End Namespace
