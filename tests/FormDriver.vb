''' <summary>
''' Test helper: acts on the dialogs the program opens, as a user would. A dialog of a type given to
''' [On] gets its action once; every other modal form (a message box) is closed and its text kept.
''' </summary>
Public Class FormDriver
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The type names of all forms seen on screen.</summary>
    Public ReadOnly Seen As New HashSet(Of String)
    Private ReadOnly actions As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly handled As New Dictionary(Of Form, Date)
    Private WithEvents tickTimer As New Timer With {.Interval = 100}

    Public Sub New()
        tickTimer.Start()
    End Sub
    Public Function [On](ByVal formName As String, ByVal action As Action(Of Form)) As FormDriver
        actions(formName) = action
        Return Me
    End Function
    Private Sub tickTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tickTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible Then Seen.Add(f.GetType().Name)
            If f.Visible AndAlso f.Modal AndAlso handled.ContainsKey(f) AndAlso Now > handled(f).AddSeconds(10) Then
                ' A dialog that its action did not close: closed, so that the test fails rather than waits.
                Messages.Add("left open: " & f.GetType().Name)
                f.Close()
            End If
            If Not f.Visible OrElse handled.ContainsKey(f) Then Continue For
            If actions.ContainsKey(f.GetType().Name) Then
                handled(f) = Now
                ' Run outside the tick, so that the timer goes on closing the message boxes the action opens.
                Dim action As Action(Of Form) = actions(f.GetType().Name)
                f.BeginInvoke(New MethodInvoker(Sub() action(f)))
            ElseIf f.Modal Then
                handled(f) = Now
                Messages.Add(f.Text & ": " & String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                f.Close()
            End If
        Next
    End Sub
    ''' <summary>Clicks a button, label or picture as the mouse does.</summary>
    Public Shared Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub
    ''' <summary>Types a text into a grid's new row as a user does: the row is entered, its first cell edited.</summary>
    Public Shared Sub TypeIntoNewRow(ByVal grid As DataGridView, ByVal text As String)
        grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells(0)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
    End Sub
    ''' <summary>Runs the message loop until the condition holds (or 5 s pass).</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(5)
        While Not condition() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        tickTimer.Dispose()
    End Sub
End Class
