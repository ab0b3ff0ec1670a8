''' <summary>
''' Evaluates the formulas of MassImpact's formula rules. A formula is an expression in Visual Basic
''' form: numbers (a decimal needs a digit before the point, so 0.5 and not .5), text in double
''' quotes ("" inside stands for one quote), dates between # signs (#12/31/2020#), True and False,
''' the operators ^ * / \ Mod + - &amp; = &lt;&gt; &lt; &gt; &lt;= &gt;= Not And AndAlso Or OrElse Xor
''' with Visual Basic's precedence and conversions, parentheses, calls to the public functions of
''' EvalFunctions by name in any letter case (Left(x, 2)), and variables. Callers turn each field
''' {Account.Name} into the variable (AccountAlvoRix_dotName); every variable met raises GetVariable,
''' and a variable its handler leaves unset is an error, as is any other fault of the formula.
''' </summary>
Public Class Evaluator

    ''' <summary>
    ''' Raised for each variable of the formula. The handler sets value; left Nothing, the name is
    ''' tried as a function without arguments (CRLF, now), else the formula fails.
    ''' </summary>
    Public Event GetVariable(ByVal name As String, ByRef value As Object)

    Private Enum TokenType
        EndOfFormula
        Number
        Text
        DateValue
        Name
        Symbol
    End Enum

    ' Operator levels from the lowest binding to the highest; the empty level is where Not stands.
    Private Shared ReadOnly OperatorLevels As String()() = {
        New String() {"xor"}, New String() {"or", "orelse"}, New String() {"and", "andalso"}, New String() {},
        New String() {"=", "<>", "<", ">", "<=", ">="}, New String() {"&"}, New String() {"+", "-"},
        New String() {"mod"}, New String() {"\"}, New String() {"*", "/"}}
    Private Const NotLevel As Integer = 3
    Private Shared ReadOnly Keywords As String() = {"xor", "or", "orelse", "and", "andalso", "not", "mod", "true", "false"}

    ' Created on the first Eval, so a new Evaluator reads the override files again.
    Private _functions As EvalFunctions
    Private _formula As String
    Private _pos As Integer
    Private _tokenType As TokenType
    Private _tokenText As String
    Private _tokenValue As Object
    Private _tokenStart As Integer

    ''' <summary>
    ''' The names of the functions a formula may call.
    ''' </summary>
    Public Shared Function getFunctionNames() As List(Of String)
        Return FunctionMethods().Select(Function(m) m.Name).Distinct(StringComparer.OrdinalIgnoreCase).ToList
    End Function

    ''' <summary>
    ''' Each function with its parameter names, such as "Left(StringValue, NumberOfChars)", for the
    ''' user to insert into a formula and replace the parameter names with fields or values.
    ''' </summary>
    Public Function getFunctions() As String()
        Return FunctionMethods().Select(Function(m) m.Name & "(" & String.Join(", ", m.GetParameters.Select(Function(p) p.Name)) & ")").ToArray
    End Function

    Private Shared Function FunctionMethods() As IEnumerable(Of Reflection.MethodInfo)
        Return GetType(EvalFunctions).GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).Where(Function(m) Not m.IsSpecialName)
    End Function

    ''' <summary>
    ''' Returns the formula's value: a String, number, Date or Boolean (an empty result gives "").
    ''' Throws with the reason when the formula is wrong or a function or conversion fails.
    ''' </summary>
    Public Function Eval(ByVal formula As String) As Object
        If _functions Is Nothing Then _functions = New EvalFunctions
        _formula = If(formula, "")
        _pos = 0
        NextToken()
        Dim result As Object = ParseLevel(0)
        If _tokenType <> TokenType.EndOfFormula Then Throw SyntaxError("Unexpected '" & _tokenText & "'")
        Return If(result, "")
    End Function

#Region "Parsing and evaluating"

    Private Function ParseLevel(ByVal level As Integer) As Object
        If level = OperatorLevels.Length Then Return ParseUnary()
        If level = NotLevel AndAlso IsOperator("not") Then
            NextToken()
            Return CompilerServices.Operators.NotObject(ParseLevel(level))
        End If
        Dim left As Object = ParseLevel(level + 1)
        While OperatorLevels(level).Any(Function(op) IsOperator(op))
            Dim op As String = _tokenText.ToLowerInvariant
            NextToken()
            left = Apply(op, left, ParseLevel(level + 1))
        End While
        Return left
    End Function

    Private Shared Function Apply(ByVal op As String, ByVal left As Object, ByVal right As Object) As Object
        Select Case op
            Case "xor" : Return CompilerServices.Operators.XorObject(left, right)
            Case "or" : Return CompilerServices.Operators.OrObject(left, right)
            Case "orelse" : Return CompilerServices.Conversions.ToBoolean(left) OrElse CompilerServices.Conversions.ToBoolean(right)
            Case "and" : Return CompilerServices.Operators.AndObject(left, right)
            Case "andalso" : Return CompilerServices.Conversions.ToBoolean(left) AndAlso CompilerServices.Conversions.ToBoolean(right)
            Case "=" : Return CompilerServices.Operators.CompareObjectEqual(left, right, False)
            Case "<>" : Return CompilerServices.Operators.CompareObjectNotEqual(left, right, False)
            Case "<" : Return CompilerServices.Operators.CompareObjectLess(left, right, False)
            Case ">" : Return CompilerServices.Operators.CompareObjectGreater(left, right, False)
            Case "<=" : Return CompilerServices.Operators.CompareObjectLessEqual(left, right, False)
            Case ">=" : Return CompilerServices.Operators.CompareObjectGreaterEqual(left, right, False)
            Case "&" : Return CompilerServices.Operators.ConcatenateObject(left, right)
            Case "+" : Return CompilerServices.Operators.AddObject(left, right)
            Case "-" : Return CompilerServices.Operators.SubtractObject(left, right)
            Case "mod" : Return CompilerServices.Operators.ModObject(left, right)
            Case "\" : Return CompilerServices.Operators.IntDivideObject(left, right)
            Case "*" : Return CompilerServices.Operators.MultiplyObject(left, right)
            Case Else : Return CompilerServices.Operators.DivideObject(left, right)
        End Select
    End Function

    ' A sign binds looser than ^, so -2 ^ 2 is -4; ^ takes a signed operand on its right.
    Private Function ParseUnary() As Object
        If IsOperator("-") Then
            NextToken()
            Return CompilerServices.Operators.NegateObject(ParseUnary())
        ElseIf IsOperator("+") Then
            NextToken()
            Return CompilerServices.Operators.PlusObject(ParseUnary())
        End If
        Dim value As Object = ParsePrimary()
        While IsOperator("^")
            NextToken()
            value = CompilerServices.Operators.ExponentObject(value, ParseExponent())
        End While
        Return value
    End Function

    Private Function ParseExponent() As Object
        If IsOperator("-") Then
            NextToken()
            Return CompilerServices.Operators.NegateObject(ParseExponent())
        ElseIf IsOperator("+") Then
            NextToken()
            Return ParseExponent()
        End If
        Return ParsePrimary()
    End Function

    Private Function ParsePrimary() As Object
        Dim value As Object
        Select Case _tokenType
            Case TokenType.Number, TokenType.Text, TokenType.DateValue
                value = _tokenValue
                NextToken()
                Return value
            Case TokenType.Symbol
                If _tokenText = "(" Then
                    NextToken()
                    value = ParseLevel(0)
                    Expect(")")
                    Return value
                End If
            Case TokenType.Name
                Dim name As String = _tokenText
                If name.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse name.Equals("false", StringComparison.OrdinalIgnoreCase) Then
                    NextToken()
                    Return name.Equals("true", StringComparison.OrdinalIgnoreCase)
                End If
                If Not Keywords.Contains(name.ToLowerInvariant) Then
                    NextToken()
                    If Not IsOperator("(") Then Return VariableValue(name)
                    NextToken()
                    Dim args As New List(Of Object)
                    If Not IsOperator(")") Then
                        args.Add(ParseLevel(0))
                        While IsOperator(",")
                            NextToken()
                            args.Add(ParseLevel(0))
                        End While
                    End If
                    Expect(")")
                    Return CallFunction(name, args)
                End If
            Case TokenType.EndOfFormula
                Throw SyntaxError("Unexpected end of formula")
        End Select
        Throw SyntaxError("Unexpected '" & _tokenText & "'")
    End Function

    Private Function VariableValue(ByVal name As String) As Object
        Dim value As Object = Nothing
        RaiseEvent GetVariable(name, value)
        If value IsNot Nothing Then Return value
        If FunctionMethods().Any(Function(m) m.Name.Equals(name, StringComparison.OrdinalIgnoreCase) AndAlso m.GetParameters.Length = 0) Then
            Return CallFunction(name, New List(Of Object))
        End If
        Throw New ArgumentException("Unknown variable '" & name & "'")
    End Function

    ''' <summary>
    ''' Calls the EvalFunctions method of that name that takes this many arguments, converting each
    ''' argument to its parameter's type as Visual Basic does; missing optional arguments take
    ''' their defaults.
    ''' </summary>
    Private Function CallFunction(ByVal name As String, ByVal args As List(Of Object)) As Object
        Dim named As List(Of Reflection.MethodInfo) = FunctionMethods().Where(Function(m) m.Name.Equals(name, StringComparison.OrdinalIgnoreCase)).ToList
        If named.Count = 0 Then Throw New ArgumentException("Unknown function '" & name & "'")
        Dim method As Reflection.MethodInfo = named.FirstOrDefault(Function(m) args.Count <= m.GetParameters.Length AndAlso args.Count >= m.GetParameters.Count(Function(p) Not p.IsOptional))
        If method Is Nothing Then Throw New ArgumentException("Wrong number of arguments for function '" & name & "'")

        Dim params() As Reflection.ParameterInfo = method.GetParameters
        Dim callArgs(params.Length - 1) As Object
        For i As Integer = 0 To params.Length - 1
            If i >= args.Count Then
                callArgs(i) = params(i).DefaultValue
            ElseIf args(i) Is Nothing OrElse params(i).ParameterType Is GetType(Object) Then
                callArgs(i) = args(i)
            Else
                callArgs(i) = CompilerServices.Conversions.ChangeType(args(i), params(i).ParameterType)
            End If
        Next
        Try
            Return method.Invoke(_functions, callArgs)
        Catch ex As Reflection.TargetInvocationException When ex.InnerException IsNot Nothing
            Throw ex.InnerException
        End Try
    End Function

    Private Function IsOperator(ByVal op As String) As Boolean
        Return (_tokenType = TokenType.Symbol OrElse _tokenType = TokenType.Name) AndAlso _tokenText.Equals(op, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub Expect(ByVal symbol As String)
        If Not (_tokenType = TokenType.Symbol AndAlso _tokenText = symbol) Then
            Throw SyntaxError("'" & symbol & "' expected" & If(_tokenType = TokenType.EndOfFormula, " at the end", " before '" & _tokenText & "'"))
        End If
        NextToken()
    End Sub

    Private Function SyntaxError(ByVal message As String) As Exception
        Return New FormatException(message & " (position " & (_tokenStart + 1) & ")")
    End Function

#End Region

#Region "Reading tokens"

    Private Sub NextToken()
        While _pos < _formula.Length AndAlso Char.IsWhiteSpace(_formula(_pos))
            _pos += 1
        End While
        _tokenStart = _pos
        _tokenValue = Nothing
        If _pos >= _formula.Length Then
            _tokenType = TokenType.EndOfFormula
            _tokenText = ""
            Return
        End If

        Dim c As Char = _formula(_pos)
        If Char.IsDigit(c) Then
            ReadNumber()
        ElseIf c = """"c Then
            ReadText()
        ElseIf c = "#"c Then
            Dim closing As Integer = _formula.IndexOf("#"c, _pos + 1)
            If closing < 0 Then Throw SyntaxError("Date without closing #")
            _tokenText = _formula.Substring(_pos, closing - _pos + 1)
            Dim d As Date
            If Not Date.TryParse(_tokenText.Trim("#"c), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Throw SyntaxError("Invalid date " & _tokenText)
            End If
            _tokenType = TokenType.DateValue
            _tokenValue = d
            _pos = closing + 1
        ElseIf Char.IsLetter(c) OrElse c = "_"c Then
            Do
                _pos += 1
            Loop While _pos < _formula.Length AndAlso (Char.IsLetterOrDigit(_formula(_pos)) OrElse _formula(_pos) = "_"c)
            _tokenType = TokenType.Name
            _tokenText = _formula.Substring(_tokenStart, _pos - _tokenStart)
        Else
            _tokenType = TokenType.Symbol
            Dim two As String = If(_pos + 1 < _formula.Length, _formula.Substring(_pos, 2), "")
            If two = "<=" OrElse two = ">=" OrElse two = "<>" Then
                _tokenText = two
            ElseIf "+-*/\^&=<>(),".IndexOf(c) >= 0 Then
                _tokenText = c
            Else
                _tokenText = c
                Throw SyntaxError("Unexpected character '" & c & "'")
            End If
            _pos += _tokenText.Length
        End If
    End Sub

    ' Digits with an optional fraction: whole numbers become Integer (Long or Double when larger),
    ' others Double, read the same in every culture.
    Private Sub ReadNumber()
        While _pos < _formula.Length AndAlso Char.IsDigit(_formula(_pos))
            _pos += 1
        End While
        If _pos + 1 < _formula.Length AndAlso _formula(_pos) = "."c AndAlso Char.IsDigit(_formula(_pos + 1)) Then
            _pos += 1
            While _pos < _formula.Length AndAlso Char.IsDigit(_formula(_pos))
                _pos += 1
            End While
        End If
        _tokenType = TokenType.Number
        _tokenText = _formula.Substring(_tokenStart, _pos - _tokenStart)
        Dim i As Integer
        Dim l As Long
        If Integer.TryParse(_tokenText, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, i) Then
            _tokenValue = i
        ElseIf Long.TryParse(_tokenText, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, l) Then
            _tokenValue = l
        Else
            _tokenValue = Double.Parse(_tokenText, Globalization.CultureInfo.InvariantCulture)
        End If
    End Sub

    Private Sub ReadText()
        Dim text As New System.Text.StringBuilder
        _pos += 1
        Do
            If _pos >= _formula.Length Then Throw SyntaxError("Text without closing quote")
            If _formula(_pos) = """"c Then
                If _pos + 1 < _formula.Length AndAlso _formula(_pos + 1) = """"c Then
                    text.Append(""""c)
                    _pos += 2
                Else
                    _pos += 1
                    Exit Do
                End If
            Else
                text.Append(_formula(_pos))
                _pos += 1
            End If
        Loop
        _tokenType = TokenType.Text
        _tokenText = _formula.Substring(_tokenStart, _pos - _tokenStart)
        _tokenValue = text.ToString
    End Sub

#End Region

End Class
