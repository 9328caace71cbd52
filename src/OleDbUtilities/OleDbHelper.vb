' Runs one non-query SQL statement on the given connection and returns whether it ran.
Imports System.Data.OleDb
Imports System.Management

Namespace OleDbUtilities
Module OleDbHelper
    Public Function TryExecuteCommand(ByVal _SQLStr As String, ByVal _CurrConn As OleDbConnection) As Boolean
        Try
            Dim mycmd As OleDbCommand = New OleDbCommand
            mycmd.Connection = _CurrConn
            mycmd.CommandText = _SQLStr
            mycmd.ExecuteNonQuery()
            Return True
        Catch
            ' Every exception ends here, so the caller gets only False and no detail.
            Return False
        End Try
    End Function


End Module
End Namespace
