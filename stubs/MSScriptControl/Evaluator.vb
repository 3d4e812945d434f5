' Part of the MSScriptControl stand-in: a small VBScript interpreter in place of the COM script
' engine. It evaluates expressions (numbers, strings, #dates#, True/False, arithmetic, &,
' comparisons, Not/And/Or/Xor/Eqv/Imp, built-in functions and calls) and runs the functions given
' to AddCode, whose bodies may hold assignments, Dim, calls, Exit Function and one-line
' If ... Then ... Else statements. Errors carry VBScript's numbers and the column they occur at.
Imports System.Globalization

Friend Class ScriptException
    Inherits Exception

    Public ReadOnly Number As Integer
    Public ReadOnly Column As Integer

    Public Sub New(Number As Integer, Message As String, Column As Integer, Text As String)
        MyBase.New(Message)
        Me.Number = Number
        Me.Column = Column
        Me.Source = Text
    End Sub
End Class

Friend Class Evaluator
    Private Enum Kind
        Number
        Text
        [Date]
        Name
        Op
        [End]
    End Enum

    Private Class Token
        Public Kind As Kind
        Public Text As String
        Public Value As Object
        Public Pos As Integer
    End Class

    ''' <summary> A parsed expression: literal, name, call, unary or binary operation. </summary>
    Private Class Node
        Public Op As String
        Public Value As Object
        Public Name As String
        Public Args As New List(Of Node)
        Public Pos As Integer
    End Class

    ''' <summary> A parsed statement: Assign, Call, If, Dim or Exit. </summary>
    Private Class Statement
        Public Kind As String
        Public Name As String
        Public Names As New List(Of String)
        Public Expr As Node
        Public Body As New List(Of Statement)
        Public ElseBody As New List(Of Statement)
    End Class

    Private Class UserFunction
        Public Name As String
        Public Params As New List(Of String)
        Public Body As New List(Of Statement)
    End Class

    Private Class ExitFunction
        Inherits Exception
    End Class

    Private ReadOnly Functions As New Dictionary(Of String, UserFunction)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Globals As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Reserved As New HashSet(Of String)(
        "and or not xor eqv imp mod is if then else elseif end dim call exit function sub".Split, StringComparer.OrdinalIgnoreCase)

    Private Tokens As List(Of Token)
    Private Index As Integer
    Private Source As String

#Region "Entry points"
    Public Function Eval(Expression As String) As Object
        Begin(Expression)
        Dim Tree As Node = ParseExpression()
        Expect(Kind.End, "", 1002, "Syntax error")
        Return Evaluate(Tree, Globals)
    End Function

    ''' <summary> Keeps each Function ... End Function block and runs any other statements at once. </summary>
    Public Sub AddCode(Code As String)
        Dim Lines As New List(Of String)
        For Each Line As String In Code.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
            If Lines.Count > 0 AndAlso Lines(Lines.Count - 1).EndsWith(" _") Then
                Lines(Lines.Count - 1) = Lines(Lines.Count - 1).TrimEnd("_"c) & Line
            Else
                Lines.Add(Line)
            End If
        Next

        Dim Current As UserFunction = Nothing
        For Each Line As String In Lines
            Begin(Line)
            If Peek.Kind = Kind.End Then Continue For
            If Current Is Nothing AndAlso IsWord(Peek, "Function") Then
                Index += 1
                Current = New UserFunction With {.Name = Expect(Kind.Name, "", 1010, "Expected identifier").Text}
                If IsOp(Peek, "(") Then
                    Index += 1
                    Do Until IsOp(Peek, ")")
                        If IsWord(Peek, "ByVal") Or IsWord(Peek, "ByRef") Then Index += 1
                        Current.Params.Add(Expect(Kind.Name, "", 1010, "Expected identifier").Text)
                        If Not IsOp(Peek, ",") Then Exit Do
                        Index += 1
                    Loop
                    Expect(Kind.Op, ")", 1006, "Expected ')'")
                End If
                Expect(Kind.End, "", 1025, "Expected end of statement")
            ElseIf Current IsNot Nothing AndAlso IsWord(Peek, "End") Then
                Index += 1
                If Not IsWord(Peek, "Function") Then Throw Failure(1010, "Expected 'Function'")
                Functions(Current.Name) = Current
                Current = Nothing
            ElseIf Current IsNot Nothing Then
                Current.Body.AddRange(ParseStatements(False))
            Else
                Run(ParseStatements(False), Globals)
            End If
        Next
        If Current IsNot Nothing Then Throw Failure(1010, "Expected 'End Function'")
    End Sub
#End Region

#Region "Tokens"
    Private Sub Begin(Text As String)
        Source = Text
        Tokens = Tokenize(Text)
        Index = 0
    End Sub

    Private ReadOnly Property Peek As Token
        Get
            Return Tokens(Index)
        End Get
    End Property

    Private Function Failure(Number As Integer, Message As String, Optional Pos As Integer = -1) As ScriptException
        If Pos < 0 Then Pos = If(Tokens IsNot Nothing AndAlso Index < Tokens.Count, Tokens(Index).Pos, 0)
        Return New ScriptException(Number, Message, Pos, Source)
    End Function

    Private Function Expect(What As Kind, Text As String, Number As Integer, Message As String) As Token
        Dim T As Token = Peek
        If T.Kind <> What OrElse (Text > "" AndAlso T.Text <> Text) Then Throw Failure(Number, Message)
        Index += 1
        Return T
    End Function

    Private Shared Function IsOp(T As Token, Text As String) As Boolean
        Return T.Kind = Kind.Op AndAlso T.Text = Text
    End Function

    Private Shared Function IsWord(T As Token, Word As String) As Boolean
        Return T.Kind = Kind.Name AndAlso String.Equals(T.Text, Word, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Tokenize(Text As String) As List(Of Token)
        Dim List As New List(Of Token)
        Dim I As Integer = 0
        Do While I < Text.Length
            Dim C As Char = Text(I)
            Dim Start As Integer = I
            If C = " "c Or C = vbTab Then
                I += 1
                Continue Do
            ElseIf C = "'"c Then
                Exit Do
            ElseIf Char.IsDigit(C) Or (C = "."c AndAlso I + 1 < Text.Length AndAlso Char.IsDigit(Text(I + 1))) Then
                Do While I < Text.Length AndAlso (Char.IsDigit(Text(I)) Or Text(I) = "."c)
                    I += 1
                Loop
                If I < Text.Length AndAlso (Text(I) = "E"c Or Text(I) = "e"c) Then
                    I += 1
                    If I < Text.Length AndAlso (Text(I) = "+"c Or Text(I) = "-"c) Then I += 1
                    Do While I < Text.Length AndAlso Char.IsDigit(Text(I))
                        I += 1
                    Loop
                End If
                Dim Value As Double
                If Not Double.TryParse(Text.Substring(Start, I - Start), NumberStyles.Float, CultureInfo.InvariantCulture, Value) Then
                    Throw New ScriptException(1002, "Syntax error", Start, Text)
                End If
                List.Add(New Token With {.Kind = Kind.Number, .Value = Value, .Pos = Start})
            ElseIf C = "&"c AndAlso I + 2 < Text.Length AndAlso "HhOo".Contains(Text(I + 1)) Then
                Dim Radix As Integer = If(Char.ToUpper(Text(I + 1)) = "H"c, 16, 8)
                I += 2
                Dim Digits As Integer = I
                Do While I < Text.Length AndAlso If(Radix = 16, Uri.IsHexDigit(Text(I)), Text(I) >= "0"c And Text(I) <= "7"c)
                    I += 1
                Loop
                If I = Digits Then Throw New ScriptException(1002, "Syntax error", Start, Text)
                List.Add(New Token With {.Kind = Kind.Number, .Value = CDbl(Convert.ToInt64(Text.Substring(Digits, I - Digits), Radix)), .Pos = Start})
            ElseIf C = """"c Then
                Dim Value As New Text.StringBuilder
                I += 1
                Do
                    If I >= Text.Length Then Throw New ScriptException(1033, "Unterminated string constant", Start, Text)
                    If Text(I) = """"c Then
                        If I + 1 < Text.Length AndAlso Text(I + 1) = """"c Then
                            Value.Append(""""c)
                            I += 2
                        Else
                            I += 1
                            Exit Do
                        End If
                    Else
                        Value.Append(Text(I))
                        I += 1
                    End If
                Loop
                List.Add(New Token With {.Kind = Kind.Text, .Value = Value.ToString, .Pos = Start})
            ElseIf C = "#"c Then
                Dim Finish As Integer = Text.IndexOf("#"c, I + 1)
                If Finish = -1 Then Throw New ScriptException(1002, "Syntax error", Start, Text)
                Dim Value As Date
                Dim Part As String = Text.Substring(I + 1, Finish - I - 1)
                If Not Date.TryParse(Part, CultureInfo.InvariantCulture, DateTimeStyles.None, Value) AndAlso
                   Not Date.TryParse(Part, Value) Then
                    Throw New ScriptException(1002, "Syntax error", Start, Text)
                End If
                I = Finish + 1
                List.Add(New Token With {.Kind = Kind.Date, .Value = Value, .Pos = Start})
            ElseIf Char.IsLetter(C) Or C = "_"c Then
                Do While I < Text.Length AndAlso (Char.IsLetterOrDigit(Text(I)) Or Text(I) = "_"c)
                    I += 1
                Loop
                List.Add(New Token With {.Kind = Kind.Name, .Text = Text.Substring(Start, I - Start), .Pos = Start})
            Else
                Dim Op As String = If(I + 1 < Text.Length, Text.Substring(I, 2), "")
                If Op <> "<>" And Op <> "<=" And Op <> ">=" Then Op = C
                If Not "+-*/\^&=<>(),:".Contains(Op(0)) Then Throw New ScriptException(1032, "Invalid character", Start, Text)
                I += Op.Length
                List.Add(New Token With {.Kind = Kind.Op, .Text = Op, .Pos = Start})
            End If
        Loop
        List.Add(New Token With {.Kind = Kind.End, .Text = "", .Pos = Text.Length})
        Return List
    End Function
#End Region

#Region "Statements"
    ''' <summary> Statements separated by ':' up to the line end, or to Else inside an If. </summary>
    Private Function ParseStatements(InIf As Boolean) As List(Of Statement)
        Dim List As New List(Of Statement)
        Do
            If Peek.Kind = Kind.End Or (InIf AndAlso IsWord(Peek, "Else")) Then Exit Do
            If IsOp(Peek, ":") Then
                Index += 1
                Continue Do
            End If
            List.Add(ParseStatement(InIf))
            If Not (Peek.Kind = Kind.End Or IsOp(Peek, ":") Or (InIf AndAlso IsWord(Peek, "Else"))) Then
                Throw Failure(1025, "Expected end of statement")
            End If
        Loop
        Return List
    End Function

    Private Function ParseStatement(InIf As Boolean) As Statement
        Dim T As Token = Peek
        If IsWord(T, "If") Then
            Index += 1
            Dim Result As New Statement With {.Kind = "If", .Expr = ParseExpression()}
            If Not IsWord(Peek, "Then") Then Throw Failure(1017, "Expected 'Then'")
            Index += 1
            If Peek.Kind = Kind.End Then Throw Failure(1002, "Syntax error")
            Result.Body = ParseStatements(True)
            If IsWord(Peek, "Else") Then
                Index += 1
                Result.ElseBody = ParseStatements(InIf)
            End If
            Return Result
        ElseIf IsWord(T, "Dim") Then
            Index += 1
            Dim Result As New Statement With {.Kind = "Dim"}
            Do
                Result.Names.Add(Expect(Kind.Name, "", 1010, "Expected identifier").Text)
                If Not IsOp(Peek, ",") Then Exit Do
                Index += 1
            Loop
            Return Result
        ElseIf IsWord(T, "Exit") Then
            Index += 1
            If Not IsWord(Peek, "Function") Then Throw Failure(1002, "Syntax error")
            Index += 1
            Return New Statement With {.Kind = "Exit"}
        ElseIf IsWord(T, "Call") Then
            Index += 1
            Return New Statement With {.Kind = "Call", .Expr = ParsePrimary()}
        ElseIf T.Kind = Kind.Name AndAlso Not Reserved.Contains(T.Text) AndAlso IsOp(Tokens(Index + 1), "=") Then
            Index += 2
            Return New Statement With {.Kind = "Assign", .Name = T.Text, .Expr = ParseExpression()}
        ElseIf T.Kind = Kind.Name AndAlso Not Reserved.Contains(T.Text) Then
            Dim Target As Node = ParsePrimary()
            ' A call without brackets: Name arg, arg
            If Target.Op = "Name" AndAlso Not (Peek.Kind = Kind.End Or IsOp(Peek, ":") Or (InIf AndAlso IsWord(Peek, "Else"))) Then
                Target = New Node With {.Op = "Call", .Name = Target.Name, .Pos = Target.Pos}
                Do
                    Target.Args.Add(ParseExpression())
                    If Not IsOp(Peek, ",") Then Exit Do
                    Index += 1
                Loop
            End If
            Return New Statement With {.Kind = "Call", .Expr = Target}
        End If
        Throw Failure(1002, "Syntax error")
    End Function

    Private Sub Run(Body As List(Of Statement), Scope As Dictionary(Of String, Object))
        For Each S As Statement In Body
            Select Case S.Kind
                Case "Assign"
                    If Scope.ContainsKey(S.Name) Or Scope Is Globals Or Not Globals.ContainsKey(S.Name) Then
                        Scope(S.Name) = Evaluate(S.Expr, Scope)
                    Else
                        Globals(S.Name) = Evaluate(S.Expr, Scope)
                    End If
                Case "Call"
                    Evaluate(S.Expr, Scope)
                Case "Dim"
                    For Each Name As String In S.Names
                        If Not Scope.ContainsKey(Name) Then Scope(Name) = Nothing
                    Next
                Case "Exit"
                    Throw New ExitFunction
                Case "If"
                    Run(If(Truth(Evaluate(S.Expr, Scope), S.Expr.Pos), S.Body, S.ElseBody), Scope)
            End Select
        Next
    End Sub

    Private Function CallUser(F As UserFunction, Args As List(Of Object), Pos As Integer) As Object
        If Args.Count <> F.Params.Count Then Throw Failure(450, $"Wrong number of arguments or invalid property assignment: '{F.Name}'", Pos)
        Dim Scope As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Scope(F.Name) = Nothing
        For I As Integer = 0 To Args.Count - 1
            Scope(F.Params(I)) = Args(I)
        Next
        Try
            Run(F.Body, Scope)
        Catch ex As ExitFunction
        End Try
        Return Scope(F.Name)
    End Function
#End Region

#Region "Expressions"
    ' Precedence, lowest first: Imp, Eqv, Xor, Or, And, Not, comparisons, &, + -, Mod, \, * /,
    ' unary minus, ^.
    Private Function ParseExpression() As Node
        Return ParseBinary(0)
    End Function

    Private Shared ReadOnly Levels As String()() = {
        New String() {"imp"}, New String() {"eqv"}, New String() {"xor"}, New String() {"or"}, New String() {"and"},
        Nothing,
        New String() {"=", "<>", "<", ">", "<=", ">=", "is"},
        New String() {"&"}, New String() {"+", "-"}, New String() {"mod"}, New String() {"\"}, New String() {"*", "/"}}

    Private Function OperatorAt(Level As Integer) As String
        Dim T As Token = Peek
        If T.Kind <> Kind.Op And T.Kind <> Kind.Name Then Return Nothing
        Dim Text As String = T.Text.ToLowerInvariant
        If T.Kind = Kind.Name And Not Reserved.Contains(Text) Then Return Nothing
        Return If(Levels(Level).Contains(Text), Text, Nothing)
    End Function

    Private Function ParseBinary(Level As Integer) As Node
        If Level >= Levels.Length Then Return ParseUnary()
        If Levels(Level) Is Nothing Then
            ' Not sits between And and the comparisons.
            If IsWord(Peek, "Not") Then
                Dim Pos As Integer = Peek.Pos
                Index += 1
                Return New Node With {.Op = "not", .Args = New List(Of Node) From {ParseBinary(Level)}, .Pos = Pos}
            End If
            Return ParseBinary(Level + 1)
        End If
        Dim Left As Node = ParseBinary(Level + 1)
        Do
            Dim Op As String = OperatorAt(Level)
            If Op Is Nothing Then Return Left
            Dim Pos As Integer = Peek.Pos
            Index += 1
            Left = New Node With {.Op = Op, .Args = New List(Of Node) From {Left, ParseBinary(Level + 1)}, .Pos = Pos}
        Loop
    End Function

    Private Function ParseUnary() As Node
        If IsOp(Peek, "-") Or IsOp(Peek, "+") Then
            Dim T As Token = Peek
            Index += 1
            Dim Operand As Node = ParseUnary()
            Return If(T.Text = "-", New Node With {.Op = "neg", .Args = New List(Of Node) From {Operand}, .Pos = T.Pos}, Operand)
        End If
        Dim Left As Node = ParsePrimary()
        Do While IsOp(Peek, "^")
            Dim Pos As Integer = Peek.Pos
            Index += 1
            Dim Right As Node
            If IsOp(Peek, "-") Then
                Index += 1
                Right = New Node With {.Op = "neg", .Args = New List(Of Node) From {ParsePrimary()}, .Pos = Pos}
            Else
                Right = ParsePrimary()
            End If
            Left = New Node With {.Op = "^", .Args = New List(Of Node) From {Left, Right}, .Pos = Pos}
        Loop
        Return Left
    End Function

    Private Function ParsePrimary() As Node
        Dim T As Token = Peek
        Select Case T.Kind
            Case Kind.Number, Kind.Text, Kind.Date
                Index += 1
                Return New Node With {.Op = "Value", .Value = T.Value, .Pos = T.Pos}
            Case Kind.Op
                If T.Text = "(" Then
                    Index += 1
                    Dim Inner As Node = ParseExpression()
                    Expect(Kind.Op, ")", 1006, "Expected ')'")
                    Return Inner
                End If
            Case Kind.Name
                Select Case T.Text.ToLowerInvariant
                    Case "true", "false"
                        Index += 1
                        Return New Node With {.Op = "Value", .Value = T.Text.ToLowerInvariant = "true", .Pos = T.Pos}
                    Case "nothing", "empty", "null"
                        Index += 1
                        Return New Node With {.Op = "Value", .Value = Nothing, .Pos = T.Pos}
                End Select
                If Reserved.Contains(T.Text) Then Exit Select
                Index += 1
                If IsOp(Peek, "(") Then
                    Index += 1
                    Dim Result As New Node With {.Op = "Call", .Name = T.Text, .Pos = T.Pos}
                    Do Until IsOp(Peek, ")")
                        Result.Args.Add(ParseExpression())
                        If Not IsOp(Peek, ",") Then Exit Do
                        Index += 1
                    Loop
                    Expect(Kind.Op, ")", 1006, "Expected ')'")
                    Return Result
                End If
                Return New Node With {.Op = "Name", .Name = T.Text, .Pos = T.Pos}
        End Select
        Throw Failure(1002, "Syntax error")
    End Function

    Private Function Evaluate(N As Node, Scope As Dictionary(Of String, Object)) As Object
        Select Case N.Op
            Case "Value"
                Return N.Value
            Case "Name"
                Dim Value As Object = Nothing
                If Scope.TryGetValue(N.Name, Value) OrElse Globals.TryGetValue(N.Name, Value) Then Return Value
                If Functions.ContainsKey(N.Name) Or Builtins.ContainsKey(N.Name) Then Return Invoke(N.Name, New List(Of Object), N.Pos)
                ' An undeclared variable is Empty.
                Return Nothing
            Case "Call"
                Dim Args As List(Of Object) = N.Args.Select(Function(A) Evaluate(A, Scope)).ToList
                Return Invoke(N.Name, Args, N.Pos)
        End Select

        Dim A0 As Object = Evaluate(N.Args(0), Scope)
        If N.Args.Count = 1 Then
            Select Case N.Op
                Case "neg"
                    Return -Num(A0, N.Pos)
                Case "not"
                    If TypeOf A0 Is Boolean Then Return Not CBool(A0)
                    Return CDbl(Not Whole(A0, N.Pos))
            End Select
        End If
        Dim A1 As Object = Evaluate(N.Args(1), Scope)
        Try
            Select Case N.Op
                Case "+"
                    If (TypeOf A0 Is String Or A0 Is Nothing) And (TypeOf A1 Is String Or A1 Is Nothing) And Not (A0 Is Nothing And A1 Is Nothing) Then
                        Return Str(A0) & Str(A1)
                    End If
                    If TypeOf A0 Is Date Then Return CDate(A0).AddDays(Num(A1, N.Pos))
                    If TypeOf A1 Is Date Then Return CDate(A1).AddDays(Num(A0, N.Pos))
                    Return Num(A0, N.Pos) + Num(A1, N.Pos)
                Case "-"
                    If TypeOf A0 Is Date And TypeOf A1 Is Date Then Return (CDate(A0) - CDate(A1)).TotalDays
                    If TypeOf A0 Is Date Then Return CDate(A0).AddDays(-Num(A1, N.Pos))
                    Return Num(A0, N.Pos) - Num(A1, N.Pos)
                Case "*"
                    Return Num(A0, N.Pos) * Num(A1, N.Pos)
                Case "/"
                    If Num(A1, N.Pos) = 0 Then Throw Failure(11, "Division by zero", N.Pos)
                    Return Num(A0, N.Pos) / Num(A1, N.Pos)
                Case "\"
                    If Whole(A1, N.Pos) = 0 Then Throw Failure(11, "Division by zero", N.Pos)
                    Return CDbl(Whole(A0, N.Pos) \ Whole(A1, N.Pos))
                Case "mod"
                    If Whole(A1, N.Pos) = 0 Then Throw Failure(11, "Division by zero", N.Pos)
                    Return CDbl(Whole(A0, N.Pos) Mod Whole(A1, N.Pos))
                Case "^"
                    Return Math.Pow(Num(A0, N.Pos), Num(A1, N.Pos))
                Case "&"
                    Return Str(A0) & Str(A1)
                Case "="
                    Return Compare(A0, A1, N.Pos) = 0
                Case "<>"
                    Return Compare(A0, A1, N.Pos) <> 0
                Case "<"
                    Return Compare(A0, A1, N.Pos) < 0
                Case ">"
                    Return Compare(A0, A1, N.Pos) > 0
                Case "<="
                    Return Compare(A0, A1, N.Pos) <= 0
                Case ">="
                    Return Compare(A0, A1, N.Pos) >= 0
                Case "is"
                    Return A0 Is A1
            End Select
            ' And, Or, Xor, Eqv, Imp: logical on Booleans, bitwise otherwise.
            If TypeOf A0 Is Boolean And TypeOf A1 Is Boolean Then
                Dim B0 As Boolean = CBool(A0), B1 As Boolean = CBool(A1)
                Select Case N.Op
                    Case "and" : Return B0 And B1
                    Case "or" : Return B0 Or B1
                    Case "xor" : Return B0 Xor B1
                    Case "eqv" : Return B0 = B1
                    Case Else : Return Not B0 Or B1
                End Select
            End If
            Dim L0 As Long = Whole(A0, N.Pos), L1 As Long = Whole(A1, N.Pos)
            Select Case N.Op
                Case "and" : Return CDbl(L0 And L1)
                Case "or" : Return CDbl(L0 Or L1)
                Case "xor" : Return CDbl(L0 Xor L1)
                Case "eqv" : Return CDbl(Not (L0 Xor L1))
                Case Else : Return CDbl(Not L0 Or L1)
            End Select
        Catch ex As OverflowException
            Throw Failure(6, "Overflow", N.Pos)
        End Try
    End Function

    Private Function Invoke(Name As String, Args As List(Of Object), Pos As Integer) As Object
        Dim F As UserFunction = Nothing
        If Functions.TryGetValue(Name, F) Then Return CallUser(F, Args, Pos)
        Dim B As Func(Of List(Of Object), Object) = Nothing
        If Not Builtins.TryGetValue(Name, B) Then Throw Failure(13, $"Type mismatch: '{Name}'", Pos)
        Try
            Return B(Args)
        Catch ex As ScriptException
            Throw
        Catch ex As ArgumentException
            Throw Failure(5, $"Invalid procedure call or argument: '{Name}'", Pos)
        Catch ex As InvalidCastException
            Throw Failure(13, $"Type mismatch: '{Name}'", Pos)
        Catch ex As Exception When TypeOf ex Is IndexOutOfRangeException Or TypeOf ex Is FormatException
            Throw Failure(450, $"Wrong number of arguments or invalid property assignment: '{Name}'", Pos)
        End Try
    End Function
#End Region

#Region "Values"
    Private Function Num(Value As Object, Pos As Integer) As Double
        If Value Is Nothing Then Return 0
        If TypeOf Value Is Boolean Then Return If(CBool(Value), -1, 0)
        If TypeOf Value Is Date Then Return CDate(Value).ToOADate
        If TypeOf Value Is String Then
            If Not IsNumeric(Value) Then Throw Failure(13, $"Type mismatch: '[string: ""{Value}""]'", Pos)
            Return CDbl(Value)
        End If
        Return Convert.ToDouble(Value)
    End Function

    ''' <summary> Whole number for \, Mod and bit operations, rounded half to even. </summary>
    Private Function Whole(Value As Object, Pos As Integer) As Long
        Return CLng(Math.Round(Num(Value, Pos), MidpointRounding.ToEven))
    End Function

    Private Shared Function Str(Value As Object) As String
        If Value Is Nothing Then Return ""
        Return CStr(Value)
    End Function

    Private Function Truth(Value As Object, Pos As Integer) As Boolean
        If TypeOf Value Is Boolean Then Return CBool(Value)
        If TypeOf Value Is String AndAlso (String.Equals(Value, "True", StringComparison.OrdinalIgnoreCase) Or
                                           String.Equals(Value, "False", StringComparison.OrdinalIgnoreCase)) Then
            Return String.Equals(Value, "True", StringComparison.OrdinalIgnoreCase)
        End If
        Return Num(Value, Pos) <> 0
    End Function

    ''' <summary>
    ''' Strings compare as text (binary); a number and a numeric string compare as numbers; a
    ''' number is below any other string; Empty takes the other side's kind.
    ''' </summary>
    Private Function Compare(A As Object, B As Object, Pos As Integer) As Integer
        If A Is Nothing And B Is Nothing Then Return 0
        If A Is Nothing Then A = If(TypeOf B Is String, CObj(""), CObj(0.0))
        If B Is Nothing Then B = If(TypeOf A Is String, CObj(""), CObj(0.0))
        Dim SA As Boolean = TypeOf A Is String, SB As Boolean = TypeOf B Is String
        If SA And SB Then Return Math.Sign(String.CompareOrdinal(CStr(A), CStr(B)))
        If SA AndAlso Not IsNumeric(A) Then Return 1
        If SB AndAlso Not IsNumeric(B) Then Return -1
        Return Num(A, Pos).CompareTo(Num(B, Pos))
    End Function

    Private Shared Function Arg(Args As List(Of Object), I As Integer) As Object
        Return Args(I)
    End Function

    Private Shared Function NumArg(Args As List(Of Object), I As Integer) As Double
        If Args(I) Is Nothing Then Return 0
        Return CDbl(Args(I))
    End Function

    Private Shared Function StrArg(Args As List(Of Object), I As Integer) As String
        Return Str(Args(I))
    End Function

    Private Shared Function Digits(Args As List(Of Object), Fallback As Integer) As Integer
        Return If(Args.Count > 1, CInt(NumArg(Args, 1)), Fallback)
    End Function

    Private Shared Function Count(Args As List(Of Object), Low As Integer, High As Integer) As List(Of Object)
        If Args.Count < Low Or Args.Count > High Then Throw New IndexOutOfRangeException
        Return Args
    End Function

    Private Shared Function NoArgs(Args As List(Of Object), Value As Object) As Object
        Count(Args, 0, 0)
        Return Value
    End Function

    ''' <summary> VBScript's built-in functions, through the Visual Basic runtime where it matches. </summary>
    Private Shared ReadOnly Builtins As New Dictionary(Of String, Func(Of List(Of Object), Object))(StringComparer.OrdinalIgnoreCase) From {
        {"Abs", Function(A) Math.Abs(NumArg(Count(A, 1, 1), 0))},
        {"Int", Function(A) Math.Floor(NumArg(Count(A, 1, 1), 0))},
        {"Fix", Function(A) Math.Truncate(NumArg(Count(A, 1, 1), 0))},
        {"Round", Function(A) Math.Round(NumArg(Count(A, 1, 2), 0), Digits(A, 0), MidpointRounding.ToEven)},
        {"Sgn", Function(A) CDbl(Math.Sign(NumArg(Count(A, 1, 1), 0)))},
        {"Sqr", Function(A) Math.Sqrt(NumArg(Count(A, 1, 1), 0))},
        {"CStr", Function(A) StrArg(Count(A, 1, 1), 0)},
        {"CDbl", Function(A) NumArg(Count(A, 1, 1), 0)},
        {"CSng", Function(A) CDbl(CSng(NumArg(Count(A, 1, 1), 0)))},
        {"CInt", Function(A) CDbl(CInt(NumArg(Count(A, 1, 1), 0)))},
        {"CLng", Function(A) CDbl(CLng(NumArg(Count(A, 1, 1), 0)))},
        {"CCur", Function(A) CDbl(Math.Round(CDec(NumArg(Count(A, 1, 1), 0)), 4))},
        {"CBool", Function(A) CBool(Arg(Count(A, 1, 1), 0))},
        {"CDate", Function(A) CDate(Arg(Count(A, 1, 1), 0))},
        {"Len", Function(A) CDbl(StrArg(Count(A, 1, 1), 0).Length)},
        {"Left", Function(A) Strings.Left(StrArg(Count(A, 2, 2), 0), CInt(NumArg(A, 1)))},
        {"Right", Function(A) Strings.Right(StrArg(Count(A, 2, 2), 0), CInt(NumArg(A, 1)))},
        {"Mid", Function(A) If(Count(A, 2, 3).Count = 2, Strings.Mid(StrArg(A, 0), CInt(NumArg(A, 1))), Strings.Mid(StrArg(A, 0), CInt(NumArg(A, 1)), CInt(NumArg(A, 2))))},
        {"UCase", Function(A) StrArg(Count(A, 1, 1), 0).ToUpper},
        {"LCase", Function(A) StrArg(Count(A, 1, 1), 0).ToLower},
        {"Trim", Function(A) StrArg(Count(A, 1, 1), 0).Trim(" "c)},
        {"LTrim", Function(A) StrArg(Count(A, 1, 1), 0).TrimStart(" "c)},
        {"RTrim", Function(A) StrArg(Count(A, 1, 1), 0).TrimEnd(" "c)},
        {"InStr", Function(A) CDbl(If(Count(A, 2, 3).Count = 2, InStr(StrArg(A, 0), StrArg(A, 1), CompareMethod.Binary), InStr(CInt(NumArg(A, 0)), StrArg(A, 1), StrArg(A, 2), CompareMethod.Binary)))},
        {"InStrRev", Function(A) CDbl(InStrRev(StrArg(Count(A, 2, 2), 0), StrArg(A, 1)))},
        {"Replace", Function(A) Strings.Replace(StrArg(Count(A, 3, 3), 0), StrArg(A, 1), StrArg(A, 2))},
        {"Space", Function(A) New String(" "c, CInt(NumArg(Count(A, 1, 1), 0)))},
        {"String", Function(A) StrDup(CInt(NumArg(Count(A, 2, 2), 0)), If(TypeOf A(1) Is String, StrArg(A, 1)(0), ChrW(CInt(NumArg(A, 1)))))},
        {"StrReverse", Function(A) StrReverse(StrArg(Count(A, 1, 1), 0))},
        {"Chr", Function(A) ChrW(CInt(NumArg(Count(A, 1, 1), 0))).ToString},
        {"Asc", Function(A) CDbl(AscW(StrArg(Count(A, 1, 1), 0)))},
        {"Hex", Function(A) Hex(CLng(NumArg(Count(A, 1, 1), 0)))},
        {"IsNumeric", Function(A) IsNumeric(Arg(Count(A, 1, 1), 0))},
        {"IsEmpty", Function(A) Arg(Count(A, 1, 1), 0) Is Nothing},
        {"IsNull", Function(A) Arg(Count(A, 1, 1), 0) Is Nothing},
        {"IsDate", Function(A) IsDate(Arg(Count(A, 1, 1), 0))},
        {"FormatNumber", Function(A) FormatNumber(NumArg(Count(A, 1, 2), 0), Digits(A, 2))},
        {"FormatCurrency", Function(A) FormatCurrency(NumArg(Count(A, 1, 2), 0), Digits(A, 2))},
        {"FormatPercent", Function(A) FormatPercent(NumArg(Count(A, 1, 2), 0), Digits(A, 2))},
        {"FormatDateTime", Function(A) FormatDateTime(CDate(Arg(Count(A, 1, 2), 0)), CType(Digits(A, 0), DateFormat))},
        {"Date", Function(A) NoArgs(A, DateTime.Today)},
        {"Time", Function(A) NoArgs(A, New Date(DateTime.Now.TimeOfDay.Ticks))},
        {"Now", Function(A) NoArgs(A, DateTime.Now)},
        {"Year", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Year)},
        {"Month", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Month)},
        {"Day", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Day)},
        {"Hour", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Hour)},
        {"Minute", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Minute)},
        {"Second", Function(A) CDbl(CDate(Arg(Count(A, 1, 1), 0)).Second)},
        {"Weekday", Function(A) CDbl(Weekday(CDate(Arg(Count(A, 1, 1), 0))))},
        {"WeekdayName", Function(A) WeekdayName(CInt(NumArg(Count(A, 1, 2), 0)), A.Count > 1 AndAlso CBool(A(1)))},
        {"MonthName", Function(A) MonthName(CInt(NumArg(Count(A, 1, 2), 0)), A.Count > 1 AndAlso CBool(A(1)))},
        {"DateAdd", Function(A) DateAdd(StrArg(Count(A, 3, 3), 0), NumArg(A, 1), CDate(A(2)))},
        {"DateDiff", Function(A) CDbl(DateDiff(StrArg(Count(A, 3, 3), 0), CDate(A(1)), CDate(A(2))))},
        {"DateSerial", Function(A) DateSerial(CInt(NumArg(Count(A, 3, 3), 0)), CInt(NumArg(A, 1)), CInt(NumArg(A, 2)))},
        {"DateValue", Function(A) CDate(Arg(Count(A, 1, 1), 0)).Date}
    }
#End Region
End Class
