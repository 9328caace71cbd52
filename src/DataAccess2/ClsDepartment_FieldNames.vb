Namespace DataAccess2
''' <summary>
''' The column names of the department table that AccessTableLoader loads; frmDepartment_edit writes
''' its rows by these names, which are also the grid columns the dialog reads.
''' </summary>
Public NotInheritable Class ClsDepartment_FieldNames
    Public Const strDepartmentName As String = "strDepartmentName"
    Public Const strLocation As String = "strLocation"
    Public Const strResponsiblePerson As String = "strResponsiblePerson"
    Public Const strPhone As String = "strPhone"
    Public Const strRemark As String = "strRemark"
    Public Const dtmRecordSetupTime As String = "dtmRecordSetupTime"
End Class
End Namespace
