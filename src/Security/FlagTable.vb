Imports System.Data
Namespace Security
Module FlagTable
  Public Status As String = ""
  Private snapshot As DataTable

  ''' <summary>
  ''' Keeps a copy of the given table, so later changes to the caller's table do not affect the
  ''' flags ReadFlag returns.
  ''' </summary>
  Public Function LoadSnapshot(ByVal e As DataTable) As Boolean
    snapshot = New DataTable
    snapshot = e.Copy()
    Return True
  End Function
  Public Function ReadFlag(ByVal e As String) As Boolean
    Try
      ' Reads only the first row; no snapshot, no rows, an unknown column or a value that will not
      ' convert all return False.
      Return CType(snapshot.Rows(0)(e), Boolean)
    Catch
      Return False
    End Try
  End Function
End Module
End Namespace
