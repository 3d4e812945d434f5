''' <summary> Helper used to sort a classes methods alphabetically </summary>
Friend Module ScriptSort

    'Constants
    Private KeyWords As String() = Split("Enum Structure Interface Delegate Declare Sub Function Property", " ")
    ''' <summary>
    ''' Kind prefix for the sort key: index 0 Sub, 1 Function, 2 Property. All three are equal, so
    ''' routines sort by the text after their keyword alone.
    ''' </summary>
    Private SortOrder As Char() = CType("AAA", Char())

    ''' <summary>
    ''' Shared by SortMethods and AddLine. Each call clears it and then reuses it for the result, so
    ''' calls must not overlap.
    ''' </summary>
    Private Code As New Text.StringBuilder

    'Routines

    Private Structure MethodStruct : Implements IComparable(Of MethodStruct)
        ''' <summary>
        ''' Prefix plus the rest of the declaring line, e.g. "Private Sub Foo(x)" gives "A Foo(x)".
        ''' </summary>
        Dim Sort As String
        Dim Code As String

        Public Function CompareTo(other As MethodStruct) As Integer _
        Implements IComparable(Of MethodStruct).CompareTo
            ' List.Sort is not stable, so routines with equal keys may come out in either order.
            Return Sort.CompareTo(other.Sort)
        End Function

    End Structure

    Friend Function SortMethods(Text As String) As String
        ' A failing statement is skipped and the loop goes on, which gives partial output instead
        ' of an exception.
        On Error Resume Next
        'Generate a sorted list of method code
        Dim List As New List(Of MethodStruct)
        Dim Current As New MethodStruct
        Dim Modeling As Boolean                 'Modeling non-code (enums, structures, interfaces)
        Dim Defining As Boolean                 'Defining code methods
        Dim ClosingTag As String = ""           'Ending statement for structure or method
        Dim Definition As String = ""           'Sort key of the method being defined
        Dim Defline As String = ""
        Dim Trimmed As String = ""
        Dim DefBuffer As String = ""            'Class level comments and other definitions programming outside the classes scope
        Dim Lambdas As Integer                  'Multi-line lambdas of the same kind open in the routine

        Code.Length = 0
        'Get next line and wrangle it off the heap
        For Each Line As String In Text.SplitLines

            'Get the line definition
            Trimmed = Line.Trim
            Defline = LineDef(Trimmed)

            'Handle inline declarations
            If IsDeclare(Defline) Then
                AddLine(Line, DefBuffer)

            ElseIf Modeling Then
                'Collecting non-code elements
                Code.AppendLine(Line)
                'Lookup completion of block code
                If Trimmed.StartsWith("End " & ClosingTag) Then
                    Modeling = False
                End If

            ElseIf Not Defining AndAlso IsDefine(Line, Defline) Then
                'Found another define!
                ClosingTag = Defline
                ' Blocks of this kind are written in place, unsorted, until a line that starts
                ' with "End " plus the keyword.
                AddLine(Line, DefBuffer)
                Modeling = True

            ElseIf Defining Then
                'We are collecting code for generic code block
                Current.Code &= Line & vbCrLf
                'Lookup completion of block code
                If Lambdas > 0 AndAlso Trimmed.StartsWith("End " & ClosingTag) Then
                    'A lambda's own End line closes the lambda, not the routine
                    Lambdas -= 1
                ElseIf Trimmed = "End " & ClosingTag Then
                    'Seal finished block
                    List.Add(Current)
                    ' Only a line that trims to exactly "End " plus the keyword closes the block.
                    ' A trailing comment on that line keeps it open.
                    Defining = False
                ElseIf IsLambdaStart(Trimmed, ClosingTag) Then
                    Lambdas += 1
                End If

            Else
                'Look for start of a code block
                If IsMethod(Line, Defline, Definition) Then
                    'Add method
                    ClosingTag = Defline
                    ' A fresh value stops this routine from appending to the previous one's text.
                    ' List.Add already stored a copy of the previous one.
                    Current = New MethodStruct
                    Current.Sort = Definition
                    If DefBuffer > "" Then
                        Current.Code &= DefBuffer
                        DefBuffer = ""
                    End If
                    Current.Code &= Line & vbCrLf
                    If Trimmed.Split().Contains("MustOverride") Then
                        List.Add(Current)
                    Else
                        Defining = True
                    End If
                Else
                    If IsComment(Trimmed) Then
                        ' Comments and attributes wait here for the next routine or the next
                        ' in-place line.
                        DefBuffer &= Line & vbCrLf
                    ElseIf IsScopeEnd(Trimmed) Then
                        'End of scope reached, flush the list
                        List.Sort()
                        ' Sorted routines go just before End Class or End Module, and other lines
                        ' keep their original order above them.
                        Code.AppendLine()
                        For Each M As MethodStruct In List
                            Code.AppendLine(M.Code)
                        Next
                        Code.AppendLine()
                        AddLine(Line, DefBuffer)
                        List.Clear()
                    Else
                        AddLine(Line, DefBuffer)
                    End If
                End If
            End If
        Next
        Code.Append(DefBuffer)

        'LIMITATION - item in scope can STILL become disordered
        'because comments yielded by interface items may bleed
        'into the code of the later modified version of item

        'RESULT
        'Compact spaces, remove crud and return sorted lines
        Dim Lines = Code.ToString.SplitStr(vbCrLf, -1, CompareMethod.Binary)
        Code.Clear()
        Dim Crowding As Integer = 0
        For Each Line As String In Lines
            ' Whitespace-only lines count as blank, and a run of blanks collapses to one, e.g.
            ' three blank lines become one.
            If Line.Trim > "" Then
                Code.Append(Line & vbLf)
                Crowding = 0
            ElseIf Crowding < 1 Then
                Code.Append(Line & vbLf)
                Crowding += 1
            End If
        Next

        Return Code.ToString.TrimCR

    End Function

    '''<summary> Examine the given Line and return it's definition </summary>
    Private Function LineDef(Line As String) As String
        ' Comment lines are skipped, so keywords in comments or commented-out code yield nothing.
        If Not Line.StartsWith("'") Then
            For Each Store As String In Line.TrimStart("'"c).Split()
                If KeyWords.Contains(Store) Then
                    'Differentiate between variable and methods
                    If Store = "Property" Then
                        Dim AsAt As Integer = Line.IndexOf(" As ")
                        If CompareMod.Like(Line, "*(*)*") AndAlso (AsAt < 0 OrElse Line.IndexOf("("c) < AsAt) Then Return Store
                    Else
                        Return Store
                    End If
                End If
            Next
        End If
        Return ""
    End Function

    Private Sub AddLine(Line As String, ByRef Cmt As String)
        'Prepend any preceeding comment(s)
        If Cmt > "" Then
            Code.Append(Cmt)
            Cmt = ""
        End If
        'Write line to the buffer
        Code.AppendLine(Line)
    End Sub

    Private Function IsScopeEnd(Line As String) As Boolean
        Return Line.StartsWith("End Module") OrElse Line.StartsWith("End Class")
    End Function

    Private Function IsComment(Line As String) As Boolean
        Return Line.StartsWith("'") Or Line.StartsWith("<")
    End Function

    Private Function IsDeclare(Def As String) As Boolean
        Return Def = "Delegate" OrElse Def = "Declare"
    End Function

    Private Function IsDefine(Line As String, Def As String) As Boolean
        On Error Resume Next
        If Def = "Function" OrElse Def = "Sub" Then
            ' A Sub or Function with DllImport on its line is copied in place like a type block.
            IsDefine = Line.Contains("DllImport")
        Else
            IsDefine = Def = "Enum" OrElse Def = "Structure" OrElse Def = "Interface"
        End If
    End Function

    '''<summary> True when Line opens a multi-line Sub or Function lambda: its parameter list, and any As clause, ends the line </summary>
    Private Function IsLambdaStart(Line As String, Def As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(Line, "\b" & Def & "\s*\((?>[^()]+|\((?<n>)|\)(?<-n>))*(?(n)(?!))\)(\s+As\s+\S+)?$")
    End Function

    Private Function IsMethod(Line As String, Def As String, ByRef Sort As String) As Boolean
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
            Dim i As Integer = Line.IndexOf(Def) + Def.Length
            Sort &= Line.Substring(i, Line.Length - i)
            IsMethod = True
        End If
    End Function

End Module
