' Stand-in for the Access database engine (Jet/ACE through System.Data.OleDb), which does not exist
' on Linux and whose OleDb classes throw on Mono. These classes keep the names the program uses and
' run its SQL on a SQLite file through Mono.Data.Sqlite: the connection string's Data Source (or a
' bare path) names the file, "?" and @name parameters bind by position, and the Access constructs
' that the program's SQL holds are translated (AccessSql).
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

Public Class OleDbConnection
    Inherits DbConnection
    Private connectionText As String = ""
    Friend Inner As SqliteConnection

    Shared Sub New()
        SqliteFunction.RegisterFunction(GetType(AccessYear))
        SqliteFunction.RegisterFunction(GetType(AccessMonth))
        SqliteFunction.RegisterFunction(GetType(AccessDateDiff))
    End Sub
    Public Sub New()
    End Sub
    Public Sub New(ByVal connectionString As String)
        connectionText = connectionString
    End Sub

    Public Overrides Property ConnectionString As String
        Get
            Return connectionText
        End Get
        Set(ByVal value As String)
            connectionText = value
        End Set
    End Property
    ''' <summary>The file that the connection string names: its Data Source, or the whole string when it has no keys.</summary>
    Public Overrides ReadOnly Property DataSource As String
        Get
            Dim path As String = connectionText
            For Each part As String In connectionText.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then path = pair(1)
            Next
            ' Backslashes become the platform's directory separator so that Windows-style paths
            ' open on Linux; the real OleDbConnection.DataSource returns the Data Source value
            ' without such a rewrite.
            Return path.Trim().Trim(""""c).Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Get
    End Property
    Public Overrides ReadOnly Property Database As String
        Get
            Return IO.Path.GetFileNameWithoutExtension(DataSource)
        End Get
    End Property
    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property
    Public Overrides ReadOnly Property State As ConnectionState
        Get
            If Inner Is Nothing Then Return ConnectionState.Closed
            Return Inner.State
        End Get
    End Property

    ''' <summary>Opens the file; a file that does not exist is an error, as it is for Access.</summary>
    Public Overrides Sub Open()
        If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
        Inner = New SqliteConnection("Data Source=" & DataSource & ";FailIfMissing=True")
        Inner.Open()
    End Sub
    Public Overrides Sub Close()
        If Inner IsNot Nothing Then Inner.Close()
    End Sub
    ''' <summary>The provider's pool release; the SQLite connections here are not pooled.</summary>
    Public Shared Sub ReleaseObjectPool()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Close()
        MyBase.Dispose(disposing)
    End Sub
    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Throw New NotSupportedException("An Access file holds one database.")
    End Sub
    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        ' The isolationLevel argument is ignored and every transaction asks SQLite for
        ' ReadCommitted, whereas the real OleDbConnection passes the requested level on to the
        ' provider.
        Return New OleDbTransaction(Me, Inner.BeginTransaction(Data.IsolationLevel.ReadCommitted))
    End Function
    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New OleDbCommand("", Me)
    End Function
End Class

Public Class OleDbTransaction
    Inherits DbTransaction
    Private ReadOnly owner As OleDbConnection
    Friend ReadOnly Inner As SqliteTransaction

    Friend Sub New(ByVal connection As OleDbConnection, ByVal transaction As SqliteTransaction)
        owner = connection
        Inner = transaction
    End Sub
    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property
    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return owner
        End Get
    End Property
    Public Overrides Sub Commit()
        Inner.Commit()
    End Sub
    Public Overrides Sub Rollback()
        Inner.Rollback()
    End Sub
End Class

Public Class OleDbCommand
    Inherits DbCommand
    Private ReadOnly parameterList As New OleDbParameterCollection

    Public Sub New()
    End Sub
    Public Sub New(ByVal commandText As String)
        Me.CommandText = commandText
    End Sub
    Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
        Me.CommandText = commandText
        Me.Connection = connection
    End Sub
    Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
        Me.New(commandText, connection)
        Me.Transaction = transaction
    End Sub

    Public Overrides Property CommandText As String = ""
    ''' <summary>
    ''' CommandTimeout is stored but never handed to the SQLite command, so here it limits nothing,
    ''' unlike the real OleDbCommand.
    ''' </summary>
    Public Overrides Property CommandTimeout As Integer = 30
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.None
    Public Shadows Property Connection As OleDbConnection
    Public Shadows Property Transaction As OleDbTransaction
    Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
        Get
            Return parameterList
        End Get
    End Property
    Protected Overrides Property DbConnection As DbConnection
        Get
            Return Connection
        End Get
        Set(ByVal value As DbConnection)
            Connection = DirectCast(value, OleDbConnection)
        End Set
    End Property
    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return Transaction
        End Get
        Set(ByVal value As DbTransaction)
            Transaction = DirectCast(value, OleDbTransaction)
        End Set
    End Property
    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return parameterList
        End Get
    End Property

    ''' <summary>SQLite runs a command to its end before returning, so there is nothing to cancel.</summary>
    Public Overrides Sub Cancel()
    End Sub
    ''' <summary>The SQLite command is prepared when it runs.</summary>
    Public Overrides Sub Prepare()
    End Sub
    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New OleDbParameter()
    End Function
    Public Overrides Function ExecuteNonQuery() As Integer
        Return BuildCommand().ExecuteNonQuery()
    End Function
    Public Overrides Function ExecuteScalar() As Object
        Return BuildCommand().ExecuteScalar()
    End Function
    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        Return BuildCommand().ExecuteReader(behavior)
    End Function

    ''' <summary>The translated SQL on the connection's SQLite handle, the parameters bound by position.</summary>
    Private Function BuildCommand() As SqliteCommand
        If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
            Throw New InvalidOperationException("The command needs an open connection.")
        End If
        Dim command As New SqliteCommand(AccessSql.Translate(CommandText), Connection.Inner)
        ' With no Transaction set, the command still runs while the connection has a transaction
        ' pending, where the real OleDbCommand throws InvalidOperationException.
        If Transaction IsNot Nothing Then command.Transaction = Transaction.Inner
        For Each p As OleDbParameter In parameterList
            ' Only Value is carried over, with Nothing becoming DBNull; DbType, Size and Direction
            ' are dropped, so output and return-value parameters never get a value back, unlike in
            ' OleDb.
            command.Parameters.Add(New SqliteParameter() With {.Value = If(p.Value Is Nothing, DBNull.Value, p.Value)})
        Next
        Return command
    End Function
End Class

Public Class OleDbParameter
    Inherits DbParameter
    Public Sub New()
    End Sub
    Public Sub New(ByVal name As String, ByVal value As Object)
        ParameterName = name
        Me.Value = value
    End Sub
    ''' <summary>
    ''' DbType stays Object until it is set, whatever Value holds, while the real OleDbParameter
    ''' infers its type from the value.
    ''' </summary>
    Public Overrides Property DbType As DbType = DbType.Object
    Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
    Public Overrides Property IsNullable As Boolean
    Public Overrides Property ParameterName As String = ""
    Public Overrides Property Size As Integer
    Public Overrides Property SourceColumn As String = ""
    Public Overrides Property SourceColumnNullMapping As Boolean
    Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
    Public Overrides Property Value As Object
    Public Overrides Sub ResetDbType()
        DbType = DbType.Object
    End Sub
End Class

Public Class OleDbParameterCollection
    Inherits DbParameterCollection
    Private ReadOnly items As New List(Of OleDbParameter)

    Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
        Dim p As New OleDbParameter(parameterName, value)
        items.Add(p)
        Return p
    End Function
    Public Overrides Function Add(ByVal value As Object) As Integer
        items.Add(DirectCast(value, OleDbParameter))
        Return items.Count - 1
    End Function
    Public Overrides Sub AddRange(ByVal values As Array)
        For Each p As Object In values
            Add(p)
        Next
    End Sub
    Public Overrides Sub Clear()
        items.Clear()
    End Sub
    Public Overrides Function Contains(ByVal value As Object) As Boolean
        Return items.Contains(TryCast(value, OleDbParameter))
    End Function
    Public Overrides Function Contains(ByVal value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function
    Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
        DirectCast(items, ICollection).CopyTo(array, index)
    End Sub
    Public Overrides ReadOnly Property Count As Integer
        Get
            Return items.Count
        End Get
    End Property
    Public Overrides ReadOnly Property SyncRoot As Object
        Get
            Return DirectCast(items, ICollection).SyncRoot
        End Get
    End Property
    Public Overrides Function GetEnumerator() As IEnumerator
        Return items.GetEnumerator()
    End Function
    Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
        Return items(index)
    End Function
    Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
        Return items(IndexOf(parameterName))
    End Function
    Public Overrides Function IndexOf(ByVal value As Object) As Integer
        Return items.IndexOf(TryCast(value, OleDbParameter))
    End Function
    Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
        Return items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
        items.Insert(index, DirectCast(value, OleDbParameter))
    End Sub
    Public Overrides Sub Remove(ByVal value As Object)
        items.Remove(DirectCast(value, OleDbParameter))
    End Sub
    Public Overrides Sub RemoveAt(ByVal index As Integer)
        items.RemoveAt(index)
    End Sub
    Public Overrides Sub RemoveAt(ByVal parameterName As String)
        items.RemoveAt(IndexOf(parameterName))
    End Sub
    Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
        items(index) = DirectCast(value, OleDbParameter)
    End Sub
    Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
        items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
    End Sub
End Class

Public Class OleDbDataAdapter
    Inherits DbDataAdapter
    ''' <summary>
    ''' RowUpdating passes the base RowUpdatingEventArgs through a generic handler rather than the
    ''' real adapter's OleDbRowUpdatingEventArgs, so e.Command is typed IDbCommand, not
    ''' OleDbCommand.
    ''' </summary>
    Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

    Public Sub New()
    End Sub
    Public Sub New(ByVal selectCommand As OleDbCommand)
        Me.SelectCommand = selectCommand
    End Sub
    Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
        SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
    End Sub
    Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
        Me.New(selectCommandText, New OleDbConnection(selectConnectionString))
    End Sub

    Public Shadows Property SelectCommand As OleDbCommand
        Get
            Return DirectCast(MyBase.SelectCommand, OleDbCommand)
        End Get
        Set(ByVal value As OleDbCommand)
            MyBase.SelectCommand = value
        End Set
    End Property
    Public Shadows Property InsertCommand As OleDbCommand
        Get
            Return DirectCast(MyBase.InsertCommand, OleDbCommand)
        End Get
        Set(ByVal value As OleDbCommand)
            MyBase.InsertCommand = value
        End Set
    End Property
    Public Shadows Property UpdateCommand As OleDbCommand
        Get
            Return DirectCast(MyBase.UpdateCommand, OleDbCommand)
        End Get
        Set(ByVal value As OleDbCommand)
            MyBase.UpdateCommand = value
        End Set
    End Property
    Public Shadows Property DeleteCommand As OleDbCommand
        Get
            Return DirectCast(MyBase.DeleteCommand, OleDbCommand)
        End Get
        Set(ByVal value As OleDbCommand)
            MyBase.DeleteCommand = value
        End Set
    End Property
    Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
        RaiseEvent RowUpdating(Me, value)
    End Sub
End Class

''' <summary>Builds the insert, update and delete commands of an adapter from its select command.</summary>
Public Class OleDbCommandBuilder
    Inherits DbCommandBuilder

    Public Sub New()
        QuotePrefix = "["
        QuoteSuffix = "]"
        ' OverwriteChanges makes the generated UPDATE and DELETE statements find a row by its key
        ' alone; the real OleDbCommandBuilder defaults to CompareAllSearchableValues, which
        ' matches every searchable original value and raises a concurrency error if the row
        ' changed after it was read.
        ConflictOption = ConflictOption.OverwriteChanges
    End Sub
    Public Sub New(ByVal adapter As OleDbDataAdapter)
        Me.New()
        DataAdapter = adapter
    End Sub
    Public Shadows Function GetInsertCommand() As OleDbCommand
        Return DirectCast(MyBase.GetInsertCommand(), OleDbCommand)
    End Function
    Public Shadows Function GetUpdateCommand() As OleDbCommand
        Return DirectCast(MyBase.GetUpdateCommand(), OleDbCommand)
    End Function
    Public Shadows Function GetDeleteCommand() As OleDbCommand
        Return DirectCast(MyBase.GetDeleteCommand(), OleDbCommand)
    End Function
    ''' <summary>A parameter's SQLite type follows its value, so a row adds nothing to it.</summary>
    Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
    End Sub
    Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
        Return "@p" & parameterOrdinal
    End Function
    Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
        Return "@" & parameterName
    End Function
    Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
        Return "?"
    End Function
    Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
        If adapter Is DataAdapter Then
            RemoveHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf OnRowUpdating
        Else
            AddHandler DirectCast(adapter, OleDbDataAdapter).RowUpdating, AddressOf OnRowUpdating
        End If
    End Sub
    Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
        RowUpdatingHandler(e)
    End Sub
End Class

''' <summary>Rewrites the Access SQL that the program holds into SQLite's dialect.</summary>
Friend Module AccessSql
    ''' <summary>The text form in which Mono.Data.Sqlite stores a DateTime, so dates compare as text.</summary>
    Friend Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

    Public Function Translate(ByVal sql As String) As String
        Dim tokens As List(Of String) = Tokenize(sql)
        Dim result As New Global.System.Text.StringBuilder
        ' The LIMIT of a SELECT TOP n, kept by the bracket depth where that SELECT stands.
        Dim limits As New Dictionary(Of Integer, String)
        Dim depth As Integer = 0
        Dim previousWord As String = ""
        For i As Integer = 0 To tokens.Count - 1
            Dim t As String = tokens(i)
            Dim word As String = t.ToUpperInvariant()
            If word = "TOP" AndAlso (previousWord = "SELECT" OrElse previousWord = "DISTINCT") AndAlso NextWord(tokens, i) IsNot Nothing AndAlso IsNumeric(NextWord(tokens, i)) Then
                limits(depth) = " LIMIT " & NextWord(tokens, i)
                tokens(NextWordIndex(tokens, i)) = ""
                t = ""
            ElseIf t = "(" Then
                depth += 1
            ElseIf t = ")" OrElse t = ";" Then
                ' The SELECT at this depth ends here.
                If limits.ContainsKey(depth) Then
                    result.Append(limits(depth))
                    limits.Remove(depth)
                End If
                If t = ")" Then depth -= 1
            ElseIf t = "&" Then
                ' Access's & treats Null as an empty string, but SQLite's || yields NULL when
                ' either side is NULL, so joining text with a Null field gives NULL here.
                t = "||"
            ElseIf t.StartsWith("@") Then
                t = "?"
            ElseIf t = "*" AndAlso previousWord = "DELETE" Then
                t = ""
            ElseIf t.Length > 2 AndAlso t.StartsWith("#") AndAlso t.EndsWith("#") Then
                t = "'" & Date.Parse(t.Trim("#"c), CultureInfo.InvariantCulture).ToString(DateFormat, CultureInfo.InvariantCulture) & "'"
            ElseIf t.StartsWith("'") AndAlso Text.RegularExpressions.Regex.IsMatch(t, "^'\d{4}/\d{1,2}/\d{1,2}'$") Then
                ' Any quoted text of the form yyyy/M/d is rewritten, so '2026/1/5' becomes
                ' '2026-01-05 00:00:00' and compares as a stored date; Access leaves string
                ' literals as written.
                t = "'" & Date.ParseExact(t.Trim("'"c), "yyyy/M/d", CultureInfo.InvariantCulture).ToString(DateFormat, CultureInfo.InvariantCulture) & "'"
            ElseIf previousWord = "DATEDIFF" AndAlso i > 0 AndAlso tokens(i - 1) = "(" AndAlso word = "DAY" Then
                ' The SQL Server form DateDiff(day, ...) names the interval without quotes.
                t = "'d'"
            End If
            result.Append(t)
            If t.Trim().Length > 0 AndAlso Not t.StartsWith("(") Then previousWord = word
        Next
        For Each limit As String In limits.Values
            result.Append(limit)
        Next
        Return result.ToString()
    End Function

    Private Function NextWordIndex(ByVal tokens As List(Of String), ByVal i As Integer) As Integer
        For j As Integer = i + 1 To tokens.Count - 1
            If tokens(j).Trim().Length > 0 Then Return j
        Next
        Return -1
    End Function
    Private Function NextWord(ByVal tokens As List(Of String), ByVal i As Integer) As String
        Dim j As Integer = NextWordIndex(tokens, i)
        If j < 0 Then Return Nothing
        Return tokens(j)
    End Function

    ''' <summary>Splits SQL into quoted texts, [names], #dates#, words, @names, spaces and single signs.</summary>
    Private Function Tokenize(ByVal sql As String) As List(Of String)
        Dim tokens As New List(Of String)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            Dim j As Integer = i + 1
            If c = "'"c OrElse c = """"c OrElse c = "["c OrElse c = "#"c Then
                Dim closing As Char = If(c = "["c, "]"c, c)
                Do While j < sql.Length
                    If sql(j) = closing Then
                        If c <> "'"c OrElse j + 1 >= sql.Length OrElse sql(j + 1) <> "'"c Then Exit Do
                        j += 1
                    End If
                    j += 1
                Loop
                j = Math.Min(j + 1, sql.Length)
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c Then
                Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                    j += 1
                Loop
            ElseIf Char.IsWhiteSpace(c) Then
                Do While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                    j += 1
                Loop
            End If
            tokens.Add(sql.Substring(i, j - i))
            i = j
        End While
        Return tokens
    End Function

    Friend Function ToDate(ByVal value As Object) As Date
        If TypeOf value Is Date Then Return CType(value, Date)
        Return Date.Parse(CStr(value), CultureInfo.InvariantCulture)
    End Function
End Module

''' <summary>Access's Year(date).</summary>
<SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class AccessYear
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
        Return AccessSql.ToDate(args(0)).Year
    End Function
End Class

''' <summary>Access's Month(date).</summary>
<SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class AccessMonth
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
        Return AccessSql.ToDate(args(0)).Month
    End Function
End Class

''' <summary>Access's DateDiff(interval, date1, date2), with Visual Basic's interval letters.</summary>
<SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class AccessDateDiff
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If IsDBNull(args(1)) OrElse IsDBNull(args(2)) Then Return DBNull.Value
        ' The function is registered with exactly three arguments, so Access's optional
        ' first-day-of-week and first-week-of-year arguments cannot be passed, and
        ' DateAndTime.DateDiff uses its own defaults for both.
        Return DateAndTime.DateDiff(CStr(args(0)), AccessSql.ToDate(args(1)), AccessSql.ToDate(args(2)))
    End Function
End Class

End Namespace
