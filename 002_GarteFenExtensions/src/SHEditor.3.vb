' Provides the editing, searching, navigation and code-analysis routines of an editor control
' built around the rich text box rText and the line-number panel rLines. Copying puts the
' selection on the clipboard as plain text, RTF and an HTML clipboard fragment. The find routines
' share FindText and NextStart, so repeated searches continue after the previous match.
' GetCurrentPosition fills CP from the caret, and the parameter-tip, scope and auto-completion
' helpers read it. GetVisibleLines sets VisStart and VisFinish, which limit the divider and
' indentation passes. HisStart records caret positions on line changes for back and forward
' navigation.
Imports System.Reflection
Imports System.Text.RegularExpressions

Partial Class SHEditor
    Inherits UserControl

#Region " Private Members "

    ' Auto-Completion

    ' Find & Replace

    ' Positional Variables & Classes

    ' Code Editor

    ' Keywordlists

    ' Visual Basic Indent markers

    ' ParamTips

    ' History

#End Region

#Region " CopyCutPaste "
    ''' <summary>
    ''' Puts all three formats on one DataObject so each paste target picks the one it reads. On
    ''' Error Resume Next means a failing step is skipped and the rest still run.
    ''' </summary>
    Public Sub Copy()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Dim da As New DataObject
        If _Language = shLanguage.Import Then
            ' For the Import language a tab is inserted between adjacent braced groups, so
            ' "{a}{b}" is copied as "{a}" tab "{b}".
            da.SetText(rText.SelectedText.Replace("}{", "}" & vbTab & "{"), TextDataFormat.Text)
        Else
            da.SetText((rText.SelectedText), TextDataFormat.Text)
        End If
        da.SetText((rText.SelectedRtf), TextDataFormat.Rtf)
        ' HtmlFragment builds an HTML fragment with its offset header from the current selection.
        da.SetText(HtmlFragment, TextDataFormat.Html)
        Clipboard.SetDataObject(da)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copy leaves the selection in place, so assigning an empty string afterwards deletes exactly
    ''' what was copied.
    ''' </summary>
    Public Sub Cut()
        Copy()
        rText.SelectedText = ""
    End Sub

#End Region

#Region " CurrentCodeWorkspace "

    ''' <summary>
    ''' Finds the first "#Const Name" in the whole text and returns what lies between the next two
    ''' double quotes. For example, #Const MODE = "Debug" gives Debug. Because this is a plain
    ''' substring match, a longer name that starts with Name also matches. Returns "" when the
    ''' directive is absent.
    ''' </summary>
    Public ReadOnly Property Directive(ByVal Name As String) As String
        Get
            Dim d As String = String.Format("#Const {0}", Name)
            Dim s As Integer = Text.IndexOf(d)
            If s >= 0 Then
                s = Text.IndexOf("""", s) + 1
                Dim l As Integer = Text.IndexOf("""", s) - s
                Return Text.Substring(s, l)
            End If
            Return ""
        End Get
    End Property

#End Region

#Region " Cross Method Declarations "

    Private Sub EncodeRTF(ByVal Text As String, ByVal RTF As System.Text.StringBuilder)
        For Each c As Char In Text
            Select Case c
                Case "\", "{", "}" : RTF.Append("\" & c)
                Case Else : If c < ASCII128 Then RTF.Append((c)) Else RTF.AppendFormat("\u{0}?", AscW(c) - If(AscW(c) > 32767, 65536, 0))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Stores the array and repaints the line numbers at once, but only while the control is
    ''' visible.
    ''' </summary>
    Public WriteOnly Property ErrorLines() As Integer()
        Set(ByVal value As Integer())
            _ErrorLines = value
            If Visible Then Me.ShowLineNumbers()
        End Set
    End Property

    ''' <summary>
    ''' Moves the selection start back to the start of the caret's line and prepends the skipped
    ''' characters to Text. With the caret at 10 on a line starting at 6, characters 6 to 9 are
    ''' prepended and the selection becomes (6, 4 + old length). When no earlier line feed exists,
    ''' LastIndexOf returns -1, which gives 0.
    ''' </summary>
    Private Sub ExtendToLineStart(ByRef Text As String)
        Dim t As Integer = rText.SelectionStart
        Dim s As Integer = If(t > 0, rText.Text.LastIndexOf(vbLf, t - 1) + 1, 0)
        Text = rText.Text.Substring(s, t - s) & Text
        rText.Select(s, t - s + rText.SelectionLength)
    End Sub

    ''' <summary>
    ''' Matches entries that contain AutoWord anywhere, ignoring case, not just entries that start
    ''' with it.
    ''' </summary>
    Private Sub FilterAutoList()
        Dim l As New List(Of String)
        For Each w As String In AutoList
            If w.IndexOf(AutoWord, StringComparison.OrdinalIgnoreCase) > -1 Then l.Add(w)
        Next
        AutoBox.AddAuto(l.ToArray, AutoWord)
    End Sub

    ''' <summary>
    ''' Incremental search used while typing in the find box. On a hit NextStart stays at the match
    ''' start, so the next keystroke searches from the same place and the match can grow. On a miss
    ''' the search resets to the top and beeps. Near the end of the text it wraps to 0.
    ''' </summary>
    Public Sub Find()

        If NextStart = 0 Then rText.SelectionLength = 0
        If NextStart >= rText.TextLength - 1 Then NextStart = 0

        If rText.Find(FindText, NextStart, RichTextBoxFinds.None) = -1 Then
            NextStart = 0
            Beep()
        Else
            NextStart = rText.SelectionStart
        End If
    End Sub

    Public Sub FindNew(ByVal Text As String)

        rText.Find(Text, 0, RichTextBoxFinds.MatchCase)
    End Sub

    ''' <summary>
    ''' Searches from just past the current match: a match at 40 of length 5 makes the next search
    ''' begin at 45. On a miss it returns False and resets NextStart to 0, so the next call starts
    ''' from the top.
    ''' </summary>
    Public Function FindNext() As Boolean

        If NextStart > rText.TextLength Then NextStart = 0
        If NextStart = 0 Then rText.SelectionLength = 0

        If rText.Find(FindText, NextStart + rText.SelectionLength, RichTextBoxFinds.None) = -1 Then
            NextStart = 0
            Return False
        Else
            NextStart = rText.SelectionStart
            Return True
        End If
    End Function

    Private Sub FindTextbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txFind.KeyDown, FindTextbox.KeyDown
        ' F3 or Enter in either find box moves to the next match.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.Return Then FindNext()
    End Sub

    Private Sub FindTextbox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txFind.TextChanged, FindTextbox.TextChanged

        ' Each edit of the find text reruns Find from NextStart, so results follow the typing.
        FindText = sender.Text
        Find()
    End Sub

    ''' <summary>
    ''' Reports the inner rich text box's focus instead of the user control's own focus.
    ''' </summary>
    Public Overrides ReadOnly Property Focused() As Boolean
        Get
            Return rText.Focused
        End Get
    End Property

    Public Property FormatText() As Boolean
        Get
            Return _FormatText
        End Get
        Set(ByVal value As Boolean)
            _FormatText = value
        End Set
    End Property

    Private Sub GetCurrentPosition()
        On Error Resume Next
        CP.LineCount = rText.Lines.Length
        CP.LineIndex = rText.GetLineFromCharIndex(rText.SelectionStart)
        CP.LineStart = rText.GetFirstCharIndexFromLine(CP.LineIndex)
        CP.SelStart = rText.SelectionStart
        CP.CaretPos = CP.SelStart - CP.LineStart
        ' CP.Last is taken before CP.Text is overwritten, so it holds the trimmed text of the
        ' previously recorded line, and this order matters.
        CP.Last = CP.Text.Trim(WHITE)
        CP.Text = rText.Lines(CP.LineIndex)
    End Sub

    ''' <summary>
    ''' Rebuilds DivLines for the visible range only. For each line that closes a structure, enum,
    ''' function or sub (case-insensitive, leading whitespace allowed), it records i + 1 so a
    ''' divider can be drawn below that line.
    ''' </summary>
    Private Sub GetDivLines()
        DivLines.Clear()
        Dim Lines As String() = rText.Lines
        For i As Integer = VisStart To VisFinish - 1
            If Regex.IsMatch(Lines(i), "^\s*(end structure|end enum|end function|end sub)", RegexOptions.IgnoreCase) Then
                DivLines.Add(i + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works only when the line has a "(" before the caret. It scans left from the caret, counting
    ''' nested parentheses, and stops at the first unmatched "(". Commas at depth 0 count as the
    ''' parameter index. For "Foo(a, b(c), d" with the caret at the end, ParamIndex becomes 2 and
    ''' the result is 3. Without a suitable "(" no Return runs, so the result is 0.
    ''' </summary>
    Private Function GetMethodPos() As Integer
        Dim MethodPos As Integer = CP.Text.LastIndexOf("(")
        If MethodPos > -1 And MethodPos < CP.CaretPos Then
            Dim PCount As Integer
            Dim ParamIdx As Integer
            MethodPos = CP.CaretPos - 1
            Do Until MethodPos < 0
                Select Case CP.Text(MethodPos)
                    Case ")"c
                        PCount += 1
                    Case "("c
                        If PCount = 0 Then Exit Do Else PCount -= 1
                    Case ","c
                        If PCount = 0 Then ParamIdx += 1
                End Select
                MethodPos -= 1
            Loop
            If MethodPos >= 0 Then
                ParamIndex = ParamIdx
            Else
                ParamIndex = -1
            End If
            Return MethodPos
        End If
    End Function

    Private Sub GetParameterInfo()
        ' The static LastName and LastAll keep their values between calls, so MethodNeeded is
        ' raised only when the method name or its scope changes. The tip is still repositioned on
        ' every call.
        Static LastName As String = ""
        Static LastAll As String = ""
        If CP.Text > "" Then
            Dim MethodPos As Integer = GetMethodPos()
            If MethodPos > 0 Then
                Dim Name As String = VarName(CP.Text, MethodPos - 1)
                ' Name is passed ByRef, so GetScope may prefix it with an enclosing With target.
                Dim All As String = GetScope(CP.LineIndex, Name)
                If Name <> LastName Or All <> LastAll Then
                    RaiseEvent MethodNeeded(Name, All, ParamData)
                    LastName = Name
                    LastAll = All
                End If
                ' The tip is anchored at the screen position of the "(" that opens the call.
                Me.ShowParamTip(rText.PointToScreen(rText.GetPositionFromCharIndex(CP.LineStart + MethodPos)))
            Else
                ParamTip.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks upward from line Index. An "end with" line sets a flag so that an already closed With
    ''' block is skipped. The nearest open "With X" prefixes X to a Name that is empty or starts
    ''' with ".", so ".Add" becomes "list.Add". The first line starting with sub or function gives
    ''' the method name. The first module or class line returns "method.container", for example
    ''' "Run.Worker". It returns "" if no such line exists.
    ''' </summary>
    Private Function GetScope(ByVal Index As Integer, ByRef Name As String) As String
        Dim l As String = ""
        Dim cl As String = ""
        Dim a As Boolean = False
        Dim s As String = ""
        Dim Lines As String() = rText.Lines
        For i As Integer = Index To 0 Step -1
            l = Lines(i).Trim(WHITE)
            s = l.ToLower
            If Regex.IsMatch(s, "^end with") Then
                a = True
            ElseIf Regex.IsMatch(s, "^with ") Then
                If Not a And (Name = "" Or Name.StartsWith(".")) Then Name = l.Split()(1) & Name
                a = False
            ElseIf Regex.IsMatch(s, "^sub |^function ") Then
                If cl = "" Then cl = l.Split(" (".ToArray())(1)
            ElseIf Regex.IsMatch(s, "^module |^class ") Then
                Return cl & "." & l.Split(" (".ToArray())(1)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Finds Def with the 1-based InStr and converts the position to the 0-based index just after
    ''' Def, skipping "New " as well when it follows. For "Dim x As New Foo(1)" with Def " As ",
    ''' InStr gives 6 and p becomes 13. The type ends at a space, comma, parenthesis or "=", giving
    ''' "Foo", which is placed before the tail of ClassName. Returns True only when Def was found.
    ''' </summary>
    Private Function GetTypeName(ByVal Text As String, ByVal Def As String, ByRef ClassName As String) As Boolean
        On Error Resume Next
        Dim p As Integer = InStr(Text, Def)
        If p Then
            If InStr(Text, Def & "New ") = p Then
                p += Def.Length + 3
            Else
                p += Def.Length - 1
            End If
            Dim l As Integer = Text.IndexOfAny(" ,()=", p) - p
            If l < 0 Then l = Text.Length - p
            ClassName = Text.Substring(p, l) & ClassName.Substring(Def.Length - 4)
            GetTypeName = True
        End If
    End Function

    ''' <summary>
    ''' Reads the character indexes at the top-left and bottom-left of the box and converts them to
    ''' 1-based line numbers. PosOffset is the negated Y of the first visible character, so a partly
    ''' scrolled top line can be offset. When the text is empty the old values are kept, but the
    ''' line numbers are still repainted.
    ''' </summary>
    Private Sub GetVisibleLines()
        If rText.TextLength Then
            ChrFirst = rText.GetCharIndexFromPosition(New Point(0, 0))
            ChrLast = rText.GetCharIndexFromPosition(New Point(0, rText.Height))
            VisStart = rText.GetLineFromCharIndex(ChrFirst) + 1
            VisFinish = rText.GetLineFromCharIndex(ChrLast) + 1
            VisLines = VisFinish - VisStart
            PosOffset = -rText.GetPositionFromCharIndex(ChrFirst).Y
        End If
        ShowLineNumbers()
    End Sub

#End Region

#Region " Goto & Find "

    ''' <summary>
    ''' Clamps Line to the range 1 to the line count and puts the caret at the start of that line.
    ''' If Find is given, the next whole-word match from there is selected.
    ''' </summary>
    Public Sub GotoLine(ByVal Line As Integer, Optional ByVal Find As String = "")
        If Line > rText.Lines.Count Then Line = rText.Lines.Count
        If Line < 1 Then Line = 1
        ScrollIntoView(Line)
        rText.Select(rText.GetFirstCharIndexFromLine(Line - 1), 0)
        If Find > "" Then rText.Find(Find, rText.SelectionStart, RichTextBoxFinds.WholeWord)
    End Sub

#End Region

#Region " Highlight "

    ''' <summary>
    ''' Extracts the red, green and blue numbers from a string of the form \redN\greenN\blueN and
    ''' returns "#RRGGBB". Each number is read up to the next backslash (blue is read to the end).
    ''' Each is written as two hex digits using \ 16 and Mod 16, so 10 becomes "0A".
    ''' </summary>
    Private Function HexRGB(ByVal Tx As String) As String
        On Error Resume Next
        Dim a As Object
        Dim b As Object
        Dim c As Object
        a = InStr(Tx, "red") + 3
        b = InStr(CInt(a), Tx, "\")
        c = CInt(Mid(Tx, CInt(a), CInt(b - a)))
        HexRGB = "#" & Hex((c \ 16)) & Hex((c Mod 16))
        a = InStr(Tx, "green") + 5
        b = InStr(CInt(a), Tx, "\")
        c = CInt(Mid(Tx, CInt(a), CInt(b - a)))
        HexRGB = HexRGB & Hex((c \ 16)) & Hex((c Mod 16))
        a = InStr(Tx, "blue") + 4
        b = Len(Tx) + 1
        c = CInt(Mid(Tx, CInt(a), CInt(b - a)))
        HexRGB = HexRGB & Hex((c \ 16)) & Hex((c Mod 16))
    End Function

    ''' <summary>
    ''' Redraw and the caret are suspended around ShowOccurances so the marking does not flicker
    ''' while it is applied.
    ''' </summary>
    Private Sub HighlightFind()
        On Error Resume Next
        SetRedraw(False)
        SetCursor(False)
        ShowOccurances(True)
        SetCursor(True)
        SetRedraw(True)
    End Sub

    ''' <summary>
    ''' Line is 1-based. It paints the line gold, or restores the normal background when Clear is
    ''' set, and leaves the caret at the line start with nothing selected.
    ''' </summary>
    Public Sub HighlightLine(ByVal Line As Integer, Optional ByVal Clear As Boolean = False)
        On Error Resume Next
        SetRedraw(False)
        With rText
            .SelectionStart = .GetFirstCharIndexFromLine(Line - 1)
            .SelectionLength = .Lines(Line - 1).Length
            If Clear Then .SelectionBackColor = .BackColor Else .SelectionBackColor = Color.Gold
            .SelectionLength = 0
        End With
        SetRedraw(True)
    End Sub

#End Region

#Region " History "

    Public Sub HistoryBack()
        On Error Resume Next
        If HisIndex > 0 Then
            ' HisMoving is True only while the stored scroll position and caret are being applied.
            HisMoving = True
            HisIndex -= 1
            rText.ScrollY = HisStart(HisIndex).ScrollY
            rText.SelectionStart = HisStart(HisIndex).Start
            HisMoving = False
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Adds an entry only when the caret's line differs from the last recorded line. ReDim Preserve
    ''' sets the upper bound to HisIndex, so recording after stepping back discards the forward
    ''' entries.
    ''' </summary>
    Private Sub HistoryChanged()
        On Error Resume Next
        If HisLine <> CP.LineIndex Then
            HisLine = CP.LineIndex
            HisIndex += 1
            ReDim Preserve HisStart(HisIndex)
            HisStart(HisIndex).ScrollY = rText.ScrollY
            HisStart(HisIndex).Start = rText.SelectionStart
        End If
    End Sub

    Public Sub HistoryForward()
        On Error Resume Next
        ' Forward is possible only while entries exist beyond HisIndex, that is, up to
        ' UBound(HisStart).
        If HisIndex < UBound(HisStart) Then
            HisMoving = True
            HisIndex += 1
            rText.ScrollY = HisStart(HisIndex).ScrollY
            rText.SelectionStart = HisStart(HisIndex).Start
            HisMoving = False
        Else
            Beep()
        End If
    End Sub

#End Region

#Region " Html Only "

    Public Property Html() As String
        Get
            ' The getter returns plain text. The setter replaces the content through
            ' ReplaceSelection with the Clear option.
            Return rText.Text
        End Get
        Set(ByVal value As String)
            Cursor.Current = Cursors.WaitCursor
            ReplaceSelection(value, SHEditor.ReplaceOptions.Clear, "")
            Cursor.Current = Cursors.Default
        End Set
    End Property

    Private Function HtmlFragment() As String
        ' Version:1.0
        ' StartHTML:000000000
        ' EndHTML:000000000
        ' StartFragment:000000000
        ' EndFragment:000000000
        ' SourceURL:about:blank
        Dim sHeader As String = "Version:1.0" & vbCrLf & "StartHTML:{0:000000}" & vbCrLf & "EndHTML:{1:000000}" & vbCrLf & "StartFragment:{2:000000}" & vbCrLf & "EndFragment:{3:000000}" & vbCrLf & "SourceURL:about:blank" & vbCrLf
        ' Header offsets are computed rather than counted. Each "{n:000000}" placeholder is 10
        ' characters before formatting and 6 after, so the 4 fields shrink the header by 16.
        ' StartFragment is 32 characters after StartHTML, the length of
        ' "<html><body><!--StartFragment-->". EndFragment is 32 characters before EndHTML, the
        ' length of "<!--EndFragment--></body></html>".
        Dim sBody As String = "<html><body><!--StartFragment--><div style='border:1px solid;padding:2pt;font: 10pt Consolas, Andale Mono, Courier, Courier New, Fixed'>" & SelectedHTML() & "</div><!--EndFragment--></body></html>"
        Dim iHeader As Integer = sHeader.Length - 16
        Dim iStart As Integer = sHeader.Length + sBody.Length - 16
        Return String.Format(sHeader, iHeader, iStart, iHeader + 32, iStart - 32) & sBody
    End Function


#End Region

#Region " Indent VB "

    ''' <summary>
    ''' Re-indents the visible lines with tabs. It first scans upward from the line before the
    ''' visible range for context. A sub, function, structure or enum header starts the scope at 1,
    ''' while a module or class line keeps it at 0. If no such line is found, Pos ends at 0 and
    ''' indentation starts from the top. Each line is then classified by VBStart, VBEnd and VBOut.
    ''' DivLines is rebuilt during the same pass.
    ''' </summary>
    Private Sub IndentVB()
        Dim Pos As Integer
        Dim Indent As Integer
        Dim Scope As Integer
        Dim Count As Integer
        Dim CPos As Integer
        Dim s As String = ""
        Dim l As String
        Dim Lines As String() = rText.Lines

        For Pos = VisStart - 1 To 1 Step -1
            s = Lines(Pos).TrimStart(WHITE).ToLower
            If Regex.IsMatch(s, "^function|^sub|^structure|^enum") Then
                Indent = 1
                Scope = 1
                Exit For
            ElseIf Regex.IsMatch(s, "^module|^class") Then
                Exit For
            End If
        Next
        DivLines.Clear()

        CPos = rText.GetFirstCharIndexFromLine(Pos)
        ' The upper bound is clamped to the last existing line.
        For Pos = Pos To If(VisFinish <= Lines.Length, VisFinish - 1, Lines.Length - 1)
            s = Lines(Pos)
            l = s.TrimStart(WHITE).ToLower
            Count = s.Length - l.Length
            If Regex.IsMatch(l, VBStart) Then
                Indent = Scope
                Scope += 1
            ElseIf Regex.IsMatch(l, VBEnd) Then
                Scope -= 1
                Indent = Scope
            ElseIf Regex.IsMatch(l, VBOut) Then
                Indent = Scope - 1
            Else
                Indent = Scope
            End If
            If Count <> Indent Then
                If Indent < 0 Then Indent = 0
                rText.Select(CPos, Count)
                ' Keeps the saved caret on the same character: replacing 3 leading characters with
                ' 1 tab shifts SP.SelStart by -2 when the edit is at or before it.
                If rText.SelectionStart <= SP.SelStart Then SP.SelStart += Indent - Count
                rText.SelectedText = New String(vbTab, Indent)
            End If
            ' Advances past the re-indented line: the new indent, the trimmed text and one newline
            ' character.
            CPos += Indent + l.Length + 1
            ' Add end of block to show bottom dividerline
            If Regex.IsMatch(l, "^end structure|^end enum|^end function|^end sub") Then DivLines.Add(Pos + 1)
        Next
    End Sub

#End Region

#Region " IndexOf Methods "

    ''' <summary>
    ''' Takes and returns 0-based positions, converting for the 1-based InStr. A miss returns
    ''' Text.Length so callers can use the result as an end bound, for example IndexOf("abc", "z",
    ''' 0) = 3.
    ''' </summary>
    Private Function IndexOf(ByVal Text As String, ByVal Find As String, ByVal Start As Integer) As Integer
        On Error Resume Next
        Dim p As Integer = InStr(Start + 1, Text, Find) - 1
        If p >= 0 Then
            Return p
        Else
            Return Text.Length
        End If
    End Function

    ''' <summary>
    ''' Uses the same convention as IndexOf: a miss returns Text.Length instead of -1.
    ''' </summary>
    Private Function IndexOfAny(ByVal Text As String, ByVal Find() As Char, ByVal Start As Integer) As Integer
        Dim I As Integer = Text.IndexOfAny(Find, Start)
        If I < 0 Then
            Return Text.Length
        Else
            Return I
        End If
    End Function

#End Region

#Region " InsertSnippet "

    Public Sub InsertSnippet(ByVal Text As String)
        ' Each "·" in the snippet becomes a line feed before the text is inserted.
        Dim t As String = Text.Replace("·", vbLf)
        ReplaceSelection(t, SHEditor.ReplaceOptions.None, "!")
    End Sub

#End Region

#Region "Compare Methods for Quotes and Comments"

    ''' <summary>
    ''' Toggles at each double quote before Pos, so an odd number of quotes means Pos is inside a
    ''' string. An apostrophe outside a string also returns True, covering positions inside a
    ''' comment.
    ''' </summary>
    Private Function InString(ByVal Text As String, ByVal Pos As Integer) As Boolean
        For i As Integer = 0 To Pos - 1
            Select Case Text.Chars(i)
                Case Chr(34) : InString = Not InString
                Case Chr(39)
                    If Not InString Then
                        Return True
                    End If
            End Select
        Next
    End Function

    ''' <summary>
    ''' True when a "&lt;" at p is closed by "&gt;" on the same line and that "&gt;" ends the text
    ''' or its line. e receives the index of the "&gt;" or the line feed, or -1 if neither is found.
    ''' </summary>
    Private Function IsAttribute(ByVal Text As String, ByVal p As Integer, ByRef e As Integer) As Boolean
        If Text(p) = "<" Then
            e = Text.IndexOfAny(">" & vbLf, p)
            If e > 0 Then
                If Text(e) = ">" Then Return e = Text.Length - 1 OrElse Text(e + 1) = vbLf
            End If
        End If
    End Function

    Private Function IsComment(ByVal Text As String, ByVal s As Integer) As Boolean
        On Error Resume Next
        ' When fewer than 4 characters remain, the error is suppressed and the result is False.
        Return Text.Substring(s, 4) = "<!--"
    End Function

    Private Function IsDot(ByVal Pos) As Boolean
        On Error Resume Next
        ' An out-of-range Pos yields False because the error is suppressed.
        Return CP.Text(Pos) = "."
    End Function

    Private Function IsKeyword(ByVal Word As String)
        ' HighKeywords1 is a CRLF-separated list. Wrapping Word in CRLF on both sides matches only
        ' a complete entry, case-sensitively. If the list is Nothing, ?. yields Nothing instead of
        ' throwing.
        Return HighKeywords1?.Contains(vbCrLf & Word & vbCrLf)
    End Function

    ''' <summary>
    ''' A "-" counts as a sign when the nearest non-space character before it is "(" or "=". So "x =
    ''' -5" is negative, while "a - 5" is not.
    ''' </summary>
    Private Function IsNegative(ByVal Text As String, ByVal p As Integer) As Boolean
        If Text(p) = "-" Then
            Do : p -= 1 : Loop While Text(p) = " "
            Return "(=".Contains(Text(p))
        End If
    End Function

#End Region

#Region " SpecialCases for Automethods "

    ''' <summary>
    ''' Decides the completion list from the lowercased words before the last space preceding the
    ''' caret. After "end" only VBENDWORDS are offered. After a declaring keyword nothing is
    ''' offered, since a new name follows. "dim" offers WithEvents once a "w" is typed, and "#if"
    ''' offers TEST. Returns True when one of these cases applies, otherwise False.
    ''' </summary>
    Private Function IsSpecialCase() As Boolean
        On Error Resume Next
        Dim Line As String = CP.Text.ToLower
        Dim Pos As Integer = Line.LastIndexOf(" ", CP.CaretPos)
        Select Case Line.Substring(0, Pos).Trim(WHITE)
            Case "end"
                AutoList.Clear()
                AutoList.AddRange(VBENDWORDS)
                Return True
            Case "for", "enum", "structure", "sub", "function", "class", "module", "property", "catch"
                AutoList.Clear()
                Return True
            Case "dim"
                AutoList.Clear()
                If AutoWord.StartsWith("w") Then AutoList.Add("WithEvents")
                Return True
            Case "dim withevents"
                AutoList.Clear()
                Return True
            Case "#if"
                AutoList.Clear()
                AutoList.Add("TEST")
                Return True
        End Select
    End Function

#End Region

#Region " Valid Break "

    ''' <summary>
    ''' Line is a 0-based index. Empty lines, comment lines and lines ending in " _" are rejected.
    ''' Otherwise it searches upward: a sub, function or property header, or an "#end if", found
    ''' first gives True. An end of such a block, or an "#if ", found first gives False, and
    ''' reaching the top also gives False.
    ''' </summary>
    Private Function IsValidBreak(ByVal Line As Integer) As Boolean
        On Error Resume Next
        Dim Lines As String() = rText.Lines
        Dim s As String = Lines(Line)
        If s = "" Or Regex.IsMatch(s, "^\s*'| _$") Then
            IsValidBreak = False
        Else
            For i As Integer = Line - 1 To 0 Step -1
                s = Lines(i).ToLower
                If Regex.IsMatch(s, "^\s*(sub |function |property |#end if)") Then Return True
                If Regex.IsMatch(s, "^\s*(end sub|end function|end property|#if )") Then Return False
            Next
        End If
    End Function

#End Region

#Region " Keywords & KnownWords "

    Public Property Keywords1() As String
        Get
            Dim ReturnVal As String
            ReturnVal = Join(AutoKeywords1, vbCrLf)
            Return ReturnVal
        End Get
        Set(ByVal Value As String)
            ' Keeps the raw string for whole-entry lookups by IsKeyword and a split array for
            ' completion. The getter rebuilds the string from the array.
            HighKeywords1 = Value
            AutoKeywords1 = Split(Value, vbCrLf)
        End Set
    End Property

    Private Property Keywords2() As String
        Get
            Dim ReturnVal As String
            ReturnVal = Join(AutoKeywords2, vbCrLf)
            Return ReturnVal
        End Get
        Set(ByVal Value As String)
            HighKeywords2 = Value
            AutoKeywords2 = Split(Value, vbCrLf)
        End Set
    End Property

    Private Property KnownWords() As String
        Get
            Dim ReturnVal As String
            ReturnVal = Join(AutoKnownWords, vbCrLf)
            Return ReturnVal
        End Get
        Set(ByVal Value As String)
            HighKnownWords = Value
            AutoKnownWords = Split(Value, vbCrLf)
        End Set
    End Property

#End Region

#Region " Language & Format "

    Public Property Language() As shLanguage
        Get
            Return _Language
        End Get
        Set(ByVal value As shLanguage)
            ' ChangeLanguage runs on every assignment, even when the value does not change.
            _Language = value
            ChangeLanguage()
        End Set
    End Property

    Public ReadOnly Property Line() As Integer
        Get
            ' Returns the caret's line as a 1-based number, the same numbering GotoLine accepts.
            Return rText.GetLineFromCharIndex(rText.SelectionStart) + 1
        End Get
    End Property

    Public Property LineNumbers() As Boolean
        Get
            Return rLines.Visible
        End Get
        Set(ByVal value As Boolean)
            rLines.Visible = value
        End Set
    End Property

#End Region

End Class
