Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports DateUtilities
Imports Diagnostics
Imports EasyWareHouseManagement
Imports Security
Imports StringResources
Imports Text
Imports WarehouseData

Namespace Common
''' <summary>
''' Numbers, posts and unposts warehouse vouchers kept in OleDb tables, and rebuilds the monthly
''' history and cost rows that posting touches. A post checks GetRecordStatus. Then, inside one
''' transaction, it runs ExtendHistoryMonths, AddMissingHistoryRows and AllocateCost, which hands
''' each line's rows to ComputeAverageCost or ComputeBatchCost by stock kind. It commits before
''' ResetFlowAmounts runs on a connection of its own. UnpostVoucher runs only the status check and
''' AllocateCost inside its transaction, and CurrentHistory is module state that PostVoucher refills
''' and the two history helpers read, so they depend on it being filled first. The list-button
''' helpers, OpenVoucherForm and BuildGridSummary wrap these calls for the forms.
''' </summary>
Module VoucherService
    Public DefaultRate As Double
    ''' <summary>
    ''' Holds the flowdata rows that match one fixed value, in the query's order; PostVoucher fills
    ''' it before ExtendHistoryMonths and fills it again afterwards, and the two history helpers
    ''' treat the month column of its first, second and last rows as the months already covered.
    ''' </summary>
    Public CurrentHistory As DataTable
#Region "??????ͺ?????"
    ''' <summary>
    ''' Returns the next document number for tableName in the month of voucherDate, or "" when
    ''' anything throws. TRANSFERDATA takes its own path through the transfer table and starts at
    ''' TR000001; every other name reads the month's rows from the table it names and either
    ''' increments the number found on the first row or starts the month at 0001 behind a prefix.
    ''' </summary>
    Public Function BuildDocumentNumber(ByVal tableName As String, ByVal voucherDate As Date) As String
        Try
            Dim sql As String
            ' ToUpper makes the TRANSFERDATA test case-insensitive; a Nothing tableName throws
            ' here and the outer Catch turns that into "".
            If tableName.ToUpper = "TRANSFERDATA" Then
                sql = "select * from transfer where ??= #" & tableName & "# "
                Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.GetConnection())
                Dim table As New DataTable
                adapter.Fill(table)
                ' An empty result means no earlier number exists, so the fixed first number is
                ' returned without reading the string table.
                If table.Rows.Count = 0 Then
                    Return "TR000001"
                End If
                ' Only the first returned row is read; the column name comes from
                ' StringTable.GetString(370344), and its value is taken as the last number issued.
                Dim lastNumber As String = table.Rows(0)(StringTable.GetString(370344))
                lastNumber = StringHelper.IncrementTrailingNumber(lastNumber) ' ?????? 2??
                ' ??4λ????
                BuildDocumentNumber = lastNumber
                ' Exit Function returns whatever was assigned to BuildDocumentNumber, so the
                ' assignment just above is the result of this branch.
                Exit Function
            End If
            '?µ?????????/??/??  ??/??  ???
            '         ????????ż???date ??ʽ - λ???λ?????1-12, λ??2???????????λ??0
            sql = "select * from " & tableName & " where ??>=#" & DateHelper.GetFirstDayOfMonth(voucherDate).ToShortDateString & "#  and ??<=#" & DateHelper.GetEndOfMonth(voucherDate).ToShortDateString & "#"
            ' The month window runs from GetFirstDayOfMonth to GetEndOfMonth of voucherDate, both
            ' written with ToShortDateString inside # delimiters, so the date text follows the
            ' current culture's short date format.
            Dim monthAdapter As New OleDb.OleDbDataAdapter(sql, AppConfig.GetConnection())
            Dim monthTable As New DataTable
            ' Most callers pass the number's prefix, not a table: a month that cannot be read
            ' counts as one without numbers, so it starts at 0001.
            Try
                monthAdapter.Fill(monthTable)
            Catch
            End Try
            ' The mapping below goes through upperName, so case does not matter; ten known codes
            ' get fixed prefixes, any other non-empty name is used as its own prefix, and an empty
            ' name falls back to ZT.
            If monthTable.Rows.Count = 0 Then
                Dim prefix As String = ""
                Dim upperName As String = tableName.ToUpper
                If upperName = "ZCRK" Then
                    prefix = "ZJ"
                ElseIf upperName = "WCRK" Then
                    prefix = "ZWC"
                ElseIf upperName = "FGRK" Then
                    prefix = "ZF"
                ElseIf upperName = "ZCCK" Then
                    prefix = "ZC"
                ElseIf upperName = "WCCK" Then
                    prefix = "ZWT"
                ElseIf upperName = "DBCK" Then
                    prefix = "ZDB"
                ElseIf upperName = "WHZZ" Then
                    prefix = "ZW"
                ElseIf upperName = "FGFH" Then
                    prefix = "ZFH"
                ElseIf upperName = "KCYK" Then
                    prefix = "ZK"
                ElseIf upperName = "KCKS" Then
                    prefix = "ZKS"
                Else
                    prefix = If(tableName.Length > 0, tableName, "ZT")
                End If
                ' The number is the prefix, then the string from StringTable.GetString(370866),
                ' the last two year digits, the two-digit month and 0001; for WCCK in month 7 of a
                ' year ending in 24 that is ZWT, that string, then 24070001.
                BuildDocumentNumber = prefix & StringTable.GetString(370866) & StringHelper.TakeRight(voucherDate.Year.ToString, 2) & voucherDate.Month.ToString("00") & "0001"
            Else
                ' With rows present, the first row's column named by StringTable.GetString(370894)
                ' supplies the previous number, and the same increment helper as in the
                ' TRANSFERDATA branch derives the next one.
                Dim lastNumber As String = monthTable.Rows(0)(StringTable.GetString(370894))
                lastNumber = StringHelper.IncrementTrailingNumber(lastNumber) ' ?????? 2??
                ' ??4λ????
                BuildDocumentNumber = lastNumber
            End If
        Catch
            ' Any exception, including a Nothing tableName or a failed connection, yields "", so
            ' callers must treat an empty number as failure.
            BuildDocumentNumber = ""
        End Try
    End Function
    '???????????????? 
    Public Function ValidatePostingDate(ByVal dateText As String) As Boolean
        ' Accepts dateText only when it is non-empty, parses as a date, is not before 2016/01/01
        ' and falls strictly inside the stock history span widened by 180 days on each side. Each
        ' rejection shows its own message box and returns False. An exception is logged and also
        ' returns False; a Nothing dateText throws on Length and ends in that Catch.
        Try
            If dateText.Length <= 0 Then
                MessageBox.Show("??????????Ч!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If IsDate(dateText) = False Then
                MessageBox.Show("??????????Ч!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' CDate parses the literal with the current culture, so both sides of this comparison
            ' follow the same settings.
            If CDate(dateText) < CDate("2016/01/01") Then
                MessageBox.Show("??????????????2016/01/01!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' The distinct dates from inventory come back ascending, so the first row holds the
            ' earliest history date and the last row the latest.
            Dim sql As String = "select distinct ?? from inventory order by ?? "
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppConfig.GetConnection())
            Dim table As New DataTable
            adapter.Fill(table)
            Dim firstDate As Date = CDate("1901-01-01")
            Dim lastDate As Date = CDate("1901-01-01")
            ' With no stock history yet there is no span to check against, so any date that passed
            ' the earlier tests is accepted.
            If table.Rows.Count = 0 Then ' ?????ջ???
                Return True
            End If
            ' A single history date of 2016-01-01 accepts the date at once; any other single date
            ' serves as both ends of the span.
            If table.Rows.Count = 1 Then
                If table.Rows(0)("??") = CDate("2016-01-01") Then
                    Return True
                Else
                    firstDate = CDate(table.Rows(0)("??"))
                    lastDate = CDate(table.Rows(0)("??"))
                End If
            Else
                ' When the earliest date is 2016-01-01 it is skipped and the second date becomes
                ' the lower end; with dates 2016-01-01, D1 and D2, the span is D1 to D2 before
                ' widening.
                If table.Rows(0)("??") = CDate("2016-01-01") Then
                    firstDate = CDate(table.Rows(1)("??"))
                    lastDate = CDate(table.Rows(table.Rows.Count - 1)("??"))
                Else
                    firstDate = CDate(table.Rows(0)("??"))
                    lastDate = CDate(table.Rows(table.Rows.Count - 1)("??"))
                End If
            End If
            ' Both ends move outward by 180 days and the test below is strict, so a date exactly
            ' 180 days before the lower end or exactly 180 days after the upper end is rejected.
            firstDate = DateAdd(DateInterval.Day, -180, firstDate)
            lastDate = DateAdd(DateInterval.Day, 180, lastDate)
            If CDate(dateText) < lastDate AndAlso CDate(dateText) > firstDate Then  ' ???????Ч???ڷ??ڿ???????֮ǰ180?죬??????
                Return True
            End If
            MessageBox.Show("???????趨Ϊ " & dateText & "??????????????֮ǰ?хǰ180????Щ???????ݡ?", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Catch ex As Exception
            ' Err.Number and Err.Description carry the caught exception's details to the log, and
            ' the False return treats the date as invalid.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "????????Ч??У????", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function
    '?????????????????
    Public Function RecordExists(ByVal voucherNo As String) As Boolean
        Try
            ' ????֪ÿ????У???Ƿ??Ѿ???????ջ??????ִ?????б??????????????ģ????򷵻ؼ١?
            ' The edit forms ask whether a voucher number is already taken, so the vouchers are
            ' looked up by number where GetRecordStatus finds them.
            Dim dt As New DataTable
            ' OleDb binds ? placeholders by position, not by name, so the single AddWithValue
            ' supplies the voucher number; one or more matching rows means the number is taken.
            Dim os As String = "select * from transfer where ?????? = ?"
            Dim da As New OleDb.OleDbDataAdapter(os, AppConfig.GetConnection())
            da.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then Return True
            Return False
        Catch ex2 As Exception
            ' A failed query answers False, the same as a free number, so a caller cannot tell the
            ' two apart from this result.
            Return False
        End Try
    End Function
    '???˾???од
    Public Function GetRecordStatus(ByVal voucherNo As String) As String
        ' Looks the voucher up in transfer by number and returns one of three strings, which
        ' PostVoucher, UnpostVoucher and the list helpers branch on.
        Try
            Dim dt As New DataTable
            ' The voucher's posting state is kept where PostVoucher and UnpostVoucher set it.
            Dim os As String = "select * from transfer where ?????? = ?"
            Dim da As New OleDb.OleDbDataAdapter(os, AppConfig.GetConnection())
            da.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            da.Fill(dt)
            ' Only exactly one match gives an answer; no match and duplicate matches both return
            ' "".
            If dt.Rows.Count = 1 Then
                ' Any non-empty text returned by ToStringOrEmpty counts as posted, whatever that
                ' text holds.
                Dim pw As String = ConversionUtilities.ToStringOrEmpty(dt.Rows(0)("??????"))
                ' "True": posted, "False": not posted, "": no such voucher or no answer.
                If pw.Length > 0 Then
                    Return "True"
                Else
                    Return "False" ' ?????룬Ҳ???
                End If
            Else
                Return "" '???ܻ???????????
            End If
        Catch ex2 As Exception
            Return "" '???ܻ????????кܶ????
        End Try
    End Function
    '???˾???з?????
    Public Function GetRecordValue(ByVal voucherNo As String) As String
        ' Reads one field of the single users row whose key equals voucherNo; OpenVoucherForm
        ' picks the form to open from this value, and anything other than exactly one row gives
        ' "".
        Try
            Dim dt As New DataTable
            Dim os As String = "select * from users where ?????? = ?"
            Dim da As New OleDb.OleDbDataAdapter(os, AppConfig.GetConnection())
            da.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            da.Fill(dt)
            If dt.Rows.Count = 1 Then
                ' The field is returned through an implicit conversion to String; a DBNull value
                ' cannot convert, so it throws, and the empty Catch lets the function fall through
                ' to "".
                Return dt.Rows(0)("??????")
            End If
        Catch ex2 As Exception

        End Try
        Return ""
    End Function
    '???Ϊm?ļ?¼
    Public Function PostVoucher(ByVal voucherNo As String) As Boolean
        ' ??ԭ?е??۳???????ࡢ???????????Ϊ0;???²??????????????
        Dim status As String = GetRecordStatus(voucherNo)
        ' Posting is idempotent: an already posted voucher succeeds without work, an unknown
        ' voucher or failed lookup fails, and only the "False" state goes on to the transaction.
        If status = "True" Then  '?Ҳ????û???? ?????????ɹ?  ?????˳?
            Return True
        ElseIf status = "" Then
            Return False
        End If
        Dim tranPointObj As OleDb.OleDbTransaction
        Dim conn As OleDb.OleDbConnection = Nothing
        WarehouseHelpers.ShowWaitingForm("BEGIN ")
        Dim AutoVRemove As String = ""
        Dim sql As String
        Try
            ' BeginTransaction needs an open connection, so GetConnection must hand back one that
            ' is already open; if either step fails, the connection is disposed and nothing has
            ' been changed.
            conn = AppConfig.GetConnection()
            tranPointObj = conn.BeginTransaction()
        Catch eX As Exception
            If conn IsNot Nothing Then conn.Dispose()
            Return False
        End Try

        Try
            WarehouseHelpers.ShowWaitingForm("OPEN DATABASE")
            ' ВѯΪm?ĵ???
            sql = "select * from transfer where ??= ?"
            Dim da As New OleDb.OleDbDataAdapter(sql, conn)
            ConversionUtilities.ConfigureAdapterCommands(da, sql, conn, tranPointObj)
            da.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Loads the voucher's line rows in flowdata that also carry a fixed value in another
            ' column, in order; these rows are flagged, extended and costed below.
            sql = "select * from flowdata where  ?? = ? and ?? = 'txCHRIw7' order by ??"
            Dim da1 As New OleDb.OleDbDataAdapter(sql, conn)
            ConversionUtilities.ConfigureAdapterCommands(da1, sql, conn, tranPointObj)
            da1.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            Dim dt1 As New DataTable
            da1.Fill(dt1)
            ' ???»???, ???»?????? 
            ' ????????и??????, ???????
            sql = "select * from flowdata where ??='3s7fA77Vh3aUraWt05' order by ??"
            Dim da2 As New OleDb.OleDbDataAdapter(sql, conn)
            Dim cb2 As New OleDb.OleDbCommandBuilder(da1)
            ' The select command is rebuilt with tranPointObj because OleDb refuses to run a
            ' command on a connection with a pending transaction unless that command is enlisted
            ' in it.
            da2.SelectCommand = New OleDb.OleDbCommand(sql, conn, tranPointObj)
            ' A fresh table is assigned on each post, so no rows from an earlier post remain in
            ' CurrentHistory.
            CurrentHistory = New DataTable
            CurrentHistory.Clear()
            da2.Fill(CurrentHistory)
            WarehouseHelpers.ShowWaitingForm("COMPUTE_FLOW_PRICE")

            ' ?????д???, ???Ƚ???????ݸ?ʽ
            If dt1.Rows.Count > 0 Then
                ' Only the first line row and the header row are passed; ExtendHistoryMonths uses
                ' the header's date to decide which months the history lacks.
                If ExtendHistoryMonths(dt.Rows(0), dt1.Rows(0), conn, tranPointObj) = False Then
                    Try
                        tranPointObj.Rollback()
                        Return False
                    Catch

                    End Try
                End If
            End If
            ' The history is read again because ExtendHistoryMonths may have inserted month rows,
            ' and AddMissingHistoryRows must see those months too.
            CurrentHistory.Clear()
            da2.Fill(CurrentHistory)
            '????в??????Ϊ???, ????¼?????и????
            Try
                ' The header gets FlagTable.Status and every line gets True before any cost pass;
                ' these updates run inside the same transaction, so the queries in the later steps
                ' read the changed values.
                dt.Rows(0)("??????") = FlagTable.Status
                da.Update(dt)
                For Each dr As DataRow In dt1.Rows
                    dr("??????") = True
                Next
                da1.Update(dt1)
            Catch ex As Exception
                Try
                    tranPointObj.Rollback()
                    Return False
                Catch
                End Try
            End Try
            ' ????в?????Ϊ?? ??????????ϸ???
            WarehouseHelpers.ShowWaitingForm("COMPUTE_FLOW_AMOUNT")
            ' Each line gets rows for every history month from the voucher month on, so
            ' AllocateCost below finds a row for each month it rolls forward.
            For Each dr As DataRow In dt1.Rows
                If AddMissingHistoryRows(dt.Rows(0), dr, conn, tranPointObj) = False Then
                    Try
                        tranPointObj.Rollback()
                        Return False
                    Catch
                    End Try
                End If
            Next
            ' Cost allocation runs once per line, after all lines have their month rows; a line
            ' that fails rolls back the whole post.
            For Each dr As DataRow In dt1.Rows
                WarehouseHelpers.ShowWaitingForm("SAVE FLOW: " & dr("????????") & "-" & dr("??????") & " to database")
                If AllocateCost(dt.Rows(0), dr, conn, tranPointObj) = False Then
                    Try
                        tranPointObj.Rollback()
                        Return False
                    Catch
                    End Try
                End If
            Next
            ' ԭ???÷??س???????????ĵ???
            ' ?????????????????
            If dt.Rows(0)("??????") = "?????ҵ???????Ŀ????????????" Then  ' ???״β?????? ??????????
                AutoVRemove = voucherNo
            End If
            ' ???ɹ?
            tranPointObj.Commit()
            ' ?Ƴѱ????????ɹ??󣬶???????????У? ?????Ϊ??????????
            If AutoVRemove.Length > 0 Then
                ' ResetFlowAmounts opens its own connection and is not part of the committed
                ' transaction; if it fails it shows its own message, and PostVoucher still returns
                ' True.
                ResetFlowAmounts(AutoVRemove)
            End If
            Try
                Return True
            Catch
            End Try

        Catch eX As Exception
            Try
                tranPointObj.Rollback()
                Return False
            Catch
            End Try
        Finally
            ' The Finally runs on every exit from the Try, including the Returns after a rollback,
            ' so the transaction and the connection are disposed here.
            tranPointObj.Dispose()
            conn.Dispose()
        End Try
        ' Reached when the outer Catch's rollback throws and its empty Catch swallows the error;
        ' the post then reports failure.
        Return False
    End Function
    ' ?????ת???ݸ?ʽ
    Private Function ExtendHistoryMonths(ByVal voucherRow As DataRow, ByVal flowRow As DataRow, ByVal conn As OleDb.OleDbConnection, ByVal tran As OleDb.OleDbTransaction) As Boolean
        ' Makes sure the history has month rows reaching the voucher's month. With no history it
        ' adds one zeroed row. Otherwise it inserts copies of the history rows for each month
        ' before the start of the range or after its last month, and returns True without writing
        ' when the month already lies inside the range. Every insert goes through an adapter set
        ' up with the caller's transaction.
        Try
            ' The voucher date is reduced to the first day of its month, so the equality and
            ' ordering tests below compare whole months.
            Dim da As Date = DateHelper.GetFirstDayOfMonth(CDate(voucherRow("??????"))) '????????????????ײ???????
            ' With no history at all, a single row for the voucher month is added, with two fields
            ' copied from the line and every figure set to 0.
            If CurrentHistory.Rows.Count = 0 Then
                ' ???ػ??ߺ??????˲???????
                ' ?鵽???  ????????Ϊ??
                Dim os As String = "select * from flowdata where ?? = '3s7fA77Vh3aUraWt05' order by ??"
                Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                Dim dt1 As New DataTable
                da1.Fill(dt1)
                Dim dr As DataRow = dt1.NewRow
                dr("??????") = da
                dr("??????") = flowRow("??????")
                dr("??????") = flowRow("??????")
                dr("????????") = 0
                dr("??????") = 0
                dr("????????") = 0
                dr("????ֵ??Ǯ") = 0
                dr("????????") = 0
                dr("??????") = 0
                dr(StringTable.GetString(374052)) = 0
                dr(StringTable.GetString(374088)) = 0
                dt1.Rows.Add(dr)
                da1.Update(dt1)
                Return True
            End If
            ' The first history month decides the branch: 2016-01-01 is handled as a separate
            ' opening month, so the gap checks below treat the second row, not the first, as the
            ' start of the range.
            If CurrentHistory.Rows(0)("????") = CDate("2016-01-01") Then
                '?????ֻ??һ?????????????뱾?µ ?????????֦? ??ת?뵥?????Ե?һ?п?ʼ
                If da = CDate("2016-01-01") Then
                    Return True
                Else
                    ' With only the opening month in the history, each matching row is copied once
                    ' and dated in the voucher month; two figures are kept through
                    ' ToSignificantDouble and the rest are zeroed.
                    If CurrentHistory.Rows.Count = 1 Then ' ?????з?????һ???????
                        ' ????ֱ??????迪ʼ?? ?????迪ʼ??????????????????һ??????֮ǰ
                        Dim os As String = "select * from flowdata where ?? = '3s7fA77Vh3aUraWt05' order by ??"
                        Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                        ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                        Dim dt1 As New DataTable
                        da1.Fill(dt1)
                        ' New rows are added to dt1 while the loop walks dtCopy, because adding
                        ' rows to the table being enumerated would break the For Each.
                        Dim dtCopy As DataTable = dt1.Copy()
                        For Each dr0 As DataRow In dtCopy.Rows
                            Dim dr As DataRow = dt1.NewRow
                            dr("??????") = da
                            dr("??????") = dr0("??????")
                            dr("??????") = dr0("??????")
                            dr("????????") = ConversionUtilities.ToSignificantDouble(dr0("????????"))
                            dr("??????") = ConversionUtilities.ToSignificantDouble(dr0("??????"))
                            dr("????????") = 0
                            dr("????ֵ??Ǯ") = 0
                            dr("????????") = 0
                            dr("??????") = 0
                            dr("????????") = dr("????????")
                            dr("????ֵ??Ǯ") = dr("????ֵ??Ǯ")
                            dt1.Rows.Add(dr)
                        Next
                        da1.Update(dt1)
                        Return True
                    Else
                        '???µ??????⵽?ڶ??????֮ǰ
                        If da < CurrentHistory.Rows(1)("????") Then
                            Dim os As String = "select * from flowdata where ?? = '3s7fA77Vh3aUraWt05' order by ??"
                            Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                            ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                            Dim dt1 As New DataTable
                            da1.Fill(dt1)
                            Dim dtCopy As DataTable = dt1.Copy()
                            ' ?õ?ֻ??(??ǰ??*12 - ?????????*12 + ?????????????ȥ???????) +1  
                            ' ????ֻҪд??(?õ?ֻ??)?????þ?????
                            Dim mc As Long = DateDiff(DateInterval.Month, da, CDate(CurrentHistory.Rows(1)("????")))
                            For monthIndex As Long = 0 To mc - 1
                                For Each dr0 As DataRow In dtCopy.Rows
                                    Dim dr As DataRow = dt1.NewRow
                                    Dim sj As Date = DateAdd(DateInterval.Month, monthIndex, DateHelper.GetFirstDayOfMonth(da))
                                    dr("??????") = sj
                                    dr("??????") = dr0("??????")
                                    dr("??????") = dr0("??????")
                                    dr("????????") = ConversionUtilities.ToSignificantDouble(dr0("????????"))
                                    dr("??????") = ConversionUtilities.ToSignificantDouble(dr0("??????"))
                                    dr("????????") = 0
                                    dr("????ֵ??Ǯ") = 0
                                    dr("????????") = 0
                                    dr("??????") = 0
                                    dr("????????") = dr("????????")
                                    dr("????ֵ??Ǯ") = dr("????ֵ??Ǯ")
                                    dt1.Rows.Add(dr)
                                Next
                            Next
                            da1.Update(dt1)
                            Return True
                        End If
                        '????????????????×????????ּ?¼- ???ɫ??Щ?????ϸ
                        '?????ȼέ?????Ҫ??ԭ??ĩβ?Ļ????????????- ?õ?ֻ??ҲҪ??ԭ¥ĩβ+1
                        ' ?????????? ?????һ????????????????
                        If da > CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????") Then
                            Dim os As String = "select * from flowdata where ?????Ѻ?=" & CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("??????") & " and ?????? = '3s7fA77Vh3aUraWt05'"
                            Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                            ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                            Dim dt1 As New DataTable
                            da1.Fill(dt1)
                            Dim dtCopy As DataTable = dt1.Copy()
                            ' With the last history month in June and the voucher month in
                            ' September, mc is 3 and months 1 to 3 give July, August and
                            ' September; the last month itself is not written again.
                            Dim mc As Long = DateDiff(DateInterval.Month, CDate(CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????")), da)
                            For monthIndex As Long = 1 To mc
                                For Each dr0 As DataRow In dtCopy.Rows
                                    Dim dr As DataRow = dt1.NewRow
                                    Dim sj As Date = DateAdd(DateInterval.Month, monthIndex, CDate(CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????")))
                                    dr("??????") = sj
                                    dr("??????") = dr0("??????")
                                    dr("??????") = dr0("??????")
                                    dr("????????") = ConversionUtilities.ToSignificantDouble(dr0("????????"))
                                    dr("??????") = ConversionUtilities.ToSignificantDouble(dr0("??????"))
                                    dr("????????") = 0
                                    dr("????ֵ??Ǯ") = 0
                                    dr("????????") = 0
                                    dr("??????") = 0
                                    dr("????????") = dr("????????")
                                    dr("????ֵ??Ǯ") = dr("????ֵ??Ǯ")
                                    dt1.Rows.Add(dr)
                                Next
                            Next
                            da1.Update(dt1)
                            Return True
                        End If
                        ' ????????????ݱ仯????ĩ?????????????????????????µ?????????????
                        ' ?Ѷ??߼??߼?????ͬʱ????????????????Ҳ?ᴦ?????????µ?м???ݵ?????
                        Return True
                    End If
                End If
                ' ????з????????µ??Ǹ??龵??û??????id֮ǰ??????ֻ??һ??    
                ' ????????ͺ???????????һ????????֮ǰ ???????????ļ???β?????????֮????
            ElseIf CurrentHistory.Rows(0)("????") <> CDate("2016-01-01") Then
                '?????ֻ??һ?????????????뱾?µ ?鵽??? ?????뿪ʼ
                If da = CDate("2016-01-01") Then
                    Dim os As String = "select * from flowdata where ?? = '" & CurrentHistory.Rows(0)("??????") & "' and ?? = '3s7fA77Vh3aUraWt05'"
                    Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                    ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                    Dim dt1 As New DataTable
                    da1.Fill(dt1)
                    Dim dtCopy As DataTable = dt1.Copy()
                    For Each dr0 As DataRow In dtCopy.Rows
                        Dim dr As DataRow = dt1.NewRow
                        dr("??????") = da
                        dr("??????") = dr0("??????")
                        dr("??????") = dr0("??????")
                        dr("????????") = 0
                        dr("????ֵ??Ǯ") = 0
                        dr("????????") = 0
                        dr("????ֵ??Ǯ") = 0
                        dr("????????") = 0
                        dr("??????") = 0
                        dr(StringTable.GetString(376706)) = 0
                        dr(StringTable.GetString(376742)) = 0
                        dt1.Rows.Add(dr)
                    Next
                    da1.Update(dt1)
                    Return True
                Else
                    '???µ??????⵽?ڶ??????֮ǰ
                    If da < CurrentHistory.Rows(0)("????") Then
                        Dim os As String = "select * from flowdata where ?? = '" & CurrentHistory.Rows(0)("??????") & "'"
                        Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                        ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                        Dim dt1 As New DataTable
                        da1.Fill(dt1)
                        Dim dtCopy As DataTable = dt1.Copy()
                        ' ?õ?ֻ??(??ǰ??*12 - ?????????*12 + ?????????????ȥ???????) +1  
                        ' ????ֻҪд??(?õ?ֻ??)?????þ?????
                        Dim mc As Long = DateDiff(DateInterval.Month, da, CDate(CurrentHistory.Rows(0)("????")))
                        For monthIndex As Long = 0 To mc - 1
                            For Each dr0 As DataRow In dtCopy.Rows
                                Dim dr As DataRow = dt1.NewRow
                                Dim sj As Date = DateAdd(DateInterval.Month, monthIndex, da)
                                dr("??????") = sj
                                dr("??????") = dr0("??????")
                                dr("??????") = dr0("??????")
                                dr("????????") = 0
                                dr("????ֵ??Ǯ") = 0
                                dr("????????") = 0
                                dr("????ֵ??Ǯ") = 0
                                dr("????????") = 0
                                dr("??????") = 0
                                dr(StringTable.GetString(377246)) = 0
                                dr(StringTable.GetString(377282)) = 0
                                dt1.Rows.Add(dr)
                            Next
                        Next
                        da1.Update(dt1)
                        Return True
                    End If
                    '????????????????×????????ּ?¼- ???ɫ??Щ?????ϸ
                    '?????ȼέ?????Ҫ??ԭ??ĩβ?Ļ????????????- ?õ?ֻ??ҲҪ??ԭ¥ĩβ+1
                    ' ?????????? ?????һ????????????????
                    If da > CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????") Then
                        Dim os As String = "select * from flowdata where ?????Ѻ?=" & CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("??????") & " and ?????? = '3s7fA77Vh3aUraWt05'"
                        Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
                        ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
                        Dim dt1 As New DataTable
                        da1.Fill(dt1)
                        Dim dtCopy As DataTable = dt1.Copy()
                        Dim mc As Long = DateDiff(DateInterval.Month, CDate(CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????")), da)
                        For monthIndex As Long = 1 To mc
                            For Each dr0 As DataRow In dtCopy.Rows
                                Dim dr As DataRow = dt1.NewRow
                                Dim sj As Date = DateAdd(DateInterval.Month, monthIndex, CDate(CurrentHistory.Rows(CurrentHistory.Rows.Count - 1)("????")))
                                dr("??????") = sj
                                dr("??????") = dr0("??????")
                                dr("??????") = dr0("??????")
                                dr("????????") = ConversionUtilities.ToSignificantDouble(dr0("????????"))
                                dr("??????") = ConversionUtilities.ToSignificantDouble(dr0("??????"))
                                dr("????????") = 0
                                dr("????ֵ??Ǯ") = 0
                                dr("????????") = 0
                                dr("??????") = 0
                                dr("????????") = dr("????????")
                                dr("????ֵ??Ǯ") = dr("????ֵ??Ǯ")
                                dt1.Rows.Add(dr)
                            Next
                        Next
                        da1.Update(dt1)
                        Return True
                    End If
                    ' ????????????ݱ仯????ĩ?????????????????????????µ?????????????
                    ' ?Ѷ??߼??߼?????ͬʱ????????????????Ҳ?ᴦ?????????µ?м???ݵ?????
                    Return True
                End If
            End If
        Catch ex As Exception
            ' Any exception, including a failed Update, is logged and returns False, and
            ' PostVoucher then rolls back the whole post.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "??¼?????????????????", MessageBoxIcon.Hand, False)
            Return False
        End Try
        Return False
    End Function
    Private Function AddMissingHistoryRows(ByVal voucherRow As DataRow, ByVal flowRow As DataRow, ByVal conn As OleDb.OleDbConnection, ByVal tran As OleDb.OleDbTransaction) As Boolean
        ' For one line, makes sure a flowdata row exists for every history month from the
        ' voucher's month onward; each new row copies two fields from the line and leaves the rest
        ' at their defaults.
        Try
            ' The filter puts two of the line's field values into quoted text and adds the same
            ' fixed value CurrentHistory uses, so only this line's existing rows are loaded.
            Dim Os As String = "select * from flowdata where ?? = '" & flowRow("??????") & "' and ???? = '" & flowRow("??????") & "' and ?????? = '3s7fA77Vh3aUraWt05'"
            Dim da As New OleDb.OleDbDataAdapter(Os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da, Os, conn, tran)
            Dim dt1 As New DataTable
            da.Fill(dt1)
            Dim dr As DataRow
            Dim drs() As DataRow
            ' History months before the voucher month are skipped; the two branches below treat
            ' later months and the voucher month the same way.
            For Each historyRow As DataRow In CurrentHistory.Rows
                If DateHelper.GetFirstDayOfMonth(CDate(voucherRow("??????"))) < historyRow("????") Then
                    ' да??????????????
                    drs = dt1.Select("?????ڡ?" & historyRow("????") & "??")
                    If drs.Length = 0 Then
                        dr = dt1.NewRow
                        dr("??????") = historyRow("????")
                        dr("??????") = flowRow("??????")
                        dr("??????") = flowRow("??????")
                        dt1.Rows.Add(dr)
                    End If
                ElseIf DateHelper.GetFirstDayOfMonth(CDate(voucherRow("??????"))) = historyRow("????") Then
                    drs = dt1.Select("?????ڡ?" & historyRow("????") & "??")
                    If drs.Length = 0 Then
                        dr = dt1.NewRow
                        dr("??????") = historyRow("????")
                        dr("??????") = flowRow("??????")
                        dr("??????") = flowRow("??????")
                        dt1.Rows.Add(dr)
                    End If
                End If
            Next
            ' A single Update inserts all new rows through the commands set by
            ' ConfigureAdapterCommands, inside the caller's transaction.
            da.Update(dt1)
            Return True
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "????????????????????", MessageBoxIcon.Hand, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' ???ݻ????ʽ¼??????
    ''' </summary>
    ''' <param name="voucherNo">Ҫ??????Ҫ??????????</param>
    Private Function ResetFlowAmounts(ByVal voucherNo As String) As Boolean
        ' Runs after PostVoucher commits, on a connection of its own with commands built by
        ' OleDbCommandBuilder, so its writes are not part of the posting transaction.
        Try
            ' ?????д˿??ɹ???û?ִ?У?
            Dim conn As OleDb.OleDbConnection = AppConfig.GetConnection()
            ' All flowdata rows of the voucher are read in order, and the loop below pairs each
            ' row of the first half with the row at the same position in the second half.
            Dim os As String = "select * from flowdata where ?? = ? order by ??"
            Dim da As New OleDb.OleDbDataAdapter(os, conn)
            da.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            Dim cb As New OleDb.OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            ' Assigning the Double from / to an Integer rounds half to even: 6 rows give 3,
            ' pairing rows 0-3, 1-4 and 2-5, while 5 rows give 2, pairing 0-2 and 1-3 and leaving
            ' row 4 untouched.
            Dim cjj As Integer = dt.Rows.Count / 2
            ' ??????ֵд?뵥???ϡ?
            For i As Integer = 0 To cjj - 1
                dt.Rows(i)("????????") = dt.Rows(i)("????????")
                dt.Rows(i)("???ͨӳ?ļ??֧??") = dt.Rows(i)("???ͨӳ?ļ??֧??")
                dt.Rows(i)("??????") = dt.Rows(i)("??????")
                dt.Rows(i)("??????") = dt.Rows(i)("??????")
                dt.Rows(i)("???ͨӳ?ļ??֧??") = 0
                ' The partner row i + cjj takes four fields from row i, and then another of its
                ' fields is set to 0.
                dt.Rows(i + cjj)("????????") = dt.Rows(i)("????????") ' ?ܽ??ʱ????뱾???ȫ??ȡֵ 
                dt.Rows(i + cjj)("???ͨӳ?ļ??֧??") = dt.Rows(i)("???ͨӳ?ļ??֧??")
                dt.Rows(i + cjj)("??????") = dt.Rows(i)("??????")
                dt.Rows(i + cjj)("??????") = dt.Rows(i)("??????")
                dt.Rows(i + cjj)("??????") = 0
            Next
            ' One Update writes all edited rows; any failure reaches the Catch, which shows the
            ' error with the voucher number and returns False.
            da.Update(dt)
            Return True
        Catch ex As Exception
            MessageBox.Show("¼??????ˮ??" & voucherNo & "?????ڸ?¼?е??????????ݿ????쳣,????Ϣ:" & Err.Description, AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
#End Region
    ' ?????????????б? 
    Public Function UnpostVoucher(ByVal voucherNo As String) As Boolean
        ' ???ԭ?е??۳?
        Dim status As String = GetRecordStatus(voucherNo)
        ' Unposting mirrors posting: a voucher already unposted succeeds without work, an unknown
        ' voucher or failed lookup fails, and only the "True" state continues.
        If status = "False" Then
            Return True
        ElseIf status = "" Then
            Return False
        End If
        Dim tranPointObj As OleDb.OleDbTransaction
        WarehouseHelpers.ShowWaitingForm("BEGIN ")
        Dim conn As OleDb.OleDbConnection = Nothing
        Try
            conn = AppConfig.GetConnection()
            ' As in PostVoucher, a failure to open the connection or begin the transaction
            ' disposes the connection and returns before any change.
            tranPointObj = conn.BeginTransaction()
        Catch eX As Exception
            If conn IsNot Nothing Then conn.Dispose()
            Return False
        End Try

        Try
            '???ԭ?е??۳?
            WarehouseHelpers.ShowWaitingForm("OPEN DATABASE")
            Dim os As String = "select * from transfer where ??= ?"
            Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tranPointObj)
            da1.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            Dim dt1 As New DataTable
            da1.Fill(dt1)
            ' Unlike in the post, every flowdata row of the voucher is loaded here, with no filter
            ' on a fixed value.
            os = "select * from flowdata where ?? = ? order by ??"
            Dim da2 As New OleDb.OleDbDataAdapter(os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da2, os, conn, tranPointObj)
            da2.SelectCommand.Parameters.AddWithValue("?", voucherNo)
            Dim dt2 As New DataTable
            da2.Fill(dt2)
            Try
                ' The header field is emptied and each line's field is set to False before the
                ' cost pass, so AllocateCost reads these values inside the same transaction.
                dt1.Rows(0)("??????") = ""
                da1.Update(dt1)
                For Each dr1 As DataRow In dt2.Rows
                    dr1("??????") = False
                Next
                da2.Update(dt2)
            Catch ex As Exception
                Try
                    tranPointObj.Rollback()
                    Return False
                Catch
                End Try
            End Try
            For Each dr As DataRow In dt2.Rows
                WarehouseHelpers.ShowWaitingForm("UpLdG03f " & dr("????????") & "-" & dr("??????") & " from database")
                ' Each line's month figures are recomputed by AllocateCost; a failure rolls back
                ' the field changes as well.
                If AllocateCost(dt1.Rows(0), dr, conn, tranPointObj) = False Then
                    Try
                        tranPointObj.Rollback()
                        Return False
                    Catch
                    End Try
                End If
            Next
            ' The commit comes after every line has been costed, so the field changes and the
            ' recomputed figures are stored together.
            tranPointObj.Commit()
            Try
                Return True
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Try
                tranPointObj.Rollback()
                Return False
            Catch
            End Try
        Finally
            ' Disposal in the Finally covers every exit, including the early Returns after a
            ' rollback.
            tranPointObj.Dispose()
            conn.Dispose()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The Post and UnPost buttons of the purchase, sell, finished-goods and requisition lists: the
    ''' right (postFlag), then the voucher's state, then PostVoucher or UnpostVoucher; the list row's
    ''' poster column is set to the user, or cleared.
    ''' </summary>
    Public Sub PostFromList(ByVal list As DataGridView, ByVal voucherMain As DataTable, ByVal idColumn As String, ByVal posterColumn As String, ByVal postFlag As String, ByVal post As Boolean)
        ' When IsLicenseValid returns False, the button does nothing and shows no message.
        If Global.Licensing.LicenseValidator.IsLicenseValid() = False Then Exit Sub
        If FlagTable.ReadFlag(postFlag) = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If list.RowCount = 0 Then Exit Sub
        ' The voucher is taken from the grid's current row through the idColumn cell, so Post and
        ' Unpost act on that one row, not on a multi-row selection.
        Dim strVoucherID As String = CStr(list.CurrentRow.Cells(idColumn).Value)
        ' The first Case matches the state the action would produce, so posting a posted voucher
        ' or unposting an unposted one stops with a notice; "" covers a missing voucher,
        ' duplicates and a failed lookup.
        Select Case GetRecordStatus(strVoucherID)
            Case If(post, "True", "False")
                MessageBox.Show("Voucher [" & strVoucherID & If(post, "] has already been posted.", "] has not been posted."), AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case ""
                MessageBox.Show("Voucher [" & strVoucherID & "] cannot be found.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
        End Select
        WarehouseHelpers.ShowWaitingForm(If(post, "Posting ", "Unposting ") & strVoucherID)
        ' The If operator evaluates only the chosen call, so exactly one of PostVoucher or
        ' UnpostVoucher runs.
        If If(post, PostVoucher(strVoucherID), UnpostVoucher(strVoucherID)) Then
            ' Single quotes in the ID are doubled so that the Select filter stays a valid string
            ' literal.
            Dim tmpDataRow() As DataRow = voucherMain.Select(idColumn & " = '" & Replace(strVoucherID, "'", "''") & "'")
            tmpDataRow(0)(posterColumn) = If(post, FlagTable.Status, "")
            ' AcceptChanges marks the edited poster cell as unchanged, since the post or unpost
            ' has already written to the database.
            voucherMain.AcceptChanges()
            Global.Logging.DatabaseHelper.InsertRecord(If(post, "Post voucher: ", "Unpost voucher: ") & strVoucherID)
        End If
        ' The waiting form is hidden whether the action succeeded or not; the earlier exits return
        ' before it was shown.
        WarehouseHelpers.HideWaitingForm()
    End Sub

    ''' <summary>
    ''' The Delete button of the purchase, sell, finished-goods and requisition lists: the right
    ''' (editFlag), an unposted voucher, the user's yes; the header row goes from mainTable (its lines
    ''' with it, through the schema's delete trigger) and from the list.
    ''' </summary>
    Public Sub DeleteFromList(ByVal owner As Form, ByVal list As DataGridView, ByVal voucherMain As DataTable, ByVal voucherSub As DataTable, ByVal mainTable As String, ByVal idColumn As String, ByVal editFlag As String)
        ' Deletion checks the edit right but does not call IsLicenseValid.
        If FlagTable.ReadFlag(editFlag) = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If list.RowCount = 0 Then Exit Sub
        Dim strVoucherID As String = CStr(list.CurrentRow.Cells(idColumn).Value)
        ' Only the "True" state blocks the delete; "False" and "" both continue to the
        ' confirmation.
        If GetRecordStatus(strVoucherID) = "True" Then
            MessageBox.Show("Voucher [" & strVoucherID & "] has already been posted, prohibit to delete!", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("Delete voucher [" & strVoucherID & "]?", AppConfig.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        owner.Cursor = Cursors.WaitCursor
        Try
            ' Table and column names are joined into the SQL text and only the voucher ID is bound
            ' as a parameter, so mainTable and idColumn must be real names supplied by the calling
            ' form.
            Dim tmpCmd As New OleDb.OleDbCommand("DELETE FROM " & mainTable & " WHERE " & idColumn & " = ?", AppConfig.GetConnection())
            tmpCmd.Parameters.AddWithValue("?", strVoucherID)
            tmpCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed delete is logged under the owner form's name, the cursor is restored and
            ' the grid is left as it was.
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, owner.Name & ".btnDeleteVoucher_Click", MessageBoxIcon.Exclamation, False)
            owner.Cursor = Cursors.Arrow
            Exit Sub
        End Try
        Global.Logging.DatabaseHelper.InsertRecord("Delete voucher: " & strVoucherID)
        ' The lines table is emptied because it was showing the deleted voucher's lines.
        voucherSub.Rows.Clear()
        ' Delete on the bound DataRowView marks the row deleted, and AcceptChanges then removes it
        ' from voucherMain without another database write.
        CType(list.CurrentRow.DataBoundItem, DataRowView).Delete()
        voucherMain.AcceptChanges()
        owner.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The Print button of the purchase, sell, finished-goods and requisition lists: the right
    ''' (printFlag), then the print preview of printFormat for the selected vouchers ("A,B,").
    ''' </summary>
    Public Sub PrintFromList(ByVal owner As Form, ByVal list As DataGridView, ByVal idColumn As String, ByVal printFlag As String, ByVal printFormat As String)
        If FlagTable.ReadFlag(printFlag) = False Then
            MessageBox.Show("No permission to this action, please consult head of accounting department.", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' Each selected row's ID is followed by a comma, in SelectedRows order, so the string
            ' always ends with a trailing comma.
            If list.RowCount = 0 Then Exit Sub
            Dim strVoucherList As String = ""
            For Each tmpRow As DataGridViewRow In list.SelectedRows
                strVoucherList = strVoucherList & tmpRow.Cells(idColumn).Value & ","
            Next
            ' A new preview form opens as an MDI child of frmMain on every click, and ShowVoucher
            ' runs after Show so the form exists when the vouchers load.
            Dim cFrm As New frmFRVoucher_preview
            cFrm.MdiParent = My.Forms.frmMain
            cFrm.Show()
            cFrm.ShowVoucher(printFormat, strVoucherList)
        Catch ex As Exception
            ' Errors go to WriteLogEntry under the owner form's name with the button handler's
            ' name appended.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, owner.Name & ".btnPrint_format1_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Design button of those lists: through the print preview of printFormat, whose Design
    ''' stores the saved layout where Print reads it.
    ''' </summary>
    Public Sub DesignFromList(ByVal printFormat As String)
        ' The preview form is shown with an empty voucher list, only to reach its design button.
        Dim cFrm As New frmFRVoucher_preview
        cFrm.MdiParent = My.Forms.frmMain
        cFrm.Show()
        cFrm.ShowVoucher(printFormat, "")
        ' The design button is clicked only if the form still exists after ShowVoucher, so a form
        ' closed during loading is not touched.
        If Not cFrm.IsDisposed Then cFrm.btnDesignPrintFormat.PerformClick()
    End Sub
    ' ???µ?????????????ݿ?
    Public Function AllocateCost(ByVal voucherRow As DataRow, ByVal dr As DataRow, ByVal conn As OleDb.OleDbConnection, ByVal tran As OleDb.OleDbTransaction) As Boolean
        ' Recomputes one line's costs and monthly balances. It loads the transfer rows, the
        ' flowdata rows and a third set that match two of the line's fields. ComputeAverageCost or
        ' ComputeBatchCost reworks them in memory according to the item's stock kind. All three
        ' are written back within the caller's transaction, and any exception is logged and
        ' returns False.
        Try

            ' The date goes into a # literal through the row value's default string conversion, so
            ' its text follows the current culture.
            Dim os As String = "select * from transfer where ??='" & dr("??????") & "' and ?? = #" & dr("??????") & "#"
            Dim da1 As New OleDb.OleDbDataAdapter(os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da1, os, conn, tran)
            Dim dt1 As New DataTable
            da1.Fill(dt1)
            os = "select * from flowdata where ??='" & dr("??????") & "' and ?? = #" & dr("??????") & "#"
            Dim da2 As New OleDb.OleDbDataAdapter(os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da2, os, conn, tran)
            Dim dt2 As New DataTable
            da2.Fill(dt2)
            ' The start of this query comes from StringTable.GetString(382756), and the line's
            ' values are appended after it in the same way as in the two queries above.
            os = StringTable.GetString(382756) & dr("??????") & "' and ?? = #" & dr("??????") & "#"
            Dim da3 As New OleDb.OleDbDataAdapter(os, conn)
            ConversionUtilities.ConfigureAdapterCommands(da3, os, conn, tran)
            Dim dt4 As New DataTable
            da3.Fill(dt4)
            ' GetStockFieldText decides the method: INVENTORY gives the average computation,
            ' ALLINVENTORY the batch computation, and any other text leaves the rows unchanged
            ' while still returning True.
            Dim s2 As String = InventoryData.GetStockFieldText(dr("????????"))
            If s2 = "INVENTORY" Then
                ComputeAverageCost(dt1, dt2, dt4)
                ' The three Updates run in this order after the computation has changed the rows
                ' in memory; a failure in any of them reaches the Catch, and the caller rolls
                ' back.
                da1.Update(dt1)
                da2.Update(dt2)
                da3.Update(dt4)
            ElseIf s2 = "ALLINVENTORY" Then
                ComputeBatchCost(dt1, dt2, dt4)
                da1.Update(dt1)
                da2.Update(dt2)
                da3.Update(dt4)
            End If
            Return True
        Catch ex As Exception
            ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "????????ˮ", MessageBoxIcon.Exclamation, False)
            Return False
        End Try

    End Function
    '?????Ȳ ???¼??????Ȳ???????? ???׷?????ϵĵķǳֹ??????
    Private Function ComputeAverageCost(ByVal inTable As DataTable, ByVal outTable As DataTable, ByVal balanceTable As DataTable) As Boolean
        ' Rolls the balance rows forward month by month. Each month's in rows are totalled, a rate
        ' sl is derived, and the month's out rows are priced at that rate. The closing figures jc
        ' and je become the next month's opening figures, and the function always returns True.
        Dim jc As Double = 0
        Dim je As Double = 0
        Dim dra As DataRow
        Dim sl As Double = 0
        Dim ls As Double = 0
        For Each dr1 As DataRow In balanceTable.Rows
            ' dra is a detached NewRow used only as a scratch total for this month; it is never
            ' added to balanceTable, so it is not saved, and a new one for each month resets the
            ' totals.
            dra = balanceTable.NewRow
            For Each dr11 As DataRow In inTable.Rows
                ' Rows dated before the balance month are skipped and the first row of a later
                ' month ends the scan, so only a run of rows in the balance month is counted.
                If dr11("??????") < dr1("??????") Then
                    Continue For
                ElseIf DateHelper.GetFirstDayOfMonth(CDate(dr11("??????"))) <> dr1("??????") Then
                    Exit For
                End If
                dra("????????") = ConversionUtilities.ToDoubleOrZero(dra("????????")) + ConversionUtilities.ToDoubleOrZero(dr11("????????"))
                dra("??????") = ConversionUtilities.ToDoubleOrZero(dra("??????")) + ConversionUtilities.ToDoubleOrZero(dr11("??????"))
            Next
            ' jc and je start at 0, so the first balance row opens at zero and each later row
            ' opens at the previous row's closing values.
            dr1("??????") = jc
            dr1("??????") = je
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            ' The rate is the sum of two fields divided by the sum of two others; with numerator
            ' fields 100 and 60 and denominator fields 10 and 5, sl is 160 / 15, about 10.667. A
            ' zero denominator reuses the last rate ls, which is 0 if no month has had one yet.
            If ConversionUtilities.ToDoubleOrZero(dr1("????????")) + ConversionUtilities.ToDoubleOrZero(dr1("??????")) <> 0 Then
                sl = (ConversionUtilities.ToDoubleOrZero(dr1("??????")) + ConversionUtilities.ToDoubleOrZero(dr1("??????"))) / (ConversionUtilities.ToDoubleOrZero(dr1("????????")) + ConversionUtilities.ToDoubleOrZero(dr1("??????")))
                ls = sl
            Else
                sl = ls
            End If
            For Each dr22 As DataRow In outTable.Rows
                If dr22("??????") < dr1("??????") Then
                    Continue For
                ElseIf DateHelper.GetFirstDayOfMonth(CDate(dr22("??????"))) <> dr1("??????") Then
                    Exit For
                End If
                ' An out row with a non-zero field is priced at sl, with its value set to sl times
                ' another field, so at the rate above a field of 3 gives 32; a row where that
                ' field is zero keeps its own figures.
                If ConversionUtilities.ToDoubleOrZero(dr22("????????")) <> 0 Then
                    dr22("??????") = sl
                    dr22("??????") = sl * ConversionUtilities.ToDoubleOrZero(dr22("??????"))
                Else
                    dr22("??????") = ConversionUtilities.ToDoubleOrZero(dr22("??????"))
                    dr22("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dr22("????ֵ??Ǯ"))
                End If
                dra("????????") = ConversionUtilities.ToDoubleOrZero(dra("????????")) + ConversionUtilities.ToDoubleOrZero(dr22("????????"))
                dra("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dra("????ֵ??Ǯ")) + ConversionUtilities.ToDoubleOrZero(dr22("????ֵ??Ǯ"))
            Next
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            ' The closing figure is one field plus a second minus a third; a result below
            ' -0.000001 raises a red notice instead of stopping, so tiny rounding errors stay
            ' silent.
            jc = dr1("??????") + dr1("????????") - dr1("??????")
            If jc < -0.000001 Then
                WarehouseHelpers.ShowNotice("<" & dr1("??????") & " has product " & dr1("??????") & "Ϳ", Color.Red)
            End If
            je = dr1("????ֵ??Ǯ") + dr1("??????") - dr1("??????")
            ' The closing figure is stored rounded to 4 places, and the value figure is written
            ' only when the tested field is non-zero; otherwise it is set to 0.
            dr1("????????") = Math.Round(jc, 4)
            If dr1("????????") <> 0 Then
                dr1("??????") = je
            Else
                dr1("??????") = 0
            End If
        Next

        Return True
    End Function
    ' ??????÷?????? ???????????? δ??????????????ϸ? ?????Ȳ??? ?????????η????? 
    Private Function ComputeBatchCost(ByVal inTable As DataTable, ByVal outTable As DataTable, ByVal balanceTable As DataTable) As Boolean
        ' Prices out rows batch by batch, then runs a monthly roll-forward like
        ' ComputeAverageCost. Each out row draws from the front of a working copy of the in rows,
        ' so later out rows continue from what earlier ones left. The roll-forward then totals
        ' each month and carries jc and je forward, and the function always returns True.
        Dim index As Long
        ' ??????? ?????¼???????? 
        Dim dty As DataTable
        ' dty is a copy, so consumed batches can be removed and remainders rewritten without
        ' changing inTable, which AllocateCost saves afterwards.
        dty = inTable.Copy
        Dim bc As Double = 0
        For Each dr As DataRow In outTable.Rows
            '?вֿ?? ?????ҵ????????ϸ??
            Dim ls As Double = ConversionUtilities.ToDoubleOrZero(dr("????"))
            Dim rk1 As Double = 0
            Dim rk2 As Double = 0
            Dim rk3 As Double = 0
            Dim cr1 As Double = 0
            Dim ck2 As Double = 0
            Dim ck3 As Double = 0
            Dim allocated As Boolean = False
            For index = 0 To dty.Rows.Count - 1
                ' ?????ô??
                Dim dr0 As DataRow = dty.Rows(0)
                bc = ConversionUtilities.ToDoubleOrZero(dr0("????????"))
                ' When the front batch covers more than remains, only part of it is taken: rk2 is
                ' the part drawn and rk3 what stays on the batch. ck2 is the part's cost at the
                ' batch's ratio, rounded to 2 places, and ck3 is the cost left behind.
                If rk1 + ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ")) > ls Then
                    '????ֵ??Ǯ
                    rk2 = dr("????ֵ??Ǯ") - rk1
                    rk2 = ConversionUtilities.ToSignificantDouble(rk2)
                    '?õ?ֻ????
                    rk3 = dr0("????ֵ??Ǯ") - rk2
                    '?õ?????
                    If ConversionUtilities.ToDoubleOrZero(dr0("????????")) <> 0 Then
                        ' With a batch ratio of 5 and rk2 of 6, ck2 is 30; when the numerator
                        ' field is 0, ck2 is taken from the out row instead.
                        ck2 = ConversionUtilities.ToDoubleOrZero(dr0("????????")) / ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ")) * rk2
                        ck2 = Math.Round(ck2, 2)
                    Else
                        ck2 = ConversionUtilities.ToDoubleOrZero(dr("????????"))
                    End If
                    '?õ?ֻ????
                    ck3 = ConversionUtilities.ToDoubleOrZero(dr0("????????")) - ck2
                    ' The out row's cost is everything drawn from whole batches plus the part
                    ' taken here, and its unit figure divides that cost by the amount drawn, or is
                    ' 0 when nothing was drawn.
                    dr("????????") = cr1 + ck2
                    If rk1 + rk2 <> 0 Then
                        dr("????ֵ??Ǯ") = dr("????????") / (rk1 + rk2)
                    Else
                        dr("????ֵ??Ǯ") = 0
                    End If
                    bc = dr("????ֵ??Ǯ")
                    ' The batch keeps only its remainder, so the next out row continues from it.
                    dr0("????????") = rk3
                    dr0("????ֵ??Ǯ") = ck3
                    allocated = True
                    Exit For
                ElseIf rk1 + ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ")) = ls Then
                    rk2 = dr("????ֵ??Ǯ") - rk1
                    rk2 = ConversionUtilities.ToSignificantDouble(rk2)
                    rk3 = 0
                    If ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ")) <> 0 Then
                        ck2 = ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ"))
                        ck2 = Math.Round(ck2, 2)
                    Else
                        ck2 = ConversionUtilities.ToDoubleOrZero(dr("????????"))
                    End If
                    ck3 = 0
                    dr("????????") = cr1 + ck2
                    If rk1 + rk2 <> 0 Then
                        dr("????ֵ??Ǯ") = dr("????????") / (rk1 + rk2)
                    Else
                        dr("????ֵ??Ǯ") = 0
                    End If
                    bc = dr("????ֵ??Ǯ")
                    dr0("????????") = rk3
                    dr0("????ֵ??Ǯ") = ck3
                    allocated = True
                    Exit For
                Else
                    ' A batch smaller than what remains is used in full and removed. If it is the
                    ' last batch, its totals give bc instead, rounded to 6 places, and the scan
                    ' ends with the out row unallocated.
                    If dty.Rows.Count > 1 Then
                        rk1 = rk1 + ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ"))
                        cr1 = cr1 + ConversionUtilities.ToDoubleOrZero(dr0("????????"))
                        dty.Rows.Remove(dr0)
                    Else
                        rk1 = rk1 + ConversionUtilities.ToDoubleOrZero(dr0("????ֵ??Ǯ"))
                        cr1 = cr1 + ConversionUtilities.ToDoubleOrZero(dr0("????????"))
                        If rk1 = 0 Then
                            Exit For
                        End If
                        bc = Math.Round(cr1 / rk1, 6)
                        Exit For
                    End If
                End If
            Next
            ' An out row the batches did not cover raises a red notice; it is then valued with bc,
            ' the last figure the scan left there, when bc is non-zero, and otherwise it keeps its
            ' own figures.
            If Not allocated Then
                WarehouseHelpers.ShowNotice("<" & dr("??????") & " has product " & dr("??????") & "Ϳ", Color.Red)
                If bc <> 0 Then
                    dr("????ֵ??Ǯ") = bc * ConversionUtilities.ToDoubleOrZero(dr("????ֵ??Ǯ"))
                    dr("??????") = Math.Round(ConversionUtilities.ToDoubleOrZero(dr("????????")) / ConversionUtilities.ToDoubleOrZero(dr("??????")), 6)
                Else
                    dr("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dr("????ֵ??Ǯ"))
                    dr("??????") = ConversionUtilities.ToDoubleOrZero(dr("??????"))
                End If
            End If
        Next
        ' The roll-forward below follows ComputeAverageCost but derives no rate, and it rounds the
        ' closing value to 2 places.
        Dim jc As Double = 0
        Dim je As Double = 0
        Dim sl As Double = 0
        Dim dra As DataRow
        For Each dr1 As DataRow In balanceTable.Rows
            dra = balanceTable.NewRow
            For Each dr11 As DataRow In inTable.Rows
                If dr11("??????") < dr1("??????") Then
                    Continue For
                ElseIf DateHelper.GetFirstDayOfMonth(CDate(dr11("??????"))) <> dr1("??????") Then
                    Exit For
                End If
                dra("????????") = ConversionUtilities.ToDoubleOrZero(dra("????????")) + ConversionUtilities.ToDoubleOrZero(dr11("????????"))
                dra("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dra("????ֵ??Ǯ")) + ConversionUtilities.ToDoubleOrZero(dr11("????ֵ??Ǯ"))
            Next
            dr1("????????") = jc
            dr1("??????") = je
            dr1("????ֵ??====") = ConversionUtilities.ToDoubleOrZero(dra("????????"))
            dr1("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dra("????ֵ??Ǯ"))
            For Each dr22 As DataRow In outTable.Rows
                If dr22("??????") < dr1("??????") Then
                    Continue For
                ElseIf DateHelper.GetFirstDayOfMonth(CDate(dr22("??????"))) <> dr1("??????") Then
                    Exit For
                End If
                dra("????????") = ConversionUtilities.ToDoubleOrZero(dra("????????")) + ConversionUtilities.ToDoubleOrZero(dr22("????????"))
                dra("????ֵ??Ǯ") = ConversionUtilities.ToDoubleOrZero(dra("????ֵ??Ǯ")) + ConversionUtilities.ToDoubleOrZero(dr22("????ֵ??Ǯ"))
            Next
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            dr1("????ֵ??????") = ConversionUtilities.ToDoubleOrZero(dra("??????"))
            jc = dr1("??????") + dr1("????????") - dr1("??????")
            je = dr1("????ֵ??Ǯ") + dr1("??????") - dr1("??????")
            dr1("????????") = Math.Round(jc, 4)
            If dr1("????????") <> 0 Then
                dr1("??????") = Math.Round(je, 2)
            Else
                dr1("??????") = 0
            End If
        Next
        Return True
    End Function
    ' ???????????г???????
    Public Function GetVoucherTypeName(ByVal voucherType As String) As String
        ' Maps a voucher code to its paired code, ignoring case. Several codes map both ways, such
        ' as PCSH and PCFH, but others do not: ZCRK maps to KCKS, and KCKS maps to KCYK. Any code
        ' not listed returns "".
        Dim upperType As String = voucherType.ToUpper
        If upperType = "FGRK" Then
            Return "FGFH"
        ElseIf upperType = "WHZZ" Then
            Return "YCYS"
        ElseIf upperType = "ZCRK" Then
            Return "KCKS"
        ElseIf upperType = "PCSH" Then
            Return "PCFH"
        ElseIf upperType = "PCFH" Then
            Return "PCSH"
        ElseIf upperType = "WCRK" Then
            Return "WCCK"
        ElseIf upperType = "ZCCK" Then
            Return "ZCRK"
        ElseIf upperType = "WCCK" Then
            Return "WCRK"
        ElseIf upperType = "DBCK" Then
            Return "DBRK"
        ElseIf upperType = "KCKS" Then
            Return "KCYK"
        ElseIf upperType = "KCYK" Then
            Return "KCKS"
        Else
            Return ""
        End If
    End Function
    ' ???п????????????? 
    Public Function OpenVoucherForm(ByVal voucherNo As String) As Boolean
        ' Opens the form that matches the type stored for voucherNo. Each case checks the view
        ' right, then either brings an existing child window forward or creates a new one, shows
        ' it and stores it in WarehouseHelpers. It then loads the voucher with LoadSpecialVoucher.
        Try
            ' The Case values include table codes such as ZCRK and prefixes made by
            ' BuildDocumentNumber such as ZW and ZK; an empty result from GetRecordValue falls to
            ' Case Else.
            Select Case GetRecordValue(voucherNo) '?????????????Ǽ??????
                Case "ZCRK" '???¿?????
                    If FlagTable.ReadFlag("fInitialData_view") = False Then
                        MessageBox.Show("?????????޹?????ʷ???ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return True
                    End If
                    ' When ActivateChildWindow returns False, no window was brought forward, so a
                    ' new form is created; the call after End If then reaches whichever instance
                    ' the WarehouseHelpers field now holds.
                    If ConversionUtilities.ActivateChildWindow("PURCHASE.F05") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.InitialDataForm = New frmInitialData
                        WarehouseHelpers.InitialDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.InitialDataForm.Show()
                    End If
                    WarehouseHelpers.InitialDataForm.LoadSpecialVoucher(voucherNo)
                Case "WCRK" '???¿?????
                    If FlagTable.ReadFlag("fGoodTransferData_view") = False Then
                        MessageBox.Show("?????????޹??????֮??????????ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("??????ת????ʷ??????") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.GoodTransferDataForm = New frmGoodTransferData
                        WarehouseHelpers.GoodTransferDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.GoodTransferDataForm.Show()
                    End If
                    WarehouseHelpers.GoodTransferDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZCCK" '???ɳ?????
                    If FlagTable.ReadFlag("fAssembleDismountData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ???ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("SALE.F05") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.AssembleDismountDataForm = New frmAssembleDismountData
                        WarehouseHelpers.AssembleDismountDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.AssembleDismountDataForm.Show()
                    End If
                    WarehouseHelpers.AssembleDismountDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZWC" '???ɳ?????
                    If FlagTable.ReadFlag("fPurchaseData_view") = False Then
                        MessageBox.Show("?????????гɱ???ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("SALE.F10") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("?????i?" & voucherNo)
                        WarehouseHelpers.PurchaseDataForm = New frmPurchaseData
                        WarehouseHelpers.PurchaseDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.PurchaseDataForm.Show()
                    End If
                    WarehouseHelpers.PurchaseDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZW" '???ۼǷ?????
                    If FlagTable.ReadFlag("fSellData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ???ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("SELL.F00") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("??????ۡ? " & voucherNo)
                        WarehouseHelpers.SellDataForm = New frmSellData
                        WarehouseHelpers.SellDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.SellDataForm.Show()
                    End If
                    WarehouseHelpers.SellDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZF" '??????????????ɳ?????
                    If FlagTable.ReadFlag("fFinishGoodData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ???ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("ASSEMBLE.F05") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("??????? " & voucherNo)
                        WarehouseHelpers.FinishGoodDataForm = New frmFinishGoodData
                        WarehouseHelpers.FinishGoodDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.FinishGoodDataForm.Show()
                    End If
                    WarehouseHelpers.FinishGoodDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZCLY" '????????
                    If FlagTable.ReadFlag("fMaterialRequisitionData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ??????ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("MATERIALREQ.F05") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼????????Ϊ " & voucherNo)
                        WarehouseHelpers.MaterialRequisitionDataForm = New frmMaterialRequisitionData
                        WarehouseHelpers.MaterialRequisitionDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.MaterialRequisitionDataForm.Show()
                    End If
                    WarehouseHelpers.MaterialRequisitionDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZK" '??????????
                    If FlagTable.ReadFlag("fOtherInStockData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ??????ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("??????????????") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.OtherInStockDataForm = New frmOtherInStockData
                        WarehouseHelpers.OtherInStockDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.OtherInStockDataForm.Show()
                    End If
                    WarehouseHelpers.OtherInStockDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZT" '??????????
                    If FlagTable.ReadFlag("fOtherOutStockData_view") = False Then
                        MessageBox.Show("?????????޸??????????ʷ??????ȡ?????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("??????????????") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.OtherOutStockDataForm = New frmOtherOutStockData
                        WarehouseHelpers.OtherOutStockDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.OtherOutStockDataForm.Show()
                    End If
                    WarehouseHelpers.OtherOutStockDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZP" '?̵?????????
                    If FlagTable.ReadFlag("fInventoryProfitData_view") = False Then
                        MessageBox.Show("?????????޸??????̵???????????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("???̵???????") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.InventoryProfitDataForm = New frmInventoryProfitData
                        WarehouseHelpers.InventoryProfitDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.InventoryProfitDataForm.Show()
                    End If
                    WarehouseHelpers.InventoryProfitDataForm.LoadSpecialVoucher(voucherNo)
                Case "ZL" '?̵???????
                    If FlagTable.ReadFlag("fInventoryLossData_view") = False Then
                        MessageBox.Show("?????????޸??????̵??????????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If ConversionUtilities.ActivateChildWindow("???̵?????????") = False Then '?ж??????????ǷӰ? ?????ǾͲ?Ӱ??
                        WarehouseHelpers.ShowWaitingForm("¼?????? " & voucherNo)
                        WarehouseHelpers.InventoryLossDataForm = New frmInventoryLossData
                        WarehouseHelpers.InventoryLossDataForm.MdiParent = My.Forms.frmMain
                        WarehouseHelpers.InventoryLossDataForm.Show()
                    End If
                    WarehouseHelpers.InventoryLossDataForm.LoadSpecialVoucher(voucherNo)
                ' An unknown type shows a message naming the voucher and returns False.
                Case Else
                    MessageBox.Show("¼???????" & voucherNo & " ???????͸?ʽ??????", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select
            WarehouseHelpers.HideWaitingForm() '?ѵ??ڸ?ת???˵????µ???ִ?иô˲?
        Catch
            ' Any exception returns False without a message.
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Builds a one-line total for the grid: a fixed label ending in |, then tab-separated totals
    ''' of three columns. The third column's total, and its difference from the second, are added
    ''' only when a given column is visible.
    ''' </summary>
    Public Function BuildGridSummary(ByVal grid As DataGridView) As String
        Dim dh As String = ""
        Dim jc As Double = 0
        Dim zs As Double = 0
        Dim js As Double = 0
        Dim np As Double = 0
        Try
            For Each dr As DataGridViewRow In grid.Rows
                jc = jc + ConversionUtilities.ToDoubleOrZero(dr.Cells("????").Value)
                zs = zs + ConversionUtilities.ToDoubleOrZero(dr.Cells("??????").Value)
                js = js + ConversionUtilities.ToDoubleOrZero(dr.Cells("????ֵ??Ǯ").Value)
                ' np is recomputed on each row from the running totals, so after the loop it is
                ' the final difference rounded to 2 places; rows (2, 10.5, 12) and (3, 4, 5) give
                ' jc 5, zs 14.5, js 17 and np 2.5.
                np = Math.Round(js - zs, 2)
            Next
            dh = "?ϼ?|"
            ' jc uses default formatting while zs is fixed to 2 decimals, so the example gives the
            ' label, then tab 5 tab 14.50, and with the column visible also tab 2.50 tab 17.00.
            dh = dh & vbTab & jc & vbTab & zs.ToString("0.00")
            If grid.Columns("???ͨӳ?ļ??֧??").Visible = True Then
                dh = dh & vbTab & np.ToString("0.00") & vbTab & js.ToString("0.00")
            End If
            Return dh
        Catch
            ' On any error only the label is returned, with no totals.
            dh = "?ϼ?|"
            Return dh
        End Try
    End Function
End Module
End Namespace
