' Declares the controls of a date-entry form: labels laid out as a calendar grid, plus year, month
' and day spinners. When the form is disposed, it frees the images on the save and cancel buttons
' and the today label, then the component container, and always calls the base Dispose last.
Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSMInputDate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents WeekdayLabel5 As System.Windows.Forms.Label
    Friend WithEvents WeekdayLabel4 As System.Windows.Forms.Label
    Friend WithEvents WeekdayLabel3 As System.Windows.Forms.Label
    Friend WithEvents WeekdayLabel2 As System.Windows.Forms.Label
    Friend WithEvents WeekdayLabel1 As System.Windows.Forms.Label
    Friend WithEvents DownArrowLabel As System.Windows.Forms.Label
    Friend WithEvents MonthLabel2 As System.Windows.Forms.Label
    Friend WithEvents FirstMonthBar As System.Windows.Forms.Label
    ''' <summary>
    ''' The date is split across three spinners, one per part.
    ''' </summary>
    Friend WithEvents nudYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents BottomArrowLabel As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel49 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel48 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel47 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel46 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel45 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel44 As System.Windows.Forms.Label
    Friend WithEvents DayCellLabel43 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents labelToday As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private _activeControl As Control
    ''' <summary>
    ''' DateTime is a value type, so this is never Nothing and holds DateTime.MinValue until
    ''' assigned.
    ''' </summary>
    Private _selectedDate As DateTime

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The pictures that Load reads from files belong to the form; a button does not dispose its image.
            If disposing Then
                ' Each image is checked for Nothing, so a control without an image is skipped
                ' rather than throwing.
                If btnSave.Image IsNot Nothing Then btnSave.Image.Dispose()
                If btnCancel.Image IsNot Nothing Then btnCancel.Image.Dispose()
                If labelToday.Image IsNot Nothing Then labelToday.Image.Dispose()
            End If
            ' On a finalizer call (disposing False), only the base Dispose runs.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' This is in Finally so the base form still releases its handle and child controls if
            ' disposing an image throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
