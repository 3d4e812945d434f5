Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' Members of SHEditor that its other files call and none holds: text replacement, find and
''' replace, redo, completion lists, parameter and hover tips, conditional blocks, and the handlers
''' of the gutter, the scroll bars and the text box.
''' </summary>
Partial Public Class SHEditor
    Inherits UserControl

    Private LastSelStart, LastLineIndex, LastLineCount As Integer
    ''' <summary>
    ''' Nesting depth of SetRedraw(False) calls, with the event mask and scroll position saved by the
    ''' outermost one.
    ''' </summary>
    Private bRedraw As Integer
    Private lEventMask As IntPtr
    Private poScroll As Point
    Private bAddedOccurs As Boolean

#Region " Replace text "

    ''' <summary>
    ''' Puts Text, coloured for the language, in place of the selection: of the whole text with Clear,
    ''' of the word being completed with AutoWord. A Marker found in the inserted text is removed and
    ''' the caret left in its place; otherwise Selection leaves the inserted text selected and the
    ''' caret goes after it. ResetUndo makes the result the first undo entry.
    ''' </summary>
    Private Sub ReplaceSelection(Text As String, Options As ReplaceOptions, Optional Marker As String = "")
        On Error Resume Next
        Text = Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        Marker = Marker.Replace(vbCr, vbLf)
        Pasting = True
        SetRedraw(False)
        If Options And ReplaceOptions.Clear Then
            rText.Clear()
        ElseIf Options And ReplaceOptions.AutoWord Then
            SelectAutoReplace(Text)
        End If
        Dim Start As Integer = rText.SelectionStart
        Select Case _Language
            Case shLanguage.VBNET
                ColourVB(Text)
            Case shLanguage.HTML
                ColourHT(Text, -1)
            Case shLanguage.Export, shLanguage.Import
                ColourTM(Text, -1)
            Case Else
                rText.SelectedText = Text
        End Select
        Dim Finish As Integer = Start + Text.Length
        Dim MarkPos As Integer = If(Marker > "", rText.Text.IndexOf(Marker, Start), -1)
        If MarkPos >= 0 And MarkPos < Finish Then
            rText.Select(MarkPos, Marker.Length)
            rText.SelectedText = ""
        ElseIf Options And ReplaceOptions.Selection Then
            rText.Select(Start, Text.Length)
        ElseIf Options And ReplaceOptions.Clear Then
            rText.Select(0, 0)
        Else
            rText.Select(Finish, 0)
        End If
        SetRedraw(True)
        Pasting = False
        If Options And ReplaceOptions.ResetUndo Then UndoIndex = -1
        AddUndo()
        UpdateAfterReplace()
        LastLineIndex = CP.LineIndex
        LastLineCount = CP.LineCount
        UpdateAfterChange()
        If (Options And ReplaceOptions.Clear) AndAlso CompileOnLoad Then StartCompile()
        RaiseEvent TextChanged()
    End Sub

    ''' <summary>
    ''' Replaces the Length characters at Start with Spaces, in the editor and in Text, the copy of
    ''' its text that SpaceVB works through.
    ''' </summary>
    Private Sub ReduceSpaces(Start As Integer, Length As Integer, Spaces As String, ByRef Text As String)
        Text = Text.Remove(Start, Length).Insert(Start, Spaces)
        rText.Select(Start, Length)
        rText.SelectedText = Spaces
    End Sub

    ''' <summary>
    ''' Closes the RTF that the colouring methods build. Line feeds and tabs become RTF marks.
    ''' </summary>
    Private Function RTEnd(RTF As System.Text.StringBuilder) As String
        Return RTF.Replace(vbLf, "\par ").Replace(vbTab, "\tab ").Append("}").ToString
    End Function

    ''' <summary>
    ''' Pastes the clipboard text as code, coloured like typed text.
    ''' </summary>
    Public Sub Paste()
        If Not Clipboard.ContainsText Then Exit Sub
        ReplaceSelection(Clipboard.GetText, ReplaceOptions.None)
        Changed = True
    End Sub

    ''' <summary>
    ''' Replaces the found text when it is selected, then finds the next one.
    ''' </summary>
    Private Sub ReplaceNext()
        If FindText = "" Then Exit Sub
        If String.Equals(rText.SelectedText, FindText, StringComparison.OrdinalIgnoreCase) Then
            rText.SelectedText = txReplace.Text
            NextStart = rText.SelectionStart
        End If
        FindNext()
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of the find text, ignoring case.
    ''' </summary>
    Private Sub ReplaceAll()
        If FindText = "" Then Exit Sub
        Dim Replacement As String = txReplace.Text
        Pasting = True
        SetRedraw(False)
        Dim Pos As Integer = rText.Find(FindText, 0, RichTextBoxFinds.None)
        Do While Pos >= 0
            rText.SelectedText = Replacement
            Pos += Replacement.Length
            If Pos >= rText.TextLength Then Exit Do
            Pos = rText.Find(FindText, Pos, RichTextBoxFinds.None)
        Loop
        SetRedraw(True)
        Pasting = False
        Changed = True
        AddUndo()
        RaiseEvent TextChanged()
    End Sub

    ''' <summary>
    ''' Steps forward again through the states that Undo stepped back over.
    ''' </summary>
    Public Sub Redo()
        On Error Resume Next
        If UndoIndex < UBound(UndoData) Then
            SaveUndo = False : UndoIndex += 1
            SetRedraw(False)
            With UndoData(UndoIndex)
                rText.Rtf = .Rtf
                rText.ScrollY = .ScrollPos
                rText.SelectionStart = .SelStart
                rText.SelectionLength = .SelLength
            End With
            RaiseEvent UndoChanged()
            CheckAndCompile()
            SetRedraw(True)
        Else
            Beep()
        End If
    End Sub

#End Region

#Region " Completion lists "

    Private Property Phrases As String
        Get
            Return Join(AutoPhrases, vbCrLf)
        End Get
        Set(Value As String)
            AutoPhrases = Split(Value, vbCrLf)
        End Set
    End Property

    ''' <summary>
    ''' Members of the name before a dot, events after Handles or AddHandler, the words of the
    ''' special cases, or else the keywords, known words, constants, phrases and the host's types
    ''' that hold the word being typed.
    ''' </summary>
    Private Sub ListAutoVB()
        AutoList.Clear()
        AutoWord = WordAtCaret(True)
        Dim Dot As Integer = CP.CaretPos - AutoWord.Length - 1
        If IsDot(Dot) Then
            Dim Name As String = VarName(CP.Text, Dot)
            If CanListEvents() Then AddEventList(Name, True) Else AddTypeList(Name, True)
        ElseIf IsSpecialCase() Then
        ElseIf AutoWord > "" Then
            If CanListEvents() Then
                AddEventList("", False)
            ElseIf CanListTypes() Then
                AddAutoList(AutoKeywords1)
                AddAutoList(AutoKeywords2)
                AddAutoList(AutoKnownWords)
                AddAutoList(AutoConstants)
                AddAutoList(AutoPhrases)
                AddTypeList("", False)
            End If
        End If
        AutoList.RemoveAll(Function(Word) Word = "")
        AutoList.Sort(StringComparer.OrdinalIgnoreCase)
        FilterAutoList()
    End Sub

    ''' <summary>
    ''' Tag names while a tag name is typed after "&lt;".
    ''' </summary>
    Private Sub ListAutoHT()
        ListAutoKnown("<"c, HTDELIM)
    End Sub

    ''' <summary>
    ''' Field names while a field is typed after "{".
    ''' </summary>
    Private Sub ListAutoTM()
        ListAutoKnown("{"c, TMDELIM)
    End Sub

    Private Sub ListAutoKnown(Opener As Char, Delimiters As String)
        AutoList.Clear()
        AutoWord = ""
        Dim Open As Integer = If(CP.CaretPos > 0, CP.Text.LastIndexOf(Opener, CP.CaretPos - 1), -1)
        If Open >= 0 Then
            Dim Word As String = CP.Text.Substring(Open + 1, CP.CaretPos - Open - 1).TrimStart("/"c)
            If Word.IndexOfAny(Delimiters.ToCharArray) < 0 Then
                AutoWord = Word
                AddAutoList(AutoKnownWords)
                AutoList.RemoveAll(Function(Item) Item = "")
            End If
        End If
        FilterAutoList()
    End Sub

#End Region

#Region " Parameter and hover tips "

    ''' <summary>
    ''' The Module or Class that holds the caret.
    ''' </summary>
    Private Function ModuleName() As String
        Dim Scope As String = GetScope(CP.LineIndex, "")
        Return Scope.Substring(Scope.IndexOf(".") + 1)
    End Function

    Private Sub ListMethods(Method As MethodInfo, ByRef Text As String)
        ListParameters(Method.GetParameters, Text)
        If Method.ReturnType IsNot GetType(Void) Then Text &= " As " & Sanitise(Method.ReturnType.Name)
    End Sub

    ''' <summary>
    ''' Writes the parameters from ParamStart on, the one being typed (ParamIndex) in bold.
    ''' </summary>
    Private Sub ListParameters(Params() As ParameterInfo, ByRef Text As String)
        Dim Items As New List(Of String)
        For i As Integer = ParamStart To Params.Length - 1
            Dim Param As ParameterInfo = Params(i)
            Dim Item As String = Param.Name & " As " & Sanitise(Param.ParameterType.Name.TrimEnd("&"c))
            If Param.ParameterType.IsByRef Then Item = "ByRef " & Item
            If Param.IsOptional Then Item = "[" & Item & "]"
            If i - ParamStart = ParamIndex Then Item = "<b>" & Item & "</b>"
            Items.Add(Item)
        Next
        Text &= String.Join(", ", Items) & ")"
    End Sub

    ''' <summary>
    ''' Asks the host for the tip of the name under the mouse and shows it there.
    ''' </summary>
    Private Sub RaiseHoverTip(Calc As Boolean)
        On Error Resume Next
        Dim Pos As Point = rText.PointToClient(Cursor.Position)
        If Not rText.ClientRectangle.Contains(Pos) Then Exit Sub
        Dim Index As Integer = rText.GetCharIndexFromPosition(Pos)
        Dim LineIndex As Integer = rText.GetLineFromCharIndex(Index)
        Dim Line As String = rText.Lines(LineIndex)
        Dim Col As Integer = Index - rText.GetFirstCharIndexFromLine(LineIndex)
        If Col >= Line.Length OrElse HOVEREX.Contains(Line(Col)) Then Exit Sub
        Dim Name As String = VarName(Line, Col)
        If Name = "" Then Exit Sub
        Dim Method As String = GetScope(LineIndex, Name)
        Dim Html As String = ""
        RaiseEvent HoverNeeded(Name, Method, Calc, Html)
        If Html > "" Then ShowHoverTip(Html, Cursor.Position)
    End Sub

#End Region

#Region " Blocks and tags "

    ''' <summary>
    ''' Value of an #If or #ElseIf condition: the truth of a constant, "Not" before it, or "name =
    ''' value".
    ''' </summary>
    Private Function PreState(Args() As String, Significant As Dictionary(Of String, Object)) As Boolean
        Dim Words As New List(Of String)
        For Each Arg As String In Args.Skip(1)
            If Arg = "then" Then Exit For
            If Arg > "" Then Words.Add(Arg)
        Next
        Dim Negate As Boolean = Words.Count > 0 AndAlso Words(0) = "not"
        If Negate Then Words.RemoveAt(0)
        Dim Value As Object = Nothing
        If Words.Count > 0 Then Significant.TryGetValue(Words(0), Value)
        Dim Text As String = LCase(CStr(Value))
        Dim State As Boolean
        If Words.Count > 2 AndAlso Words(1) = "=" Then
            State = (Text = Words(2))
        Else
            State = (Text = "true") OrElse Val(Text) <> 0
        End If
        Return State Xor Negate
    End Function

    ''' <summary>
    ''' True when the block opened by Follow on the line above the caret has no Close line of its
    ''' own below it.
    ''' </summary>
    Private Function NotClosed(Follow As String, Close As String) As Boolean
        Dim Opens As String = Follow.Trim.ToLower
        Dim Shuts As String = Close.Trim.ToLower
        Dim Depth As Integer = 1
        Dim Lines As String() = rText.Lines
        For i As Integer = CP.LineIndex + 1 To Lines.Length - 1
            Dim Line As String = Regex.Replace(Lines(i).Trim(WHITE).ToLower, "^((private|public|friend|protected|shared|overrides|overridable|overloads|shadows|static|partial|readonly|writeonly|default|async|iterator) )+", "")
            If Line = Shuts OrElse Line.StartsWith(Shuts & " ") OrElse Line.StartsWith(Shuts & "(") Then
                Depth -= 1
                If Depth = 0 Then Return False
            ElseIf Opens = "if" Then
                If Regex.IsMatch(Line, "^if .+ then($| ')") Then Depth += 1
            ElseIf Line = Opens OrElse Line.StartsWith(Opens & " ") OrElse Line.StartsWith(Opens & "(") Then
                Depth += 1
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Marks the tag that holds Pos and the tag that closes or opens it, for the tags listed in
    ''' HTCLOSINGTAGS. The marks of the last call are cleared first.
    ''' </summary>
    Private Sub MatchClosing(Pos As Integer)
        On Error Resume Next
        If OpenPos.SelLength Then SetBGColor(OpenPos, rText.BackColor)
        If ClosePos.SelLength Then SetBGColor(ClosePos, rText.BackColor)
        OpenPos = Nothing : ClosePos = Nothing
        Dim Text As String = rText.Text
        Dim TagFirst As Integer = If(Pos > 0, Text.LastIndexOf("<"c, Pos - 1), -1)
        If TagFirst < 0 Then Exit Sub
        Dim TagLast As Integer = Text.IndexOf(">"c, TagFirst)
        If TagLast < 0 OrElse TagLast + 1 < Pos Then Exit Sub
        Dim Closing As Boolean = Text(TagFirst + 1) = "/"c
        Dim NameFirst As Integer = TagFirst + If(Closing, 2, 1)
        Dim Name As String = Text.Substring(NameFirst, Text.IndexOfAny(HTDELIM.ToCharArray, NameFirst) - NameFirst).ToLower
        If Not ("|" & HTCLOSINGTAGS.ToLower & "|").Contains("|" & Name & "|") Then Exit Sub
        Dim Tags As MatchCollection = Regex.Matches(Text, "<(/?)" & Name & "(?=[\s>])[^>]*>", RegexOptions.IgnoreCase)
        Dim Depth As Integer = 0
        Dim Partner As Match = Nothing
        If Closing Then
            For i As Integer = Tags.Count - 1 To 0 Step -1
                If Tags(i).Index > TagFirst Then Continue For
                Depth += If(Tags(i).Groups(1).Value = "/", 1, -1)
                If Depth = 0 Then Partner = Tags(i) : Exit For
            Next
        Else
            For Each Tag As Match In Tags
                If Tag.Index < TagFirst Then Continue For
                Depth += If(Tag.Groups(1).Value = "/", -1, 1)
                If Depth = 0 Then Partner = Tag : Exit For
            Next
        End If
        If Partner Is Nothing Then Exit Sub
        OpenPos.SelStart = TagFirst : OpenPos.SelLength = TagLast - TagFirst + 1
        ClosePos.SelStart = Partner.Index : ClosePos.SelLength = Partner.Length
        SetBGColor(OpenPos, Color.Gainsboro)
        SetBGColor(ClosePos, Color.Gainsboro)
    End Sub

    ''' <summary>
    ''' Draws a line under each block end (DivLines) across the text.
    ''' </summary>
    Private Sub PaintDividers()
        On Error Resume Next
        If DivLines.Count = 0 Then Exit Sub
        Using Graphics As Graphics = rText.CreateGraphics
            For Each Line As Integer In DivLines
                If Line < rText.Lines.Length Then
                    Dim Y As Integer = YPos(Line) - 1
                    Graphics.DrawLine(Pens.Gainsboro, 0, Y, rText.Width, Y)
                End If
            Next
        End Using
    End Sub

#End Region

#Region " Gutter, scroll bars and text box events "

    Private Sub pbBreaks_Paint(sender As Object, e As PaintEventArgs) Handles pbBreaks.Paint
        On Error Resume Next
        If Not _CanBreak Then Exit Sub
        Dim Size As Integer = Math.Min(pbBreaks.Width - 2, rText.FontHeight - 2)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        For Each Line As Integer In BreakLines
            If Line < rText.Lines.Length Then
                e.Graphics.FillEllipse(Brushes.Firebrick, 1, YPos(Line) + (rText.FontHeight - Size) \ 2, Size, Size)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A click in the gutter sets or clears the breakpoint of that line.
    ''' </summary>
    Private Sub pbBreaks_MouseDown(sender As Object, e As MouseEventArgs) Handles pbBreaks.MouseDown
        If _CanBreak And e.Button = MouseButtons.Left Then
            ToggleBreak(rText.GetLineFromCharIndex(rText.GetCharIndexFromPosition(New Point(1, e.Y))))
        End If
    End Sub

    ''' <summary>
    ''' The vertical bar: found lines, warnings, errors and breakpoints marked at their place in the
    ''' text, and the thumb over the part in view.
    ''' </summary>
    Private Sub pbScrollY_Paint(sender As Object, e As PaintEventArgs) Handles pbScrollY.Paint
        On Error Resume Next
        Dim Scale As Decimal = ScaleHigh()
        For Each n As Integer In OccurLines : MarkLine(e.Graphics, n, Scale, Brushes.DarkGray) : Next
        For Each n As Integer In _WarnLines : MarkLine(e.Graphics, n, Scale, Brushes.Orange) : Next
        For Each n As Integer In _ErrorLines : MarkLine(e.Graphics, n, Scale, Brushes.Red) : Next
        For Each n As Integer In BreakLines : MarkLine(e.Graphics, n + 1, Scale, Brushes.Firebrick) : Next
        If rText.PageHeight > 0 Then
            Dim Top As Integer = CInt(cWide + CDbl(rText.ScrollY) * ScrollHigh / rText.PageHeight)
            Using Thumb As New SolidBrush(Color.FromArgb(96, Color.SlateGray))
                e.Graphics.FillRectangle(Thumb, 3, Top, pbScrollY.Width - 6, Math.Max(ThumbHigh(), 6))
            End Using
        End If
    End Sub

    Private Sub MarkLine(Graphics As Graphics, Line As Integer, Scale As Decimal, Colour As Brush)
        Graphics.FillRectangle(Colour, 2, CInt(cWide + (Line - 1) * Scale), pbScrollY.Width - 4, 2)
    End Sub

    Private Sub pbScrollY_MouseDownMove(sender As Object, e As MouseEventArgs) Handles pbScrollY.MouseDown, pbScrollY.MouseMove
        If e.Button = MouseButtons.Left Then ScrollToY(e.Y)
    End Sub

    Private Sub ScrollToY(Y As Integer)
        rText.ScrollY = Math.Max(ScrollY(Y), 0)
        UpdateAfterScroll()
        pbScrollY.Invalidate()
    End Sub

    Private Sub pbScrollX_Paint(sender As Object, e As PaintEventArgs) Handles pbScrollX.Paint
        On Error Resume Next
        If rText.PageWidth > 0 Then
            Dim Left As Integer = CInt(cWide + CDbl(rText.ScrollX) * ScrollWide / rText.PageWidth)
            Using Thumb As New SolidBrush(Color.FromArgb(96, Color.SlateGray))
                e.Graphics.FillRectangle(Thumb, Left, 3, Math.Max(Math.Min(ThumbWide(), ScrollWide), 6), pbScrollX.Height - 6)
            End Using
        End If
    End Sub

    Private Sub pbScrollX_MouseDownMove(sender As Object, e As MouseEventArgs) Handles pbScrollX.MouseDown, pbScrollX.MouseMove
        If e.Button = MouseButtons.Left Then ScrollToX(e.X)
    End Sub

    Private Sub ScrollToX(X As Integer)
        rText.ScrollX = Math.Max(ScrollX(X), 0)
        pbScrollX.Invalidate()
    End Sub

    ''' <summary>
    ''' A click moves the caret: the marks that follow it (occurrences, matching tags) are renewed
    ''' after the same pause as after typing.
    ''' </summary>
    Private Sub rText_Click(sender As Object, e As EventArgs) Handles rText.Click
        tType.Stop()
        tType.Start()
    End Sub

    Private Sub rText_ContentsResized(sender As Object, e As ContentsResizedEventArgs) Handles rText.ContentsResized
        pbScrollY.Invalidate()
        pbScrollX.Invalidate()
    End Sub

    ''' <summary>
    ''' The line numbers follow the font of the text.
    ''' </summary>
    Private Sub rText_FontChanged(sender As Object, e As EventArgs) Handles rText.FontChanged
        rLines.Font = rText.Font
        GetVisibleLines()
    End Sub

    Private Sub rText_GotFocus(sender As Object, e As EventArgs) Handles rText.GotFocus
        InvokeGotFocus(Me, e)
    End Sub

    ''' <summary>
    ''' Raises the editor's KeyDown, lets an open completion list take its keys, and notes Ctrl and
    ''' Enter for the handlers that follow the key.
    ''' </summary>
    Private Sub rText_KeyDown(sender As Object, e As KeyEventArgs) Handles rText.KeyDown
        RaiseEvent KeyDown(sender, e)
        If e.Handled Then Exit Sub
        AutoBox.Keydown(e)
        CtrlDown = e.Control
        LineBreak = (e.KeyCode = Keys.Enter)
    End Sub

#End Region

End Class

Partial Public Class RichTextBoxEx

    ''' <summary>
    ''' Notifications as EM_SETEVENTMASK leaves them where the message is made through WinForms
    ''' (General.SendMessage): 0 stops the selection, text and scroll events.
    ''' </summary>
    Friend EventMask As Integer = -1

    Private Shared ReadOnly ControlWord As New Regex("\G\\([a-z]+)(-?\d*) ?")

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        If EventMask <> 0 Then MyBase.OnSelectionChanged(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If EventMask <> 0 Then MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnVScroll(e As EventArgs)
        If EventMask <> 0 Then MyBase.OnVScroll(e)
    End Sub

    Protected Overrides Sub OnHScroll(e As EventArgs)
        If EventMask <> 0 Then MyBase.OnHScroll(e)
    End Sub

    ''' <summary>
    ''' A carriage return starts a new line in the Windows RichTextBox; Mono's keeps it as a
    ''' character, so there it is made a line feed.
    ''' </summary>
    Public Shadows Property SelectedText As String
        Get
            Return MyBase.SelectedText
        End Get
        Set(value As String)
            If Not OnWindows Then value = value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            MyBase.SelectedText = value
        End Set
    End Property

    ''' <summary>
    ''' The RTF of a RichTextBox ends with the mark of its last paragraph. Mono's RichTextBox reads
    ''' that mark back as one more line break, so there it is taken off again.
    ''' </summary>
    Public Shadows Property Rtf As String
        Get
            Return MyBase.Rtf
        End Get
        Set(value As String)
            MyBase.Rtf = value
            If Not OnWindows AndAlso TextLength > 0 AndAlso Text.EndsWith(vbLf) Then
                [Select](TextLength - 1, 1)
                MyBase.SelectedText = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mono's RichTextBox.Find does not select what it finds and fails on text of many colours, so
    ''' there the text is searched here and the find selected, as on Windows.
    ''' </summary>
    Public Shadows Function Find(Str As String, Start As Integer, Options As RichTextBoxFinds) As Integer
        If OnWindows Then Return MyBase.Find(Str, Start, Options)
        Dim Content As String = Text
        Dim Comparison As StringComparison = If(Options And RichTextBoxFinds.MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim Pos As Integer = If(Str = "", -1, Content.IndexOf(Str, Start, Comparison))
        Do While Pos >= 0 AndAlso (Options And RichTextBoxFinds.WholeWord) AndAlso
            ((Pos > 0 AndAlso IsWordChar(Content(Pos - 1))) OrElse (Pos + Str.Length < Content.Length AndAlso IsWordChar(Content(Pos + Str.Length))))
            Pos = Content.IndexOf(Str, Pos + 1, Comparison)
        Loop
        If Pos >= 0 Then [Select](Pos, Str.Length)
        Return Pos
    End Function

    Private Shared Function IsWordChar(Ch As Char) As Boolean
        Return Char.IsLetterOrDigit(Ch) Or Ch = "_"c
    End Function

    ''' <summary>
    ''' Mono's RichTextBox mixes up the colours and lines of inserted RTF (the text after the
    ''' insertion takes the last colour, paragraphs after the first land after the rest of the line,
    ''' the caret is left one short at the end). There the RTF that the editor's colouring builds
    ''' (a colour table, \cf colours, \par, \tab, \u and escaped characters) goes in as text and its
    ''' colours are then set on the text.
    ''' </summary>
    Public Shadows Property SelectedRtf As String
        Get
            Return MyBase.SelectedRtf
        End Get
        Set(value As String)
            ' Empty RTF clears the selection, as on Windows (Mono's RichTextBox throws on it).
            If Not OnWindows AndAlso String.IsNullOrEmpty(value) Then SelectedText = "" : Exit Property
            If OnWindows OrElse Not value.StartsWith("{\rtf1{\colortbl") Then
                MyBase.SelectedRtf = value
                Exit Property
            End If
            Dim Table As New List(Of Color)
            For Each Entry As String In value.Substring(16, value.IndexOf("}"c) - 16).Split(";"c)
                Dim Parts As Match = Regex.Match(Entry, "\\red(\d+)\\green(\d+)\\blue(\d+)")
                Table.Add(If(Parts.Success, Color.FromArgb(CInt(Parts.Groups(1).Value), CInt(Parts.Groups(2).Value), CInt(Parts.Groups(3).Value)), ForeColor))
            Next
            Dim Text As New System.Text.StringBuilder
            Dim Runs As New List(Of KeyValuePair(Of Integer, Color))
            Dim Pos As Integer = value.IndexOf("}"c) + 1
            Do While Pos < value.Length - 1
                Dim Ch As Char = value(Pos)
                If Ch = "\"c Then
                    Dim Word As Match = ControlWord.Match(value, Pos)
                    If Not Word.Success Then
                        Text.Append(value(Pos + 1))
                        Pos += 2
                        Continue Do
                    End If
                    Select Case Word.Groups(1).Value
                        Case "cf" : Runs.Add(New KeyValuePair(Of Integer, Color)(Text.Length, Table(Math.Min(CInt(Word.Groups(2).Value), Table.Count - 1))))
                        Case "par" : Text.Append(vbLf)
                        Case "tab" : Text.Append(vbTab)
                        Case "u"
                            Text.Append(ChrW(CInt(Word.Groups(2).Value) And &HFFFF))
                            If value(Pos + Word.Length) = "?"c Then Pos += 1
                    End Select
                    Pos += Word.Length
                Else
                    If Ch <> "{"c And Ch <> "}"c Then Text.Append(Ch)
                    Pos += 1
                End If
            Loop
            Dim Start As Integer = SelectionStart
            MyBase.SelectedText = Text.ToString
            For i As Integer = 0 To Runs.Count - 1
                Dim Finish As Integer = If(i < Runs.Count - 1, Runs(i + 1).Key, Text.Length)
                If Finish > Runs(i).Key Then
                    [Select](Start + Runs(i).Key, Finish - Runs(i).Key)
                    SelectionColor = Runs(i).Value
                End If
            Next
            [Select](Start + Text.Length, 0)
        End Set
    End Property

End Class
