' Handles the editor's rich text box events and supplies the scrolling, selection, completion,
' RTF-to-HTML, tooltip, redraw and line-number helpers those events call. Typing passes through
' KeyPress, which auto-closes brackets, then TextChanged, which sets Changed, refreshes parameter
' info and the completion list, colours the line and restarts the undo timer. SelectionChanged
' refreshes the caret position, reprocesses the line just left and restarts the history timer.
' KeyUp and mouse movement restart the tType and tHover timers so work waits for a pause.
' SetRedraw is a nesting counter, so every call with False must be matched by a call with True.
Imports System.Reflection
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Status
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.FileIO

Partial Public Class SHEditor
    Inherits UserControl

#Region "--- Events ---"

    ''' <summary>
    ''' In view-only mode every key is marked handled, so nothing is typed. Otherwise the closing
    ''' partner is inserted for the language's opening character. For VB, "(" exits the Select after
    ''' closing, so the quote test that follows it is skipped.
    ''' </summary>
    Private Sub rText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles rText.KeyPress
        If _ViewOnly Then
            e.Handled = True
        Else
            Select Case Language
                Case shLanguage.VBNET
                    If e.KeyChar = "(" Then CloseBracket(")") : Exit Select
                    If e.KeyChar = """" Then CloseBracket(e.KeyChar)
                Case shLanguage.HTML
                    If e.KeyChar = "<" Then CloseBracket(">")
                Case shLanguage.CSS
                    If e.KeyChar = "{" Then CloseBracket("}")
                Case shLanguage.Export, shLanguage.Import
                    ' Both statements after Then belong to the single-line If, so the completion
                    ' list only opens after a "{" was closed.
                    If e.KeyChar = "{" Then CloseBracket("}") : ShowCompleteList()
            End Select
        End If
        ' Any key press, even in view-only mode, cancels a pending hover and hides the current
        ' hover tip.
        tHover.Stop()
        HoverTip.Hide()
    End Sub

    Private Sub rText_KeyUp(sender As Object, e As KeyEventArgs) Handles rText.KeyUp
        ' Restarting tType on each key release means it fires only once typing has paused for its
        ' interval.
        tType.Stop()
        tType.Start()
        CtrlDown = False
    End Sub

    Private Sub rText_Leave(sender As Object, e As EventArgs) Handles rText.Leave
        AutoBox.Hide()
    End Sub

    Private Sub rText_LostFocus(sender As Object, e As EventArgs) Handles rText.LostFocus
        ParamTip.Hide() : InvokeLostFocus(Me, e)
    End Sub

    Private Sub rText_ModifiedChanged(sender As Object, e As EventArgs) Handles rText.ModifiedChanged
        GetVisibleLines()
    End Sub

    Private Sub rText_MouseDown(sender As Object, e As MouseEventArgs) Handles rText.MouseDown
        AutoBox.Hide() : HoverTip.Hide()
    End Sub

    Private Sub rText_MouseLeave(sender As Object, e As EventArgs) Handles rText.MouseLeave
        tHover.Stop() : HoverTip.Hide()
    End Sub

    ''' <summary>
    ''' Hover tips exist only for VB. Restarting tHover on each movement delays the tip until the
    ''' mouse rests. When the selection margin is shown, the first 12 pixels show an arrow cursor
    ''' for the margin instead of the text I-beam.
    ''' </summary>
    Private Sub rText_MouseMove(sender As Object, e As MouseEventArgs) Handles rText.MouseMove
        On Error Resume Next
        If Language <> shLanguage.VBNET Then Return
        tHover.Stop() : tHover.Start()
        If Not rText.ShowSelectionMargin Then Return
        If e.X < 12 Then
            rText.Cursor = Cursors.Arrow
        Else
            rText.Cursor = Cursors.IBeam
        End If
    End Sub

    Private Sub rText_PaintWindow() Handles rText.PaintWindow
        ' Dividers and both picture-box scroll bars are repainted each time the text paints, so
        ' they stay in step with it.
        PaintDividers()
        pbScrollY.Refresh()
        pbScrollX.Refresh()
    End Sub

    Private Sub rText_SelectionChanged(sender As Object, e As EventArgs) Handles rText.SelectionChanged
        On Error Resume Next
        GetCurrentPosition()

        ' CaretAtStart is True when the selection start moved backward. For example, LastSelStart
        ' 10 and a new start of 7 give True. SetCursor reads this flag.
        CaretAtStart = LastSelStart > CP.SelStart : LastSelStart = CP.SelStart
        If _ViewOnly = False Then
            ' If the text changed and the caret left its line, or the line count changed, the line
            ' recorded in LastLineIndex is reprocessed using its start index and length. Otherwise
            ' only the parameter tip is refreshed. On Error Resume Next lets the handler carry on
            ' past any step that fails.
            If (Changed And Not CP.LineIndex = LastLineIndex) Or Not CP.LineCount = LastLineCount Then
                UpdateAfterLineChange(rText.GetFirstCharIndexFromLine(LastLineIndex), rText.Lines(LastLineIndex).Length)
            Else
                UpdateParamTip()
            End If

            LastLineIndex = CP.LineIndex
            LastLineCount = CP.LineCount
            ' While UndoIndex is 0, the first undo slot keeps following the current selection.
            If UndoIndex = 0 Then
                UndoData(0).SelStart = rText.SelectionStart
                UndoData(0).SelLength = rText.SelectionLength
            End If
            tHistory.Stop()
            ' tHistory is restarted only when HisMoving is not set.
            If Not HisMoving Then tHistory.Start()
        End If
        ' Line and column are raised as one-based values.
        RaiseEvent PositionChanged(CP.LineIndex + 1, CP.CaretPos + 1)
    End Sub

    Private Sub rText_TextChanged(sender As Object, e As EventArgs) Handles rText.TextChanged
        ' While Pasting is set, no colouring, undo timing or completion work is done, but
        ' TextChanged is still raised below.
        If Pasting = False Then
            ' Both calls after Then are conditional: when LineBreak is set, neither parameter info
            ' nor the completion list is updated.
            Changed = True : If LineBreak = False Then GetParameterInfo() : ShowCompleteList()
            ColourLine()
            tUndo.Stop() : tUndo.Start()
        End If
        RaiseEvent TextChanged()
    End Sub

    Private Sub rText_VScroll(sender As Object, e As EventArgs) Handles rText.VScroll
        UpdateAfterScroll()
    End Sub

#End Region


    Public Property RTFText As String
        Get
            Return rText.Rtf
        End Get
        Set(value As String)
            ' The text is reset to BaseRTF, and the value is then inserted as SelectedRtf, so it
            ' is merged into the base document rather than replacing its header. The caret then
            ' goes back to the start.
            rText.Rtf = BaseRTF
            rText.SelectedRtf = value
            rText.SelectionStart = 0
        End Set
    End Property

    Private Function Sanitise(Text As String) As String
        ' Turns reflection type names into VB-style text. For example, "List`1[Int32]" becomes
        ' "List(Of T)[Int32]", then "List(Of T)(Int32)", then "List(Of T)(Integer)".
        Return Text.Replace("`1", "(Of T)").Replace("`2", "(V,T)").Replace("[", "(").Replace("]", ")").Replace("Int32", "Integer")
    End Function

    Private Function ScaleHigh() As Decimal
        ' Returns scroll-track pixels per line, capped at the font height. For example, a
        ' 400-pixel track over 100 lines gives 4, while 10 lines give 40, which is cut to
        ' FontHeight.
        Dim Factor As Integer = ScrollHigh
        Dim SBFactor As Decimal = Factor / CP.LineCount
        Return If(SBFactor > rText.FontHeight, rText.FontHeight, SBFactor)
    End Function

    Private ReadOnly Property ScrollHigh As Integer
        Get
            ' Usable track length is the bar height minus sWide, the same value Load gives as the
            ' bars' thickness.
            Return pbScrollY.Height - sWide
        End Get
    End Property

#Region "--- Scrolling ---"

    Public Sub ScrollIntoView(Line As Integer)
        Dim HalfHigh = rText.Height / 2 / Me.FontHeight
        If Line > HalfHigh Then
            rText.ScrollY = CInt((Line - VisLines * 0.4) * rText.FontHeight)
        Else
            rText.ScrollY = 0
        End If
    End Sub

    Private ReadOnly Property ScrollWide As Integer
        Get
            Return pbScrollX.Width - sWide
        End Get
    End Property

    Private Function ScrollX(X As Integer) As Integer
        ' Maps a horizontal bar position to a pixel offset, clamped at the last page. For example,
        ' PageWidth 2000, ScrollWide 400 and X 100 give 500. With a 500-pixel bar and sWide 16,
        ' the limit is 2000 - 500 + 32 = 1532.
        Dim Left As Double = X * rText.PageWidth / ScrollWide
        Dim Right As Integer = rText.PageWidth - pbScrollX.Width + sWide * 2
        Return CInt(If(Left < Right, Left, Right))
    End Function

    Private Function ScrollY(Y As Integer) As Integer 'This is a mess but it works! :)
        ' Integer division scales Y to the page, then subtracts half the bar height so the clicked
        ' point lands mid-view. For example, PageHeight 3000, a 300-pixel bar and Y 150 give 1500
        ' - 150 = 1350, capped at the page height minus the bar plus 2 * sWide.
        Dim Top As Integer = Y * rText.PageHeight \ pbScrollY.Height - pbScrollY.Height \ 2
        Dim Bottom As Integer = rText.PageHeight - pbScrollY.Height + sWide * 2
        Return If(Top < Bottom, Top, Bottom)
    End Function

#End Region


    Private Sub SelectAtCursor()
        On Error Resume Next
        ' Left is one past the previous VBDELIM character, which is 0 when there is none because
        ' -1 + 1 = 0. Right is the next delimiter, or the end of the text when none is found.
        Dim Left As Integer = rText.Text.LastIndexOfAny(VBDELIM, rText.SelectionStart - 1) + 1
        Dim Right As Integer = rText.Text.IndexOfAny(VBDELIM, rText.SelectionStart)
        rText.Select(Left, (If(Right < 0, rText.Text.Length, Right)) - Left)
    End Sub

    ''' <summary>
    ''' Selects the fragment a completion will replace. For HTML and Export/Import, the selection
    ''' keeps its opening "&lt;" or "{" (there is no +1), so that character is added to the front of
    ''' Text to be rewritten too. HTML stops at "&gt;" or a space.
    ''' </summary>
    Private Sub SelectAutoReplace(ByRef Text As String)
        On Error Resume Next
        Dim Left As Integer, Right As Integer
        Select Case Language
            Case shLanguage.HTML
                Left = rText.Text.LastIndexOfAny("<", rText.SelectionStart - 1)
                Right = rText.Text.IndexOfAny(ChrW(62) & " ", rText.SelectionStart)
                Text = "<" + Text
            Case shLanguage.Export, shLanguage.Import
                Left = rText.Text.LastIndexOfAny("{", rText.SelectionStart - 1)
                Right = rText.Text.IndexOfAny("}", rText.SelectionStart)
                Text = "{" + Text
            Case Else
                Left = rText.Text.LastIndexOfAny(VBDELIM, rText.SelectionStart - 1) + 1
                Right = rText.Text.IndexOfAny(VBDELIM, rText.SelectionStart)
        End Select
        rText.Select(Left, (If(Right < 0, rText.Text.Length, Right)) - Left)
    End Sub

    Private Sub SelectAutoWord(Optional KeyChar As Char = Chr(0))
        Dim Selection As String = AutoBox.lbAuto.Text
        ' List entries may carry a "~". Only the part after the last "~" is inserted, with any
        ' typed KeyChar added after it.
        If Selection.Contains("~") Then Selection = Selection.Split("~").Last
        If KeyChar > Chr(0) Then Selection &= KeyChar
        ' A "·" in an entry is turned into a line feed before insertion, and ChrW(160) is passed
        ' to ReplaceSelection in that case.
        If Selection.Contains("·") Then
            ReplaceSelection(Selection.Replace("·", vbLf), ReplaceOptions.AutoWord, ChrW(160))
        Else
            ReplaceSelection(Selection, ReplaceOptions.AutoWord)
        End If
    End Sub

    Private Function SelectedHTML() As String
        On Error Resume Next
        Dim p, i, ColCount, j, k, n, RtfLen As Integer
        Dim Tag As String
        Dim Colors(128) As String
        Dim Attributes As Integer
        Dim InFont, MakeEntity As Boolean
        Dim Outp As New StringBuilder
        ' Converts the selected RTF to HTML in two passes: first the colour table is read into
        ' Colors, then every character after "\pard" is scanned. InStr and Mid are one-based. The
        ' +9 skips the "\colortbl" text.
        Dim Rtf As String = rText.SelectedRtf.Replace(vbCrLf, "")
        RtfLen = Len(Rtf)
        p = InStr(Rtf, "\colortbl") + 9
        n = InStr(p, Rtf, "}")
        ColCount = 0
        Do
            ' Each ";" before the table's closing brace ends one colour entry, which is converted
            ' by HexRGB. Colors is indexed in the same order the \cf control words use.
            i = InStr(p, Rtf, ";")
            If i = 0 Or i > n Then Exit Do
            Colors(ColCount) = HexRGB(Mid(Rtf, p, i - p))
            ColCount += 1
            p = i + 1
        Loop
        n = InStr(Rtf, "\pard") + 5
        For p = n To RtfLen
            Select Case Mid(Rtf, p, 1)
                Case "\" 'Control Character, get tag
                    Tag = ""
                    Select Case Mid(Rtf, p + 1, 1)
                        Case "\", "{", "}"
                            Tag = Mid(Rtf, p + 1, 1)
                            p += 1
                        ' A \'hh escape reads two hex digits. With MakeEntity False it becomes a
                        ' numeric reference; for example, \'e9 gives "&#233;". Here p += 3 plus
                        ' the loop step moves past the backslash, quote and both digits.
                        Case "'" : n = Val("&h" & Mid(Rtf, p + 2, 2))
                            If MakeEntity Then
                                Tag = Chr(n)
                            Else
                                Tag = "&#" & Format(n) & ";"
                            End If
                            p += 3
                        Case Else
                            ' A control word is a run of lowercase letters (p to i), then an
                            ' optional signed number (i to j) read into n. k is 1 when digits
                            ' follow, because -(True) is 1. So "\b0" closes bold while "\b" opens
                            ' it, and "\cf2" gives word "cf" with n 2.
                            p += 1
                            For i = p To RtfLen
                                If InStr("abcdefghijklmnopqrstuvwxyz", Mid(Rtf, i, 1)) = 0 Then Exit For
                            Next i
                            For j = i To RtfLen
                                If InStr("0123456789-", Mid(Rtf, j, 1)) = 0 Then Exit For
                            Next j
                            n = Val(Mid(Rtf, i, j - i))
                            k = -(j - i > 0)
                            Select Case Mid(Rtf, p, i - p)
                                Case "b" 'turn bold on/off
                                    If k Then
                                        Tag = "</b>" : Attributes = Attributes And (Not 1)
                                    Else
                                        Tag = "<b>" : Attributes = Attributes Or 1
                                    End If
                                Case "i" 'turn italic on/off
                                    If k Then
                                        Tag = "</i>" : Attributes = Attributes And (Not 2)
                                    Else
                                        Tag = "<i>" : Attributes = Attributes Or 2
                                    End If
                                Case "ul" 'turn underline on/off
                                    If k Then
                                        Tag = "</u>" : Attributes = Attributes And (Not 4)
                                    Else
                                        Tag = "<u>" : Attributes = Attributes Or 4
                                    End If
                                Case "ulnone" 'turn underline off
                                    ' Attributes bits are 1 for bold, 2 for italic and 4 for
                                    ' underline. They let "\plain" close exactly the tags still
                                    ' open.
                                    Tag = "</u>" : Attributes = Attributes And (Not 4)
                                Case "tab" 'insert non-breaking spaces for tabs
                                    Tag = "&nbsp;"
                                Case "cf" 'set forecolor
                                    ' Any open font tag is closed first. Colour "#000000" opens no
                                    ' new tag, so black text stays unwrapped.
                                    If InFont Then Tag = "</font>"
                                    If Colors(n) = "#000000" Then
                                        InFont = False
                                    Else
                                        Tag &= "<font color=" & Colors(n) & ">" : InFont = True
                                    End If
                                Case "plain" 'reset all attributes
                                    If Attributes And 1 Then Tag &= "</b>"
                                    If Attributes And 2 Then Tag &= "</i>"
                                    If Attributes And 4 Then Tag &= "</u>"
                                    Attributes = 0
                                Case "par" 'line break
                                    Tag = "<br/>" & vbCrLf
                                Case "pntext" 'skip over bullet/number text
                                    ' For "\pntext", j is moved to the group's closing brace, so
                                    ' the bullet or number text is dropped.
                                    Tag = "" : j = InStr(p, Rtf, "}")
                            End Select
                            ' Positions p so the loop's Next lands on j. If the character at j is
                            ' the space that ends the control word, Next steps past it and the
                            ' space is not output.
                            p = j - If(Mid(Rtf, j, 1) <> " ", 1, 0)
                    End Select
                    Outp.Append(Tag)
                ' Group braces and raw line breaks produce no output. Line breaks come only from
                ' "\par". Literal angle brackets are escaped.
                Case "{" 'Group start - skip
                Case "}"
                Case "<" : Outp.Append("&lt;")
                Case ">" : Outp.Append("&gt;")
                Case vbCr
                Case vbLf 'line break
                Case Else : Outp.Append(Mid(Rtf, p, 1))
            End Select
        Next p
        Return Outp.ToString
    End Function

    Private Sub SelectLine(Line As Integer)
        ' Selects one line of the rLines gutter, which ShowLineNumbers then colours.
        rLines.SelectionStart = rLines.GetFirstCharIndexFromLine(Line)
        rLines.SelectionLength = rLines.Lines(Line).Length
    End Sub

    Private Sub SetBGColor(Pos As StoredPos, Color As Color)
        rText.Select(Pos.SelStart, Pos.SelLength)
        rText.SelectionBackColor = Color
    End Sub

    Public Sub SetCursor(Restore As Boolean)
        On Error Resume Next
        If Restore Then
            rText.Select(SP.SelStart, SP.SelLength)
        Else
            ' When CaretAtStart is set, the selection is stored from its end with a negative
            ' length, and restoring passes the same pair back to Select.
            If CaretAtStart Then
                SP.SelStart = rText.SelectionStart + rText.SelectionLength
                SP.SelLength = -rText.SelectionLength
            Else
                SP.SelStart = rText.SelectionStart
                SP.SelLength = rText.SelectionLength
            End If
        End If
    End Sub

    Private Function SetParamText() As Boolean
        Dim r As String = ""
        For Each t In ParamData
            r &= "("
            ' ParamStart becomes 1 when the member carries the ExtType attribute, and 0 otherwise.
            ' Methods, properties (index parameters) and, in every other case, constructors each
            ' add one "(" signature, with signatures separated by tabs.
            ParamStart = -t.IsDefined(ExtType, False)
            If t.MemberType = MemberTypes.Method Then
                ListMethods(CType(t, MethodInfo), r)
            ElseIf t.MemberType = MemberTypes.Property Then
                ListParameters(CType(t, PropertyInfo).GetIndexParameters, r)
            Else
                ListParameters(CType(t, ConstructorInfo).GetParameters, r)
            End If
            r &= vbTab
        Next
        ' Signatures are sorted alphabetically and joined with "</br>" into the tip. When
        ' ParamData is empty, the function returns its default of False.
        If r > "" Then
            Dim s As String() = r.TrimEnd(vbTab).Split(vbTab)
            Array.Sort(s)
            ParamTip.SetTipText(Join(s, "</br>"))
            Return True
        End If
    End Function

    Public Sub SetRedraw(Redraw As Boolean)
        On Error Resume Next
        ' bRedraw counts nested suspensions. Only the first False saves the scroll position and
        ' event mask, zeroes the mask and turns drawing off. Only the True that brings the count
        ' back to 0 restores them. For example, False, False, True still leaves the control
        ' suspended.
        If Redraw Then
            bRedraw -= 1
            If bRedraw = 0 Then
                SendMessage(rText.Handle, MESSAGES.WM_SETREDRAW, 1, 0)
                SendMessage(rText.Handle, MESSAGES.EM_SETEVENTMASK, 0, lEventMask)
                RTScroll(rText.Handle, SCROLLPOS.EM_SETSCROLLPOS, 0, poScroll)
            End If
        Else
            If bRedraw = 0 Then
                RTScroll(rText.Handle, SCROLLPOS.EM_GETSCROLLPOS, 0, Me.poScroll)
                lEventMask = SendMessage(rText.Handle, MESSAGES.EM_SETEVENTMASK, 0, 0)
                SendMessage(rText.Handle, MESSAGES.WM_SETREDRAW, 0, 0)
            End If
            bRedraw += 1
        End If
    End Sub

    Private Sub SHedit_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        AutoBox.Hide() : ParamTip.Hide()
    End Sub

    Private Sub SHedit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The bars' thickness is set to sWide here. The three tip windows are owned by the parent
        ' form so they float above it.
        Web.ScriptErrorsSuppressed = True
        pbScrollY.Width = sWide : pbScrollX.Height = sWide
        AutoBox.Owner = Me.ParentForm
        ParamTip.Owner = Me.ParentForm
        HoverTip.Owner = Me.ParentForm
    End Sub

    Private Sub ShowBreakLine()
        ' The static LastLine keeps the previously marked break line across calls. That line is
        ' passed back to HighlightLine with True before BreakAt is marked, and 0 means no line.
        Static LastLine As Integer = 0
        If LastLine Then HighlightLine(LastLine, True)
        If BreakAt Then LastLine = BreakAt : HighlightLine(LastLine)
    End Sub

    Private Sub ShowCompleteList()
        ' The list is filled by the language's ListAuto routine. CSS fills nothing here, but
        ' ShowAuto is still called at AutoPoint.
        If CanShowAuto() Then
            Select Case _Language
                Case shLanguage.VBNET : ListAutoVB()
                Case shLanguage.HTML : ListAutoHT()
                Case shLanguage.Export, shLanguage.Import : ListAutoTM()
            End Select
            AutoBox.ShowAuto(AutoPoint(), 16)
        End If
    End Sub

    Private Sub ShowConditional(Start As Integer, Length As Integer, State As Boolean)
        rText.Select(Start, Length)
        ' An active conditional block is recoloured as VB code, while an inactive one is greyed
        ' out.
        If State Then
            ColourVB(rText.SelectedText)
        Else
            rText.SelectionColor = Color.DarkSlateGray
        End If
    End Sub

    Private Sub ShowHoverTip(Html As String, Pos As Point)
        HoverTip.SetTipText(Html)
        ' The tip sits 16 pixels below the point. Its X position is clamped so its right edge
        ' stays 2 pixels inside the working area of the screen containing the point.
        Pos.Y += 16
        Pos.X = Math.Min(Pos.X, Screen.GetWorkingArea(Pos).Right - HoverTip.Width - 2)
        HoverTip.ShowNA(Pos)
    End Sub

    Private Sub ShowLineNumbers()
        If rLines.Visible = False Then Exit Sub
        ' Only the visible range VisStart to VisFinish is written, with drawing off to avoid
        ' flicker. Gutter row n - VisStart shows line n.
        SendMessage(rLines.Handle, MESSAGES.WM_SETREDRAW, 0, 0)
        Dim s As String = ""
        For i As Integer = VisStart To VisFinish : s &= i & vbLf : Next
        rLines.Clear()
        rLines.SelectionAlignment = HorizontalAlignment.Right
        rLines.SelectedText = s
        If _Language = shLanguage.VBNET Then
            ' Marks are applied in a fixed order: occurrences get a grey background, then warnings
            ' turn orange, then errors turn red. Red therefore wins when a line is both a warning
            ' and an error.
            For Each n In OccurLines
                If n >= VisStart And n <= VisFinish Then SelectLine(n - VisStart) : rLines.SelectionBackColor = Color.LightGray
            Next
            For Each n In _WarnLines
                If n >= VisStart And n <= VisFinish Then SelectLine(n - VisStart) : rLines.SelectionColor = Color.Orange
            Next
            For Each n In _ErrorLines
                If n >= VisStart And n <= VisFinish Then SelectLine(n - VisStart) : rLines.SelectionColor = Color.Red
            Next
        End If
        ' The gutter is scrolled to PosOffset so its rows line up with the text.
        RTScroll(rLines.Handle, SCROLLPOS.EM_SETSCROLLPOS, 0, New Point(0, PosOffset))
        SendMessage(rLines.Handle, MESSAGES.WM_SETREDRAW, 1, 0)
        rLines.Refresh()
    End Sub

    Private Sub ShowOccurances(FindMode As Boolean)
        ' Earlier occurrence highlighting is removed by painting the whole text with its normal
        ' back colour.
        If bAddedOccurs Then rText.SelectAll() : rText.SelectionBackColor = rText.BackColor : OccurLines.Clear()
        Dim s As String = If(FindMode, FindText, WordAtCaret)
        Dim f As RichTextBoxFinds = If(FindMode, Nothing, RichTextBoxFinds.WholeWord), i As Integer
        ' Length And a Boolean is nonzero only when the text is non-empty and the condition is
        ' True (-1). A word at the caret that is a keyword is not searched; find mode searches any
        ' text.
        If s.Length And (FindMode Or Not IsKeyword(s)) Then
            Do
                ' Find selects each match, so its background is shaded. The search resumes after
                ' the match, and a result below i (-1 when nothing is left) ends the loop. For
                ' example, "Foo" at 5 and 20 gives i = 8, then 23, then stops. Line numbers are
                ' one-based and unique.
                Dim n As Integer = rText.Find(s, i, f) : If n < i Then Exit Do
                Dim l As Integer = rText.GetLineFromCharIndex(n) + 1
                If Not OccurLines.Contains(l) Then OccurLines.Add(l)
                rText.SelectionBackColor = Color.Gainsboro
                n += s.Length : i = n
            Loop
            bAddedOccurs = True
        End If
    End Sub

    Private Sub ShowParamTip(Pos As Point)
        On Error Resume Next
        ' With no parameter data the tip is hidden. Otherwise it is shown 16 pixels below the
        ' point only when SetParamText produced text.
        If ParamData.Count = 0 Then
            ParamTip.Hide()
            Exit Sub
        End If
        If SetParamText() Then
            Pos.Y += 16
            ParamTip.ShowNA(Pos)
        End If
    End Sub

    Public Sub ShowSearch()
        tsFind.Show()
    End Sub

    Private Sub SkipOperators(Text As String, ByRef p As Integer)
        ' Always advances at least one character, then stops on the first character not in
        ' VBOPERATOR. For example, in "a <= b" with p at 2, p stops at 4, the space.
        Do : p += 1 : Loop Until Not VBOPERATOR.Contains(Text(p))
    End Sub

    Public Sub SortScript()
        SetRedraw(False)
        ' A "'$rev$" marker line is inserted at the start of the current line, and the same text
        ' is passed to ReplaceSelection along with the sorted CodeLines. Drawing stays suspended
        ' throughout.
        Dim BarLine As String = "'$rev$" + vbCr
        Dim CaretCol As Integer = CP.CaretPos
        rText.SelectionStart = rText.GetFirstCharIndexOfCurrentLine
        rText.SelectionLength = 0
        rText.SelectedText = BarLine
        ReplaceSelection(ScriptSort.SortCode(CodeLines), ReplaceOptions.Clear, BarLine)
        SetRedraw(True)
        ' GotoLine takes a one-based line, hence the + 1. The original caret column is then added
        ' back.
        GotoLine(rText.GetLineFromCharIndex(rText.SelectionStart) + 1)
        rText.SelectionStart += CaretCol
        UpdateAfterChange()
    End Sub

    Private Sub SpaceAfter(ByRef Text As String, ByRef p As Integer, Optional Spaces As String = " ")
        On Error Resume Next
        ' Counts the spaces starting at p. If there are already exactly as many as Spaces holds,
        ' nothing changes; otherwise ReduceSpaces adjusts the run. For example, two spaces with
        ' the default " " give Extent 2, so ReduceSpaces is called.
        Dim i As Integer = p
        Do While Text(i) = " " : i += 1 : Loop
        Dim Extent As Integer = i - p
        If Extent = Spaces.Length Then Return
        ReduceSpaces(p, Extent, Spaces, Text)
    End Sub

End Class
