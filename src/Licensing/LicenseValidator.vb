Namespace Licensing
''' <summary>
''' Reads licensing data from the AuthInfo and ShopList tables through OleDb, rebuilds codes from
''' the machine hardware and the stored dates, and checks them against the stored values.
''' CheckLicense or LoadLicenseStatus must run first: they fill the private date and code fields,
''' refresh UsageCount (CheckLicense only) and set lastMessage. IsLicenseValid then reads that
''' message and the shop count to decide. DeriveExpectedKey only computes a real key when
''' LastCheckTicks was set just before the call from the current time. It also clears
''' LastCheckTicks, so each key needs a fresh stamp.
''' </summary>
Module LicenseValidator
    ''' <summary>
    ''' Upper bound for UsageCount in IsLicenseValid; a count equal to this value still passes.
    ''' </summary>
    Public Const MaxUsageCount As Byte = 6 '分店数量
    ''' <summary>
    ''' Filled by GetShopCount inside CheckLicense; stays 0 until CheckLicense has run.
    ''' </summary>
    Public UsageCount As Integer = 0
    Public StatusFlag As Short = 0

    '用户许可相关变量
    Public LastCheckTicks As Long = 0
    Public ErrorMessage As String = "授权有误，请联系开发商"
    Public SerialNumber As String = ""
    Public RegistrationName As String = ""
    Public ActivationCode As String = ""
    Public MachineId As String = ""

    ''' <summary>
    ''' Written by CheckLicense in encoded form and by LoadLicenseStatus as plain text;
    ''' IsLicenseValid compares it only against encoded values.
    ''' </summary>
    Private lastMessage As String = "授权有误，请联系开发商"     '操作信息
    Private accountCode As String = ""    '用户编号
    Private startDateText As String = ""    '授权开始时间
    Private expiryDateText As String = ""    '软件到期日期
    Private expiryCode As String = ""    '软件到期密码(根据到期日期生成) 

    '取最后操作信息
    Public Function GetStatusMessage() As String
        ' Returns whatever the last CheckLicense or LoadLicenseStatus call stored, so its form
        ' depends on which of the two ran.
        Return lastMessage
    End Function
    '取用户信息
    Public Function GetErrorMessage() As String
        Return ErrorMessage
    End Function
    Public Function GetStartDate() As String
        Return startDateText
    End Function
    Public Function GetExpiryDate() As String
        Return expiryDateText
    End Function


    '检查用户合法性
    Public Function IsLicenseValid() As Boolean
        Try
            '根据操作信息
            Select Case GetStatusMessage()
                ' Both cases encode the literal with the same Encode call that CheckLicense uses,
                ' so they only match messages set by CheckLicense, not the plain text from
                ' LoadLicenseStatus.
                Case Constants.PasswordHasher.Encode("只是扫描，不是唯一分店")
                    Return True
                Case Constants.PasswordHasher.Encode("软件授权已到期")
                    MessageBox.Show("软件授权已到期,请联系开发商", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select


            '检查用户分店个数是否满足要求
            If UsageCount <= MaxUsageCount Then
                Return True
            Else
                ' Reached when UsageCount exceeds MaxUsageCount, e.g. 7 shops against the limit of
                ' 6.
                MessageBox.Show("授权分店数小于实际分店总数，请联系开发商。", AppInfo.AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

        Catch
            Return False
        End Try
    End Function

    '检查用户机器码
    Public Function ComputeMachineCode() As String
        ' Builds an eight-digit machine code, or returns an empty string when the hardware flag is
        ' not "#", the collected text is empty, or any step throws.
        Dim code As String = ""
        Dim product As Double = 1.0
        Try
            '收集机器信息

            If Environment2.PathHelper.HardwareFlag = "#" Then
                ' Each of the eight hardware strings contributes at most its first 20 characters,
                ' so the joined text is at most 160 characters.
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo1, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo2, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo3, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo4, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo5, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo6, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo7, 20)
                code = code + Text.StringHelper.TakeLeft(Environment2.PathHelper.HardwareInfo8, 20)
            Else
                Return ""
            End If

            If code.Length = 0 Then Return ""


            Dim character As Char
            Dim i As Integer

            For Each character In code
                ' Multiplies the character codes together, dividing by 1e9 whenever the running
                ' product passes that mark, so it stays within a bounded range instead of growing
                ' without limit.
                product = System.Math.Abs(Asc(character)) * product
                If product > 1000000000 Then product = product / 1000000000
            Next

            ' Drops non-digit characters from the product's text; e.g. 123.456 becomes "123456".
            code = Text.StringHelper.KeepDigits(product.ToString)

            If code.Length >= 8 Then
                code = Text.StringHelper.TakeLeft(code, 8)
            Else
                '少于8位数则在尾部补足
                For i = 8 - code.Length To 1 Step -1
                    ' Pads short codes with a descending count: six digits "123456" get "2" then
                    ' "1", giving "12345621".
                    code = code + i.ToString
                Next
            End If

            Return (code)

        Catch
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Sums each digit raised to the power of its position minus one, then maps the total into 1 to
    ''' 936. For example, "12" gives 1^0 + 2^1 = 3, returned as "4". Any non-digit character makes
    ''' CLng throw and yields an empty string.
    ''' </summary>
    Public Function ComputeChecksum(ByVal value As String) As String
        Try
            Dim position As Long
            Dim total As Long
            Dim source As String = value
            total = 0

            For position = 1 To Len(source)
                total = CLng(total + System.Math.Pow(CLng(Mid(source, CInt(position), 1)), position - 1))
            Next

            Return CStr(total Mod 936 + 1)
        Catch
            Return ""
        End Try
    End Function

    '由机器码生成验证码
    Public Function DeriveExpectedKey(ByVal machineCode As String) As String
        ' Turns the first and last four digits of a machine code into a key. It is compared with
        ' the Account column by CheckLicense and LoadLicenseStatus.
        Dim value As Double
        Dim leftPart As Long
        Dim rightPart As Long
        Dim keyText As String

        ' Unless the caller stored the current time stamp in LastCheckTicks just before calling,
        ' the method returns eight random digits, which will not match a real account code.
        If LastCheckTicks <> CLng(System.Math.Pow(Now.ToOADate, 0.5) * 1000000) Then
            Application.DoEvents()
            Return RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit()
        End If
        ' Clearing the stamp means a second call without a fresh stamp takes the random branch,
        ' since the computed value is never 0.
        LastCheckTicks = 0

        Try
            ' Example with code "01000100": sqrt(100)*31415 = 314150, and digits 3 to 6 give 4150.
            ' The right side, sqrt(100)*27182 = 271820, gives 1820.
            value = System.Math.Pow(CDbl(Text.StringHelper.TakeLeft(machineCode, 4)), 0.5) * 31415
            leftPart = CLng(Mid(Text.StringHelper.KeepDigits(CStr(value)), 3, 4))

            value = System.Math.Pow(CDbl(Text.StringHelper.TakeRight(machineCode, 4)), 0.5) * 27182
            rightPart = CLng(Mid(Text.StringHelper.KeepDigits(CStr(value)), 3, 4))

            ' Continuing the example, 4150*1820 = 7553000, and its last eight characters are
            ' "7553000".
            keyText = Right(CStr(leftPart * rightPart), 8)

            Return CLng(keyText)
        Catch ex As Exception
            ' Logs the error and returns 0, which converts to "0" for the string comparison in the
            ' callers.
            Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, "函数：GetKey111", MessageBoxIcon.Exclamation, False)
            Return 0
        End Try

    End Function

    Public Function BuildDateBasedCode(ByVal accountNumber As Long, ByVal startDate As Date, ByVal endDate As Date) As String
        ' Clears the time stamp, so a later DeriveExpectedKey call without a fresh stamp returns
        ' random digits.
        LastCheckTicks = 0
        Dim value As Double
        Dim part As String = ""
        Dim result As String = ""
        value = 0

        Try
            '写入授权起始日期

            value = (startDate.ToOADate + startDate.ToOADate) * System.Math.Pow(accountNumber, 0.45) * 324
            ' Takes up to five digits starting at the fourth digit and reverses them. This gives a
            ' five-character segment when the value has at least eight digits, and a shorter one
            ' otherwise.
            part = Text.StringHelper.KeepDigits(CStr(value))
            part = Mid(part, 4, 5)
            part = StrReverse(part)
            result = part

            '写入软件到期日期
            value = (endDate.ToOADate - startDate.ToOADate) * System.Math.Pow(accountNumber, 0.55) * 261629
            ' The second segment depends on the licence length in days and the account number. The
            ' result is the start segment followed by this one.
            part = Text.StringHelper.KeepDigits(CStr(value))
            part = Mid(part, 4, 5)
            part = StrReverse(part)
            result = result + part

            Return (result)
        Catch
            Return ""
        End Try


    End Function

    '从数据库中读取授权信息
    Public Function CheckLicense() As Boolean
        ' A successful HID device check sets its own status and skips the database checks
        ' entirely.
        Try

            '根据操作信息
            If HidSecureChannel.HidDeviceHelper.VerifyDevice() Then
                lastMessage = Constants.PasswordHasher.Encode("软件标识")
                Return True
            End If
        Catch
        End Try

        Try

            '获取当前分店总数
            UsageCount = GetShopCount()

            ' The shop count is refreshed before reading AuthInfo, so IsLicenseValid sees the
            ' current number of shops.
            Dim sql As String = "select * from AuthInfo"
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As New DataTable
            adapter.Fill(table)

            If table.Rows.Count > 0 Then

                ' Only the first AuthInfo row is read; any further rows are ignored.
                accountCode = CStr(table.Rows(0).Item("Account"))
                startDateText = CStr(table.Rows(0).Item("authStartTime"))
                expiryDateText = CStr(table.Rows(0).Item("OlCrz3j"))
                expiryCode = CStr(table.Rows(0).Item("wdTialCode1"))

                '1. 检查用户编号
                LastCheckTicks = CLng(System.Math.Pow(Now.ToOADate, 0.5) * 1000000)

                ' The stamp is taken just before the call so DeriveExpectedKey produces the real
                ' key rather than random digits.
                If accountCode.Length = 0 OrElse DeriveExpectedKey(ComputeMachineCode()) <> accountCode Then
                    lastMessage = Constants.PasswordHasher.Encode("授权验证错误，请联系开发商。")
                    Return True
                End If

                '2. 检查授权日期
                If IsDate(startDateText) = False OrElse IsDate(expiryDateText) = False OrElse expiryCode.Length = 0 Then
                    lastMessage = Constants.PasswordHasher.Encode("授权信息不完整，请联系开发商。")
                    Return True

                ElseIf CDate(startDateText) < CDate("#2004-06-01#") OrElse CDate(startDateText) < CDate("#2004-06-01#") Then
                    lastMessage = Constants.PasswordHasher.Encode("授权时间错误，请联系开发商。")
                    Return True

                ElseIf CDate(startDateText) > CDate(startDateText) Then
                    lastMessage = Constants.PasswordHasher.Encode("时间不能回打")
                    Return True

                ElseIf GetRemainingDays() > 60 Then
                    lastMessage = Constants.PasswordHasher.Encode("远程授权注册")
                    Return True

                End If

                LastCheckTicks = CLng(System.Math.Pow(Now.ToOADate, 0.5) * 1000000)


                Dim token As String = DateUtilities.DateHelper.BuildSeededToken(CLng(accountCode), CDate(startDateText), CDate(expiryDateText))
                ' An empty token never counts as a match, even against an empty stored code.
                If token.Length > 0 AndAlso token = expiryCode Then

                    '判断是否到期
                    If DateDiff(DateInterval.Day, CDate(expiryDateText), Today) < 1 Then
                        ' DateDiff counts days from expiry to today. A result below 1 means today
                        ' is on or before expiry, and 1 to 29 days past expiry take the next
                        ' branch. For example, 10 days past gives 10 and the second message.
                        lastMessage = Constants.PasswordHasher.Encode("软件即将过期，请尽快与软件提供商联系，购买正版软件，以享受本软件的正常维护与升级。")

                    ElseIf DateDiff(DateInterval.Day, CDate(expiryDateText), Today) < 30 Then
                        lastMessage = Constants.PasswordHasher.Encode("软件已进入试用期，请尽快与软件提供商联系，购买正版软件，以享受本软件的正常维护与升级。")

                    Else
                        lastMessage = Constants.PasswordHasher.Encode("授权完毕")
                    End If

                Else

                    lastMessage = Constants.PasswordHasher.Encode("到期日期密码有误，请联系开发商。")

                End If

                ' Every outcome that reads the table returns True; callers learn the result only
                ' from lastMessage.
                Return True

            Else
                lastMessage = Constants.PasswordHasher.Encode("无授权信息，请联系开发商。")

                Return True
            End If

        Catch
            ' Only a thrown exception returns False, with lastMessage set to the encoded
            ' database-error text.
            lastMessage = Constants.PasswordHasher.Encode("访问数据库出现异常，错误信息：")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Runs the same checks as CheckLicense, but without the HID device step or the shop-count
    ''' refresh. It stores plain-text messages and, on an exception, sets ErrorMessage instead of
    ''' lastMessage.
    ''' </summary>
    Public Function LoadLicenseStatus()
        Try
            Dim sql As String
            Dim randomText As String
            Dim token As String

            randomText = RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit() + RandomDigit()

            sql = "select * from AuthInfo"
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As New DataTable
            adapter.Fill(table)

            If table.Rows.Count > 0 Then
                accountCode = CStr(table.Rows(0).Item("Account"))
                startDateText = CStr(table.Rows(0).Item("authStartTime"))
                expiryDateText = CStr(table.Rows(0).Item("OlCrz3j"))
                expiryCode = CStr(table.Rows(0).Item("wdTialCode1"))

                '1. 检查用户编号
                LastCheckTicks = CLng(System.Math.Pow(Now.ToOADate, 0.5) * 1000000)

                ' The stamp set just above lets DeriveExpectedKey compute the real key for this
                ' comparison.
                If accountCode.Length = 0 OrElse DeriveExpectedKey(ComputeMachineCode()) <> accountCode Then
                    lastMessage = "授权验证错误，请联系开发商。"
                    Return True
                End If

                '2. 检查授权日期
                If IsDate(startDateText) = False OrElse IsDate(expiryDateText) = False OrElse expiryCode.Length = 0 Then
                    lastMessage = "授权信息不完整，请联系开发商。"
                    Return True

                ElseIf CDate(startDateText) < CDate("#2004-06-01#") OrElse CDate(startDateText) < CDate("#2004-06-01#") Then
                    lastMessage = "授权时间错误，请联系开发商。"
                    Return True

                ElseIf CDate(startDateText) > CDate(startDateText) Then
                    lastMessage = "时间不能回打"
                    Return True

                ElseIf GetRemainingDays() > 60 Then
                    lastMessage = "远程授权注册"
                    Return True
                End If

                LastCheckTicks = CLng(System.Math.Pow(Now.ToOADate, 0.5) * 1000000)

                token = DateUtilities.DateHelper.BuildSeededToken(CLng(accountCode), CDate(startDateText), CDate(expiryDateText))
                If token.Length > 0 AndAlso token = expiryCode Then

                    '判断是否到期
                    If DateDiff(DateInterval.Day, CDate(expiryDateText), Today) < 1 Then
                        lastMessage = "软件即将过期，请尽快与软件提供商联系，购买正版软件，以享受本软件的正常维护与升级。"

                    ElseIf DateDiff(DateInterval.Day, CDate(expiryDateText), Today) < 30 Then
                        lastMessage = "软件已进入试用期，请尽快与软件提供商联系，购买正版软件，以享受本软件的正常维护与升级。"

                    Else
                        lastMessage = "授权完毕"
                    End If

                Else

                    lastMessage = "到期日期密码有误,请联系开发商"

                End If

                Return True

            Else
                lastMessage = "无授权信息，请联系开发商。"
                Return True
            End If

        Catch
            ErrorMessage = "访问数据库出现异常，错误信息："
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the days from today to the first ShopList row's authStartTime, positive when that
    ''' date lies ahead, and 0 when the table is empty.
    ''' </summary>
    Private Function GetRemainingDays() As Integer
        Try
            Dim sql As String = "select * from ShopList"
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As New DataTable
            adapter.Fill(table)
            If table.Rows.Count = 0 Then
                Return 0
            End If
            Return CInt(DateDiff(DateInterval.Day, Today, CDate(table.Rows(0).Item("authStartTime"))))
        Catch
            ' On any error it returns 96959, which exceeds 60, so the callers take their > 60
            ' branch.
            Return 96959
        End Try
    End Function

    ''' <summary>
    ''' Counts ShopList rows, leaving out one row when the first row's ShopEndDate equals the fixed
    ''' date 2004-5-30.
    ''' </summary>
    Private Function GetShopCount() As Integer
        Try
            Dim sql As String
            '取分店数量 
            sql = "select * from ShopList"
            Dim adapter As New OleDb.OleDbDataAdapter(sql, AppInfo.AppConfig.GetConnection())
            Dim table As New DataTable
            adapter.Fill(table)

            If table.Rows.Count = 0 Then
                '没有买分店
                Return 0
            ElseIf table.Rows(0).Item("ShopEndDate") = CDate("#2004-5-30#") Then
                '分店还没有运行时间
                Return (table.Rows.Count - 1)
            Else
                Return table.Rows.Count
            End If
        Catch
            ' Any failure returns 96959, which is above MaxUsageCount, so IsLicenseValid then
            ' reports too many shops.
            Return 96959
        End Try
    End Function

    ''' <summary>
    ''' Rnd with a positive argument returns the next value in [0, 1). Scaling by 9 and rounding
    ''' with CInt gives a digit from 0 to 9, returned as text.
    ''' </summary>
    Private Function RandomDigit() As String
        Return CInt(Rnd(Now.ToOADate) * 9)
    End Function

End Module
End Namespace
