Namespace WarehouseData
Module InventoryData
    Public MaterialTable As DataTable, MaterialAdapter As OleDb.OleDbDataAdapter
    Public StockTable As DataTable, StockAdapter As OleDb.OleDbDataAdapter
    Public SelectedItemCode As String = ""
    Public HasPendingChanges As Boolean = False
    Private convertedCodes As String = ""
    Public FirstValue As Double = 0
    Public MaxValue As Double = -999999999
    Public MinValue As Double = 999999999
    Public FirstCost As Double = 0
    Public MaxCost As Double = -999999999
    Public MinCost As Double = 999999999
    Private Delegate Sub LoadTablesCallback()
    ''' <summary>
    ''' Starts LoadTables on a thread-pool thread through the delegate's BeginInvoke and returns at
    ''' once. No EndInvoke is called, so callers get no completion signal. Until loading ends,
    ''' MaterialTable and StockTable may still be Nothing or hold the previous data. LoadTables
    ''' catches its own errors, so nothing is rethrown here.
    ''' </summary>
    Public Sub LoadDataAsync()
        Dim callback As New LoadTablesCallback(AddressOf LoadTables)
        callback.BeginInvoke(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Fills the two in-memory tables that the Select-based lookups below read. Each adapter gets
    ''' an OleDbCommandBuilder so that a later Update on that adapter can generate its insert,
    ''' update and delete commands. Reusing the builder variable does not detach the first builder,
    ''' because each one stays bound to the adapter it was created with. If the first fill fails,
    ''' StockTable keeps whatever it held before and a message box is shown.
    ''' </summary>
    Public Sub LoadTables()
        Dim builder As New OleDb.OleDbCommandBuilder
        Try
            Dim sql = StringResources.StringTable.GetString(10602)
            MaterialTable = New DataTable
            MaterialAdapter = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            builder = New OleDb.OleDbCommandBuilder(MaterialAdapter)
            MaterialAdapter.Fill(MaterialTable)
            sql = StringResources.StringTable.GetString(10846)
            StockTable = New DataTable
            StockAdapter = New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            builder = New OleDb.OleDbCommandBuilder(StockAdapter)
            StockAdapter.Fill(StockTable)
        Catch
            MsgBox(StringResources.StringTable.GetString(11766))
        End Try
    End Sub
    ''' <summary>
    ''' Searches only the cached StockTable, with single quotes doubled so the code cannot break the
    ''' filter text. Any error, including StockTable still being Nothing, returns True. Callers
    ''' therefore treat a code they cannot check as already taken.
    ''' </summary>
    Public Function RecordExists(ByVal code As String) As Boolean
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(11846) & code.Replace("'", "''") & StringResources.StringTable.GetString(11880))
            RecordExists = (rows.Length <> 0)
        Catch
            RecordExists = True
        End Try
    End Function
    ''' <summary>
    ''' Queries the database directly instead of the cache, so rows added since LoadTables are also
    ''' found. A failed query also returns True, as in RecordExists.
    ''' </summary>
    Public Function ExistsInDatabase(ByVal code As String) As Boolean
        Try
            Dim sql = ""
            sql = StringResources.StringTable.GetString(11886) & code.Replace("'", "''") & StringResources.StringTable.GetString(11998)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Takes the first row the query returns and increments the trailing number of its code through
    ''' StringHelper. An empty result returns a fixed resource string, and any error returns an
    ''' empty string.
    ''' </summary>
    Public Function GetFirstCode() As String
        Dim sql As String = StringResources.StringTable.GetString(12004)
        Try
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                Return StringResources.StringTable.GetString(12146)
            End If
            Dim code As String = CStr(table.Rows(0)(StringResources.StringTable.GetString(12166)))
            code = Text.StringHelper.IncrementTrailingNumber(code)
            Return code
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Proposes a new code from the first code found for this name, with its trailing number
    ''' incremented. The proposal is returned only when RecordExists reports it free in the cached
    ''' StockTable. In every other case the result falls back to GetFirstCode: no match, a taken
    ''' code, or an exception.
    ''' </summary>
    Public Function GetCodeByName(ByVal name As String) As String
        Dim query As String = StringResources.StringTable.GetString(12196) & name.Replace("'", "''") & StringResources.StringTable.GetString(12338)
        Try
            Dim adapter As New OleDb.OleDbDataAdapter(query, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                Return GetFirstCode()
            End If
            Dim code = CStr(table.Rows(0)(StringResources.StringTable.GetString(12400)))
            code = Text.StringHelper.IncrementTrailingNumber(code)
            If Not RecordExists(code) Then Return code
            Return GetFirstCode()
        Catch
            Return GetFirstCode()
        End Try
    End Function
    ''' <summary>
    ''' Like the lookups below, this reads rows(0), so a code with no match throws IndexOutOfRange
    ''' and the Catch returns an empty string. Unlike most of them, this one puts the code into the
    ''' filter without doubling quotes.
    ''' </summary>
    Public Function GetStockText(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(12430) & code & StringResources.StringTable.GetString(12464))
            Return CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(rows(0)(StringResources.StringTable.GetString(12470)), ""))
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the field as plain text through ToStringOrEmpty instead of a decimal conversion. A
    ''' missing row gives an empty string.
    ''' </summary>
    Public Function GetStockRaw(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(12504) & code & StringResources.StringTable.GetString(12538))
            Return DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12544)))
        Catch
            Return ""
        End Try
    End Function
    Public Function GetStockFieldText(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(12586) & code.Replace("'", "''") & StringResources.StringTable.GetString(12620))
            Return CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(rows(0)(StringResources.StringTable.GetString(12626)), ""))
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the text from a numeric base value, then appends two optional parts. Each part is
    ''' added only when its own field is non-empty, so a row with both fields empty yields just the
    ''' base value.
    ''' </summary>
    Public Function GetFullDescription(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(12678) & code.Replace("'", "''") & StringResources.StringTable.GetString(12712))
            Dim result As String = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(rows(0)(StringResources.StringTable.GetString(12718)), ""))
            If DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12752))) <> "" Then
                result &= StringResources.StringTable.GetString(12788) & DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12794)))
            End If
            If DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12830))) <> "" Then
                result &= StringResources.StringTable.GetString(12848) & DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12854))) & StringResources.StringTable.GetString(12872)
            End If
            Return result
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Same as GetFullDescription, but appends only the first optional part.
    ''' </summary>
    Public Function GetDescription(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(12878) & code.Replace("'", "''") & StringResources.StringTable.GetString(12912))
            Dim result As String = CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(rows(0)(StringResources.StringTable.GetString(12918)), ""))
            If DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12952))) <> "" Then
                result &= StringResources.StringTable.GetString(12988) & DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(12994)))
            End If
            Return result
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Also used by PrintStockReport to append text after the total. A missing code adds nothing
    ''' there.
    ''' </summary>
    Public Function GetLabel(ByVal code As String) As String
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(13030) & code.Replace("'", "''") & StringResources.StringTable.GetString(13064))
            Return DataHelpers.ConversionUtilities.ToStringOrEmpty(rows(0)(StringResources.StringTable.GetString(13070)))
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The only lookup that reads MaterialTable. ConvertToCodes calls it once for each segment.
    ''' </summary>
    Public Function LookupMaterial(ByVal code As String) As String
        Try
            Dim rows As DataRow() = MaterialTable.Select(StringResources.StringTable.GetString(13088) & code & StringResources.StringTable.GetString(13134))
            Return CStr(DataHelpers.ConversionUtilities.ToDecimalOrDefault(rows(0)(StringResources.StringTable.GetString(13140)), ""))
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Finds the lowest unused five-digit number for the prefix. The query fetches existing codes
    ''' whose length is the prefix length plus 5. Example: with prefix "AB" the code length is 7.
    ''' The branch on prefix only changes which query is used and whether the prefix is prepended to
    ''' the result.
    ''' </summary>
    Public Function GenerateNextCode(ByVal prefix As String) As String
        Dim codeLength As Integer = 0
        Dim myRow As Long
        Dim numberFormat As String = StringResources.StringTable.GetString(13182)
        myRow = 0
        Try
            Dim query As String = ""
            If prefix = StringResources.StringTable.GetString(13196) Then
                codeLength = 5
                query = StringResources.StringTable.GetString(13202) & CStr(codeLength) & StringResources.StringTable.GetString(13332)
            Else
                codeLength = prefix.Length + 5
                query = StringResources.StringTable.GetString(13394) & prefix & StringResources.StringTable.GetString(13518) & codeLength & StringResources.StringTable.GetString(13594)
            End If
            Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(query, AppInfo.AppConfig.GetConnection())
            Dim existingCodes As DataTable = New DataTable
            adapter.Fill(existingCodes)
            ' Find the first number that isn't in the DB yet
            For myRow = 1 To 99999
                If myRow > existingCodes.Rows.Count Then
                    If prefix = StringResources.StringTable.GetString(13656) Then
                        Return Format(myRow, numberFormat)
                    Else
                        Return prefix & Format(myRow, numberFormat)
                    End If
                ElseIf myRow <> CLng(Text.StringHelper.TakeRight(CStr(existingCodes.Rows(myRow - 1)(StringResources.StringTable.GetString(13662))), 5)) Then
                    If prefix = StringResources.StringTable.GetString(13704) Then
                        Return Format(myRow, numberFormat)
                    Else
                        Return prefix & Format(myRow, numberFormat)
                    End If
                End If
            Next myRow
            Return ""
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns -1 on error, so callers can tell a failed lookup apart from zero matches.
    ''' </summary>
    Public Function CountMatches(ByVal code As String) As Integer
        Try
            Dim rows As DataRow() = StockTable.Select(StringResources.StringTable.GetString(13710) & code & StringResources.StringTable.GetString(13756))
            Return rows.Length
        Catch
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' On pass i this takes the first i*5 characters of str, not the i-th five-character block.
    ''' Example: for a 10-character string it looks up characters 1 to 5, then 1 to 10. The loop
    ''' bound comes from a Double division, which VB rounds to Integer when the loop starts. The
    ''' result also lands in the module field convertedCodes.
    ''' </summary>
    Public Function ConvertToCodes(ByVal str As String) As String
        convertedCodes = ""
        Dim i As Integer
        For i = 1 To str.Length / 5
            Dim part As String = Text.StringHelper.TakeLeft(str, i * 5)
            convertedCodes &= StringResources.StringTable.GetString(13762) & LookupMaterial(part)
        Next i
        ' Removes one leading character from the joined text, which holds the separator added on
        ' the first pass.
        convertedCodes = Text.StringHelper.TakeRight(convertedCodes, convertedCodes.Length - 1)
        Return convertedCodes
    End Function
    ''' <summary>
    ''' Rewrites one column of every returned row from another column, using ConvertToCodes. It then
    ''' saves all rows in one Update through the builder-generated commands. The command builder can
    ''' only generate those commands if the query returns the table's key columns. HasPendingChanges
    ''' is cleared only when the Update succeeds. A failure is logged, and the flag stays as it was.
    ''' </summary>
    Public Sub ConvertStoredCodes()
        Dim builder As New OleDb.OleDbCommandBuilder
        Try
            Dim sql As String = StringResources.StringTable.GetString(13768)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            builder = New OleDb.OleDbCommandBuilder(adapter)
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            For Each row As DataRow In table.Rows
                row(StringResources.StringTable.GetString(13826)) = ConvertToCodes(CStr(row(StringResources.StringTable.GetString(13878))))
            Next
            adapter.Update(table)
            HasPendingChanges = False
        Catch
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, StringResources.StringTable.GetString(13920), MessageBoxIcon.Exclamation, False)
        End Try
    End Sub
    ''' <summary>
    ''' The one-element array is passed to the finder form by reference. A value the form stores in
    ''' element 0 is still readable here after the dialog closes. If the form stores nothing, the
    ''' result is an empty string.
    ''' </summary>
    Public Function ShowMaterialPicker(ByVal frm As System.Windows.Forms.Form) As String
        Try
            Dim result(0) As String
            result(0) = ""
            Using finder As New EasyWareHouseManagement.frmMaterial_find(result)
                finder.ShowDialog(frm)
            End Using
            Return result(0)
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Sets FirstValue, MaxValue and MinValue for ShowStockRange. The sentinels are reset first, so
    ''' no values from an earlier call carry over. Zero values are skipped for the minimum. Example:
    ''' values 0, 5 and 2 give First 0, Max 5 and Min 2. If every value is 0, Min stays at its
    ''' sentinel and is then set to 0. No rows gives True with all three fields at 0. An error gives
    ''' False, and the fields may be left at their sentinels.
    ''' </summary>
    Public Function LoadStockRange(ByVal material_id As String) As Boolean
        Try
            FirstValue = 0
            MaxValue = -999999999
            MinValue = 999999999
            Dim value As Double = 0
            Dim sql As String = StringResources.StringTable.GetString(14000) & material_id.Replace("'", "''") & StringResources.StringTable.GetString(14724)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count > 0 Then
                FirstValue = DataHelpers.ConversionUtilities.ToDoubleOrZero(table.Rows(0)(StringResources.StringTable.GetString(14964)))
                For Each row As DataRow In table.Rows
                    value = DataHelpers.ConversionUtilities.ToDoubleOrZero(row(StringResources.StringTable.GetString(15004)))
                    If MaxValue < value Then MaxValue = value
                    If MinValue > value AndAlso value <> 0 Then MinValue = value
                Next
                If MaxValue = -999999999 Then MaxValue = 0
                If MinValue = 999999999 Then MinValue = 0
            Else
                FirstValue = 0
                MaxValue = 0
                MinValue = 0
            End If
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same procedure as LoadStockRange, but it fills FirstCost, MaxCost and MinCost from its own
    ''' query. ShowCostRange reads these fields.
    ''' </summary>
    Public Function LoadCostRange(ByVal material_id As String) As Boolean
        Try
            FirstCost = 0
            MaxCost = -999999999
            MinCost = 999999999
            Dim value As Double = 0
            Dim sql As String = StringResources.StringTable.GetString(15044) & material_id.Replace("'", "''") & StringResources.StringTable.GetString(15768)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            If table.Rows.Count > 0 Then
                FirstCost = DataHelpers.ConversionUtilities.ToDoubleOrZero(table.Rows(0)(StringResources.StringTable.GetString(16008)))
                For Each row As DataRow In table.Rows
                    value = DataHelpers.ConversionUtilities.ToDoubleOrZero(row(StringResources.StringTable.GetString(16048)))
                    If MaxCost < value Then MaxCost = value
                    If MinCost > value AndAlso value <> 0 Then MinCost = value
                Next
                If MaxCost = -999999999 Then MaxCost = 0
                If MinCost = 999999999 Then MinCost = 0
            Else
                FirstCost = 0
                MaxCost = 0
                MinCost = 0
            End If
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Must go through LoadStockRange first, because the message reads the module fields that call
    ''' sets. A False result or any exception shows nothing and is silently swallowed.
    ''' </summary>
    Public Sub ShowStockRange(ByVal material_id As String)
        Try
            ' HIn ra thông tin mã hàng đã thuộc các giai đoạn qui trình đâu
            If LoadStockRange(material_id) = True Then

                Dim message As String = ""
                message = message & StringResources.StringTable.GetString(16088) & material_id & StringResources.StringTable.GetString(16098)
                message = message & StringResources.StringTable.GetString(16134) & CStr(FirstValue) & StringResources.StringTable.GetString(16152)
                message = message & StringResources.StringTable.GetString(16160) & CStr(MaxValue) & StringResources.StringTable.GetString(16178)
                message = message & StringResources.StringTable.GetString(16186) & CStr(MinValue)

                AppUtilities.WarehouseHelpers.ShowNotice(message, Color.Black)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors ShowStockRange, using the cost fields that LoadCostRange fills.
    ''' </summary>
    Public Sub ShowCostRange(ByVal material_id As String)
        Try
            ' HIn ra thông tin mã hàng xuất đi đã qua các giai đoạn qui trình 
            If LoadCostRange(material_id) = True Then

                Dim message As String = ""
                message = message & StringResources.StringTable.GetString(16204) & material_id & StringResources.StringTable.GetString(16214)
                message = message & StringResources.StringTable.GetString(16250) & CStr(FirstCost) & StringResources.StringTable.GetString(16268)
                message = message & StringResources.StringTable.GetString(16276) & CStr(MaxCost) & StringResources.StringTable.GetString(16294)
                message = message & StringResources.StringTable.GetString(16302) & CStr(MinCost)

                AppUtilities.WarehouseHelpers.ShowNotice(message, Color.Black)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs two queries in order. The first row of the first query gives a date, which is formatted
    ''' into text. That text becomes part of the second query's filter, together with the escaped
    ''' material id. If no date is found, a fixed resource string is used instead.
    ''' </summary>
    Public Sub PrintStockReport(ByVal material_id As String)
        Try
            Dim sql As String = StringResources.StringTable.GetString(16320)
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As DataTable = New DataTable
            adapter.Fill(table)
            Dim lastDateText As String
            If table.Rows.Count > 0 Then
                lastDateText = CDate(table.Rows(0)(StringResources.StringTable.GetString(16446))).ToString(StringResources.StringTable.GetString(16468))
            Else
                lastDateText = StringResources.StringTable.GetString(16474)

            End If
            sql = StringResources.StringTable.GetString(16498) & lastDateText & StringResources.StringTable.GetString(16892) & material_id.Replace("'", "''") & StringResources.StringTable.GetString(16978)
            Dim lotAdapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim lotTable As DataTable = New DataTable
            lotAdapter.Fill(lotTable)

            Dim message As String = ""
            Dim total As Double = 0
            ' Values are read late-bound as Object. A DBNull or non-numeric quantity throws, and
            ' the Catch ends the whole report without showing anything. Each line shows the value
            ' rounded to 4 places, while the total adds the unrounded values.
            For Each row As DataRow In lotTable.Rows
                message = message & StringResources.StringTable.GetString(16986) & row(StringResources.StringTable.GetString(16992)) & StringResources.StringTable.GetString(17020) & Math.Round(row(StringResources.StringTable.GetString(17046)), 4) & StringResources.StringTable.GetString(17082)
                total = total + row(StringResources.StringTable.GetString(17090))
            Next

            ' A notice appears only when at least one row came back. The header, with the total
            ' rounded to 4 places and the material's label, is placed before the line list.
            If message.Length > 0 Then
                message = StringResources.StringTable.GetString(17126) & material_id & StringResources.StringTable.GetString(17136) & CStr(Math.Round(total, 4)) & GetLabel(material_id) & StringResources.StringTable.GetString(17156) & message
                AppUtilities.WarehouseHelpers.ShowNotice(message, Color.Black)
            End If
        Catch
        End Try
    End Sub
End Module
End Namespace
