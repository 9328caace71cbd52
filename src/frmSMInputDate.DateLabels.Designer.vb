Namespace EasyWareHouseManagement
Partial Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    Friend WithEvents DateLabel40 As System.Windows.Forms.Label
    Friend WithEvents DateLabel39 As System.Windows.Forms.Label
    Friend WithEvents DateLabel38 As System.Windows.Forms.Label
    Friend WithEvents DateLabel37 As System.Windows.Forms.Label
    Friend WithEvents DateLabel36 As System.Windows.Forms.Label
    Friend WithEvents DateLabel35 As System.Windows.Forms.Label
    Friend WithEvents DateLabel34 As System.Windows.Forms.Label
    Friend WithEvents DateLabel33 As System.Windows.Forms.Label
    Friend WithEvents DateLabel32 As System.Windows.Forms.Label
    Friend WithEvents DateLabel31 As System.Windows.Forms.Label
    Friend WithEvents DateLabel30 As System.Windows.Forms.Label
    Friend WithEvents DateLabel29 As System.Windows.Forms.Label
    Friend WithEvents DateLabel28 As System.Windows.Forms.Label
    Friend WithEvents DateLabel27 As System.Windows.Forms.Label
    Friend WithEvents DateLabel26 As System.Windows.Forms.Label
    Friend WithEvents DateLabel25 As System.Windows.Forms.Label
    Friend WithEvents DateLabel24 As System.Windows.Forms.Label
    Friend WithEvents DateLabel23 As System.Windows.Forms.Label
    Friend WithEvents DateLabel22 As System.Windows.Forms.Label
    Friend WithEvents RowLabel6 As System.Windows.Forms.Label
    Friend WithEvents RowLabel5 As System.Windows.Forms.Label
    Friend WithEvents RowLabel4 As System.Windows.Forms.Label
    Friend WithEvents RowLabel3 As System.Windows.Forms.Label
    Friend WithEvents RowLabel2 As System.Windows.Forms.Label
    Friend WithEvents ArrowColorLabel As System.Windows.Forms.Label
    Friend WithEvents WeekLabel0 As System.Windows.Forms.Label
    Friend WithEvents WeekLabel6 As System.Windows.Forms.Label
End Class
End Namespace
