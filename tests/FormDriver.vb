''' <summary>
''' Test helper: acts on the dialogs the program opens, as a user would. A dialog of a type given to
''' [On] gets its action once; every other modal form (a message box) is closed and its text kept.
''' </summary>
Public Class FormDriver
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly actions As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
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
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            If actions.ContainsKey(f.GetType().Name) Then
                handled.Add(f)
                ' Run outside the tick, so that the timer goes on closing the message boxes the action opens.
                Dim action As Action(Of Form) = actions(f.GetType().Name)
                f.BeginInvoke(New MethodInvoker(Sub() action(f)))
            ElseIf f.Modal Then
                handled.Add(f)
                Messages.Add(f.Text & ": " & String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                f.Close()
            End If
        Next
    End Sub
    ''' <summary>Runs the message loop until the condition holds (or 20 s pass).</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(20)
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
