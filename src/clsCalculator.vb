Namespace EasyWareHouseManagement
Public Class clsCalculator
    Private fx As System.Collections.Specialized.NameValueCollection
    Private strLeftOperand, strOperator, strInitialFunction, strExpression As String


    Protected Const MAX_LEVEL As Integer = 99 ' Thứ tự ưu tiên của các hàm

    ''' <summary>
    ''' Each row is a name and its priority. A larger number binds tighter in FunctionExecute, and
    ''' MAX_LEVEL marks names that take a parenthesised argument list instead of a left operand. Row
    ''' order also decides matching in GetFunctionName.
    ''' </summary>
    Private Shared tblFuncPriority(,) As Object = {
        {"+", 0},      'cộng
        {"-", 0},      'trừ
        {"*", 1},      'nhân
        {"/", 1},      'Chia lấy phần thương
        {"%", 1},      'Chia lấy phần dư
        {"^", 1},      'Lũy thừa
        {"EXCEPTION", 1},
        {"<>", 2},
        {"<=", 2},
        {"TRUNC", 3},
        {">=", 3},
        {"<", 3},
        {">", 4},
        {"=", 5},
        {"COMMA", MAX_LEVEL},
        {"ROUND", MAX_LEVEL},  'Làm tròn
        {"NUMBER", MAX_LEVEL},
        {"MAX", MAX_LEVEL},    'Số lớn nhất
        {"MIN", MAX_LEVEL},    'Số nhỏ nhất
        {"ABS", MAX_LEVEL},    'TRị tuyệt đối
        {"SUM", MAX_LEVEL},    'Tính tổng
        {"AVG", MAX_LEVEL},    'Tính trung bình cộng
        {"IF", MAX_LEVEL},     'Điều kiện
        {"NOT", MAX_LEVEL},    'Phủ định
        {"AND", MAX_LEVEL},    'AND
        {"OR", MAX_LEVEL},     'OR
        {"SQRT", MAX_LEVEL},   'căn bậc hai
        {"SIN", MAX_LEVEL},    'sin
        {"COS", MAX_LEVEL},    'cos
        {"TAN", MAX_LEVEL},    'tan
        {"EXP", MAX_LEVEL},    'e^x
        {"LOG10", MAX_LEVEL},  'log 10
        {"LOG", MAX_LEVEL}     'log
    }

    ' Tính giá trị của biểu thức
    Public Shared Function Eval(ByVal expression As String, ByVal dataProvider As System.Collections.Specialized.NameValueCollection) As Decimal()
        Return New clsCalculator(expression, dataProvider).Calculate()
    End Function

    ' Khởi tạo
    Public Sub New(ByVal expression As String, ByVal dataProvider As System.Collections.Specialized.NameValueCollection)
        strExpression = expression
        fx = dataProvider

        ' Uppercased so names match the table. Variable keys are therefore looked up in uppercase,
        ' and a match depends on the comparer of the collection.
        strInitialFunction = expression.ToUpper()

        'Nếu có lỗi thì tạo exception
        If SearchClosedParenthesis(strInitialFunction) <> -1 Then
            Throw New Exception("Error when expression (Parenthesis error): " & strExpression & " must have begin and end parenthesis!")
        End If

        ParseFunction()
    End Sub
    ' Lấy các hàm toán tử và giá trị hằng
    Private Sub ParseFunction()
        Dim str As String = ""
        GetFirstFunction(strInitialFunction, strLeftOperand, strOperator, str)
        strInitialFunction = str
    End Sub
    ' Lấy độ ưu tiên của hàm trong mảng hàm 
    Private Shared Function GetFuncPriority(ByVal funcString As String) As Integer
        ' Unary minus binds tighter than any operator but not than a function name.
        If funcString = "NEGATIVE" Then Return MAX_LEVEL - 1
        For i As Integer = 0 To tblFuncPriority.GetLength(0) - 1
            If CStr(tblFuncPriority(i, 0)) = funcString Then
                Return CInt(tblFuncPriority(i, 1))
            End If
        Next i
        Return -1
    End Function
    ' Tách các hàm 
    Private Shared Function GetFunctionName(ByVal expression As String) As String
        For i As Integer = 0 To tblFuncPriority.GetLength(0) - 1
            ' The first entry in table order whose name starts the text wins. That is why "<>" and
            ' "<=" sit before "<", and ">=" before ">"; reordering the table changes how text is
            ' split. A variable whose name begins with an entry name is split at that name.
            If expression.StartsWith(CStr(tblFuncPriority(i, 0))) Then 'startWidth Dùng cho chuỗi kiểm tra xem có bắt đầu từ chuỗi con hay không , trả về True or False
                Return CStr(tblFuncPriority(i, 0)) ' nếu đúng thì return  
            End If
        Next i
        Return Nothing
    End Function
    ' Tìm hàm đầu tiên cần thực thi trong biểu thức 
    Private Sub GetFirstFunction(ByVal funcString As String, ByRef firstFunc As String, ByRef firstParameter As String, ByRef nextFuncString As String)
        nextFuncString = funcString
        firstFunc = String.Empty
        firstParameter = Nothing
        While nextFuncString <> String.Empty
            firstParameter = GetFunctionName(nextFuncString)
            If firstParameter <> Nothing Then
                nextFuncString = nextFuncString.Substring(firstParameter.Length, nextFuncString.Length - firstParameter.Length)
                Exit While
            Else
                firstFunc += nextFuncString.Chars(0)
                nextFuncString = nextFuncString.Substring(1, nextFuncString.Length - 1)
            End If
        End While
        'Cắt chuỗi
        firstFunc = firstFunc.Trim()
        nextFuncString = nextFuncString.Trim()
    End Sub
    ' Tính giá trị của biểu thức
    Public Function Calculate() As Decimal()
        ' No operator or function name was found, so the whole text must be a number or a variable
        ' name. VB treats an empty string as equal to Nothing here.
        If strOperator = Nothing Then ' Nếu hàm tìm được không có gì ....tức là có thể là biến 
            Dim value As Decimal = 0 ' thì gán value = 0
            Try
                ' Decimal.Parse follows the current culture, so the accepted decimal and group
                ' separators depend on it. A missing key makes fx return Nothing, the second parse
                ' fails, and the error below is raised.
                value = Decimal.Parse(strLeftOperand) ' rồi lấy giá trị 
            Catch
                Try
                    value = Decimal.Parse(fx(strLeftOperand)) ' lấy ra giá trị tương ứng với key bên fx 
                Catch
                    Throw New Exception("Error when expression " & strExpression & ": can not parse parameter " & strLeftOperand)
                End Try
            End Try
            Return New Decimal(0) {value}
        End If
        If GetFuncPriority(strOperator) <> MAX_LEVEL Then ' là các phép toán tử 
            ' An operator other than "-" with empty text on its left is rejected here.
            If strOperator <> "-" And strLeftOperand = String.Empty Then ' nếu tìm được phép toán tử mà phía trước lại không có biểu thức thì sẽ có lỗi xảy ra
                Throw New Exception("Error when expression """ & strExpression & """ - " & strOperator & " must have right parameter!")
            Else
                If strOperator = "-" And strLeftOperand = String.Empty Then 'Nếu là "-" thì ...bởi vì trước nó phần tử là số dương 
                    strOperator = "NEGATIVE"
                    strLeftOperand = "0"
                End If
                ' An operator with nothing on its right is rejected too.
                If strInitialFunction = String.Empty Then
                    Throw New Exception("Error when expression """ & strExpression & """ - " & strOperator & " must have right parameter!")
                Else
                    Return FunctionExecute() 'còn nếu có vế phải thì thực hiện hàm function excute để xử lý . 
                End If
            End If
        Else
            ' Text before a function name is not allowed; the function must open its segment.
            If strLeftOperand <> String.Empty Then
                Throw New Exception("Error when expression """ & strExpression & """ - can not use expression before """ & strOperator & """!")
            Else
                Return FunctionWithParameterProcess() ' Nếu trước nó không có biểu thức thì ...
            End If
        End If
    End Function
    ' Xử lý các trường hợp toán tử có tham số bên trong biểu thức lẻ ....
    Private Function FunctionWithParameterProcess() As Decimal()
        Dim nextIndex As Integer = SearchClosedParenthesis(strInitialFunction)
        If nextIndex = -1 Then
            Throw New Exception("Error when expression """ & strExpression & """ - after function must have begin and closed parenthesis!")
        End If
        Dim params As String = strInitialFunction.Substring(0, nextIndex)
        ' When the closing parenthesis is the last character, the function value is the whole
        ' result.
        If nextIndex = strInitialFunction.Length - 1 Then 'Kiem tra neu ham nay la con cuoi thi thoi, ko can xet tiep nua
            Return FuncExc(strOperator, params)
        Else
            'Có biểu thức đằng sau
            Dim firstFunc As String = ""
            Dim firstParameter As String = ""
            Dim nextFunc As String = ""
            strInitialFunction = strInitialFunction.Substring(nextIndex + 1, strInitialFunction.Length - nextIndex - 1)
            GetFirstFunction(strInitialFunction, firstFunc, firstParameter, nextFunc)
            ' Must run before strOperator is replaced below, because FuncExc reads the function
            ' name from that field.
            Dim out As Decimal() = FuncExc(strOperator, params)
            ' The function value becomes the left operand of the operator that follows, and
            ' evaluation continues recursively.
            strLeftOperand = out(out.Length - 1).ToString()
            ' After the argument list only an operator may follow.
            If (firstParameter = Nothing) Then
                Throw New Exception("Error when expression """ & strExpression & """ - other function must follow function!")
            Else
                strOperator = firstParameter
                strInitialFunction = nextFunc
                Return Calculate()
            End If

        End If
    End Function
    ' Tìm dấu đóng ngoặc tương ứng, ví dụ "(('A' + 'B')* SUM(80,'A',90)+1) * 123)" nên từ dấu ( ở giữa biểu thức phía trước cần tìm dấu đóng ngoặc tương ứng là ) 
    'Hàm sẽ trả về vị trí của dấu đóng ngoặc đó
    Private Function SearchClosedParenthesis(ByVal exp As String) As Integer
        Dim iOpenFunc As Integer = 0 ' Số dấu mở ngoặc đang mở
        For i As Integer = 0 To exp.Length - 1
            If exp.Chars(i) = ")" Then ' tồn tại đóng ngoặc
                If iOpenFunc = 0 Then 'nhưng chẳng có mở ngoặc thì trả về chính nó vị trí của nó 
                    Return i
                Else
                    iOpenFunc -= 1  ' còn không thì trừ những mở ngoặc đi 
                End If
            End If
            If exp.Chars(i) = "(" Then
                iOpenFunc += 1
            End If
        Next i
        Return -1
    End Function
    ' Xử lý các biểu thức toán tử đơn mà phía trước nó là các biểu thức vế trái đi ... "sử dụng đệ quy " 
    Private Function FunctionExecute() As Decimal() '  9*6 - 5*15 -2 + 4*9
        Dim firstFunc As String = ""
        Dim firstParameter As String = ""
        Dim nextFunc As String = ""
        Dim out As Decimal()
        Dim paramValues As Decimal()
        GetFirstFunction(strInitialFunction, firstFunc, firstParameter, nextFunc)
        ' The operator is applied now when nothing follows or the next operator binds no tighter,
        ' which gives left-to-right order for equal priorities. "2+3*4" takes the other branch:
        ' "3*4" = 12 is evaluated on its own, then 2 + 12 = 14.
        If firstParameter = Nothing Or GetFuncPriority(strOperator) >= GetFuncPriority(firstParameter) Then ' Kiểm tra xem có tồn tại phép toán tử phía sau hay không hay là độ ưu tiên ( bé hơn so với phepas toán tử đang xét )
            out = CalculateImplement(strOperator, strLeftOperand, firstFunc) ' thực hiện phép tính tương ứng với toán tử nó 

        Else ' đang xét phép toán tử lớn hơn phép toán tử đằng trước
            Dim exp As String = firstFunc
            ' Keeps pulling operands into exp while the following operator binds tighter than the
            ' current one and text remains.
            While GetFuncPriority(strOperator) < GetFuncPriority(firstParameter) And nextFunc <> String.Empty
                exp += firstParameter
                ' A MAX_LEVEL name is copied together with its text up to its closing parenthesis,
                ' so its parameters are evaluated with it.
                If GetFuncPriority(firstParameter) = MAX_LEVEL Then 'Nếu gặp hàm có độ ưu tiên cao nhất
                    Dim closedParenthesisIndex As Integer = SearchClosedParenthesis(nextFunc)
                    exp += nextFunc.Substring(0, closedParenthesisIndex + 1)
                    nextFunc = nextFunc.Substring(closedParenthesisIndex + 1)
                End If ' và tiếp tục lấy các phần tử tiếp theo để vơi vào nhau 
                GetFirstFunction(nextFunc, firstFunc, firstParameter, nextFunc) ' Thực hiện lặp đi lặp lại như thế ....lấy từng phần tử một đưa vào biểu thức
                exp += firstFunc
            End While
            paramValues = New clsCalculator(exp, fx).Calculate() ' tính riêng biểu thức vế phải có độ ưu tiên cao hơn
            out = CalculateImplement(strOperator, strLeftOperand, paramValues(paramValues.Length - 1).ToString())
            ' trả lại out  và bắt đầu đưa kết quả trả về như tham số vế trái của hàm tiếp theo nó trong mảng out .....
        End If
        strLeftOperand = out(out.Length - 1).ToString()
        strOperator = firstParameter
        strInitialFunction = nextFunc ' còn lại đây là phần chưa xử lý đến và được bắt đầu để xử lý tiếp 

        ' đưa lần lượt xử lý kí tự đến sau đồng thời + thêm out 
        paramValues = Calculate()

        ' New Decimal(n) {} holds n + 1 elements, so this has out.Length - 1 + paramValues.Length
        ' slots. The last value of out is dropped because it became the left operand of the rest;
        ' out {2, 3} and paramValues {7} give {2, 7}.
        Dim result As Decimal() = New Decimal(out.Length - 1 + paramValues.Length - 1) {} ' ghép các giá trị của out và paramValues

        For i As Integer = 0 To out.Length - 2
            result(i) = out(i)
        Next i
        For i As Integer = 0 To paramValues.Length - 1
            result(out.Length - 1 + i) = paramValues(i)
        Next i
        Return result
    End Function
    'Thực hiện tính toán với các hàm VD SIN 
    Private Function FuncExc(ByVal strFunc As String, ByVal paramString As String) As Decimal()
        Dim calc As New clsCalculator(paramString, fx) ' tạo đối tượng để tính toán tham số truyền vào cái gia trị mà cần tính ví dụ 
        Dim params As Decimal() = calc.Calculate() ' tại đây đà cò thể có đc nhiều tham số ví dụ 1,2,3
        ' Single-parameter functions use the last value; the functions that check params.Length
        ' reject extra values first.
        Dim param As Decimal = params(params.Length - 1) 'Lấy giá trị truyền vào của tham số cuối cùng tạm thời
        ' Nothing makes this 0, the starting total for SUM and AVG.
        Dim outParam As Decimal = Nothing 'Giá trị trả về
        ' This switches on the field strOperator, not on strFunc, so callers must run FuncExc
        ' before they overwrite strOperator. A name with no Case returns 0.
        Select Case (strOperator)
            Case "COMMA"
                outParam = param

        'Hàm có 1 tham số truyền vào
            Case "ROUND"
                If params.Length > 2 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - ROUND does not have more than two parameters!")
                End If
                ' Decimal.Round rounds half to even: ROUND(2.5) gives 2 and ROUND(2.345, 2) gives
                ' 2.34. The digit count goes through Convert.ToInt32 and must be 0 to 28.
                If params.Length = 1 Then 'Lấy mặc định làm tròn đến hàng đơn vị
                    outParam = Decimal.Round(param, 0)
                Else
                    outParam = Decimal.Round(params(0), Convert.ToInt32(params(1))) ' tức là dùng làm tròn
                End If

            Case "NUMBER"
                If params.Length > 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - NUMBER does not have more than one parameter!")
                End If
                ' Drops the fraction toward zero: NUMBER(-2.7) gives -2.
                outParam = Decimal.Truncate(param)  ' truncate này cũng có nghĩa tương tự như là phép chia lấy phần nguyên
            Case "MAX" 'Số lớn nhất trong các số, ít nhất 2 số
                If params.Length < 2 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - MAX must have more than one parameter!")
                End If
                outParam = params(0) 'Mặc định số đầu tiên là số lớn nhất

                For i As Integer = 1 To params.Length - 1
                    If params(i) > outParam Then ' nếu số phía sau mà lớn hơn số đầu tiên thì mần 
                        outParam = params(i) ' chuyển và so sánh tiếp so từng số một rồi so sánh với với số đầu tiên 
                    End If
                Next i

            Case "MIN" 'Số nhỏ nhất trong các số, ít nhất 2 số
                If params.Length < 2 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - MIN must have more than one parameter!")
                End If
                outParam = params(0) 'Mặc định số đầu tiên là số small nhất
                For i As Integer = 1 To params.Length - 1
                    If params(i) < outParam Then
                        outParam = params(i)
                    End If
                Next i

            Case "ABS"
                If params.Length > 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - ABS must only have one parameter!")
                End If
                outParam = Math.Abs(param) ' có 1 tham số thì ...đưa qua hàm 

            Case "SUM"
                For Each p As Decimal In params 'tính tổng các phần tử của mảng tham số truyền vào 
                    outParam += p
                Next p

            Case "AVG"
                For Each p As Decimal In params
                    outParam += p
                Next p
                ' Calculate always returns at least one value, so this never divides by zero. AVG
                ' of 2, 4, 9 is 15 / 3 = 5.
                outParam /= params.Length

            Case "IF" ' có 3 tham số truyền vào 
                If params.Length <> 3 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - IF must have 3 parameters!")
                End If
                If CheckIf(params(0)) Then ' tham số đầu tiên là gi trị điều kiện nếu thỏa mãn thực hiện tham số đẹp phía bên phải 
                    outParam = params(1)
                Else
                    outParam = params(2)
                End If

            Case "NOT" ' hàm phủ định 
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - NOT must only have one parameter!")
                End If
                If CheckIf(params(0)) Then
                    outParam = 0
                Else
                    outParam = 1
                End If

            Case "OR" ' ít nhất 1 tham số thỏa mãn thì trả lại 1 rồi 
                If params.Length < 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - OR must have 1 or more than parameters!")
                End If
                ' If no parameter is true, the loop falls through and 0 is returned.
                For Each p As Decimal In params
                    If CheckIf(p) Then
                        Return New Decimal(0) {1}
                    End If
                Next p

            Case "AND" 'Tất cả đều thỏa mãn thì return mới được 1
                If params.Length < 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - AND must have 1 or more than parameters!")
                End If
                For Each p As Decimal In params
                    If Not CheckIf(p) Then
                        Return New Decimal(0) {0}
                    End If
                Next p
                outParam = 1

            Case "SQRT" ' Căn bậc 2
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - SQRT must only have one parameter!")
                End If
                ' The Double result is converted back to Decimal, and NaN or infinity, as from
                ' SQRT(-1) or LOG(0), throws OverflowException. SIN, COS and TAN take radians.
                outParam = Math.Sqrt(param)

            Case "SIN" 'Hàm sin
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - SIN must only have one parameter!")
                End If
                outParam = Math.Sin(param)

            Case "COS" 'Hàm cos
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - COS must only have one parameter!")
                End If
                outParam = Math.Cos(param)

            Case "TAN" 'Hàm tang
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - TAN must only have one parameter!")
                End If
                outParam = Math.Tan(param)

            Case "EXP" 'e^x
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - EXP must only have one parameter!")
                End If
                outParam = Math.Exp(param)


            Case "LOG"
                If params.Length > 2 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - LOG does not have more than two parameters!")
                End If
                If params.Length = 1 Then 'Log co so mac dinh e
                    outParam = Math.Log(param)

                Else
                    ' params(0) is the value and params(1) the base, so LOG(8, 2) gives 3.
                    outParam = Math.Log(params(0), params(1))
                End If

            Case "LOG10"
                If params.Length <> 1 Then
                    Throw New Exception("Error when expression """ & strExpression & """ - LOG10 must only have one parameter!")
                End If
                outParam = Math.Log10(param)

        End Select
        Return New Decimal(0) {outParam}
    End Function
    ' Kiểm tra xem biểu thức có đúng hay không ....
    Private Function CheckIf(ByVal value As Decimal) As Boolean
        ' True only when the value converts to exactly 1. Convert.ToInt32 rounds half to even, so
        ' 0.6 and 1.4 count as true while 2, 1.5 and -1 count as false. Values outside the Int32
        ' range throw OverflowException.
        Return (Convert.ToInt32(value) = 1)
    End Function
    ' Xư lý tính toán cho các phép toán tử 2 biến 
    Private Function CalculateImplement(ByVal paramOp As String, ByVal strFunc As String, ByVal strExp As String) As Decimal()
        Dim parseValue As Decimal = 0
        Dim funcValue As Decimal = 0
        Try
            funcValue = Decimal.Parse(strFunc) ' parse value cho nó phần tử phía trước (vế trái )
        Catch
            ' For EXCEPTION an unparsable left side stays 0 instead of raising an error.
            If paramOp <> "EXCEPTION" Then ' nếu không rơi vào trường hợp ngoại lệ thì Parse lấy giá trị trong dữ liệu truyền vào 
                Try
                    funcValue = Decimal.Parse(fx(strFunc)) 'nếu parse sai thì lấy ngay trong mảng ...thông qua key mà truyền vào 
                Catch
                    Throw New Exception("Error when expression """ & strExpression & """ - can't parse parameter " & strFunc)
                End Try
            End If
        End Try
        Dim paramValue As Decimal ' Xử lý và parse vế phải - giá trị tham số truyền vào 
        Try
            paramValue = Decimal.Parse(strExp)
        Catch
            Try
                paramValue = Decimal.Parse(fx(strExp))
            Catch
                Throw New Exception("Error when expression """ & strExpression & """ - can't parse parameter " & strExp)
            End Try
        End Try

        ' Switches on the field strOperator, so that field has to hold the operator being applied
        ' when this is called.
        Select Case strOperator
            Case "NEGATIVE"
                parseValue = -paramValue
            Case "+"
                parseValue = funcValue + paramValue
            Case "-"
                parseValue = funcValue - paramValue
            Case "*"
                parseValue = funcValue * paramValue
            Case "/"
                ' A zero right operand throws DivideByZeroException here and for "%".
                parseValue = funcValue / paramValue
            Case "%"
                parseValue = funcValue Mod paramValue
            Case "^"
                ' Computed in Double; a result outside the Decimal range, or NaN, throws
                ' OverflowException in CDec.
                parseValue = CDec(Math.Pow(funcValue, paramValue))
            Case "EXCEPTION"
                ' Both operands are returned so the caller keeps the left value in the result
                ' list.
                Return New Decimal(1) {funcValue, paramValue}
            Case "="
                ' Comparisons yield 1 or 0, the values CheckIf treats as true and false.
                parseValue = IIf(funcValue = paramValue, 1, 0)
            Case "<>"
                parseValue = IIf(funcValue <> paramValue, 1, 0)
            Case "<"
                parseValue = IIf(funcValue < paramValue, 1, 0)
            Case ">"
                parseValue = IIf(funcValue > paramValue, 1, 0)
            Case ">="
                parseValue = IIf(funcValue >= paramValue, 1, 0)
            Case "<="
                parseValue = IIf(funcValue <= paramValue, 1, 0)
        End Select
        Return New Decimal(0) {parseValue}
    End Function


End Class
End Namespace
