''' <summary>
''' Reorders the Sub, Function and Property members inside each Module or Class of Visual Basic
''' source text by the text after their keyword, and leaves every other line where it was. SortCode
''' walks the lines once as a state machine. It gathers each member, with the comments and
''' attributes above it, into a MethodStruct list. At each End Module, End Class or #End Region line
''' it sorts that list and writes it out before the closing line. All output goes through the
''' module-level Code builder, which SortCode empties on entry.
''' </summary>
Friend Module ScriptSort

    Friend Function SortCode(Text As String) As String
        ' A failing statement is skipped and processing carries on with the next one, so one bad
        ' line does not stop the pass.
        On Error Resume Next
        Dim L As Int32
        Dim Scope As Boolean
        Dim Method As Boolean
        Dim PropHead As Boolean
        Dim [Declare] As Boolean
        Dim Sort As String = ""
        Dim Block As String = ""
        Dim Line As String = ""
        Dim Def As String = ""
        ' Holds comment and attribute lines until the next member or line they stand above is
        ' written.
        Dim Comment As String = ""
        Dim Lambdas As Int32                    'Multi-line lambdas of the same kind open in the method

        Dim Methods As List(Of MethodStruct) = New List(Of MethodStruct)
        Dim Edit As MethodStruct = Nothing
        Code.Length = 0
        ' Lines are split on LF only and trimmed of spaces and tabs for matching, while the
        ' untrimmed ls is what gets written.
        For Each ls As String In Text.Split(vbLf)
            Line = ls.Trim(TrimChrs)
            If Scope Then
                ' A property header not followed by Get or Set has no body, so it is already complete.
                ' Comments after the header are held for the member they stand before.
                If PropHead AndAlso IsComment(Line) Then
                    Comment &= ls & vbCrLf
                    Continue For
                ElseIf PropHead AndAlso Line.Trim > "" Then
                    If IsAccessor(Line) Then
                        Edit.Code &= Comment
                        Comment = ""
                    Else
                        Methods.Add(Edit)
                        Method = False
                    End If
                    PropHead = False
                End If
                Def = LineDef(Line)
                If IsDeclare(Def) Then
                    AddLine(ls, Comment)

                ElseIf [Declare] Then
                    Code.AppendLine(ls)
                    If Line.StartsWith("End " & Block) Then [Declare] = False

                ElseIf Not Method AndAlso IsDefine(ls, Def) Then
                    Block = Def
                    AddLine(ls, Comment)
                    [Declare] = True

                ElseIf Method Then
                    Edit.Code &= ls & vbCrLf
                    If Lambdas > 0 AndAlso Line.StartsWith("End " & Block) Then
                        ' A lambda's own End line closes the lambda, not the method.
                        Lambdas -= 1
                    ElseIf Line.StartsWith("End " & Block) Then
                        Methods.Add(Edit)
                        Method = False
                    ElseIf IsLambdaStart(Line, Block) Then
                        Lambdas += 1
                    End If

                ElseIf IsMethod(ls, Def, Sort) Then
                    Block = Def
                    ' Resetting clears Sort and Code left over from the previous member; appending
                    ' onto a Nothing string behaves like appending onto an empty one.
                    Edit = Nothing
                    Edit.Sort = Sort
                    If Comment > "" Then
                        Edit.Code &= Comment
                        Comment = ""
                    End If
                    Edit.Code &= ls & vbCrLf
                    ' A MustOverride member has no body and no End line, so its header is the
                    ' whole member.
                    If Line.Split(" "c).Contains("MustOverride") Then
                        Methods.Add(Edit)
                    Else
                        Method = True
                        PropHead = (Def = "Property")
                    End If

                ElseIf IsComment(Line) Then
                    Comment &= ls & vbCrLf

                ElseIf IsScopeEnd(Line) Then
                    ' Members are ordered by their Sort keys and written as one group before the
                    ' scope's closing line, with a blank line after each.
                    Methods.Sort()
                    Code.AppendLine()
                    For Each Edit In Methods
                        Code.AppendLine(Edit.Code)
                    Next
                    Code.Length -= 2
                    Code.AppendLine()
                    AddLine(ls, Comment)
                    ' Clearing the list lets the next #End Region or scope end collect its own
                    ' group.
                    Methods.Clear()

                Else
                    If ls > "" Then
                        AddLine(ls, Comment)
                    Else
                        Code.AppendLine()
                    End If
                End If

            Else
                ' Lines are copied unchanged until the first Module or Class line; after that,
                ' Scope stays True for the rest of the text.
                Scope = IsScopeStart(Line)
                Code.AppendLine(ls)
            End If
        Next
        ' Comments still pending at the end of the text are kept rather than dropped.
        Code.Append(Comment)
        Do
            L = Code.Length
            ' Repeating until the length stops changing shrinks any run of blank lines to a single
            ' blank line.
            Code.Replace(vbCrLf & vbCrLf & vbCrLf, vbCrLf & vbCrLf)
        Loop Until Code.Length = L
        Return Code.ToString.Replace(vbCrLf, vbLf)
    End Function

    Private Structure MethodStruct
        Implements IComparable(Of MethodStruct)
        Dim Sort As String
        Dim Code As String
        Public Function CompareTo(other As MethodStruct) As Int32 _
            Implements IComparable(Of MethodStruct).CompareTo
            ' Compares by Sort alone; List.Sort is not stable, so members with equal keys have no
            ' fixed relative order.
            Return Sort.CompareTo(other.Sort)
        End Function
    End Structure

    Private Code As Text.StringBuilder = New Text.StringBuilder
    Private KeyWords() As String = New String() _
        {"End", "Enum", "Structure", "Interface", "Delegate", "Declare", "Sub", "Function", "Property"}
    ''' <summary>
    ''' All three kinds share one prefix letter, so Subs, Functions and Properties are mixed
    ''' together and ordered only by the text after their keyword.
    ''' </summary>
    Private SortOrder() As Char = CType("AAA", Char())
    Private TrimChrs() As Char = New Char() {" "c, vbTab}

    ''' <summary>
    ''' Writes any pending comments before Line and empties them through the ByRef argument.
    ''' </summary>
    Private Sub AddLine(ByVal Line As String, ByRef Cmt As String)
        If Cmt > "" Then
            Code.Append(Cmt)
            Cmt = ""
        End If
        Code.AppendLine(Line)
    End Sub
    Private Function IsAccessor(ByVal Line As String) As Boolean
        ' Splitting on spaces, parentheses and CR finds Get or Set as whole words, as in
        ' "Set(value As String)".
        For Each s As String In Line.Split(New Char() {" "c, "("c, ControlChars.Cr})
            If s = "Get" OrElse s = "Set" Then Return True
        Next
        Return False
    End Function
    Private Function IsComment(ByVal Line As String) As Boolean
        ' Attribute lines starting with "<" count as comments, so they stay with the member below
        ' them.
        Return Line.StartsWith("'") Or Line.StartsWith("<")
    End Function
    Private Function IsDeclare(ByVal Def As String) As Boolean
        Return Def = "Delegate" OrElse Def = "Declare"
    End Function
    Private Function IsDefine(ByVal Line As String, ByVal Def As String) As Boolean
        On Error Resume Next
        If Def = "Function" OrElse Def = "Sub" Then
            ' A Sub or Function is copied in place only when DllImport is on the same line; any
            ' other Def falls through and returns False.
            Return Line.Contains("DllImport")
        ElseIf Def = "Enum" OrElse Def = "Structure" OrElse Def = "Interface" Then
            Return True
        End If
    End Function
    ''' <summary> True when Line opens a multi-line Sub or Function lambda: its parameter list, and any As clause, ends the line </summary>
    Private Function IsLambdaStart(ByVal Line As String, ByVal Def As String) As Boolean
        ' "Dim f = Function(x As Integer) As Integer" matches, but "Dim g = Function(x) x + 1"
        ' does not, because text follows the closing parenthesis.
        Return System.Text.RegularExpressions.Regex.IsMatch(Line, "\b" & Def & "\s*\((?>[^()]+|\((?<n>)|\)(?<-n>))*(?(n)(?!))\)(\s+As\s+\S+)?$")
    End Function
    Private Function IsMethod(ByVal Line As String, ByVal Def As String, ByRef Sort As String) As Boolean
        On Error Resume Next
        Sort = ""
        If Def = "Sub" Then
            Sort = SortOrder(0)
        ElseIf Def = "Function" Then
            Sort = SortOrder(1)
        ElseIf Def = "Property" Then
            Sort = SortOrder(2)
        End If
        If Sort > "" Then
            ' For "Public Sub Save(x As Int32)", "Sub" is found at index 7, so L is 10 and Sort
            ' becomes "A" followed by " Save(x As Int32)".
            Dim L As Int32 = Line.IndexOf(Def) + Def.Length
            Sort &= Line.Substring(L, Line.Length - L)
            Return True
        End If
    End Function
    Private Function IsScopeEnd(ByVal Line As String) As Boolean
        ' #End Region also closes a group, so the members of each region are sorted separately.
        Return Line.StartsWith("End Module") OrElse Line.StartsWith("End Class") OrElse Line.StartsWith("#End Region")
    End Function
    Private Function IsScopeStart(ByVal Line As String) As Boolean
        Return Line.StartsWith("Module ") OrElse Line.StartsWith("Class ")
    End Function

    Private Function LineDef(ByVal Line As String) As String
        On Error Resume Next
        ' Comment lines yield nothing, so a keyword in a comment starts no block.
        If Line.StartsWith("'") Then Return ""
        For Each s As String In Line.Split(" "c)
            ' Returns the first keyword word, such as "Function" for "Public Function Load() As X"
            ' or "End" for "End Sub".
            If KeyWords.Contains(s.TrimStart("'"c)) Then Return s
        Next
        Return ""
    End Function

End Module
