' Evaluates calculator expressions by recursive descent and runs the form that feeds them.
' Calculate resets the shared parse state, reads the first token with ExtractToken and calls GetM,
' which descends through GetP, GetE, GetT and GetF in order of rising precedence. PostToken
' handles what may follow a finished operand: unit conversion, factorial, powers and implied
' products. The levels pass no parameters and share Value, the current token in OutputString and
' the read position, so each level must consume exactly the tokens it handles. Every level catches
' its own exceptions and returns 0, and Calculate yields 0 unless parsing stops at the end of the
' input.
Imports System.Math

Partial Public Class frmcal
    ''' <summary>
    ''' Position in InputStr of the next character ExtractToken will read. It only moves forward
    ''' during one evaluation, and a user-function call in GetF saves and restores it around the
    ''' nested Calculate.
    ''' </summary>
    Private CurrentEntryIndex As Integer
    ''' <summary>
    ''' OutputString is the current token: an operator, a lowercased name, "Number" with its value
    ''' in OutputValue, "EOS" at the end, or "" after a tokenizer failure. Names are lowercased
    ''' (except the exact capitals A, P and C), so typed text such as EOS or Number can never pose
    ''' as these markers. SetVariable is raised by an assignment and cleared only by Calculate.
    ''' </summary>
    Private OutputString As String, OutputValue As Double, SetVariable As Boolean
    ''' <summary>
    ''' Value is one accumulator written by every parsing level and by the angle and unit
    ''' conversions, so a level must read it before calling the next one. CommaEnabled tells the
    ''' next parenthesis group whether it may hold a comma list; each function case sets it just
    ''' before parsing its argument.
    ''' </summary>
    Private Value As Double, ValueString As String, InputStr As String, CommaEnabled As Boolean = False
    ''' <summary>
    ''' CommaValues holds every argument of the most recent parenthesis group, the first at index 0;
    ''' multi-argument functions read it right after their GetF call, before anything can replace
    ''' it. IsNum is true only when the current token came from digits, not from pi, e, true, false
    ''' or the custom variable. CustomVar and CustomVarValue bind one extra name to a number for the
    ''' current Calculate.
    ''' </summary>
    Private CommaValues() As Double, IsNum As Boolean = False, CustomVar As String, CustomVarValue As Double
    ''' <summary>
    ''' PrevEntry keeps the last input with spaces removed. AngMode is the unit of trigonometric
    ''' angles: 0 degrees, 1 radians, 2 grads; any other value leaves angles unconverted, that is,
    ''' in radians.
    ''' </summary>
    Public PrevEntry As String, AngMode As Integer = 0
    ''' <summary>
    ''' Variables holds named values, including ans and the r, θ, x and y results of pol and rec,
    ''' and assignments write into it. Functions maps a header such as f(x) to a body expression,
    ''' which is evaluated with the parameter bound to the call's argument.
    ''' </summary>
    Public Variables As New Dictionary(Of String, Double), Functions As New Dictionary(Of String, String)
    ''' <summary>
    ''' Names Calculate refuses as a parameter name. Contains is case-sensitive, so A is refused but
    ''' a is not.
    ''' </summary>
    Public Keywords As List(Of String)
    ' One generator for the unseeded rnd, so two calls in one expression differ.
    Private Generator As New Random()

    ''' <summary>
    ''' Builds Keywords anew on each call. Calculate reads this list only when it is given a
    ''' parameter name and needs it filled by then; otherwise the lookup throws and Calculate
    ''' returns 0.
    ''' </summary>
    Public Sub InitKeywordList() '数据初始化 - 可用的关键字
        Keywords = New List(Of String)
        Keywords.Add("e")
        Keywords.Add("pi")
        Keywords.Add("true")
        Keywords.Add("false")
        Keywords.Add("A")
        Keywords.Add("P")
        Keywords.Add("C")
        Keywords.Add("")
        Keywords.Add("abs")
        Keywords.Add("ceil")
        Keywords.Add("ceiling")
        Keywords.Add("exp")
        Keywords.Add("floor")
        Keywords.Add("log")
        Keywords.Add("ln")
        Keywords.Add("lg")
        Keywords.Add("max")
        Keywords.Add("min")
        Keywords.Add("rnd")
        Keywords.Add("rand")
        Keywords.Add("pol")
        Keywords.Add("rec")
        Keywords.Add("round")
        Keywords.Add("sgn")
        Keywords.Add("sign")
        Keywords.Add("sqr")
        Keywords.Add("sqrt")
        Keywords.Add("sin")
        Keywords.Add("cos")
        Keywords.Add("tan")
        Keywords.Add("cot")
        Keywords.Add("asin")
        Keywords.Add("acos")
        Keywords.Add("atan")
        Keywords.Add("acot")
        Keywords.Add("sinh")
        Keywords.Add("cosh")
        Keywords.Add("tanh")
        Keywords.Add("coth")
        Keywords.Add("asinh")
        Keywords.Add("acosh")
        Keywords.Add("atanh")
        Keywords.Add("acoth")
        Keywords.Add("sum")
        Keywords.Add("ave")
        Keywords.Add("average")
        Keywords.Add("not")
        Keywords.Add("and")
        Keywords.Add("or")
        Keywords.Add("xor")
        Keywords.Add("ans")
    End Sub

    ''' <summary>
    ''' Returns the value of InputString, or 0 for any error or for leftover tokens. IndependentVar,
    ''' when not empty, names a temporary variable that the tokenizer turns into the number
    ''' IndependentVarValue; it is refused, giving 0, if it is a keyword or already an entry of
    ''' Variables. Example: Calculate("x^2+1", "x", 3) returns 10. All parse fields are overwritten,
    ''' so a nested call from GetF must save and restore them.
    ''' </summary>
    Public Function Calculate(ByVal InputString As String, Optional ByVal IndependentVar As String = "", Optional ByVal IndependentVarValue As Double = 0.0) As Double
        Try '计算InputString的值,如果出现错误就返回0

            'initialize entry index for obtaining tokens; remove all spaces from the input.
            CurrentEntryIndex = 0
            ' Spaces are dropped before tokenizing, so "2 3" reads as the single number 23 and "s
            ' in(0)" as sin(0).
            PrevEntry = InputString.Replace(" ", "")
            InputStr = PrevEntry
            SetVariable = False

            ' Reads as (IndependentVar = "") = False. AndAlso skips both lookups for an empty
            ' name, so Keywords is touched only when a name is given.
            If IndependentVar = "" = False AndAlso (Keywords.Contains(IndependentVar) = True Or Variables.ContainsKey(IndependentVar) = True) Then Throw New ArgumentException()
            CustomVar = IndependentVar
            CustomVarValue = IndependentVarValue
            If InputStr = "" = True Then InputStr = "0" '如果InputStr文本为空的话说赋值0
            'now start the recursive decent parsing technique
            ExtractToken()
            ' GetM starts from the token read just above; every level expects the current token to
            ' be already read on entry.
            Dim V As Double = GetM()

            '如果没有完全计算的话就立马抛出了异常退出了
            If OutputString <> "EOS" = True Then Throw New ArithmeticException("计算遇到错误而提前结束。")

            Return V
        Catch ex As Exception
            ' Exit Function in the Catch returns the Double default, 0, so a caller cannot tell a
            ' failed evaluation from a real zero.
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Turns a radian result held in Value into the AngMode unit, in place. For example, asin(0.5)
    ''' gives 0.5236 rad, which becomes 30 in mode 0 or about 33.33 in mode 2.
    ''' </summary>
    Private Sub ConvertFromRadians()
        Select Case AngMode
            Case 0
                Value *= 180 / PI
            Case 1
            Case 2
                Value *= 200 / PI
        End Select
    End Sub

    ''' <summary>
    ''' Turns an angle in Value, written in the AngMode unit, into radians in place before Sin, Cos
    ''' or Tan. In mode 0, sin(30) becomes Sin(0.5236) = 0.5; rec uses it for its angle argument.
    ''' </summary>
    Private Sub ConvertToRadians()
        Select Case AngMode
            Case 0
                Value *= PI / 180
            Case 1
            Case 2
                Value *= PI / 200
        End Select
    End Sub

    ''' <summary>
    ''' Parses the argument list inside parentheses, with "(" already consumed, and leaves the
    ''' current token at what follows, normally ")". With CEnabled, each comma-separated GetM result
    ''' is appended to a local array, which becomes CommaValues only after the last argument; the
    ''' first value is returned. Without CEnabled, a comma fails the group and it returns 0.
    ''' </summary>
    Private Function GetC(ByVal CEnabled As Boolean) As Double
        Try '返回了单个值或数组的
            ' CResult is local, so a nested function call inside an argument, which overwrites
            ' CommaValues, cannot disturb this list.
            Dim I As Integer = 1, CResult() As Double = {GetM()}
            Select Case CEnabled
                Case True
                    Do While OutputString = ","
                        ' Restores the flag before each further argument, since a function in the
                        ' previous argument may have changed it. A parenthesis group in a later
                        ' argument then reads the flag this list was opened with.
                        CommaEnabled = CEnabled
                        ExtractToken()
                        I += 1
                        Array.Resize(CResult, I)
                        CResult(I - 1) = GetM()
                    Loop
                Case Else
                    ' Without CEnabled a comma is an error. abs(1,2) therefore stops at the comma,
                    ' and Calculate returns 0.
                    If OutputString = "," Then Throw New ArgumentException()
            End Select
            ' For max(4,9,2) this leaves CommaValues = {4, 9, 2} and returns 4.
            CommaValues = CResult : Return CResult(0)
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Lowest-precedence level: comparisons, each giving -1 for true or 0 for false. They chain
    ''' left to right on the numeric result, so 3&gt;2&gt;1 is (-1)&gt;1, which is 0.
    ''' </summary>
    Private Function GetM() As Double
        Try '所有可能的布尔运算
            Value = GetP()
            ' Once an assignment has run, the level hands back the assigned value without looking
            ' for further operators; GetP, GetE and GetT make the same check.
            If SetVariable Then Return Value
            Do
                Select Case OutputString
                    Case ">"
                        ExtractToken()
                        ' Value is read before GetP runs, because GetP overwrites it. CInt(True)
                        ' is -1, so 3>2 gives -1, the same as the keyword true.
                        Value = CInt(Value > GetP())
                    Case "<"
                        ExtractToken()
                        Value = CInt(Value < GetP())
                    Case "=="
                        ExtractToken()
                        ' Equality is exact on doubles, so 0.1+0.2==0.3 gives 0.
                        Value = CInt(Value = GetP())
                    Case "!=", "<>"
                        ExtractToken()
                        ' != and <> are the same test. Because ExtractToken prefers two-character
                        ' operators, 5!=3 is read as this comparison and not as a factorial.
                        Value = CInt(Not Value = GetP())
                    Case ">="
                        ExtractToken()
                        Value = CInt(Value >= GetP())
                    Case "<="
                        ExtractToken()
                        Value = CInt(Value <= GetP())
                    Case Else
                        Exit Do
                End Select
            Loop
            Return Value
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Bit shifts bind tighter than comparisons and looser than + and -, so 1+1&lt;&lt;2 is
    ''' 2&lt;&lt;2 = 8. CLng and CInt round halves to even before shifting, so 2.5&lt;&lt;1 gives 4.
    ''' </summary>
    Private Function GetP() As Double
        Try '处理移位运算 >> 和 <<
            Value = GetE()
            If SetVariable Then Return Value
            Do While OutputString = ">>" Or OutputString = "<<"
                Select Case OutputString
                    Case ">>"
                        ExtractToken()
                        ' A right shift of a negative Long keeps the sign: -8>>1 gives -4.
                        Value = CLng(Value) >> CInt(GetE())
                    Case "<<"
                        ExtractToken()
                        Value = CLng(Value) << CInt(GetE())
                End Select
            Loop
            Return Value
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Addition and subtraction, applied left to right: 10-4-3 is 3. A leading sign is handled by
    ''' GetF, not here.
    ''' </summary>
    Private Function GetE() As Double
        Try '处理加减法
            Value = GetT()
            If SetVariable Then Return Value
            Do While OutputString = "+" Or OutputString = "-"
                Select Case OutputString
                    Case "+"
                        ExtractToken()
                        Value += GetT()
                    Case "-"
                        ExtractToken()
                        Value -= GetT()
                End Select
            Loop
            Return Value
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Multiplication, division and %, left to right. Division by zero follows Double rules, so 1/0
    ''' is Infinity. Mod keeps the sign of the left operand: -7%3 is -1.
    ''' </summary>
    Private Function GetT() As Double
        Try '处理除法,乘法
            Value = GetF()
            If SetVariable Then Return Value
            Do While OutputString = "*" Or OutputString = "/" Or OutputString = "%"
                Select Case OutputString
                    Case "*"
                        ExtractToken()
                        Value *= GetF()
                    Case "/"
                        ExtractToken()
                        Value /= GetF()
                    Case "%" '求模运算
                        ExtractToken()
                        Value = Value Mod GetF()
                End Select
            Loop
            Return Value
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Parses one factor: a number, a signed factor, a parenthesis group, a named function, ans, a
    ''' user function, a variable or an assignment. Numbers, groups, ans and variables pass through
    ''' PostToken. Most named functions check for "(" and take their argument through a recursive
    ''' GetF, which lands in the "(" case.
    ''' </summary>
    Private Function GetF() As Double '处理表函数和数字，向下递归，可能存在无法处理的输出错误或者递归造成的内存溢出
        Try '处理数字，向下递归，可能存在无法处理的输出错误或者递归造成的内存溢出
            Select Case OutputString

                Case "Number" '当前标记是数字
                    Value = OutputValue '然后Value为Output的输出
                    ExtractToken()  '读下一个的标记
                    ' PostToken decides what may follow the number: 5! gives 120, 2(3) gives 6 and
                    ' 2^3 gives 8.
                    Return PostToken()

                Case "-" '负一元运算符
                    ExtractToken() '去下一个运算符
                    ' Unary minus takes a whole factor together with its postfix, so -2^2 is
                    ' -(2^2) = -4, and --3 is 3.
                    Return -GetF()

                Case "+" '正一元运算符
                    ExtractToken() '去下一个运算符
                    Return GetF()

                Case "(" '处理括号
                    ExtractToken()
                    ' The group reads the comma flag as last set; function cases set it just
                    ' before reaching here.
                    Value = GetC(CommaEnabled)
                    ' An unclosed group at the end of the input is accepted: (2+3 gives 5.
                    If OutputString = "EOS" Then Return Value
                    If OutputString = ")" Then
                        ExtractToken()
                        Return PostToken()
                    Else
                        Throw New ArgumentException
                    End If

                ' Permutations: A(m,n) = n!/(n-m)!, so A(2,5) is 120/6 = 20. Only the exact
                ' capitals A and P reach this case, and exactly two arguments are required.
                Case "A", "P" '排列运算符 - 要求两个参数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException
                    CommaEnabled = True
                    Value = GetF()

                    ' An upper bound of 1 means exactly two values were collected.
                    If CommaValues.GetUpperBound(0) = 1 Then
                        Return A(CommaValues(0), CommaValues(1))
                    Else
                        Throw New ArgumentException
                    End If

                ' Combinations: C(m,n) = n!/((n-m)!·m!), so C(2,5) is 120/(6·2) = 10.
                Case "C" '组合运算 - 要求两个参数，与顺序无关。
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException
                    CommaEnabled = True
                    Value = GetF()

                    If CommaValues.GetUpperBound(0) = 1 Then
                        Return C(CommaValues(0), CommaValues(1))
                    Else
                        Throw New ArgumentException
                    End If

                Case "abs" '完成求绝对值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Abs(GetF()) '进行求绝对值操作

                Case "ceil", "ceiling" '完成向上取整
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Ceiling(GetF())

                Case "exp" '完成求exp函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Exp(GetF())


                Case "floor" '完成求地板函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Floor(GetF())

                ' log takes one or two arguments. log(x) is the natural logarithm and log(x,b)
                ' uses base b through Math.Log, so log(8,2) is 3.
                Case "log" '完成求log函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True

                    Value = GetF()
                    If CommaValues.GetUpperBound(0) = 0 Then
                        Return Log(Value)
                    ElseIf CommaValues.GetUpperBound(0) = 1 Then
                        Return Log(Value, CommaValues(1))
                    Else
                        Throw New ArgumentException
                    End If

                Case "ln" '完成求ln函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Log(GetF())

                Case "lg" '完成求lg函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Log10(GetF())

                Case "max" '完成求最大函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    ' The value GetF returns is dropped; the result comes from the whole list in
                    ' CommaValues, so max(3,7,5) is 7 and min(3,7,5) is 3.
                    GetF()
                    Return CommaValues.Max

                Case "min" '完成求最小函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    GetF()
                    Return CommaValues.Min

                ' Without parentheses the shared Generator is used and no further token is
                ' consumed, so rnd*10 continues in GetT.
                Case "rnd", "rand" '返回一个大于等于0,小于1的值
                    ExtractToken()
                    If OutputString <> "(" Then
                        Return Generator.NextDouble()
                    Else
                        CommaEnabled = False
                        ' A seeded call builds a new Random from CInt of the argument, so rnd(5)
                        ' gives the same number every time.
                        Return New Random(CInt(GetF())).NextDouble()
                    End If

                ' pol(x,y) stores the distance in r and the angle, in the AngMode unit, in θ, and
                ' returns r. pol(3,4) gives r = 5 and θ ≈ 53.13 in degrees. A third argument is
                ' appended to both names as text, so pol(3,4,1) writes r1 and θ1, which can be
                ' read back later as variables.
                Case "pol" '直角坐标转极坐标
                    Dim idxstr As String = ""
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    GetF()
                    If CommaValues.GetUpperBound(0) = 2 Then idxstr = CommaValues(2).ToString()
                    If CommaValues.GetUpperBound(0) = 1 Or CommaValues.GetUpperBound(0) = 2 Then
                        Variables("r" & idxstr) = Sqrt((CommaValues(0) ^ 2) + (CommaValues(1) ^ 2))
                        ' Atan2 takes y first and covers all four quadrants, so pol(-1,0) gives θ
                        ' = 180 in degrees. The angle goes through Value because
                        ' ConvertFromRadians works only on that field.
                        Value = Atan2(CommaValues(1), CommaValues(0))
                        ConvertFromRadians()
                        Variables("θ" & idxstr) = Value
                        Return Variables("r" & idxstr)
                    Else
                        Throw New ArgumentException()
                    End If

                ' rec(r,θ) is the reverse: θ is read in the AngMode unit, x and y are stored with
                ' the same optional suffix, and x is returned. In degrees, rec(2,90) gives y = 2
                ' and x about 1.2e-16, not exactly 0.
                Case "rec" '完成求x=cosθ,y=sinθ 的x,y数值
                    Dim idxstr As String = ""
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    GetF()
                    If CommaValues.GetUpperBound(0) = 2 Then idxstr = CommaValues(2).ToString
                    If CommaValues.GetUpperBound(0) = 1 Or CommaValues.GetUpperBound(0) = 2 Then
                        ' The angle is put into Value because ConvertToRadians works only on that
                        ' field.
                        Value = CommaValues(1)
                        ConvertToRadians()
                        Variables("x" & idxstr) = CommaValues(0) * Cos(Value)
                        Variables("y" & idxstr) = CommaValues(0) * Sin(Value)
                        Return Variables("x" & idxstr)
                    Else
                        Throw New ArgumentException()
                    End If

                ' Math.Round rounds halves to the even neighbour, so round(2.5) is 2 and
                ' round(3.5) is 4. round(x,d) keeps d decimals, with d taken through CInt.
                Case "round" '完成四舍五入
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True

                    Value = GetF()
                    If CommaValues.GetUpperBound(0) = 0 Then
                        Return Math.Round(Value)
                    ElseIf CommaValues.GetUpperBound(0) = 1 Then
                        Return Math.Round(Value, CInt(CommaValues(1)))
                    Else
                        Throw New ArgumentException
                    End If

                Case "sgn", "sign" '符号(有正数负数之分)
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Sign(GetF())

                Case "sqr", "sqrt" '完成开根
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Sqrt(GetF())

                Case "sin" '完成正弦值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ConvertToRadians()
                    Return Sin(Value)

                Case "cos" '完成余弦值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ConvertToRadians()
                    Return Cos(Value)


                Case "tan" '完成正切值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ConvertToRadians()
                    Return Tan(Value)

                Case "cot" '   完成余切值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ConvertToRadians()
                    ' Computed as a ratio, so cot(0) is Infinity and cot(90) in degrees is about
                    ' 6.1e-17 rather than 0.
                    Return Cos(Value) / Sin(Value)

                Case "asin" '反三角函数 正弦函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = Asin(GetF())
                    ConvertFromRadians()
                    Return Value

                Case "acos" '反三角函数 余弦函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = Acos(GetF())
                    ConvertFromRadians()
                    Return Value

                Case "atan" '反三角函数 正切函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = Atan(GetF())
                    ConvertFromRadians()
                    Return Value

                Case "acot" '完成反余切值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ' acot(0) is set to π/2, 90 in degrees. For other inputs Atan(1/x) keeps the
                    ' sign of x, so acot(-1) is -45 in degrees.
                    If Value = 0 Then
                        Value = PI / 2
                    Else
                        Value = Atan(1 / Value)
                    End If
                    ConvertFromRadians()
                    Return Value


                Case "sinh" '完成正弦双曲函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Sinh(GetF())

                Case "cosh" '完成余弦双曲函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Cosh(GetF())

                Case "tanh" '完成正切双曲函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Return Tanh(GetF())

                Case "coth" '完成余切双曲函数值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    Return Cosh(Value) / Sinh(Value)

                Case "asinh" '反双曲正弦函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    Return Log(Value + Sqrt(Value ^ 2 + 1))

                Case "acosh" '反双曲余弦函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ' Takes the branch with a non-negative result, so acosh(1) is 0; any input
                    ' below 1 yields NaN.
                    Return Log(Value + Sqrt(Value ^ 2 - 1))

                Case "atanh" '反双曲正切函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ' atanh(0.5) is ln(3)/2 ≈ 0.5493. At 1 the result is Infinity and at -1 it is
                    ' -Infinity.
                    Return Log((1 + Value) / (1 - Value)) / 2

                Case "acoth" '反双曲余切函数
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    Value = GetF()
                    ' acoth(3) is ln(4/2)/2 ≈ 0.3466.
                    Return Log((Value + 1) / (Value - 1)) / 2

                ' sum and ave use the whole argument list: sum(1,2,3) is 6 and ave(1,2,3) is 2.
                Case "sum" '求和
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    GetF()
                    Return CommaValues.Sum()

                Case "ave", "average" '求平均值
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    GetF()
                    Return CommaValues.Average()

                Case "not" '求非
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = False
                    ' Bitwise complement of the value rounded to Long, which matches true = -1 and
                    ' false = 0: not(0) is -1, not(-1) is 0 and not(5) is -6.
                    Return Not CLng(GetF())

                Case "and" '与运算
                    Dim i As Integer
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    ' The first argument arrives as GetF's result, and the rest are folded in from
                    ' CommaValues, all rounded to Long. and(12,10) is 8; the or and xor cases
                    ' below fold the same way, giving 14 and 6. A single argument comes back
                    ' unchanged because the loop from 1 to 0 does not run.
                    Dim andValue As Double = GetF()
                    For i = 1 To CommaValues.GetUpperBound(0)
                        andValue = CLng(andValue) And CLng(CommaValues(i))
                    Next
                    Return andValue

                Case "or" '或运算
                    Dim i As Integer
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    Dim orValue As Double = GetF()
                    For i = 1 To CommaValues.GetUpperBound(0)
                        orValue = CLng(orValue) Or CLng(CommaValues(i))
                    Next
                    Return orValue

                Case "xor" '异或运算
                    Dim i As Integer
                    ExtractToken()
                    If OutputString <> "(" Then Throw New ArgumentException()
                    CommaEnabled = True
                    Dim xorValue As Double = GetF()
                    For i = 1 To CommaValues.GetUpperBound(0)
                        xorValue = CLng(xorValue) Xor CLng(CommaValues(i))
                    Next
                    Return xorValue

                Case "ans" '最后一个保存的值
                    ExtractToken()
                    ' ans is created as 0 the first time it is read. Unlike the named functions it
                    ' goes through PostToken, so ans^2 and 2ans both work.
                    If Variables.ContainsKey("ans") = False Then Variables.Item("ans") = 0.0
                    Value = Variables.Item("ans")
                    Return PostToken()

                Case Else '其他表达式

                    ' A name that matches none of the cases above is first tried against the
                    ' Functions keys with the Like pattern name(*), so a key such as f(x) matches
                    ' the token f. If several keys match, the first one enumerated is used.
                    Dim resu = Functions.Where(Function(pair) pair.Key Like OutputString & "(*)")
                    If resu.Count > 0 Then
                        Dim resuVariableName As String = resu(0).Key '函数字符串
                        ' Keeps the text after "(" and trims trailing spaces and ")", so the
                        ' header f(x) yields the parameter name x.
                        resuVariableName = resuVariableName.Substring(resuVariableName.IndexOf("(") + 1).TrimEnd(New Char(1) {" "c, ")"c})
                        Dim resuFunction As String = resu(0).Value '函数s

                        ExtractToken()  '移动到了一个括号
                        If OutputString <> "(" Then Throw New ArgumentException()
                        CommaEnabled = False
                        ' The argument is parsed by GetF before the nested Calculate starts. The
                        ' nested Calculate resets the parse state, so the outer one is put back
                        ' afterwards and the terms after the call are still read.
                        Dim ArgValue As Double = GetF()
                        Dim SavedIndex As Integer = CurrentEntryIndex, SavedInput As String = InputStr, SavedEntry As String = PrevEntry
                        Dim SavedToken As String = OutputString, SavedVar As String = CustomVar, SavedVarValue As Double = CustomVarValue
                        Value = Calculate(resuFunction, resuVariableName, ArgValue)
                        CurrentEntryIndex = SavedIndex : InputStr = SavedInput : PrevEntry = SavedEntry
                        OutputString = SavedToken : CustomVar = SavedVar : CustomVarValue = SavedVarValue
                        Return Value

                    Else
                        ' Otherwise the name is a variable. Followed by =, it is assigned the
                        ' value of a whole comparison-level expression, so y=2+3 stores and
                        ' returns 5.
                        Dim varName As String = OutputString
                        ExtractToken()
                        If OutputString = "=" Then
                            ExtractToken()
                            Variables(varName) = GetM()
                            SetVariable = True
                            Return Variables(varName)
                        ElseIf Variables.ContainsKey(varName) Then
                            ' A stored variable then behaves like a number, so 2x, x^2 and x! all
                            ' work.
                            Value = Variables(varName)
                            Return PostToken()
                        Else
                            ' An unknown name fails the whole evaluation: the empty token, as after
                            ' a tokenizer failure, stops every level and Calculate returns 0. The
                            ' end of the input after an operator, as in "2+", still reads as 0.
                            If varName <> "EOS" Then OutputString = ""
                            Throw New NullReferenceException
                        End If
                    End If
            End Select
        Catch ex As Exception
            Exit Function
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the next token from InputStr at CurrentEntryIndex and moves past it, setting
    ''' OutputString and, for numbers, OutputValue and IsNum. Letters start a name made of letters,
    ''' digits, _ and Greek letters; pi, e, true, false and the custom variable come out as Number
    ''' tokens.
    ''' </summary>
    Private Sub ExtractToken() '取得一个标识向下递归,从输入的字符串中获取下一个标记。  
        Try
            ' All token fields are cleared first, so an exception later in this sub leaves
            ' OutputString empty, while CurrentEntryIndex keeps whatever it had advanced to.
            OutputString = "" : OutputValue = 0.0 : ValueString = "" : IsNum = False
            ' At the end of the input every further call returns EOS again.
            If CurrentEntryIndex >= InputStr.Length Then OutputString = "EOS" : Exit Sub
            Dim I As String = InputStr.Substring(CurrentEntryIndex, 1)
            ' Only this first character decides the kind of token. It is lowercased for the test,
            ' so capitals also start a name.
            Select Case I.ToLower
                ' +, *, or /, ^, (, or )
                Case "+", "*", "/", "%", "^", "(", ")", ",", "[", "]"
                    CurrentEntryIndex += 1 : OutputString = I

                ' ℃ and ℉ are not letters, so they need their own case; they serve as unit names
                ' inside a [ ] conversion.
                Case "℃", "℉"
                    CurrentEntryIndex += 1 : OutputString = I

                ' A minus directly followed by > is the arrow of a unit conversion, as in [km->m].
                ' Otherwise it is a plain minus, and the parser decides whether it is binary or
                ' unary.
                Case "-" '"-" (可以负数也可以单独为减号) "->"输入函数不能向下转换
                    If CurrentEntryIndex = InputStr.Length - 1 Then
                        CurrentEntryIndex += 1 : OutputString = I
                    ElseIf InputStr.Substring(CurrentEntryIndex, 2) = "->" Then
                        CurrentEntryIndex += 2 : OutputString = "->"
                    Else
                        CurrentEntryIndex += 1 : OutputString = I
                    End If

                ' Two-character operators are tried before the single character, so != wins over
                ' factorial: 5!=3 reads as 5 != 3 and gives -1, while 5!+1 gives 121.
                Case "<", ">", "!", "="  '遇见"<, >, =, !"时，如果两个处理<<,>>，如果是>, <,!或=一定时两个连着的输出
                    Select Case True

                        Case CurrentEntryIndex = InputStr.Length - 1 '在末尾时只输出单个字符
                            CurrentEntryIndex += 1 : OutputString = I
                        ' The end-of-input test just above keeps this two-character Substring in
                        ' range.
                        Case InputStr.Substring(CurrentEntryIndex + 1, 1) = "="
                            CurrentEntryIndex += 2 : OutputString = I & "="
                        Case InputStr.Substring(CurrentEntryIndex, 2) = "<>"
                            CurrentEntryIndex += 2 : OutputString = "<>"
                        Case InputStr.Substring(CurrentEntryIndex, 2) = "<<"
                            CurrentEntryIndex += 2 : OutputString = "<<"
                        Case InputStr.Substring(CurrentEntryIndex, 2) = ">>"
                            CurrentEntryIndex += 2 : OutputString = ">>"
                        Case Else
                            CurrentEntryIndex += 1 : OutputString = I

                    End Select

                ' A number is read as integer digits, a run of points, fraction digits, then an
                ' optional exponent. A run of several points is collected here and then rejected
                ' by Double.Parse, so 1..2 fails the whole input.
                Case "0" To "9", "." '如果该标记是0-9或则.在此值内,特殊情况1是会返回错误异常
                    Do While I <> "" AndAlso Char.IsDigit(I, 0)
                        ValueString &= I : CurrentEntryIndex += 1
                        I = If(CurrentEntryIndex < InputStr.Length, InputStr.Substring(CurrentEntryIndex, 1), "")
                    Loop
                    Do While I = "."
                        ValueString &= I : CurrentEntryIndex += 1
                        I = If(CurrentEntryIndex < InputStr.Length, InputStr.Substring(CurrentEntryIndex, 1), "")
                    Loop
                    Do While I <> "" AndAlso Char.IsDigit(I, 0)
                        ValueString &= I : CurrentEntryIndex += 1
                        I = If(CurrentEntryIndex < InputStr.Length, InputStr.Substring(CurrentEntryIndex, 1), "")
                    Loop
                    ' A second point after the fraction digits, as in 1.2.3, is rejected here.
                    If I = "." Then Throw New InvalidCastException
                    ' An exponent is taken only when a digit follows e, e- or e+: 1.5e-3 is 0.0015
                    ' and 2e3 is 2000. A final 2e is 2 followed by the constant e, which PostToken
                    ' multiplies to 2·e. The length tests keep each Substring inside InputStr.
                    If CurrentEntryIndex < InputStr.Length - 2 AndAlso InputStr.Substring(CurrentEntryIndex, 3) Like "e[-]#" Then
                        ValueString &= "e-" : CurrentEntryIndex += 2
                    ElseIf CurrentEntryIndex < InputStr.Length - 2 AndAlso InputStr.Substring(CurrentEntryIndex, 3) Like "e[+]#" Then
                        ValueString &= "e+" : CurrentEntryIndex += 2
                    ElseIf CurrentEntryIndex < InputStr.Length - 1 AndAlso InputStr.Substring(CurrentEntryIndex, 2) Like "e#" Then
                        ValueString &= "e" : CurrentEntryIndex += 1
                    End If
                    ' Each match above required a digit right after the marker, so the Substring
                    ' below is in range. IndexOf > 0 suffices because a number never starts with
                    ' e.
                    If ValueString.IndexOf("e"c) > 0 Then
                        I = InputStr.Substring(CurrentEntryIndex, 1)
                        Do While I <> "" AndAlso Char.IsDigit(I, 0)
                            ValueString &= I : CurrentEntryIndex += 1
                            I = If(CurrentEntryIndex < InputStr.Length, InputStr.Substring(CurrentEntryIndex, 1), "")
                        Loop
                    End If
                    If I = "." Then Throw New InvalidCastException
                    ' The decimal point is "." whatever the current culture.
                    IsNum = True : OutputString = "Number" : OutputValue = Double.Parse(ValueString, Globalization.CultureInfo.InvariantCulture)


                ' The first character of a name keeps its case, and each further character is
                ' lowercased as it is read. Sin therefore reaches sin through LCase below, but Pi
                ' never becomes the constant pi.
                Case "a" To "z", "α" To "ω", "_"
                    ' Letters and digits both continue a name, so x2 and km2 are single names,
                    ' while 2x is a number followed by a name.
                    Do While I <> "" AndAlso (Char.IsLetterOrDigit(I, 0) Or I = "_" Or I.ToLower >= "α" And I.ToLower <= "ω")
                        ValueString &= I : CurrentEntryIndex += 1
                        I = If(CurrentEntryIndex < InputStr.Length, InputStr.Substring(CurrentEntryIndex, 1).ToLower, "")
                    Loop
                    Select Case ValueString
                        Case "pi"
                            OutputString = "Number" : OutputValue = PI '定义了PI的输出值
                        Case "e"
                            OutputString = "Number" : OutputValue = Math.E '定义了自然对数E的输出值
                        Case "true"
                            OutputString = "Number" : OutputValue = -1
                        Case "false"
                            OutputString = "Number" : OutputValue = 0

                        ' The custom variable is checked after the constants. ValueString is never
                        ' empty here, so an empty CustomVar matches nothing.
                        Case CustomVar.ToLower
                            OutputString = "Number" : OutputValue = CustomVarValue
                        ' Only the exact capitals A, P and C keep their case and reach the
                        ' permutation and combination cases; a, p and c are ordinary names.
                        Case "A", "P", "C"
                            OutputString = ValueString
                        Case Else
                            ' Lowercasing here lets names be typed in any case: SQRT is read as S
                            ' plus qrt, becomes sqrt, and SQRT(4) is 2.
                            OutputString = LCase(ValueString)

                    End Select

            End Select

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a complete operand, with that operand in Value and the next token current. It
    ''' applies what binds tighter than any binary operator. Tokens that end an operand return Value
    ''' unchanged for the caller's loop, while [, !, ^ and an implied product consume more input.
    ''' Each postfix calls PostToken again, so 3!^2 is 36.
    ''' </summary>
    Private Function PostToken() As Double '查看当前标记之后的运算
        Try
            Select Case OutputString '可以通过这个获取运算转换率
                Case "+", "-", "*", "/", "%", ")", "EOS", "=", ","
                    Return Value
                Case "<", ">", "==", "!=", "<>", ">=", "<=" '比较运算符直接返回当前值
                    Return Value
                Case "<<", ">>" '移位运算符直接返回当前值
                    Return Value
                Case "[" '加入单位转换
                    UnitConverter()
                    Return PostToken()
                Case "!" '加入阶乘转换
                    Value = Factiorial(Value) : ExtractToken()
                    Return PostToken()
                Case "^"
                    ExtractToken()
                    ' The exponent is a whole factor with its own postfix, which makes ^
                    ' right-associative: 2^3^2 is 2^9 = 512, and 2^-1 is 0.5.
                    Return Value ^ GetF()
                ' A "(" right after an operand multiplies without consuming anything first, so
                ' 2(3+4) is 14.
                Case "(" '省略乘号的括号
                    Return Value * GetF()
                Case Else '其他表达式
                    ' IsNum describes the next token, so two literals in a row, as in (2)3, are
                    ' rejected. 2pi and 2x still multiply because pi and x do not come from
                    ' digits.
                    If IsNum Then Throw New ArgumentException
                    Return Value * GetF() '相乘运算(2x = 2 * x)

            End Select
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Handles [from-&gt;to] after a value. Value is converted into the base unit of its kind in
    ''' iValue and then out of it into the target unit; UnitType makes sure both units are of the
    ''' same kind. The bases are metres, square metres, cubic metres, litres, metres per second,
    ''' radians, kilograms, degrees Celsius and seconds. For example, 1[km-&gt;mi] gives
    ''' 1000/1609.344 ≈ 0.6214.
    ''' </summary>
    Private Sub UnitConverter()
        Dim iValue As Double, UnitType As Integer
        Try
            ExtractToken()
            Select Case OutputString

                Case "km" '距离单位
                    UnitType = 0 : iValue = Value * 1000
                Case "m"
                    UnitType = 0 : iValue = Value
                Case "dm"
                    UnitType = 0 : iValue = Value / 10
                Case "cm"
                    UnitType = 0 : iValue = Value / 100
                Case "mm"
                    UnitType = 0 : iValue = Value / 1000
                Case "μm"
                    UnitType = 0 : iValue = Value / 1000000
                Case "nm"
                    UnitType = 0 : iValue = Value / 1000000000
                Case "mi"
                    UnitType = 0 : iValue = Value * 1609.344
                Case "yd"
                    UnitType = 0 : iValue = Value * 0.9144
                Case "ft"
                    UnitType = 0 : iValue = Value * 0.3048
                Case "in"
                    UnitType = 0 : iValue = Value / 12 * 0.3048

                Case "km2" '面积单位
                    UnitType = 1 : iValue = Value * 1000000
                Case "ha"
                    UnitType = 1 : iValue = Value * 10000
                Case "a"
                    UnitType = 1 : iValue = Value * 100
                Case "m2"
                    UnitType = 1 : iValue = Value
                Case "dm2"
                    UnitType = 1 : iValue = Value / 100
                Case "cm2"
                    UnitType = 1 : iValue = Value / 10000
                Case "mi2"
                    UnitType = 1 : iValue = Value * 2589988.11
                Case "yd2"
                    UnitType = 1 : iValue = Value * 0.8361
                Case "ft2"
                    UnitType = 1 : iValue = Value * 0.09290304
                Case "in2"
                    UnitType = 1 : iValue = Value / 144 * 0.09290304

                Case "m3" '容积单位
                    UnitType = 2 : iValue = Value
                Case "dm3"
                    UnitType = 2 : iValue = Value / 1000
                Case "cm3"
                    UnitType = 2 : iValue = Value / 1000000
                Case "yd3"
                    UnitType = 2 : iValue = Value * 0.7646
                Case "ft3"
                    UnitType = 2 : iValue = Value * 0.028317
                Case "in3"
                    UnitType = 2 : iValue = Value / 1728 * 0.028317

                Case "l" '容量单位
                    UnitType = 3 : iValue = Value
                Case "dl"
                    UnitType = 3 : iValue = Value / 10
                Case "cl"
                    UnitType = 3 : iValue = Value / 100
                Case "ml"
                    UnitType = 3 : iValue = Value / 1000
                Case "pk"
                    UnitType = 3 : iValue = Value * 9.0922
                Case "gal"
                    UnitType = 3 : iValue = Value * 4.54609
                Case "qt"
                    UnitType = 3 : iValue = Value * 1.1365
                Case "pt"
                    UnitType = 3 : iValue = Value * 0.56826
                Case "gi"
                    UnitType = 3 : iValue = Value * 0.14207

                Case "mps" '速率单位
                    UnitType = 4 : iValue = Value
                Case "mpmin"
                    UnitType = 4 : iValue = Value / 60
                Case "mph"
                    UnitType = 4 : iValue = Value / 3600
                Case "kmps"
                    UnitType = 4 : iValue = Value * 1000
                Case "kmpmin"
                    UnitType = 4 : iValue = Value * 1000 / 60
                Case "kmph"
                    UnitType = 4 : iValue = Value / 3.6
                Case "ftph"
                    UnitType = 4 : iValue = Value * 0.3048 / 3600
                Case "miph"
                    UnitType = 4 : iValue = Value * 1609.344 / 3600

                Case "deg" '角度单位
                    UnitType = 5 : iValue = Value / 180 * PI
                Case "rad"
                    UnitType = 5 : iValue = Value
                Case "gra", "grad"
                    UnitType = 5 : iValue = Value / 200 * PI

                Case "t" '重量单位
                    UnitType = 6 : iValue = Value * 1000
                Case "kg"
                    UnitType = 6 : iValue = Value
                Case "g"
                    UnitType = 6 : iValue = Value / 1000
                Case "mg"
                    UnitType = 6 : iValue = Value / 1000000
                Case "lb"
                    UnitType = 6 : iValue = Value * 0.4536
                Case "oz"
                    UnitType = 6 : iValue = Value * 0.0283495
                Case "dr"
                    UnitType = 6 : iValue = Value * 1.7718 / 1000
                Case "gr"
                    UnitType = 6 : iValue = Value * 64.79891 / 1000000

                Case "℃" '温度单位
                    UnitType = 7 : iValue = Value
                Case "℉"
                    ' ℉ to ℃ subtracts the offset before scaling, so 212[℉->℃] is (212-32)/9·5 =
                    ' 100; the reverse below scales first and then adds 32.
                    UnitType = 7 : iValue = (Value - 32) / 9 * 5

                Case "d" '时间单位
                    UnitType = 8 : iValue = Value * 86400
                Case "h"
                    UnitType = 8 : iValue = Value * 3600
                Case "min"
                    UnitType = 8 : iValue = Value * 60
                Case "s"
                    UnitType = 8 : iValue = Value
                ' An unknown source unit, a missing ->, a target of another kind or a missing ]
                ' throws. The catch leaves the current token where parsing stopped, and Value
                ' changes only once a valid target unit has been read.
                Case Else
                    Throw New InvalidCastException
            End Select

            ExtractToken()
            If OutputString <> "->" Then Throw New InvalidCastException

            ExtractToken()
            Select Case OutputString
                Case "km" '距离单位
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue / 1000
                Case "m"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue
                Case "dm"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 10
                Case "cm"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 100
                Case "mm"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 1000
                Case "μm"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 1000000
                Case "nm"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 1000000000
                Case "mi"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue / 1609.344
                Case "yd"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue / 0.9144
                Case "ft"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue / 0.3048
                Case "in"
                    If Not UnitType = 0 Then Throw New InvalidCastException
                    Value = iValue * 12 / 0.3048

                Case "km2" '面积单位
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 1000000
                Case "ha"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 10000
                Case "a"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 100
                Case "m2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue
                Case "dm2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue * 100
                Case "cm2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue * 10000
                Case "mi2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 2589988.11
                Case "yd2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 0.8361
                Case "ft2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue / 0.09290304
                Case "in2"
                    If Not UnitType = 1 Then Throw New InvalidCastException
                    Value = iValue * 144 / 0.09290304

                Case "m3" '容积单位
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue

                Case "dm3"
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue * 1000
                Case "cm3"
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue * 1000000
                Case "yd3"
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue / 0.7646
                Case "ft3"
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue / 0.028317
                Case "in3"
                    If Not UnitType = 2 Then Throw New InvalidCastException
                    Value = iValue * 1728 / 0.028317

                Case "l" '容量单位
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue
                Case "dl"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue * 10
                Case "cl"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue * 100
                Case "ml"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue * 1000
                Case "pk"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue / 9.0922
                Case "gal"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue / 4.54609
                Case "qt"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue / 1.1365
                Case "pt"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue / 0.56826
                Case "gi"
                    If Not UnitType = 3 Then Throw New InvalidCastException
                    Value = iValue / 0.14207

                Case "mps" '速率单位
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue
                Case "mpmin"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 60
                Case "mph"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 3600
                Case "kmps"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue / 1000
                Case "kmpmin"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 60 / 1000
                Case "kmph"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 3.6
                Case "ftph"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 3600 / 0.3048
                Case "miph"
                    If Not UnitType = 4 Then Throw New InvalidCastException
                    Value = iValue * 3600 / 1609.344

                Case "deg" '角度单位
                    If Not UnitType = 5 Then Throw New InvalidCastException
                    Value = iValue * 180 / PI
                Case "rad"
                    If Not UnitType = 5 Then Throw New InvalidCastException
                    Value = iValue
                Case "gra", "grad"
                    If Not UnitType = 5 Then Throw New InvalidCastException
                    Value = iValue * 200 / PI

                Case "t" '重量单位
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue / 1000
                Case "kg"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue
                Case "g"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue * 1000
                Case "mg"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue * 1000000
                Case "lb"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue / 0.4536
                Case "oz"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue / 0.0283495
                Case "dr"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue / 1.7718 * 1000
                Case "gr"
                    If Not UnitType = 6 Then Throw New InvalidCastException
                    Value = iValue / 64.79891 * 1000000


                Case "℃" '温度单位
                    If Not UnitType = 7 Then Throw New InvalidCastException
                    Value = iValue
                Case "℉"
                    If Not UnitType = 7 Then Throw New InvalidCastException
                    Value = (iValue) / 5 * 9 + 32

                Case "d" '时间单位
                    If Not UnitType = 8 Then Throw New InvalidCastException
                    Value = iValue / (60 * 60 * 24)
                Case "h"
                    If Not UnitType = 8 Then Throw New InvalidCastException
                    Value = iValue / (60 * 60)
                Case "min"
                    If Not UnitType = 8 Then Throw New InvalidCastException
                    Value = iValue / 60
                Case "s"
                    If Not UnitType = 8 Then Throw New InvalidCastException
                    Value = iValue
                Case Else
                    Throw New InvalidCastException
            End Select

            ExtractToken()
            If OutputString <> "]" Then Throw New InvalidCastException

            ' Moves past ] so that PostToken sees what follows, which may be another postfix or
            ' conversion.
            ExtractToken()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies 1 through n for a whole, non-negative n: 5 gives 120, and 0 gives 1 because the
    ''' loop does not run. Fractions and negatives throw and are caught, so the result is 0; from
    ''' 171 up the product overflows to Infinity.
    ''' </summary>
    Private Function Factiorial(ByVal Num As Double) As Double '实现階乘 Gamma(integer+1) is Factiorial(integer)
        Try
            Dim iValue As Double = 1
            If Num - Math.Truncate(Num) <> 0 Or Num < 0 Then Throw New ArgumentOutOfRangeException
            For i = 1 To CInt(Num)
                iValue *= i
            Next
            Return iValue
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The arguments are (m, n) with m ≤ n; m &gt; n throws into the empty catch, which returns 0.
    ''' </summary>
    Private Function A(ByVal M As Double, ByVal N As Double) As Double '排列
        Try
            If M > N Then Throw New ArgumentOutOfRangeException
            Return Factiorial(N) / Factiorial(N - M)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The same order as A: C(5,2) gives 0 because m &gt; n is refused.
    ''' </summary>
    Private Function C(ByVal M As Double, ByVal N As Double) As Double '组合
        Try
            If M > N Then Throw New ArgumentOutOfRangeException
            Return Factiorial(N) / (Factiorial(N - M) * Factiorial(M))
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Hooks cmdleftparent_Click to the Click event of each control placed directly on the form,
    ''' which turns the buttons into an on-screen keypad. Controls nested inside containers are not
    ''' in Me.Controls and are not hooked here. Checking optjiaodu starts in degree mode.
    ''' </summary>
    Private Sub frmcal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        For i = 0 To Me.Controls.Count - 1 '获取所有控件
            AddHandler Me.Controls(i).Click, AddressOf cmdleftparent_Click
        Next
        optjiaodu.Checked = True
    End Sub


    ''' <summary>
    ''' Shared click handler that reads the sender's Name and Text late-bound. The equals button
    ''' evaluates, the clear button empties the entry, and every other hooked control inserts its
    ''' caption at the caret.
    ''' </summary>
    Private Sub cmdleftparent_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '可以使用鼠标点击按钮进行输入,此函数主要用于按钮的点击
        Dim I As Integer
        Dim O As Object = sender.name
        ' Clicks on the entry, help and history boxes, the caption and the angle box must not
        ' insert their text.
        If O = "TextBox1" OrElse O = "ListBox1" OrElse O = "txtcal" OrElse O = "Label1" OrElse O = "GroupBox1" Then Exit Sub

        ' The expression goes to the top of the history before it is evaluated, so an input that
        ' fails and shows 0 can still be recalled and edited.
        If O = "cmddengyu" Then '如果是等号就计算结果
            ListBox1.Items.Insert(0, txtcal.Text) '读取列表的指定位置添加内容
            ListBox1.SelectedIndex = 0
            ' A large result prints as "1E+20"; lowercasing the E lets the tokenizer read it back
            ' as an exponent.
            ' The result is kept under ans for the next expression, and written with "." as the
            ' tokenizer reads it, whatever the current culture.
            Variables("ans") = Calculate(Trim(txtcal.Text))
            txtcal.Text = Replace(Variables("ans").ToString(Globalization.CultureInfo.InvariantCulture), "E", "e")
            txtcal.Focus()
            txtcal.SelectionStart = Len(txtcal.Text) : Exit Sub
        ElseIf O = "cmdclear" Then
            txtcal.Text = ""
            txtcal.Focus() : Exit Sub
        End If

        '否则在光标处插入按钮上的文字
        I = txtcal.SelectionStart
        ' Deleting the selection first makes a click replace the selected text; SelectionStart
        ' then still equals I.
        txtcal.SelectedText = ""
        txtcal.Text = Strings.Left(txtcal.Text, txtcal.SelectionStart) & sender.text & Strings.Right(txtcal.Text, Len(txtcal.Text) - txtcal.SelectionStart)
        txtcal.Focus()
        txtcal.SelectionLength = 0
        ' Captions ending in () leave the caret between the parentheses: inserting sin() at
        ' position 2 puts it at 2 + 5 - 1 = 6, right after the "(".
        If Strings.Right(sender.text, 2) = "()" Then
            txtcal.SelectionStart = (I + Len(sender.text) - 1)
        Else
            txtcal.SelectionStart = (I + Len(sender.text))
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a history entry copies it back into the entry box with the caret at the end.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedIndex = -1 Then Exit Sub '没有选中项就退出
        txtcal.Text = ListBox1.Text
        txtcal.Focus()
        txtcal.SelectionStart = Len(txtcal.Text)
    End Sub

    Private Sub optjiaodu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optjiaodu.CheckedChanged, opthudu.CheckedChanged
        ' Both option buttons share this handler: an event from optjiaodu sets degrees (0) and any
        ' other sets radians (1); grads (2) is never chosen here.
        AngMode = If(sender.name = "optjiaodu", 0, 1)
    End Sub

End Class
