Namespace EasyWareHouseManagement
Public Class clsDataGridView_ex
    Inherits DataGridView


    ''' <summary>
    ''' After the base paint, this draws a theme-coloured outline inside the client area, sized as
    ''' in the combo box.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        If m.Msg = 15 Then 'Formulário Atualizado

            Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

            With g
                Using p As New Pen(AppUtilities.WarehouseHelpers.PrimaryThemeColor)
                    .DrawRectangle(p, Me.ClientRectangle.Left, Me.ClientRectangle.Top, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1)
                End Using
            End With

            g.Dispose()

        End If
    End Sub

    ''' <summary>The data row that a bound grid has added for its new row under Mono, while it is not in its table.</summary>
    Private addedRow As DataRowView
    ''' <summary>True while the current cell moves to the new row, where OnUserAddedRow takes over.</summary>
    Private enteringNewRow As Boolean

    ''' <summary>
    ''' A bound grid comes here under Mono when its new row is entered, with that row (.NET once typing
    ''' in it has begun, with the typed row, so nothing changes there). Mono would add the data row, twice
    ''' while the cell is current, and take the new row away; here the data row is added as .NET adds it,
    ''' with the new row kept below it, and it goes into its table when it is left or its edit ends.
    ''' </summary>
    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        Dim manager As CurrencyManager = If(DataSource Is Nothing, Nothing, CType(BindingContext(DataSource, DataMember), CurrencyManager))
        If manager Is Nothing OrElse e.Row.Index <> NewRowIndex Then
            MyBase.OnUserAddedRow(e)
            Exit Sub
        End If
        ' A row that the table has and the grid does not show yet is current: nothing is added.
        If NewRowIndex <> manager.Count Then Exit Sub
        Dim column As Integer = If(CurrentCell Is Nothing, 0, CurrentCell.ColumnIndex)
        ' Leaving the cell settles a row added before (SetCurrentCellAddressCore).
        CurrentCell = Nothing
        AllowUserToAddRows = False
        manager.AddNew()
        addedRow = CType(manager.Current, DataRowView)
        AllowUserToAddRows = True
        CurrentCell = Rows(NewRowIndex - 1).Cells(column)
    End Sub

    ''' <summary>The added row goes into its table (or is dropped) before it is left for another row or none.</summary>
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        Dim row As DataRowView = addedRow
        If row IsNot Nothing AndAlso (rowIndex < 0 OrElse rowIndex <> NewRowIndex AndAlso Rows(rowIndex).DataBoundItem IsNot row) Then
            If Not EndEdit() Then Return False
            ' The cell is left first (and not settled twice), so that no current cell stays on a dropped row.
            addedRow = Nothing
            CurrentCell = Nothing
            addedRow = row
            SettleAddedRow(True)
        End If
        Dim wasEntering As Boolean = enteringNewRow
        enteringNewRow = rowIndex >= 0 AndAlso rowIndex = NewRowIndex
        Try
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        Finally
            enteringNewRow = wasEntering
        End Try
    End Function

    ''' <summary>An edit of the added row that ends, but on the way to the new row, puts the row into its table.</summary>
    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellEndEdit(e)
        If Not enteringNewRow Then SettleAddedRow(False, e.RowIndex)
    End Sub

    ''' <summary>So does a value that the program puts into it (.NET puts it there when the form is validated).</summary>
    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellValueChanged(e)
        If Not IsCurrentCellInEditMode Then SettleAddedRow(False, e.RowIndex)
    End Sub

    ''' <summary>
    ''' Puts the added row into its table; one that holds nothing, or that its table refuses (reported
    ''' as a data error), is dropped when it is left, and else stays. Mono gives a row put into its
    ''' table a second grid row, which goes again.
    ''' </summary>
    Private Sub SettleAddedRow(ByVal leaving As Boolean, Optional ByVal rowIndex As Integer = -1)
        Dim row As DataRowView = addedRow
        If row Is Nothing OrElse rowIndex >= 0 AndAlso (rowIndex >= Rows.Count OrElse Rows(rowIndex).DataBoundItem IsNot row) Then Exit Sub
        If Not row.IsNew Then
            addedRow = Nothing
            Exit Sub
        End If
        ' Mono writes an emptied text cell as "".
        Dim empty As Boolean = row.Row.Table.Columns.Cast(Of DataColumn)().All(Function(c) Equals(row.Row(c), c.DefaultValue) OrElse Equals(row.Row(c), ""))
        If empty AndAlso Not leaving Then Exit Sub
        Dim newRowShown As Boolean = AllowUserToAddRows
        AllowUserToAddRows = False
        Dim refused As Exception = Nothing
        Try
            If Not empty Then row.EndEdit()
        Catch ex As Exception
            refused = ex
        End Try
        If row.IsNew AndAlso leaving Then row.CancelEdit()
        If Not row.IsNew Then addedRow = Nothing
        While Rows.Count > BindingContext(DataSource, DataMember).Count
            Rows.RemoveAt(Rows.Count - 1)
        End While
        AllowUserToAddRows = newRowShown
        If refused IsNot Nothing Then OnDataError(False, New DataGridViewDataErrorEventArgs(refused, 0, If(row.IsNew, NewRowIndex - 1, NewRowIndex), DataGridViewDataErrorContexts.Commit))
    End Sub

    Public Event EnterKeyDown()

    Public Event EscKeyDown()

    Public Event ArrowUpKeyDown(ByRef Handled As Boolean)
    Public Event ArrowDownKeyDown(ByRef Handled As Boolean)


    ''' <summary>
    ''' Enter and Escape are handled both here and in ProcessDataGridViewKey, so the form gets the
    ''' events whichever path the key takes. Masking with Keys.KeyCode drops Shift, Ctrl and Alt, so
    ''' Shift+Enter also counts as Enter.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean

        If (keyData And Keys.KeyCode) = Keys.Enter Then
            ' The event is raised before the move, so handlers still see the current cell.
            RaiseEvent EnterKeyDown()
            ' Enter moves on like Tab instead of the grid's default Enter handling.
            Return MyBase.ProcessTabKey(keyData)
        ElseIf (keyData And Keys.KeyCode) = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessEscapeKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If

    End Function
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean


        If e.KeyCode = Keys.Enter Then
           RaiseEvent EnterKeyDown()
            Return MyBase.ProcessTabKey(e.KeyCode)
        ElseIf e.KeyCode = Keys.Escape Then
            RaiseEvent EscKeyDown()
            Return MyBase.ProcessEscapeKey(e.KeyCode)
        ElseIf e.KeyCode = Keys.Up Then 'Handle up
            ' Handled starts as False. A handler sets it to True to stop the grid's own row move.
            Dim Handled As Boolean
            RaiseEvent ArrowUpKeyDown(Handled)
            If Handled = True Then
                Return True
            Else
                Return MyBase.ProcessUpKey(e.KeyCode)
            End If
        ElseIf e.KeyCode = Keys.Down Then 'Handle down
            Dim Handled As Boolean
            RaiseEvent ArrowDownKeyDown(Handled)
            If Handled = True Then
                Return True
            Else
                Return MyBase.ProcessDownKey(e.KeyCode)
            End If
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function

End Class
End Namespace
