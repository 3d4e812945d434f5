' Stand-in for the ScintillaNET Scintilla editor control (the native Scintilla editor is not to be
' had here). It is a RichTextBox: text, lines, selection, caret, target search and replace, word
' and brace positions, typing (CharAdded, tab and line-end handling) and UpdateUI work for real.
' Styles, markers, indicators, margins and annotations are stored and read back, not drawn; no
' lexer runs, so only the styles the caller sets with SetStyling are held.
Imports System.Text.RegularExpressions

Public Class Scintilla
    Inherits RichTextBox

    Public Event CharAdded As EventHandler(Of CharAddedEventArgs)
    Public Event UpdateUI As EventHandler(Of UpdateUIEventArgs)
    ''' <summary>
    ''' Never raised: the mouse dwell time stays at Scintilla's default, which is forever, and
    ''' margins are not drawn here to be clicked.
    ''' </summary>
    Public Event DwellStart As EventHandler(Of DwellEventArgs)
    Public Event MarginClick As EventHandler(Of MarginClickEventArgs)

    ''' <summary> Text as last seen, to find what each change replaced. </summary>
    Private Buffer As String = ""
    ''' <summary> Start of each line in Buffer; Nothing when it must be worked out again. </summary>
    Private Starts As List(Of Integer)
    ''' <summary> Style and indicator bits for each character of Buffer. </summary>
    Private StyleBytes As New List(Of Byte)
    Private IndicatorBits As New List(Of UInteger)
    ''' <summary> Marker bits and annotation for each line. </summary>
    Private LineMarkers As New List(Of UInteger) From {0UI}
    Private LineNotes As New List(Of String) From {""}

    Private StylingPos As Integer
    Private CaretFirst As Boolean
    Private Selecting As Boolean
    Private PendingChange As UpdateChange
    Private UndoCollection As Boolean = True
    Private KeywordSets As New Dictionary(Of Integer, String)
    Private PropertyValues As New Dictionary(Of String, String)
    Private _Lexer As Lexer = Lexer.Container
    Private _WrapMode As WrapMode = WrapMode.None

    Public Sub New()
        AcceptsTab = True
        DetectUrls = False
        WordWrap = False
        Lines = New LineCollection(Me)
    End Sub

#Region "Stored settings"
    Public ReadOnly Property Styles As New StyleCollection
    Public ReadOnly Property Margins As New MarginCollection
    Public ReadOnly Property Markers As New MarkerCollection
    Public ReadOnly Property Indicators As New IndicatorCollection
    Public Shadows ReadOnly Property Lines As LineCollection

    Public Property AutoCMaxHeight As Integer = 5
    Public Property AutomaticFold As AutomaticFold
    Public Property CaretLineBackColor As Color = Color.Yellow
    Public Property CaretLineBackColorAlpha As Integer = 256
    Public Property CaretLineVisible As Boolean
    Public Property CaretPeriod As Integer = 530
    Public Property EndAtLastLine As Boolean = True
    Public Property EolMode As Eol = Eol.CrLf
    Public Property ExtraDescent As Integer
    Public Property FontQuality As FontQuality
    Public Property IndicatorCurrent As Integer
    Public Property ScrollWidth As Integer = 2000
    Public Property ScrollWidthTracking As Boolean
    Public Property SearchFlags As SearchFlags
    Public Property TabWidth As Integer = 8
    Public Property UseTabs As Boolean = True
    Public Property WrapIndentMode As WrapIndentMode

    Public Property Lexer As Lexer
        Get
            Return _Lexer
        End Get
        Set(value As Lexer)
            _Lexer = value
        End Set
    End Property

    ''' <summary> Any mode but None wraps lines at the control's edge. </summary>
    Public Property WrapMode As WrapMode
        Get
            Return _WrapMode
        End Get
        Set(value As WrapMode)
            _WrapMode = value
            MyBase.WordWrap = value <> WrapMode.None
        End Set
    End Property

    Public Sub SetKeywords([Set] As Integer, Words As String)
        KeywordSets([Set]) = Words
    End Sub

    Public Sub SetProperty(Name As String, Value As String)
        PropertyValues(Name) = Value
    End Sub

    ''' <summary> Copies the default style to every style and shows its colours. </summary>
    Public Sub StyleClearAll()
        For I As Integer = 0 To Styles.Count - 1
            If I <> Style.Default Then Styles(Style.Default).CopyTo(Styles(I))
        Next
        MyBase.ForeColor = Styles(Style.Default).ForeColor
        MyBase.BackColor = Styles(Style.Default).BackColor
    End Sub

    ''' <summary> No lexer runs here; styles come only from SetStyling. </summary>
    Public Sub Colorize(StartPos As Integer, EndPos As Integer)
    End Sub

    Public Sub StartStyling(Position As Integer)
        StylingPos = Position
    End Sub

    Public Sub SetStyling(Length As Integer, Style As Integer)
        For I As Integer = Math.Max(0, StylingPos) To Math.Min(StylingPos + Length, StyleBytes.Count) - 1
            StyleBytes(I) = CByte(Style And 255)
        Next
        StylingPos += Length
    End Sub

    Public Function GetStyleAt(Position As Integer) As Integer
        If Position < 0 Or Position >= StyleBytes.Count Then Return 0
        Return StyleBytes(Position)
    End Function

    Public Sub IndicatorFillRange(Position As Integer, Length As Integer)
        SetIndicator(Position, Length, True)
    End Sub

    Public Sub IndicatorClearRange(Position As Integer, Length As Integer)
        SetIndicator(Position, Length, False)
    End Sub

    Private Sub SetIndicator(Position As Integer, Length As Integer, State As Boolean)
        If IndicatorCurrent < 0 Or IndicatorCurrent > 31 Then Return
        Dim Bit As UInteger = 1UI << IndicatorCurrent
        For I As Integer = Math.Max(0, Position) To Math.Min(Position + Length, IndicatorBits.Count) - 1
            IndicatorBits(I) = If(State, IndicatorBits(I) Or Bit, IndicatorBits(I) And Not Bit)
        Next
    End Sub

    ''' <summary> Bit n is set when indicator n covers the position. </summary>
    Public Function IndicatorAllOnFor(Position As Integer) As UInteger
        If Position < 0 Or Position >= IndicatorBits.Count Then Return 0UI
        Return IndicatorBits(Position)
    End Function

    ''' <summary> Marker -1 clears every marker. </summary>
    Public Sub MarkerDeleteAll(Marker As Integer)
        For I As Integer = 0 To LineMarkers.Count - 1
            LineMarkers(I) = If(Marker = -1, 0UI, LineMarkers(I) And Not (1UI << Marker))
        Next
    End Sub

    Public Sub AnnotationClearAll()
        For I As Integer = 0 To LineNotes.Count - 1
            LineNotes(I) = ""
        Next
    End Sub

    Friend Function GetLineMarkers(Line As Integer) As UInteger
        If Line < 0 Or Line >= LineMarkers.Count Then Return 0UI
        Return LineMarkers(Line)
    End Function

    Friend Sub SetLineMarkers(Line As Integer, Mask As UInteger)
        If Line >= 0 And Line < LineMarkers.Count Then LineMarkers(Line) = Mask
    End Sub

    Friend Function GetAnnotation(Line As Integer) As String
        If Line < 0 Or Line >= LineNotes.Count Then Return ""
        Return LineNotes(Line)
    End Function

    Friend Sub SetAnnotation(Line As Integer, Text As String)
        If Line >= 0 And Line < LineNotes.Count Then LineNotes(Line) = If(Text, "")
    End Sub

    Public Sub EmptyUndoBuffer()
        ClearUndo()
    End Sub
#End Region

#Region "Text and lines"
    Private Function LineStarts() As List(Of Integer)
        If Starts Is Nothing Then Starts = FindStarts(Buffer)
        Return Starts
    End Function

    Private Shared Function FindStarts(Text As String) As List(Of Integer)
        Dim List As New List(Of Integer) From {0}
        Dim I As Integer = 0
        Do While I < Text.Length
            Dim C As Char = Text(I)
            If C = vbCr Then
                If I + 1 < Text.Length AndAlso Text(I + 1) = vbLf Then I += 1
                List.Add(I + 1)
            ElseIf C = vbLf Then
                List.Add(I + 1)
            End If
            I += 1
        Loop
        Return List
    End Function

    Private Shared Function LineOf(Starts As List(Of Integer), Position As Integer) As Integer
        Dim Index As Integer = Starts.BinarySearch(Position)
        If Index < 0 Then Index = (Not Index) - 1
        Return Math.Max(0, Index)
    End Function

    Friend ReadOnly Property LineCount As Integer
        Get
            Return LineStarts.Count
        End Get
    End Property

    ''' <summary> Start of a line; a line past the last gives the text length. </summary>
    Friend Function LineStart(Line As Integer) As Integer
        Dim List As List(Of Integer) = LineStarts()
        If Line < 0 Then Return 0
        If Line >= List.Count Then Return Buffer.Length
        Return List(Line)
    End Function

    Public Function LineFromPosition(Position As Integer) As Integer
        Return LineOf(LineStarts, Math.Max(0, Math.Min(Position, Buffer.Length)))
    End Function

    Public Function GetTextRange(Position As Integer, Length As Integer) As String
        Position = Math.Max(0, Math.Min(Position, Buffer.Length))
        Length = Math.Max(0, Math.Min(Length, Buffer.Length - Position))
        Return Buffer.Substring(Position, Length)
    End Function

    Public ReadOnly Property CurrentLine As Integer
        Get
            Return LineFromPosition(CurrentPosition)
        End Get
    End Property

    Friend Function GetLineIndentation(Line As Integer) As Integer
        Dim Column As Integer = 0
        For I As Integer = LineStart(Line) To Buffer.Length - 1
            Select Case Buffer(I)
                Case " "c
                    Column += 1
                Case vbTab
                    Column = (Column \ Math.Max(1, TabWidth) + 1) * Math.Max(1, TabWidth)
                Case Else
                    Exit For
            End Select
        Next
        Return Column
    End Function

    ''' <summary> Rewrites the leading white space of a line, with tabs when UseTabs is on. </summary>
    Friend Sub SetLineIndentation(Line As Integer, Indent As Integer)
        Indent = Math.Max(0, Indent)
        Dim Start As Integer = LineStart(Line)
        Dim Finish As Integer = Start
        Do While Finish < Buffer.Length AndAlso (Buffer(Finish) = " "c Or Buffer(Finish) = vbTab)
            Finish += 1
        Loop
        Dim Space As String
        If UseTabs And TabWidth > 0 Then
            Space = New String(vbTab, Indent \ TabWidth) & New String(" "c, Indent Mod TabWidth)
        Else
            Space = New String(" "c, Indent)
        End If
        If Buffer.Substring(Start, Finish - Start) <> Space Then ReplaceRange(Start, Finish - Start, Space)
    End Sub

    ''' <summary>
    ''' Replaces a range of text and keeps the selection where Scintilla keeps it: positions after
    ''' the range move with the text, positions inside it go to its start.
    ''' </summary>
    Private Sub ReplaceRange(Start As Integer, Length As Integer, Text As String)
        Dim Anchor As Integer = AnchorPosition
        Dim Caret As Integer = CurrentPosition
        Selecting = True
        Try
            MyBase.Select(Start, Length)
            MyBase.SelectedText = Text
        Finally
            Selecting = False
        End Try
        SetSelection(Shift(Caret, Start, Length, Text.Length), Shift(Anchor, Start, Length, Text.Length))
        Invalidate()
    End Sub

    Private Shared Function Shift(Position As Integer, Start As Integer, Removed As Integer, Added As Integer) As Integer
        If Position <= Start Then Return Position
        If Position >= Start + Removed Then Return Position - Removed + Added
        Return Start
    End Function

    Public Sub InsertText(Position As Integer, Text As String)
        If Position < 0 Then Position = CurrentPosition
        ReplaceRange(Math.Min(Position, Buffer.Length), 0, Text)
    End Sub

    Public Sub ReplaceSelection(Text As String)
        MyBase.SelectedText = Text
    End Sub

    Public Sub ClearAll()
        MyBase.Text = ""
    End Sub

    ''' <summary> The line end EolMode asks for. </summary>
    Private ReadOnly Property EolText As String
        Get
            Select Case EolMode
                Case Eol.Cr
                    Return vbCr
                Case Eol.Lf
                    Return vbLf
                Case Else
                    Return vbCrLf
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Keeps styles, indicators, markers and annotations in step with each change: the part that
    ''' differs from the text last seen is replaced in each list.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' The base constructor sets the text before the fields here exist.
        If StyleBytes Is Nothing Then
            MyBase.OnTextChanged(e)
            Return
        End If
        Dim Old As String = Buffer
        Dim NewText As String = MyBase.Text
        If NewText <> Old Then
            Dim Limit As Integer = Math.Min(Old.Length, NewText.Length)
            Dim Head As Integer = 0
            Do While Head < Limit AndAlso Old(Head) = NewText(Head)
                Head += 1
            Loop
            Dim Tail As Integer = 0
            Do While Tail < Limit - Head AndAlso Old(Old.Length - 1 - Tail) = NewText(NewText.Length - 1 - Tail)
                Tail += 1
            Loop
            Dim Removed As Integer = Old.Length - Head - Tail
            Dim Added As Integer = NewText.Length - Head - Tail

            StyleBytes.RemoveRange(Head, Removed)
            StyleBytes.InsertRange(Head, New Byte(Added - 1) {})
            IndicatorBits.RemoveRange(Head, Removed)
            IndicatorBits.InsertRange(Head, New UInteger(Added - 1) {})

            Dim OldStarts As List(Of Integer) = LineStarts()
            Dim NewStarts As List(Of Integer) = FindStarts(NewText)
            Dim First As Integer = LineOf(OldStarts, Head)
            Dim LinesRemoved As Integer = LineOf(OldStarts, Head + Removed) - First
            Dim LinesAdded As Integer = LineOf(NewStarts, Head + Added) - First
            If LinesRemoved > 0 Then
                LineMarkers.RemoveRange(First + 1, LinesRemoved)
                LineNotes.RemoveRange(First + 1, LinesRemoved)
            End If
            If LinesAdded > 0 Then
                LineMarkers.InsertRange(First + 1, New UInteger(LinesAdded - 1) {})
                LineNotes.InsertRange(First + 1, Enumerable.Repeat("", LinesAdded))
            End If

            Buffer = NewText
            Starts = NewStarts
        End If
        MyBase.OnTextChanged(e)
        QueueUpdate(UpdateChange.Content)
    End Sub
#End Region

#Region "Selection and caret"
    ''' <summary> Start of the selection (the lower of anchor and caret). </summary>
    Public Shadows Property SelectionStart As Integer
        Get
            Return MyBase.SelectionStart
        End Get
        Set(value As Integer)
            value = Math.Max(0, Math.Min(value, Buffer.Length))
            SetSelection(Math.Max(value, SelectionEnd), value)
        End Set
    End Property

    ''' <summary> End of the selection (the higher of anchor and caret). </summary>
    Public Property SelectionEnd As Integer
        Get
            Return MyBase.SelectionStart + MyBase.SelectionLength
        End Get
        Set(value As Integer)
            value = Math.Max(0, Math.Min(value, Buffer.Length))
            SetSelection(value, Math.Min(value, SelectionStart))
        End Set
    End Property

    ''' <summary> The caret: the end of the selection, or its start when it was made backwards. </summary>
    Public Property CurrentPosition As Integer
        Get
            If CaretFirst And MyBase.SelectionLength > 0 Then Return MyBase.SelectionStart
            Return MyBase.SelectionStart + MyBase.SelectionLength
        End Get
        Set(value As Integer)
            SetSelection(value, AnchorPosition)
        End Set
    End Property

    ''' <summary> The fixed end of the selection. </summary>
    Private ReadOnly Property AnchorPosition As Integer
        Get
            If CaretFirst And MyBase.SelectionLength > 0 Then Return MyBase.SelectionStart + MyBase.SelectionLength
            Return MyBase.SelectionStart
        End Get
    End Property

    Public Sub SetSelection(Caret As Integer, Anchor As Integer)
        Caret = Math.Max(0, Math.Min(Caret, Buffer.Length))
        Anchor = Math.Max(0, Math.Min(Anchor, Buffer.Length))
        Selecting = True
        Try
            MyBase.Select(Math.Min(Caret, Anchor), Math.Abs(Caret - Anchor))
        Finally
            Selecting = False
        End Try
        CaretFirst = Caret < Anchor
        QueueUpdate(UpdateChange.Selection)
    End Sub

    ''' <summary> Empties the selection, puts the caret at the position and scrolls it into view. </summary>
    Public Sub GotoPosition(Position As Integer)
        SetSelection(Position, Position)
        ScrollToCaret()
    End Sub

    Public Sub ScrollCaret()
        ScrollToCaret()
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        If Not Selecting Then CaretFirst = False
        MyBase.OnSelectionChanged(e)
        QueueUpdate(UpdateChange.Selection)
    End Sub

    Private Shared Function IsWordChar(C As Char) As Boolean
        Return Char.IsLetterOrDigit(C) Or C = "_"c Or AscW(C) >= &H80
    End Function

    ''' <summary> 0 line end, 1 blank, 2 word, 3 punctuation. </summary>
    Private Shared Function CharClass(C As Char) As Integer
        If C = vbCr Or C = vbLf Then Return 0
        If Char.IsWhiteSpace(C) Then Return 1
        If IsWordChar(C) Then Return 2
        Return 3
    End Function

    ''' <summary>
    ''' Moves back over word characters, or, with OnlyWordCharacters False, over characters of the
    ''' same kind as the one before the position.
    ''' </summary>
    Public Function WordStartPosition(Position As Integer, OnlyWordCharacters As Boolean) As Integer
        Position = Math.Max(0, Math.Min(Position, Buffer.Length))
        If Position = 0 Then Return 0
        Dim Kind As Integer = CharClass(Buffer(Position - 1))
        If OnlyWordCharacters And Kind <> 2 Then Return Position
        Do While Position > 0 AndAlso CharClass(Buffer(Position - 1)) = Kind
            Position -= 1
        Loop
        Return Position
    End Function

    Public Function WordEndPosition(Position As Integer, OnlyWordCharacters As Boolean) As Integer
        Position = Math.Max(0, Math.Min(Position, Buffer.Length))
        If Position = Buffer.Length Then Return Position
        Dim Kind As Integer = CharClass(Buffer(Position))
        If OnlyWordCharacters And Kind <> 2 Then Return Position
        Do While Position < Buffer.Length AndAlso CharClass(Buffer(Position)) = Kind
            Position += 1
        Loop
        Return Position
    End Function

    ''' <summary> Position of the brace that pairs with the one at Position, or -1. </summary>
    Public Function BraceMatch(Position As Integer) As Integer
        Const Pairs As String = "()[]{}<>"
        If Position < 0 Or Position >= Buffer.Length Then Return -1
        Dim Brace As Char = Buffer(Position)
        Dim Index As Integer = Pairs.IndexOf(Brace)
        If Index = -1 Then Return -1
        Dim Partner As Char = Pairs(Index Xor 1)
        Dim Stepping As Integer = If(Index Mod 2 = 0, 1, -1)
        Dim Depth As Integer = 0
        Dim I As Integer = Position
        Do While I >= 0 And I < Buffer.Length
            If Buffer(I) = Brace Then
                Depth += 1
            ElseIf Buffer(I) = Partner Then
                Depth -= 1
                If Depth = 0 Then Return I
            End If
            I += Stepping
        Loop
        Return -1
    End Function
#End Region

#Region "Target search"
    Public Property TargetStart As Integer
    Public Property TargetEnd As Integer

    Public Sub SetTargetRange(Start As Integer, [End] As Integer)
        TargetStart = Start
        TargetEnd = [End]
    End Sub

    Public ReadOnly Property TargetText As String
        Get
            Return GetTextRange(Math.Min(TargetStart, TargetEnd), Math.Abs(TargetEnd - TargetStart))
        End Get
    End Property

    ''' <summary>
    ''' Finds Text between TargetStart and TargetEnd (backwards when TargetStart is the higher),
    ''' using SearchFlags. A match becomes the target and its start is returned; else -1.
    ''' </summary>
    Public Function SearchInTarget(Text As String) As Integer
        If String.IsNullOrEmpty(Text) Then Return -1
        Dim Low As Integer = Math.Max(0, Math.Min(Math.Min(TargetStart, TargetEnd), Buffer.Length))
        Dim High As Integer = Math.Max(0, Math.Min(Math.Max(TargetStart, TargetEnd), Buffer.Length))
        Dim Backwards As Boolean = TargetStart > TargetEnd
        Dim Found As Integer = -1
        Dim Length As Integer = 0

        If (SearchFlags And SearchFlags.Regex) <> 0 Then
            Dim Options As RegexOptions = RegexOptions.Multiline
            If (SearchFlags And SearchFlags.MatchCase) = 0 Then Options = Options Or RegexOptions.IgnoreCase
            Dim Part As String = Buffer.Substring(Low, High - Low)
            For Each Mat As Match In New Regex(Text, Options).Matches(Part)
                If Fits(Low + Mat.Index, Mat.Length) Then
                    Found = Low + Mat.Index
                    Length = Mat.Length
                    If Not Backwards Then Exit For
                End If
            Next
        Else
            Dim Comparison As StringComparison = If((SearchFlags And SearchFlags.MatchCase) <> 0,
                StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Length = Text.Length
            If Backwards Then
                Dim At As Integer = High - Length
                Do While At >= Low
                    At = Buffer.LastIndexOf(Text, At + Length - 1, At + Length - Low, Comparison)
                    If At = -1 Then Exit Do
                    If Fits(At, Length) Then
                        Found = At
                        Exit Do
                    End If
                    At -= 1
                Loop
            Else
                Dim At As Integer = Low
                Do While At <= High - Length
                    At = Buffer.IndexOf(Text, At, High - At, Comparison)
                    If At = -1 Then Exit Do
                    If Fits(At, Length) Then
                        Found = At
                        Exit Do
                    End If
                    At += 1
                Loop
            End If
        End If

        If Found = -1 Then Return -1
        SetTargetRange(Found, Found + Length)
        Return Found
    End Function

    ''' <summary> Applies the WholeWord and WordStart flags to a match. </summary>
    Private Function Fits(Start As Integer, Length As Integer) As Boolean
        Dim StartsWord As Boolean = Start = 0 OrElse Not IsWordChar(Buffer(Start - 1))
        Dim EndsWord As Boolean = Start + Length >= Buffer.Length OrElse Not IsWordChar(Buffer(Start + Length))
        If (SearchFlags And SearchFlags.WholeWord) <> 0 Then Return StartsWord And EndsWord
        If (SearchFlags And SearchFlags.WordStart) <> 0 Then Return StartsWord
        Return True
    End Function

    ''' <summary> Replaces the target; the target then covers the new text, whose length is returned. </summary>
    Public Function ReplaceTarget(Text As String) As Integer
        Text = If(Text, "")
        Dim Start As Integer = Math.Max(0, Math.Min(Math.Min(TargetStart, TargetEnd), Buffer.Length))
        Dim Finish As Integer = Math.Max(0, Math.Min(Math.Max(TargetStart, TargetEnd), Buffer.Length))
        ReplaceRange(Start, Finish - Start, Text)
        SetTargetRange(Start, Start + Text.Length)
        Return Text.Length
    End Function
#End Region

#Region "View and scrolling"
    ''' <summary> Pixel height of one line. </summary>
    Private ReadOnly Property LineHeight As Integer
        Get
            If LineCount > 1 Then
                Dim Y0 As Integer = GetPositionFromCharIndex(LineStart(0)).Y
                Dim Y1 As Integer = GetPositionFromCharIndex(LineStart(1)).Y
                If Y1 > Y0 Then Return Y1 - Y0
            End If
            Return Math.Max(1, Font.Height)
        End Get
    End Property

    Public ReadOnly Property LinesOnScreen As Integer
        Get
            Return Math.Max(1, ClientSize.Height \ LineHeight)
        End Get
    End Property

    ''' <summary> The line shown at the top of the control; setting it leaves the caret alone. </summary>
    Public Property FirstVisibleLine As Integer
        Get
            Return LineFromPosition(GetCharIndexFromPosition(New Point(1, 1)))
        End Get
        Set(value As Integer)
            value = Math.Max(0, Math.Min(value, LineCount - 1))
            Dim Bar As ScrollBar = If(MonoScrollBar Is Nothing, Nothing, TryCast(MonoScrollBar.GetValue(Me), ScrollBar))
            If Bar IsNot Nothing Then
                Dim Y As Integer = GetPositionFromCharIndex(LineStart(value)).Y - GetPositionFromCharIndex(0).Y
                Bar.Value = Math.Max(Bar.Minimum, Math.Min(Y, Bar.Maximum - Bar.LargeChange + 1))
            Else
                Dim Caret As Integer = CurrentPosition
                Dim Anchor As Integer = AnchorPosition
                Selecting = True
                Try
                    ' Scrolling to the end first leaves the wanted line at the top when the caret
                    ' comes back to it.
                    MyBase.Select(Buffer.Length, 0)
                    ScrollToCaret()
                    MyBase.Select(LineStart(value), 0)
                    ScrollToCaret()
                Finally
                    Selecting = False
                End Try
                SetSelection(Caret, Anchor)
            End If
            QueueUpdate(UpdateChange.VScroll)
        End Set
    End Property

    ''' <summary>
    ''' Mono's text box keeps its vertical scroll bar in this field; moving the bar scrolls the text
    ''' without moving the caret, which selecting (the other way) would do.
    ''' </summary>
    Private Shared ReadOnly MonoScrollBar As Reflection.FieldInfo =
        GetType(TextBoxBase).GetField("vscroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Public Sub LineScroll(Lines As Integer, Columns As Integer)
        If Lines <> 0 Then FirstVisibleLine += Lines
    End Sub

    Public Function PointXFromPosition(Position As Integer) As Integer
        Return GetPositionFromCharIndex(Math.Max(0, Math.Min(Position, Buffer.Length))).X
    End Function

    Public Function PointYFromPosition(Position As Integer) As Integer
        Return GetPositionFromCharIndex(Math.Max(0, Math.Min(Position, Buffer.Length))).Y
    End Function

    Public Function CharPositionFromPoint(X As Integer, Y As Integer) As Integer
        Return GetCharIndexFromPosition(New Point(X, Y))
    End Function

    Protected Overrides Sub OnVScroll(e As EventArgs)
        MyBase.OnVScroll(e)
        QueueUpdate(UpdateChange.VScroll)
    End Sub

    Protected Overrides Sub OnHScroll(e As EventArgs)
        MyBase.OnHScroll(e)
        QueueUpdate(UpdateChange.HScroll)
    End Sub

    ''' <summary> UpdateUI is raised once the current change is done, as Scintilla does. </summary>
    Private Sub QueueUpdate(Change As UpdateChange)
        Dim Idle As Boolean = PendingChange = 0
        PendingChange = PendingChange Or Change
        If Idle And IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf RaiseUpdateUI))
    End Sub

    Private Sub RaiseUpdateUI()
        Dim Change As UpdateChange = PendingChange
        PendingChange = 0
        If Change <> 0 And Not IsDisposed Then RaiseEvent UpdateUI(Me, New UpdateUIEventArgs(Change))
    End Sub
#End Region

#Region "Typing"
    ''' <summary>
    ''' Typed characters are inserted here, so that Enter gives the EolMode line end, Tab gives
    ''' spaces when UseTabs is off, and CharAdded follows each character.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.Handled Or MyBase.ReadOnly Then Return
        Dim Typed As String
        Select Case e.KeyChar
            Case vbCr, vbLf
                Typed = EolText
            Case vbTab
                If UseTabs Or TabWidth < 1 Then
                    Typed = vbTab
                Else
                    Dim Column As Integer = CurrentPosition - LineStart(CurrentLine)
                    Typed = New String(" "c, TabWidth - Column Mod TabWidth)
                End If
            Case Else
                If AscW(e.KeyChar) < 32 Then Return
                Typed = e.KeyChar
        End Select
        e.Handled = True
        MyBase.SelectedText = Typed
        If Typed = EolText Then
            For Each C As Char In Typed
                RaiseEvent CharAdded(Me, New CharAddedEventArgs(AscW(C)))
            Next
        Else
            RaiseEvent CharAdded(Me, New CharAddedEventArgs(AscW(e.KeyChar)))
        End If
    End Sub

    ''' <summary> With undo collection off (DirectMessage 2012), Ctrl+Z and Ctrl+Y undo nothing. </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If Not UndoCollection And e.Control And (e.KeyCode = Keys.Z Or e.KeyCode = Keys.Y) Then e.Handled = True
    End Sub

#End Region

#Region "Messages"
    ''' <summary>
    ''' The Scintilla messages 006 sends: 2012 undo collection on/off, 2279 text height, 2404
    ''' duplicate line, 2620/2621 move the selected lines up/down. Others answer zero.
    ''' </summary>
    Public Function DirectMessage(Msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Select Case Msg
            Case 2012
                UndoCollection = wParam <> IntPtr.Zero
                If Not UndoCollection Then ClearUndo()
            Case 2279
                Return New IntPtr(LineHeight)
            Case 2404
                DuplicateSelectedLines()
            Case 2620
                MoveSelectedLines(-1)
            Case 2621
                MoveSelectedLines(1)
        End Select
        Return IntPtr.Zero
    End Function

    Private Sub DuplicateSelectedLines()
        If SelectionLength > 0 Then
            InsertText(SelectionEnd, SelectedText)
        Else
            Dim Line As Integer = CurrentLine
            Dim Text As String = GetTextRange(LineStart(Line), LineStart(Line + 1) - LineStart(Line))
            If Line = LineCount - 1 Then
                InsertText(Buffer.Length, EolText & Text)
            Else
                InsertText(LineStart(Line + 1), Text)
            End If
        End If
    End Sub

    ''' <summary> Swaps the lines of the selection with the line above (-1) or below (1). </summary>
    Private Sub MoveSelectedLines(Direction As Integer)
        Dim First As Integer = LineFromPosition(SelectionStart)
        Dim Last As Integer = LineFromPosition(SelectionEnd)
        If Last > First And SelectionEnd = LineStart(Last) Then Last -= 1
        If Direction < 0 And First = 0 Then Return
        If Direction > 0 And Last >= LineCount - 1 Then Return

        Dim Caret As Integer = CurrentPosition
        Dim Anchor As Integer = AnchorPosition
        Dim Block As String = GetTextRange(LineStart(First), LineStart(Last + 1) - LineStart(First))
        Dim Other As Integer = If(Direction < 0, First - 1, Last + 1)
        Dim OtherText As String = GetTextRange(LineStart(Other), LineStart(Other + 1) - LineStart(Other))
        ' The last line has no line end: the moved text takes it from the other side.
        If Not HasEol(Block) Then
            Block &= EolText
            OtherText = OtherText.TrimEnd(vbCr, vbLf)
        ElseIf Not HasEol(OtherText) Then
            OtherText &= EolText
            Block = Block.Substring(0, Block.Length - EolLength(Block))
        End If
        Dim Start As Integer = LineStart(Math.Min(First, Other))
        Dim Length As Integer = LineStart(Math.Max(Last, Other) + 1) - Start
        Dim Moved As Integer = If(Direction < 0, -OtherText.Length, OtherText.Length)
        ReplaceRange(Start, Length, If(Direction < 0, Block & OtherText, OtherText & Block))
        SetSelection(Caret + Moved, Anchor + Moved)
    End Sub

    Private Shared Function HasEol(Text As String) As Boolean
        Return Text.EndsWith(vbLf) Or Text.EndsWith(vbCr)
    End Function

    Private Shared Function EolLength(Text As String) As Integer
        If Text.EndsWith(vbCrLf) Then Return 2
        If HasEol(Text) Then Return 1
        Return 0
    End Function
#End Region

End Class
