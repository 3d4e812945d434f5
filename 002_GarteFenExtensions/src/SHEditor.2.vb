' Partial class of a syntax-colouring code editor control built around the rich text box rText,
' which recolours text by building RTF with a per-language colour table and assigning it to the
' current selection. ChangeLanguage loads the word lists used both by the colourisers (ColourVB,
' ColourHT, ColourTM) and by autocompletion, which asks the host for type and event names through
' events that fill AutoList. Undo snapshots in UndoData hold the whole RTF plus selection and
' scroll position. Breakpoints live in BreakLines, are drawn on pbBreaks, and are pruned by
' CheckBreaks before each compile. Recolouring steps are wrapped in
' SetRedraw(False)/SetCursor(False) and restored in reverse order afterwards.
Partial Public Class SHEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Characters that end a word in ColourVB; any character not in this set starts a word that is
    ''' looked up in the keyword and constant lists.
    ''' </summary>
    Private Const VBDELIM As String = " <>+-=*/&," & vbTab & vbLf & "().""'"
    ''' <summary>
    ''' Characters before which CheckSpaces removes a run of spaces entirely instead of collapsing
    ''' it to one.
    ''' </summary>
    Private Const VBCLOSE As String = ")," & vbLf
    Public WithEvents FindTextbox As ToolStripTextBox
    ''' <summary>
    ''' When set, CMenu_Opening hides Cut and Paste so the menu offers only Copy.
    ''' </summary>
    Private _ViewOnly As Boolean
    Private _Language As shLanguage

    Public Event AfterChange As AfterChangeEventHandler
    Public Event CompileNeeded As CompileNeededEventHandler

    ''' <summary>
    ''' Redo is possible while snapshots exist above UndoIndex; AddUndo truncates the array to the
    ''' new index, so any fresh edit discards those redo entries.
    ''' </summary>
    Public ReadOnly Property CanRedo
        Get
            Return UndoIndex < UBound(UndoData)
        End Get
    End Property
    ''' <summary>
    ''' Slot 0 is never an undo target, so undo needs UndoIndex of at least 1.
    ''' </summary>
    Public ReadOnly Property CanUndo
        Get
            Return UndoIndex > 0
        End Get
    End Property
    ''' <summary>
    ''' Stores the flag that ColourConditional feeds in as the "test" symbol, then recolours
    ''' conditional blocks and re-checks breakpoints and compiles while drawing and the cursor are
    ''' suspended.
    ''' </summary>
    Public WriteOnly Property TestMode As Boolean
        Set(value As Boolean)
            Test = value
            SetRedraw(False)
            SetCursor(False)
            ColourConditional()
            CheckAndCompile()
            SetCursor(True)
            SetRedraw(True)
        End Set
    End Property

    ''' <summary>
    ''' Switching basic mode reloads the language, which hides the breakpoint and scroll panels for
    ''' VB in basic mode.
    ''' </summary>
    Public Property VBBasic As Boolean
        Get
            Return _VBBasic
        End Get
        Set(value As Boolean)
            _VBBasic = value
            ChangeLanguage()
        End Set
    End Property

    Private Sub AddAutoList(Words() As String)
        For Each Word As String In Words
            AddAutoWord(Word)
        Next
    End Sub
    ''' <summary>
    ''' Keeps a word if the partially typed AutoWord occurs anywhere in it, ignoring case: AutoWord
    ''' "str" admits "ToString". A word already in AutoList is not added twice.
    ''' </summary>
    Private Sub AddAutoWord(Word As String)
        If (Word.IndexOf(AutoWord, StringComparison.OrdinalIgnoreCase) > -1) Then

            If Not AutoList.Contains(Word) Then
                AutoList.Add(Word)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resolves the scope of the caret line and lets the host handler append matching event names
    ''' to AutoList.
    ''' </summary>
    Private Sub AddEventList(Name As String, EndDot As Boolean)
        Dim Scope As String

        Scope = GetScope(CP.LineIndex, Name)
        RaiseEvent EventListNeeded(Name, AutoWord, Scope, AutoList)
    End Sub
    ''' <summary>
    ''' A "Me." prefix is replaced by the module name so the host receives a real type name to list
    ''' members for.
    ''' </summary>
    Private Sub AddTypeList(Name As String, EndDot As Boolean)
        Dim Scope As String

        If EndDot And (Name.ToLower = "me") Then
            Name = ModuleName()
        End If
        Scope = GetScope(CP.LineIndex, Name)
        RaiseEvent TypeListNeeded(Name, AutoWord, Scope, EndDot, AutoList)
    End Sub
    ''' <summary>
    ''' Each snapshot stores the entire RTF, not a diff. ReDim Preserve to the incremented index
    ''' drops any entries above it, which is what ends redo.
    ''' </summary>
    Private Sub AddUndo()
        UndoIndex += 1

        ReDim Preserve UndoData(UndoIndex)

        With UndoData(UndoIndex)
            .Rtf = rText.Rtf
            .SelStart = rText.SelectionStart
            .SelLength = rText.SelectionLength
            .ScrollPos = rText.ScrollY
        End With
        RaiseEvent UndoChanged()
    End Sub
    Private Sub AutoBox_AutoItemSelected() Handles AutoBox.AutoItemSelected
        SelectAutoWord(Nothing)
    End Sub
    ''' <summary>
    ''' Places the popup under the start of the word being typed rather than under the caret: caret
    ''' at 120 with AutoWord "Con" gives index 117, then 16 pixels lower.
    ''' </summary>
    Private Function AutoPoint() As Point
        Dim Offset As Integer
        Dim pt As Point

        Offset = If(AutoWord > "", AutoWord.Length, 0)
        pt = rText.PointToScreen(rText.GetPositionFromCharIndex(rText.SelectionStart - Offset))

        pt.Y += 16
        Return pt
    End Function
    ''' <summary>
    ''' BeginInvoke queues the update onto the control's UI thread and returns at once, so callers
    ''' do not wait for the recolour.
    ''' </summary>
    Public Sub BGUpdateAfterReplace()
        Me.BeginInvoke(Sub() UpdateAfterReplace())
    End Sub
    ''' <summary>
    ''' A non-zero line enters break state: the text becomes read-only and the line is scrolled into
    ''' view if outside VisStart..VisFinish. Zero leaves break state and makes the text editable
    ''' again.
    ''' </summary>
    Public WriteOnly Property BreakLine As Integer
        Set(value As Integer)
            On Error Resume Next
            If value Then
                rText.ReadOnly = True
                If value < VisStart Or value > VisFinish Then
                    ScrollIntoView(value)
                End If
            Else
                rText.ReadOnly = False
            End If
            BreakAt = value
            ShowBreakLine()
            pbBreaks.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' The getter returns a new array, so callers cannot change BreakLines through it; the setter
    ''' replaces the whole list and repaints the gutter.
    ''' </summary>
    Public Property Breaks() As Integer()
        Get
            Return BreakLines.ToArray
        End Get
        Set(value() As Integer)

            BreakLines.Clear()
            BreakLines.AddRange(value)
            pbBreaks.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Replace-all can touch any line, so the whole text range is recoloured afterwards.
    ''' </summary>
    Private Sub btAll_Click(sender As Object, e As EventArgs) Handles btAll.Click
        ReplaceAll()
        UpdateAfterLineChange(0, rText.TextLength)
    End Sub
    Private Sub btHide_Click(sender As Object, e As EventArgs) Handles btHide.Click
        tsFind.Hide()
    End Sub
    Private Sub btReplace_Click(sender As Object, e As EventArgs) Handles btReplace.Click
        ReplaceNext()
    End Sub
    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        FindNext()
    End Sub
    Public Property CanBreak As Boolean
        Get
            Return _CanBreak
        End Get
        Set(value As Boolean)

            _CanBreak = value
            pbBreaks.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' LastIndexOf searches backwards from the caret, so "as " or "in " anywhere earlier on the
    ''' line counts: "Dim x As " with the caret at its end returns True. With neither found, the
    ''' function falls through and returns False.
    ''' </summary>
    Private Function CanListDeclares() As Boolean
        If CP.Text.LastIndexOf("as ", CP.CaretPos, StringComparison.OrdinalIgnoreCase) > -1 Then
            Return True
        ElseIf CP.Text.LastIndexOf("in ", CP.CaretPos, StringComparison.OrdinalIgnoreCase) > -1 Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' True when "handles " or "addhandler " appears before the caret on the line, which is where
    ''' event names make sense; otherwise the default False.
    ''' </summary>
    Private Function CanListEvents() As Boolean
        If CP.Text.LastIndexOf("handles ", CP.CaretPos, StringComparison.OrdinalIgnoreCase) > -1 Then
            Return True
        ElseIf CP.Text.LastIndexOf("addhandler ", CP.CaretPos, StringComparison.OrdinalIgnoreCase) > -1 Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Inside a string nothing is listed; on a Sub or Function declaration line types are listed
    ''' only after "as" or "in" (parameter types); on any other line always.
    ''' </summary>
    Private Function CanListTypes() As Boolean
        If InString(CP.Text, CP.CaretPos) Then
            Return False
        ElseIf System.Text.RegularExpressions.Regex.IsMatch(CP.Text.TrimStart, "^sub |^function", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Return CanListDeclares()
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' An empty line falls through to the default False, so no popup opens on it.
    ''' </summary>
    Private Function CanShowAuto() As Boolean
        If CP.Text > "" Then
            Return Not InString(CP.Text, CP.CaretPos)
        End If
    End Function
    ''' <summary>
    ''' All three panels are hidden first and only VB outside basic mode shows them again. CSS and
    ''' Javascript assign nothing, so the previous language's word lists stay in effect.
    ''' </summary>
    Private Sub ChangeLanguage()
        pbBreaks.Visible = False
        pbScrollY.Visible = False
        pbScrollX.Visible = False

        Select Case _Language
            Case shLanguage.VBNET
                pbBreaks.Visible = Not _VBBasic
                pbScrollY.Visible = Not _VBBasic
                pbScrollX.Visible = Not _VBBasic
                Keywords1 = My.Resources.VBKeywords1
                Keywords2 = My.Resources.VBKeywords2
                KnownWords = My.Resources.VBKnownWords
                Constants = My.Resources.VBConstants
                Phrases = My.Resources.VBphrases

            Case shLanguage.HTML
                KnownWords = My.Resources.HTTtags
                Keywords1 = ""
                Keywords2 = ""
                Constants = ""
                Phrases = ""

            Case shLanguage.Import
                KnownWords = My.Resources.IMFields
                Keywords1 = ""
                Keywords2 = ""
                Constants = ""
                Phrases = ""

            Case shLanguage.Export
                KnownWords = My.Resources.EXFields
                Keywords1 = ""
                Keywords2 = ""
                Constants = ""
                Phrases = ""

            Case shLanguage.Text
                KnownWords = ""
                Keywords1 = ""
                Keywords2 = ""
                Constants = ""
                Phrases = ""

            Case shLanguage.CSS, shLanguage.Javascript

        End Select
    End Sub
    ''' <summary>
    ''' Breakpoints are pruned before compiling, so the compile never sees a breakpoint on a line
    ''' that is no longer valid.
    ''' </summary>
    Private Sub CheckAndCompile()

        CheckBreaks()
        StartCompile()
    End Sub
    Private Sub CheckBreaks()
        On Error Resume Next
        Dim NewBreak As New List(Of Integer)

        For Each liBreak As Integer In BreakLines
            If IsValidBreak(liBreak) Then
                NewBreak.Add(liBreak)
            End If
        Next
        ' The list is replaced and the gutter repainted only when something was removed, which
        ' avoids a redraw on every call.
        If NewBreak.Count < BreakLines.Count Then
            BreakLines = NewBreak
            pbBreaks.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Normalises the run of spaces starting at p: after "(" or before ")", "," or a line feed the
    ''' run is removed, otherwise a run of two or more becomes one space. For "a   b", count 3
    ''' becomes " ". Needs p of at least 1 and a non-space character after the run, because Text(p -
    ''' 1) and Text(sp) are read.
    ''' </summary>
    Private Sub CheckSpaces(ByRef Text As String, ByRef p As Integer)
        Dim sp As Integer = p
        Dim count As Integer

        While Text(sp) = " "
            sp += 1
        End While
        count = sp - p
        If count > 0 AndAlso ((Text(p - 1) = "(") Or VBCLOSE.Contains(Text(sp))) Then
            ReduceSpaces(p, count, "", Text)
            ' After removal p is moved back by the number of spaces removed.
            p -= count
        ElseIf count <> 1 Then
            ReduceSpaces(p, count, " ", Text)
        End If
    End Sub
    ''' <summary>
    ''' Inserts the closing character and steps the caret back so it sits between the pair.
    ''' </summary>
    Private Sub CloseBracket(Close As Char)
        rText.SelectedText = Close
        rText.SelectionStart -= 1
    End Sub
    ''' <summary>
    ''' After Enter leaves the caret on an empty new line, inspects the previous line (CP.Last). If
    ''' that line opens a block and NotClosed finds no matching end, inserts a line feed and the
    ''' closing text through ColourVB, so it arrives already coloured. "If x Then" yields a new "End
    ''' If" line.
    ''' </summary>
    Private Sub CloseStatement()
        On Error Resume Next
        Dim sText As String
        Dim Follow As String
        Dim Stop1 As String
        Dim Stop2 As String

        If LineBreak And (CP.Text = "") Then
            Follow = ""
            Stop1 = ""
            Stop2 = ""

            sText = CP.Last.ToLower

            If sText > "" Then
                If sText.StartsWith("if ") Then
                    Follow = "If "
                    Stop1 = "End If"
                ElseIf sText.StartsWith("for ") Then
                    Follow = "For "
                    Stop1 = "Next"
                ElseIf sText.StartsWith("select ") Then
                    Follow = "Select "
                    Stop1 = "End Select"
                ElseIf sText.StartsWith("using ") Then
                    Follow = "Using "
                    Stop1 = "End Using"
                ElseIf sText.StartsWith("with ") Then
                    Follow = "With "
                    Stop1 = "End With"
                ElseIf sText = "do" OrElse sText.StartsWith("do ") Then
                    Follow = "Do"
                    Stop1 = "Loop"
                ElseIf sText.StartsWith("while ") Then
                    Follow = "While "
                    Stop1 = "End While"
                ElseIf sText.StartsWith("sub ") Then
                    Follow = "Sub "
                    Stop1 = "End Sub"
                ElseIf sText.StartsWith("function ") Then
                    Follow = "Function "
                    Stop1 = "End Function"
                ElseIf sText.StartsWith("property ") Then
                    Follow = "Property "
                    Stop1 = "End Property"
                ElseIf sText.StartsWith("class ") Then
                    Follow = "Class "
                    Stop1 = "End Class"
                ElseIf sText.StartsWith("structure ") Then
                    Follow = "Structure "
                    Stop1 = "End Structure"
                ElseIf sText.StartsWith("enum ") Then
                    Follow = "Enum "
                    Stop1 = "End Enum"
                ElseIf sText.StartsWith("try") Then
                    Follow = "Try"
                    Stop1 = "Catch "
                    Stop2 = "ex as Exception" & vbLf & vbLf & "End Try"
                End If
                If (Stop1 > "") AndAlso NotClosed(Follow, Stop1) Then
                    ColourVB(vbLf & Stop1 & Stop2, -1)
                End If
            End If
        End If
    End Sub
    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        Copy()
    End Sub
    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        Cut()
    End Sub
    ''' <summary>
    ''' Copy and Cut are enabled only when text is selected, and Cut and Paste are hidden entirely
    ''' in view-only mode.
    ''' </summary>
    Private Sub CMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles CMenu.Opening
        On Error Resume Next
        cmCopy.Enabled = rText.SelectionLength <> 0
        cmCut.Enabled = rText.SelectionLength <> 0
        cmCut.Visible = Not _ViewOnly
        cmPaste.Visible = Not _ViewOnly
    End Sub
    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
        Paste()
    End Sub
    ''' <summary>
    ''' Reads the text in normalised form; writing replaces it through ReplaceSelection, with Reset
    ''' choosing option value 5 when true and 1 when false.
    ''' </summary>
    Public Property Code(Optional Reset As Boolean = True) As String
        Get
            Return CodeLines
        End Get
        Set(Value As String)
            ReplaceSelection(Value, If(Reset, 5, 1), "")
        End Set
    End Property
    ''' <summary>
    ''' Each line has trailing characters in IndentMod.WHITE stripped and ends with a line feed;
    ''' trailing line feeds are then trimmed, so trailing blank lines vanish: lines "a  " and ""
    ''' give "a".
    ''' </summary>
    Private ReadOnly Property CodeLines() As String
        Get
            Dim sText As New System.Text.StringBuilder

            For Each sLine As String In rText.Lines
                sText.Append(sLine.TrimEnd(IndentMod.WHITE) & vbLf)
            Next
            Return sText.ToString.TrimEnd(vbLf)
        End Get
    End Property
    ''' <summary>
    ''' Walks the lines while keeping Index as the character offset of each line. "#const" adds a
    ''' symbol, "#if" and "#elseif" are evaluated by PreState, "#else" flips the branch and "#end"
    ''' ends the block. Lines inside a block go to ShowConditional with the current branch state.
    ''' </summary>
    Private Sub ColourConditional()
        On Error Resume Next
        Dim Significant As New Dictionary(Of String, Object)
        Dim Args() As String = {}
        Dim Line As String
        Dim Index As Integer = 0
        Dim Length As Integer = 0
        Dim Visible As Boolean = False
        Dim First As Boolean = True

        ' The "test" symbol comes from TestMode, so #if test blocks follow that setting.
        Significant.Add("test", Test)
        For Each Line In rText.Lines

            Length = Line.Length
            ' Only leading tabs are trimmed, so a directive indented with spaces is treated as
            ' ordinary text.
            Line = Line.TrimStart(vbTab)

            If Line.StartsWith("#") Then
                ' Lower-casing makes directives and symbol names case-insensitive. Split() breaks
                ' on whitespace, so "#End If" gives Args(0) "#end". "#const debug = true" stores
                ' "debug" with the value "true" from Args(3).
                Args = Line.ToLower.Split()

                Select Case Args(0)
                    Case "#const"
                        ' A second #const with the same name makes Dictionary.Add throw; On Error
                        ' Resume Next skips it and the first value stays.
                        Significant.Add(Args(1), Args(3))
                    Case "#if"
                        First = PreState(Args, Significant)
                        Visible = True
                    Case "#elseif"
                        First = PreState(Args, Significant)
                    Case "#else"
                        First = Not First
                    Case "#end"
                        Visible = False
                End Select
            ElseIf Visible Then
                ShowConditional(Index, Length, First)
            End If

            ' Uses the untrimmed length plus one for the line-feed separator, so Index stays
            ' aligned with character positions in rText.
            Index += Length + 1
        Next
    End Sub
    ''' <summary>
    ''' Builds RTF for HTML: text outside tags in colour 1, comments in colour 4 up to and including
    ''' "--&gt;" (or to the end if unclosed), tag names in colour 2 when found in KnownWords and
    ''' colour 1 otherwise, attributes in colour 3. For "&lt;b class=x&gt;hi" the name is "b", "
    ''' class=x" is attributes, and "&gt;hi" is plain.
    ''' </summary>
    Private Sub ColourHT(Text As String, CurPos As Integer)
        On Error Resume Next
        Dim Open As Boolean
        Dim tEnd, Pos, WordEnd As Integer
        Dim TagText As String = ""
        Dim LongWord As String = ""
        Dim LessThen As String = ""
        Dim MagentaTag As String = ""
        Dim rtfText As New System.Text.StringBuilder

        If Text > "" Then
            rtfText.Append("{\rtf1{\colortbl ;")
            rtfText.Append("\red30\green30\blue30;") '1 Tag delimiters
            rtfText.Append("\red20\green60\blue160;") '2 Recognised Tag
            rtfText.Append("\red160\green20\blue20;") '3 Attributes
            rtfText.Append("\red20\green120\blue20;") '4 Comment
            rtfText.Append("\red120\green20\blue160;") '5 Script
            rtfText.Append("\red20\green120\blue120;") '6 Style
            rtfText.Append("}")
            Open = (CurPos = -1)
            If Open Then
                LessThen = WHITEWITH
            Else
                LessThen = WHITENONE
            End If
            Pos = IndexOf(Text, "<", 0)
            rtfText.Append("\cf1 ")
            EncodeRTF(Text.Substring(0, Pos), rtfText)
            While Pos < Text.Length
                If IsComment(Text, Pos) Then
                    WordEnd = Text.IndexOf("-->", Pos)
                    WordEnd = If(WordEnd = -1, Text.Length, WordEnd + 3)
                    rtfText.Append("\cf4 ")
                    EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                Else
                    Pos += 1
                    MagentaTag = TagStart(Text, Pos)
                    tEnd = IndexOf(Text, " ", Pos)
                    WordEnd = IndexOf(Text, ">", Pos)
                    WordEnd = If(WordEnd = -1, Text.Length, WordEnd)

                    If tEnd < WordEnd Then
                        LongWord = Text.Substring(Pos, tEnd - Pos)
                    Else
                        LongWord = Text.Substring(Pos, WordEnd - Pos)
                    End If
                    TagText = LongWord
                    ' WordFound may supply a different spelling in TagText; it is used except when
                    ' the tag ends at the caret, so a name still being typed is not rewritten
                    ' under the cursor.
                    If WordFound(LongWord, KnownWords, TagText) Then
                        rtfText.Append(MagentaTag & "\cf2 ")
                    Else
                        rtfText.Append(MagentaTag & "\cf1 ")
                    End If
                    If WordEnd = CurPos Then
                        rtfText.Append(LongWord)
                    Else
                        rtfText.Append(TagText)
                    End If
                    If tEnd < WordEnd Then
                        rtfText.Append("\cf3 ")
                        EncodeRTF(Text.Substring(tEnd, WordEnd - tEnd), rtfText)
                    End If
                End If
                Pos = WordEnd
                ' After an opening script or style tag, everything up to its closing tag is
                ' emitted as one run in colour 5 or 6 instead of being parsed as tags.
                If MagentaTag = "<" Then
                    If LongWord = "script" Then
                        tEnd = IndexOf(Text, "</script>", Pos)
                        WordEnd = tEnd
                        Pos += 1
                        rtfText.Append("\cf1 >\cf5 ")
                        EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                    ElseIf LongWord = "style" Then
                        tEnd = IndexOf(Text, "</style>", Pos)
                        WordEnd = tEnd
                        Pos += 1
                        rtfText.Append("\cf1 >\cf6 ")
                        EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                    End If
                End If
                Pos = WordEnd
                WordEnd = IndexOf(Text, "<", Pos)
                rtfText.Append("\cf1 ")
                EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                Pos = WordEnd
            End While
            rText.SelectedRtf = RTEnd(rtfText)
        End If
    End Sub
    ''' <summary>
    ''' Selects the caret's line and re-emits it through the colouriser for the current language,
    ''' passing the caret as an offset within that line so the word under the caret keeps its typed
    ''' spelling.
    ''' </summary>
    Private Sub ColourLine()
        On Error Resume Next
        Dim SelPos As Integer
        Dim lno As Integer
        Dim FirstChar As Integer
        Dim Length As Integer

        SelPos = rText.SelectionStart
        lno = rText.GetLineFromCharIndex(rText.SelectionStart)
        ' Right after a line break the range starts one line earlier, so the line split by Enter
        ' is recoloured too.
        FirstChar = rText.GetFirstCharIndexFromLine(lno - (If(LineBreak, 1, 0)))
        Length = rText.GetFirstCharIndexFromLine(lno + 1) - FirstChar - 1
        SetRedraw(False)
        SetCursor(False)
        If Length < 0 Then
            Length = rText.TextLength - FirstChar
        End If
        rText.Select(FirstChar, Length)
        Select Case _Language
            Case shLanguage.VBNET
                ColourVB(rText.SelectedText, SelPos - FirstChar)
            Case shLanguage.HTML
                ColourHT(rText.SelectedText, SelPos - FirstChar)
            Case shLanguage.Export, shLanguage.Import
                ColourTM(rText.SelectedText, SelPos - FirstChar)
        End Select
        SetCursor(True)
        SetRedraw(True)
        ' Clearing LineBreak means the next call colours only the current line again.
        LineBreak = False
    End Sub
    ''' <summary>
    ''' Builds RTF for brace-delimited template fields: a field name found in KnownWords gets colour
    ''' 2, any other gets colour 3, and text between fields stays colour 1. In "Dear {Name}," the
    ''' segment "Dear " is plain and "Name" is checked against the field list.
    ''' </summary>
    Private Sub ColourTM(Text As String, CurPos As Integer)
        On Error Resume Next
        Dim WordEnd, Pos As Integer
        Dim TagText As String = ""
        Dim rtfText As New System.Text.StringBuilder

        rtfText.Append("{\rtf1{\colortbl ;")
        rtfText.Append("\red30\green30\blue30;") '1
        rtfText.Append("\red20\green20\blue240;") '2 Fields
        rtfText.Append("\red140\green20\blue20;") '3 Other Tags
        rtfText.Append("\red140\green20\blue200;") '4 Quoted Strings
        rtfText.Append("\red20\green120\blue20;") '5 Comments
        rtfText.Append("}")
        Pos = IndexOf(Text, "{", 0)
        rtfText.Append("\cf1 ")
        EncodeRTF(Text.Substring(0, Pos), rtfText)
        While Pos < Text.Length
            Pos += 1
            WordEnd = IndexOf(Text, "}", Pos)
            WordEnd = If(WordEnd = -1, Text.Length, WordEnd)
            Tag = Text.Substring(Pos, WordEnd - Pos)
            TagText = Tag
            If WordFound(Tag, KnownWords, TagText) Then
                ' The opening brace is escaped as "\{" because a bare brace is a group delimiter
                ' in RTF.
                rtfText.Append("\{\cf2 ")
            Else
                rtfText.Append("\{\cf3 ")
            End If
            If WordEnd = CurPos Then
                rtfText.Append(Tag)
            Else
                rtfText.Append(TagText)
            End If
            Pos = WordEnd
            WordEnd = IndexOf(Text, "{", Pos)
            rtfText.Append("\cf1 ")
            EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
            Pos = WordEnd
        End While
        rText.SelectedRtf = RTEnd(rtfText)

    End Sub
    ''' <summary>
    ''' Colours VB text one character at a time. Phrase records that colour 1 is already active, so
    ''' a run of plain words and delimiters shares a single "\cf1" switch, and every other colour
    ''' resets it. A CurPos of -1 matches no word end, so every word gets the spelling WordFound
    ''' supplies.
    ''' </summary>
    Private Sub ColourVB(Text As String, Optional CurPos As Integer = -1)
        On Error Resume Next
        Dim Pos, WordEnd As Integer
        Dim cr As Char
        Dim LongWord, CheckWord As String
        Dim Phrase As Boolean
        Dim rtfText As New System.Text.StringBuilder

        rtfText.Append("{\rtf1{\colortbl")
        rtfText.Append(";\red20\green20\blue20") '1 Normal
        rtfText.Append(";\red30\green30\blue220") '2 Keyword1 Darkblue
        rtfText.Append(";\red140\green20\blue20") '3 String Red
        rtfText.Append(";\red220\green20\blue20") '4 Constants Numbers Brightred
        rtfText.Append(";\red20\green120\blue20") '5 Comment Green
        rtfText.Append(";\red140\green20\blue140") '6 Keyword2 Marker Purple
        rtfText.Append(";\red20\green120\blue120") '7 Phrases Blueygreen
        rtfText.Append(";}")

        For Pos = 0 To Text.Length - 1
            cr = Text(Pos)
            ' An apostrophe makes the rest of the line a comment and "#" the rest of a directive
            ' line; Pos is set one before the line feed because the For loop increments it.
            If cr = "'" Then 'Comment
                WordEnd = IndexOf(Text, vbLf, Pos)
                rtfText.Append("\cf5 ")
                Phrase = False
                EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                Pos = WordEnd - 1
            ElseIf cr = "#" Then 'Marker
                WordEnd = IndexOf(Text, vbLf, Pos)
                rtfText.Append("\cf6 ")
                Phrase = False
                EncodeRTF(Text.Substring(Pos, WordEnd - Pos), rtfText)
                Pos = WordEnd - 1
            ElseIf cr = """" Then
                WordEnd = Pos
                ' A doubled quote is an escaped quote and does not end the string: in ""a""b" x"
                ' the scan passes the quote pair after "a" and stops at the quote after "b". An
                ' unclosed string runs to the end of the text.
                Do
                    WordEnd = Text.IndexOf("""", WordEnd + 1)
                    If WordEnd < 0 Or WordEnd = Text.Length Then
                        WordEnd = Text.Length - 1
                        Exit Do

                    ElseIf Text(WordEnd + 1) = """" Then
                        WordEnd += 1
                    Else
                        Exit Do
                    End If
                Loop
                rtfText.Append("\cf3 ")
                Phrase = False
                EncodeRTF(Text.Substring(Pos, WordEnd - Pos + 1), rtfText)
                Pos = WordEnd
            ElseIf cr = "<" Then 'Takes Phrases for text replacement
                WordEnd = Text.IndexOfAny(">" & vbLf, Pos)
                ' A "<...>" run directly followed by a line feed is coloured as a phrase in colour
                ' 7; any other "<" is emitted as a plain character.
                If (WordEnd > 0) AndAlso ((Text(WordEnd) = ">") And (Text(WordEnd + 1) = vbLf)) Then
                    'This allows for control character <> to be used without enclosing value
                    rtfText.Append("\cf7 ")
                    Phrase = False
                    EncodeRTF(Text.Substring(Pos, WordEnd - Pos + 1), rtfText)
                    Pos = WordEnd
                Else
                    If Not Phrase Then
                        rtfText.Append("\cf1 ")
                        Phrase = True
                    End If
                    EncodeRTF(cr, rtfText)
                End If
            ElseIf Not VBDELIM.Contains(cr) Then
                WordEnd = IndexOfAny(Text, VBDELARR, Pos + 1)
                LongWord = Text.Substring(Pos, WordEnd - Pos)
                CheckWord = LongWord
                ' Numbers are checked first, then keywords 1, keywords 2 and constants; the first
                ' list that matches decides the colour.
                If IsNumeric(LongWord) Then
                    rtfText.Append("\cf4 ")
                    Phrase = False
                ElseIf WordFound(LongWord, HighKeywords1, CheckWord) Then
                    rtfText.Append("\cf2 ")
                    Phrase = False
                ElseIf WordFound(LongWord, HighKeywords2, CheckWord) Then
                    rtfText.Append("\cf6 ")
                    Phrase = False
                ElseIf WordFound(LongWord, HighConstants, CheckWord) Then
                    rtfText.Append("\cf4 ")
                    Phrase = False
                ElseIf Not Phrase Then
                    rtfText.Append("\cf1 ")
                    Phrase = True
                End If
                ' The word ending at the caret keeps its typed spelling so it is not recased while
                ' still being entered; elsewhere the spelling from WordFound is written.
                If WordEnd = CurPos Then
                    EncodeRTF(LongWord, rtfText)
                Else

                    EncodeRTF(CheckWord, rtfText)
                End If
                Pos = WordEnd - 1
            Else
                If Not Phrase Then
                    rtfText.Append("\cf1 ")
                    Phrase = True
                End If
                EncodeRTF(cr, rtfText)
            End If
        Next
        rText.SelectedRtf = RTEnd(rtfText)
    End Sub
    ''' <summary>
    ''' One-based column: the caret at index 7 on a line starting at index 5 is column 3.
    ''' </summary>
    Public ReadOnly Property Column As Integer
        Get
            Return rText.SelectionStart - rText.GetFirstCharIndexOfCurrentLine + 1
        End Get
    End Property
    ''' <summary>
    ''' Expands the selection to whole lines and comments or uncomments each one. When the selection
    ''' does not end with a line feed, the line after it marks the end. If there is no such line,
    ''' TextLength + 1 lets the length minus one reach the end of the text.
    ''' </summary>
    Public Sub CommentLines(Comment As Boolean)
        On Error Resume Next
        Dim Text As String = ""
        Dim Line As String
        Dim StartPos As Integer = rText.SelectionStart
        Dim EndPos As Integer = rText.SelectionLength + StartPos
        Dim AddLine As Boolean = Not rText.SelectedText.EndsWith(vbLf)

        StartPos = rText.GetFirstCharIndexFromLine(rText.GetLineFromCharIndex(StartPos))
        EndPos = rText.GetFirstCharIndexFromLine(rText.GetLineFromCharIndex(EndPos) + (If(AddLine, 1, 0)))
        If EndPos < 0 Then
            EndPos = rText.TextLength + 1
        End If

        rText.Select(StartPos, EndPos - StartPos - 1)
        For Each Line In rText.SelectedText.Split(vbLf)
            ' Acts on the first non-tab character: commenting puts an apostrophe there and drops
            ' the leading tabs ("\tx = 1" becomes "'x = 1"); uncommenting removes the apostrophe
            ' and the tabs before it. Lines that are empty or hold only tabs are left as they are.
            For p As Integer = 0 To Line.Length - 1
                If Line(p) <> vbTab Then
                    If Comment Then
                        Line = "'" & Line.Substring(p)
                    ElseIf Line(p) = "'" Then
                        Line = Line.Substring(p + 1)
                    Else
                        Exit For
                    End If
                    Exit For
                End If
            Next
            Text &= Line & vbLf
        Next
        ' The last line feed added by the loop is removed, because the selection excluded the line
        ' feed after the final line.
        ReplaceSelection(Text.Substring(0, Text.Length - 1), ReplaceOptions.Selection, "")
    End Sub
    ''' <summary>
    ''' Stores the constants both as an array for autocompletion and as one string with a CrLf at
    ''' each end for highlighting: "True" CrLf "False" gives CrLf "True" CrLf "False" CrLf and the
    ''' array {"True", "False"}. The getter rejoins the array.
    ''' </summary>
    Private Property Constants As String
        Get
            Dim Value As String = Join(AutoConstants, vbCrLf)

            Return Value
        End Get
        Set(Value As String)
            HighConstants = vbCrLf & Value & vbCrLf
            AutoConstants = Split(Value, vbCrLf)
        End Set
    End Property

End Class
