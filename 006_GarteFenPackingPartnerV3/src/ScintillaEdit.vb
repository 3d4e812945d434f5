Imports System.ComponentModel
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports ScintillaNET
Imports GarteFen.Extensions

Friend Class ScintillaEdit
    Inherits Scintilla
    ''' <summary>
    ''' Whitespace set used by FormatDocument to count non-blank characters around the caret, and by
    ''' StyleVerilog to split a log line into at most three pieces.
    ''' </summary>
    Private WhiteSpace() As Char = {" ", vbTab, vbCr, vbLf}
    ''' <summary>
    ''' Trimmed from both ends of a line before VBFormatLine tokenises it; spaces are not included
    ''' because the tokeniser drops them as separators anyway.
    ''' </summary>
    Private TrimEnds() As Char = {vbTab, vbCr, vbLf}
    ''' <summary>
    ''' Stripped from the start of every line by VBCommentLines, so uncommenting removes all leading
    ''' quotes and indentation, and commenting never stacks a second apostrophe on an already
    ''' commented line.
    ''' </summary>
    Private TrimLine() As Char = {vbTab, " ", "'"}
    ''' <summary>
    ''' Splits a trimmed "Sub Name(" or "Module Name" line so that element 1 is the bare name, as
    ''' GetVBScope needs.
    ''' </summary>
    Private SplitScope() As Char = {" "c, "("c}
    ''' <summary>
    ''' Characters that end a dotted name when StartVBName walks leftwards: spaces, line ends,
    ''' operators and commas.
    ''' </summary>
    Private VBMIN() As Char = {" ", "<", ">", "+", "-", "=", "*", "/", "&", ",", "?", vbTab, vbCr, vbLf}
    ''' <summary>
    ''' Characters that end a name when VBName scans rightwards from the hovered position; the dot
    ''' is included, so only the segment under the mouse and those to its left are returned.
    ''' </summary>
    Private VBMAX() As Char = {" ", ".", ",", "(", ")", vbCr, vbLf}
    ''' <summary>
    ''' When the token before a word is one of these, SetItemCase leaves the word's case alone, so a
    ''' name being declared keeps the casing typed.
    ''' </summary>
    Private VBCaseStart() As String = {
        "module", "class", "sub", "function", "property", "enum", "structure", "dim",
        "private", "friend", "paramarray", "byref"}
    ''' <summary>
    ''' In a Sub, Function or Property header, a word after "(" or "," is a parameter being
    ''' declared, so SetItemCase skips it too.
    ''' </summary>
    Private VBCaseParam() As String = {"sub", "function", "property"}

    ''' <summary>
    ''' Block openers for VBIndentLines, matched case-insensitively against trimmed text from its
    ''' first character. An If counts only when the line ends in a space followed by letters from t,
    ''' h, e, n, so "If x Then" opens a block while "If x Then Return" does not.
    ''' </summary>
    Private VBStart As String = "^(?:module |class |structure |enum |function |sub |property |get$|set$|set\(|for |if .* [then]*$|do$|do |while |select |with |using |try$|#if )"
    ''' <summary>
    ''' Block closers: the line is lowered one level before its own indentation is set.
    ''' </summary>
    Private VBEnd As String = "^(?:end |next$|loop|wend|#end if)"
    ''' <summary>
    ''' Lines drawn one level out without changing the depth of the lines that follow, such as Else,
    ''' Case and region markers.
    ''' </summary>
    Private VBOut As String = "^(?:else$|elseif |case |catch |finally|#else|#elseif |#region |#end region)"

    ''' <summary>
    ''' Style numbers the HTML lexer gives to embedded script; SetLexerStyle colours the keyword,
    ''' string, number and comment ones.
    ''' </summary>
    Private Const JS_START As Integer = 40
    Private Const JS_DEFAULT As Integer = 41
    Private Const JS_COMMENT As Integer = 42
    Private Const JS_COMMENTLINE As Integer = 43
    Private Const JS_COMMENTDOC As Integer = 44
    Private Const JS_NUMBER As Integer = 45
    Private Const JS_WORD As Integer = 46
    Private Const JS_KEYWORD As Integer = 47
    Private Const JS_DOUBLESTRING As Integer = 48
    Private Const JS_SINGLESTRING As Integer = 49
    Private Const JS_SYMBOLS As Integer = 50
    Private Const JS_STRINGEOL As Integer = 51
    Private Const JS_REGEX As Integer = 52

    ''' <summary>
    ''' Style numbers StyleHTML applies by hand inside style blocks; CSS_COMMENT is also what
    ''' InHTComment tests at the caret.
    ''' </summary>
    Private Const CSS_ATTRIBUTE As Integer = 1
    Private Const CSS_COMMENT As Integer = 9
    Private Const CSS_DEFAULT As Integer = 0
    Private Const CSS_RULE As Integer = 6
    Private Const CSS_UNKNOWN As Integer = 2
    Private Const CSS_VALUE As Integer = 3

    ''' <summary>
    ''' Assigned as keyword set 1 for both the Cpp lexer and the script part of the HTML lexer.
    ''' </summary>
    Private JSWords As String = "do if in for let new try var case else enum eval null this true void with await break catch class const false super throw " &
                                "while yield delete export import public return static switch typeof default extends finally package private " &
                                "continue debugger function arguments interface protected implements instanceof"
    ''' <summary>
    ''' One CSS property name per resource line; offered when typing a property name and used by
    ''' StyleHTML to tell known properties from unknown ones.
    ''' </summary>
    Private AutoCSSWords() As String = My.Resources.CSS_Values.SplitLines

    ''' <summary>
    ''' Mixed-case master list: a lower-cased copy goes to the lexer, and the split original feeds
    ''' autocomplete and SetItemCase case fixing.
    ''' </summary>
    Private VBKeywords As String = "AddHandler AddressOf Alias And AndAlso Also As Boolean ByRef Byte ByVal Case Catch CBool CByte CChar CDate CDec CDbl Char " &
                                     "CInt Class CLng CObj Const Continue CSByte CShort CSng CStr CType CUInt CULng CUShort Date Decimal Declare Default " &
                                     "Delegate Dim DirectCast Do Double Each Else ElseIf End Enum Erase Error Event Exit False Finally For Friend Function " &
                                     "Get GetType GoTo Handles If Implements Imports Inherits In Integer Is IsNot Let Lib Like Long Loop Me Mod Module " &
                                     "MsgBox Narrowing New Next Not Nothing Now Object Of On Operator Option Optional Or OrElse Overloads Overridable " &
                                     "Overrides ParamArray Private Preserve Property Public ReadOnly ReDim RemoveHandler Resume Return SByte Select Set " &
                                     "Short Single Split Static Step Stop String Structure Sub Then Throw To True Try TryCast TypeOf UInteger ULong " &
                                     "UShort Using Wend When While Widening With WithEvents WriteOnly Xor"

    ''' <summary>
    ''' Same arrangement as VBKeywords, but loaded as the lexer's second keyword set.
    ''' </summary>
    Private VBConstants As String = "vbAbort vbAbortRetryIgnore vbApplicationModal vbArray vbBinaryCompare vbBlack vbBlue vbBoolean " &
                                    "vbByte vbCancel vbCr vbCritical VbCrLf vbCurrency vbCyan vbDataObject vbDate vbDecimal vbDefaultButton1 " &
                                    "vbDefaultButton2 vbDefaultButton3 vbDefaultButton4 vbEmpty vbError vbExclamation vbFalse vbFirstFourDays " &
                                    "vbFirstFullWeek vbFirstJan1 vbFormFeed vbFriday vbGeneralDate vbGreen vbIgnore vbInformation vbInteger " &
                                    "vbLf vbLong vbLongDate vbLongTime vbMagenta vbMonday vbNewLine vbNo vbNull vbNullChar vbNullString " &
                                    "vbObject vbOK vbOKCancel vbOKOnly vbQuestion vbRed vbRetry vbRetryCancel vbSaturday vbShortDate vbShortTime " &
                                    "vbSingle vbSingle vbString vbSunday vbSystemModal vbTab vbTextCompare vbThursday vbTrue vbTuesday " &
                                    "vbUseDefault vbUseSystemDayOfWeek vbVariant vbVerticalTab vbWednesday vbWhite vbYellow vbYes vbYesNo vbYesNoCancel"

    ''' <summary>
    ''' Lower-cased copies are what SetLexerStyle hands to the lexer; the mixed-case originals keep
    ''' their casing for completion and correction.
    ''' </summary>
    Private VBWords As String = VBKeywords.ToLower
    Private VBConst As String = VBConstants.ToLower

    ''' <summary>
    ''' Split with no separator breaks on whitespace, giving one keyword or constant per entry in
    ''' its original casing.
    ''' </summary>
    Private AutoVBWords() As String = VBKeywords.Split
    Private AutoVBConst() As String = VBConstants.Split
    ''' <summary>
    ''' Offered instead of the normal list when the caret follows "#"; AutoItemSelected widens the
    ''' replacement one character left so the "#" is not doubled.
    ''' </summary>
    Private AutoVBHashes() As String = {"#Const", "#Const Ver", "#If", "#Else", "#ElseIf", "#End If", "#Region", "#End Region"}
    ''' <summary>
    ''' Whole phrases offered outside member lists; the trailing space on "For Each " and similar
    ''' leaves the caret ready for the next word.
    ''' </summary>
    Private AutoVBPhrases() As String = {"Do Until ", "Do While ", "End Class", "End Enum", "End Function", "End If", "End Module",
                                         "End Property", "End Select", "End Sub", "End Using", "End While", "End With", "For Each ", "Select Case "}

    ''' <summary>
    ''' Names declared in the document, rebuilt by VBGetScopeNames on each TextTimer tick and
    ''' consulted first by SetItemCase.
    ''' </summary>
    Private AutoVBNames As New List(Of String)

    ''' <summary>
    ''' Void elements compared lower-cased; CloseHTMLTag adds no closing tag for these.
    ''' </summary>
    Private HTClosing() As String = "!doctype area base br col embed hr img input link meta param source track wbr".Split
    ''' <summary>
    ''' Tag names offered after "&lt;" in HTML and also as selector suggestions inside style blocks.
    ''' </summary>
    Private HTWords As String = "!DOCTYPE a applet area b base basefont blockquote body button big br caption center code col colgroup del dfn dir div dd dl dt em embed fieldset " &
                                "font form frame frameset h1 h2 h3 h4 h5 h6 h7 head hr html i iframe img input ins label legend li link map meta noframes noscript object ol " &
                                "optgroup option p param pre q samp script select small span strike strong style sub sup table tbody td textarea tfoot th thead title tr tt u ul xmp"
    Private AutoHTWords() As String = HTWords.Split
    ''' <summary>
    ''' SetParamText tests members for this attribute so an extension method's first parameter, the
    ''' extended instance, is left out of the tip.
    ''' </summary>
    Private Extension As Type = GetType(Runtime.CompilerServices.ExtensionAttribute)
    ''' <summary>
    ''' Filled from Keywords only when the batch lexer is chosen; StyleBatch and ShowBatchComplete
    ''' read it.
    ''' </summary>
    Private AutoWords() As String
    ''' <summary>
    ''' Console command history; VBIndex is set to Count after a new entry so the first Up (-1)
    ''' shows the newest command.
    ''' </summary>
    Private VBHistory As New List(Of String)
    Private VBIndex As Integer
    ''' <summary>
    ''' Set by GetVBScope as "Container.Method" and passed to the host with every list, hover and
    ''' signature request.
    ''' </summary>
    Private VBScope As String = ""
    ''' <summary>
    ''' Target of the enclosing With block, prefixed to leading-dot names in ShowVBAutoDefault and
    ''' SetItemCase.
    ''' </summary>
    Private VBWith As String
    ''' <summary>
    ''' Value of the predefined "test" constant when VBColourDirectives evaluates #If lines.
    ''' </summary>
    Private VBTest As Boolean
    ''' <summary>
    ''' True while ShowBreakLine marks a line; only then does DwellStart ask the host for hover
    ''' information.
    ''' </summary>
    Private VBBreak As Boolean

    ''' <summary>
    ''' Signatures filled by the host through MethodInfoNeeded and kept while the method name under
    ''' the caret stays the same.
    ''' </summary>
    Private ParamInfo As New List(Of MemberInfo)

    ''' <summary>
    ''' Indicator slots used by this control; the ErrorWord slot's bit becomes ErrorFlag, and code
    ''' that writes numbers 8 and 11 directly is using Entities and ErrorWord.
    ''' </summary>
    Public Enum IndicatorEnum
        Entities = 8
        Occurances = 9
        Conditionals = 10
        ErrorWord = 11
        BraceMatch = 12
        BraceError = 13
    End Enum

    ''' <summary>
    ''' Shared palette; each lexer maps its own style numbers onto these colours in SetLexerStyle.
    ''' </summary>
    Private ELEMENT As Color = Color.DarkMagenta
    Private KEYWORD As Color = Color.FromArgb(255, 20, JS_START, 170)
    Private STRINGS As Color = Color.Maroon
    Private ENTITY As Color = Color.FromArgb(255, JS_START, 120, 170)
    Private NUMBER As Color = Color.FromArgb(255, 240, 10, 10)
    Private COMMENT As Color = Color.FromArgb(255, 0, 120, 0)

    ''' <summary>
    ''' When True, the Text setter reflows HTML, XML, JavaScript, JSON and CSS before loading it.
    ''' </summary>
    Friend Indented As Boolean = True

    ''' <summary>
    ''' Companion panel that receives line lists (Breaks, Occurs, Errors, Warnings, Plus, Minus)
    ''' matching the markers set here.
    ''' </summary>
    Private SciScroll As New ScrollPanel(Me)
    Private HoverTip As New SHToolTip
    ''' <summary>
    ''' Remembered by FindNext and FindPrevious so F3 repeats the last search.
    ''' </summary>
    Private LastFind As String = ""
    ''' <summary>
    ''' Read by VBAfterLineChange to tell an Enter-driven line change from a click; MouseDown clears
    ''' it.
    ''' </summary>
    Private LastKeycode As Keys
    ''' <summary>
    ''' Snapshot of caret, word and visible range shared by the completion, tip and styling helpers;
    ''' GetSelectionInfo and GetVisibleRange refresh it.
    ''' </summary>
    Private CurPos As CurStruct

    ''' <summary>
    ''' Updating and Loading keep TextTimer from restarting while the control itself rewrites the
    ''' text.
    ''' </summary>
    Private Updating As Boolean
    Private Loading As Boolean

    ''' <summary>
    ''' Hash of the text at the last ClearModified; Modified compares against it.
    ''' </summary>
    Private CheckSum As String

    ''' <summary>
    ''' Caret history for Ctrl+Shift+Minus and Ctrl+Shift+Plus. HisIndex is an Object, so its
    ''' arithmetic and comparisons are late-bound; HisMoving marks a jump made by MoveCaret so it is
    ''' not recorded again.
    ''' </summary>
    Private HisCache As CaretStruct() = {}
    Private HisIndex As Object = -1
    Private HisMoving As Boolean

    ''' <summary>
    ''' Host hooks; handlers fill the passed list or ByRef value, and the control uses whatever they
    ''' leave there.
    ''' </summary>
    Public Event AutoSaveNeeded()
    Public Event CurrentLineChanged()
    Public Event DocumentUndoChanged()
    ''' <summary>
    ''' Method receives VBScope; EndDot is True when the caret follows a dot, so the host should
    ''' return members of Name.
    ''' </summary>
    Public Event AutoListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, List As List(Of String))
    Public Event AutoSpecialNeeded(Name As String, List As List(Of String))
    ''' <summary>
    ''' Raised only when the method name changes; the handler adds MemberInfo entries to ParamInfo.
    ''' </summary>
    Public Event MethodInfoNeeded(Name As String, Scope As String, ByRef Info As List(Of MemberInfo))
    Public Event HoverInfoNeeded(Name As String, Scope As String, ByRef Html As String)
    Public Event EvaluateNeeded(Text As String, Control As Boolean)

    ''' <summary>
    ''' File-backed undo snapshots; index 0 holds the text as loaded, which is why CanUndo requires
    ''' an index above 0.
    ''' </summary>
    Private UndoBuffer As UndoStruct() = {}
    Private UndoIndex As Object = -1

    ''' <summary>
    ''' Short label for the active lexer, set by SetLexerStyle for the host to read.
    ''' </summary>
    Friend ViewType As String

    ''' <summary>
    ''' Space-separated template words for the batch lexer; it must be set before Lexer becomes
    ''' Batch, because SetLexerStyle reads it only then.
    ''' </summary>
    Friend Keywords As String
    ''' <summary>
    ''' BreakMode selects the enabled or disabled breakpoint look and hover text; BreakLive adds the
    ''' over-marker to new breakpoints.
    ''' </summary>
    Private BreakMode As Boolean
    Private BreakLive As Boolean
    ''' <summary>
    ''' Bit mask for the ErrorWord indicator, set in CreateIndicators and tested against
    ''' IndicatorAllOnFor in DwellStart.
    ''' </summary>
    Private ErrorFlag As Integer

    ''' <summary>
    ''' Region of an HTML document the caret is in, as found by SectionType.
    ''' </summary>
    Private Enum SectionEnum
        HTML
        CSS
        Script
    End Enum

    ''' <summary>
    ''' Remembered when a list is shown so AutoItemSelected knows how to insert the chosen item.
    ''' </summary>
    Private Enum AutoModeEnum
        None
        VB
        JS
        HTTag
        CSSRule
        CSSName
        Batch
    End Enum

    Private WithEvents AutoBox As New SHAuto

    ''' <summary>
    ''' TextTimer debounces edits (700 ms after the last change); SaveTimer fires once, 300000 ms
    ''' (five minutes) after an edit burst.
    ''' </summary>
    Private WithEvents TextTimer As New Timer
    Private WithEvents SaveTimer As New Timer

    ''' <summary>
    ''' One undo snapshot. Its text lives in a file named from TempFolder, the control's hash code
    ''' and the slot index, so reusing a slot after an undo overwrites the same file.
    ''' </summary>
    Private Structure UndoStruct
        Friend Index As Integer
        Friend Hash As String
        ''' <summary>
        ''' For example hash "1234" and index 3 give "{TempFolder}1234.3.undo".
        ''' </summary>
        Private ReadOnly Property TextFile() As String
            Get
                Return $"{TempFolder}{Hash}.{Index}.undo"
            End Get
        End Property
        Friend Property Text() As String
            Get
                Return ReadText(TextFile)
            End Get
            Set(Value As String)
                WriteText(TextFile, Value)
            End Set
        End Property
        Friend Pos As Integer
        Friend Top As Integer
    End Structure

    ''' <summary>
    ''' Caret snapshot. Col is the column of the character before the caret (-1 at line start), Pos
    ''' the same column within the indent-trimmed Line, and Left the trimmed text up to and
    ''' including that character.
    ''' </summary>
    Private Structure CurStruct
        Friend WordStart As Integer
        Friend WordEnd As Integer
        Friend Word As String
        Friend Line As String
        Friend Left As String
        Friend [Char] As Char
        Friend Col As Integer
        Friend Pos As Integer
        Friend Start As Integer
        Friend Finish As Integer
        Friend Length As Integer
        ''' <summary>
        ''' Character just before the current word, read from the trimmed line. For Line "x.ab" with
        ''' Pos 3 and Word "ab" it returns the dot at index 1; an index out of range gives ChrW(0).
        ''' </summary>
        Friend Function Pre() As Char
            Try
                Return Me.Line(Me.Pos - Me.Word.Length)
            Catch ex As Exception
                Return ChrW(0)
            End Try
        End Function
        ''' <summary>
        ''' Walks left from Pos: the first space or tab starts collecting and the next one stops, so
        ''' the word before the one at the caret is returned. For Line "Dim x As" and Pos 7 the
        ''' result is "x"; without whitespace the result is empty.
        ''' </summary>
        Friend Function PrevWord() As String
            Dim InCode As Boolean = False
            Dim Text As String = ""

            Dim A As Integer = Me.Pos
            Do Until A < 0
                If $" {vbTab}".Contains(Me.Line.Chars(A)) Then
                    InCode = Not InCode
                    If Not InCode Then
                        Exit Do
                    End If
                ElseIf InCode Then
                    Text = Text.Insert(0, Me.Line(A))
                End If
                A -= 1
            Loop
            Return Text
        End Function
    End Structure

    ''' <summary>
    ''' One caret-history entry: caret position and first visible line.
    ''' </summary>
    Private Structure CaretStruct
        Dim Pos As Integer
        Dim Top As Integer
    End Structure

    ''' <summary>
    ''' Line ends are set to LF to match the vbLf the rest of this class inserts.
    ''' </summary>
    Public Sub New()
        EolMode = Eol.Lf
        ' Default colours are set before CreateIndicators and before any lexer; SetLexerStyle
        ' later copies the default style to all others through StyleClearAll.
        Styles(ScintillaNET.Style.Default).ForeColor = Color.FromArgb(16, 16, 32)
        Styles(ScintillaNET.Style.BraceLight).BackColor = Color.DarkMagenta
        Styles(ScintillaNET.Style.BraceBad).BackColor = Color.Red
        DirectMessage(2012, Nothing, Nothing)
        CreateIndicators()
        ' VBIndentLines multiplies nesting depth by TabWidth, so each level here is 2 columns.
        TabWidth = 2
        SaveTimer.Interval = 300000
        TextTimer.Interval = 700
        ' Hashing the empty text makes a new, empty control report Modified = False.
        CheckSum = MD5UTF("")
    End Sub

    ''' <summary>
    ''' Dispatch on the code of the character just inserted. Brackets and double quotes get their
    ''' closing half; the apostrophe only in HTML, because in VB it starts a comment; "&gt;" closes
    ''' the open HTML tag. Paired characters and line feeds do not start autocomplete; every other
    ''' character does.
    ''' </summary>
    Private Sub ScintillaEdit_CharAdded(sender As Object, e As CharAddedEventArgs) Handles Me.CharAdded
        Select Case e.Char
            Case 10
                InsertAfterNewline()
            Case 13 'Do nothing
            Case 34
                InsertClosing("""""")
            Case 39
                If Me.Lexer = ScintillaNET.Lexer.Html Then
                    InsertClosing("''")
                End If
            Case 40
                InsertClosing("()")
            Case 62
                If Me.Lexer = ScintillaNET.Lexer.Html Then
                    CloseHTMLTag()
                Else
                End If
            Case 91
                InsertClosing("[]")
            Case 123
                InsertClosing("{}")
            Case Else
                StartAutoComplete()
        End Select
    End Sub

    Private Sub ScintillaEdit_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        TextTimer.Stop()
        SaveTimer.Stop()
    End Sub

    Private Sub ScintillaEdit_DwellStart(sender As Object, e As DwellEventArgs) Handles Me.DwellStart
        ' Static locals here belong to the instance; Pos remembers the last hovered position so
        ' resting in place does not query the host again.
        Static Pos As Object = 0
        Dim Index As Integer
        Dim Line As Integer
        Index = Me.CharPositionFromPoint(e.X, e.Y)
        Line = Me.LineFromPosition(Index)
        ' Points left of x = 56 are treated as the margin, where marker hover text is shown.
        If e.X < 56 Then
            ShowMarkerHover(Me.Lines.Item(Line))
        ElseIf CBool(Me.IndicatorAllOnFor(Index) And ErrorFlag) Then
            ShowHoverTip(Me.Lines(Line).AnnotationText, Index)
        ElseIf VBBreak And Index <> Pos Then
            Pos = Index
            ShowVBHoverInfo(Me.Lines(Line), Index)
        End If
    End Sub

    ''' <summary>
    ''' The font goes into the default style first, because SetLexerStyle begins with StyleClearAll,
    ''' which copies the default style to every style.
    ''' </summary>
    Private Sub ScintillaEdit_FontChanged(sender As Object, e As EventArgs) Handles MyBase.FontChanged
        Styles(ScintillaNET.Style.Default).Font = Font.Name
        Styles(ScintillaNET.Style.Default).Size = CInt(Font.Size)
        SetLexerStyle()
    End Sub

    ''' <summary>
    ''' With Control held, only listed keys reach Scintilla; all other Ctrl and Ctrl+Shift chords
    ''' are suppressed. Ctrl+Z and Ctrl+Y go to the file-backed Undo and Redo.
    ''' </summary>
    Private Sub ScintillaEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.Shift Then
                Select Case e.KeyCode
                    ' Ctrl+Shift with navigation keys is left alone so selection extension works.
                    Case Keys.End, Keys.Home, Keys.Left, Keys.Right
                    Case Keys.Up
                        MoveLineUp()
                        e.SuppressKeyPress = True
                    Case Keys.Down
                        MoveLineDown()
                        e.SuppressKeyPress = True
                    Case Keys.D
                        DuplicateLine()
                        e.SuppressKeyPress = True
                    Case Keys.OemMinus
                        MoveCaret(-1)
                        e.SuppressKeyPress = True
                    Case Keys.Oemplus
                        MoveCaret(1)
                        e.SuppressKeyPress = True
                    Case Else
                        e.SuppressKeyPress = True
                End Select
            Else
                Select Case e.KeyCode
                    Case Keys.Z
                        Undo()
                    Case Keys.Y
                        Redo()
                    Case Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down,
                         Keys.A, Keys.C, Keys.V, Keys.X
                        'Allow
                    Case Else
                        e.SuppressKeyPress = True
                End Select
            End If
        Else
            ' Escape closes the autocomplete list first and the hover tip only when no list is
            ' open.
            If e.KeyCode = Keys.Escape Then
                If AutoBox.Visible Then
                    AutoBox.Hide()
                Else
                    HoverTip.Hide()
                End If
            ElseIf AutoBox.Visible Then
                ' While the list is open, keys go to it for navigation and selection.
                AutoBox.Keydown(e)
            Else
                Select Case e.KeyCode
                    Case Keys.F3
                        FindNext(LastFind)
                    Case Keys.F9
                        ' F9 adds or removes a breakpoint, but only on a line inside a Sub,
                        ' Function, Get or Set body.
                        If CanAddBreakpoint(Me.CurrentLine) Then
                            SetBreakpoint(Me.CurrentLine, True)
                        End If
                    Case Keys.Up
                        ' In console mode Up and Down cycle the command history; Handled stops the
                        ' caret from moving.
                        If Me.Lexer = ScintillaNET.Lexer.Vb And IsConsole Then
                            VBShowHistory(-1)
                            e.Handled = True
                        End If
                    Case Keys.Down
                        If Me.Lexer = ScintillaNET.Lexer.Vb And IsConsole Then
                            VBShowHistory(1)
                            e.Handled = True
                        End If
                End Select
            End If
        End If
        ' Recorded after handling so the UpdateUI caused by this key can see it.
        LastKeycode = e.KeyCode
    End Sub

    ''' <summary>
    ''' Deleting does not raise CharAdded, so the list is refreshed here; moving left or right may
    ''' change which argument the parameter tip should bold.
    ''' </summary>
    Private Sub ScintillaEdit_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Delete, Keys.Back
                StartAutoComplete()
            Case Keys.Left, Keys.Right
                UpdateVBParamInfo()
            Case Keys.Up, Keys.Down
                HoverTip.Hide()
            Case Keys.Enter
                ' By KeyUp the newline is already in, so VBEvaluateLine reads the line above the
                ' caret.
                If IsConsole Then
                    VBEvaluateLine(e.Control)
                End If
        End Select
    End Sub

    Private Sub ScintillaEdit_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        HidePopups()
    End Sub

    Private Sub ScintillaEdit_MarginClick(sender As Object, e As MarginClickEventArgs) Handles Me.MarginClick
        ' Margin 1 is the symbol margin. A line that cannot hold a breakpoint has any leftover
        ' marker forced off rather than toggled.
        If e.Margin = 1 Then
            Dim L As Integer = Me.LineFromPosition(e.Position)
            If CanAddBreakpoint(L) Then
                SetBreakpoint(L, True)
            Else
                SetBreakpoint(L, False)
            End If
        End If
    End Sub

    Private Sub ScintillaEdit_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        HidePopups()
        LastKeycode = Nothing
    End Sub

    ''' <summary>
    ''' Disabling and re-enabling restarts the 700 ms interval, so the tick comes only after typing
    ''' pauses; the timer stays off during the control's own rewrites.
    ''' </summary>
    Private Sub ScintillaEdit_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        TextTimer.Enabled = False

        TextTimer.Enabled = Not Me.Updating And Not Me.Loading
    End Sub

    Private Sub ScintillaEdit_UpdateUI(sender As Object, e As UpdateUIEventArgs) Handles Me.UpdateUI
        ' Static per instance: the caret line at the previous update, -1 before the first one.
        Static Line As Integer = -1
        ' Restyling the visible lines runs on every UI update, since the custom styles are painted
        ' over the lexer's output.
        GetVisibleRange()
        Select Case Me.Lexer
            Case ScintillaNET.Lexer.Batch
                StyleBatch()
            Case ScintillaNET.Lexer.Html
                StyleHTML()
            Case ScintillaNET.Lexer.Vb
                StyleVB()
            Case ScintillaNET.Lexer.Verilog
                StyleVerilog()
        End Select

        If (e.Change And UpdateChange.Selection) <> 0 Then
            ' A move to another line is recorded once, and for VB the line that was left (still
            ' held in Line) is reformatted before Line is updated.
            If Me.CurrentLine <> Line Then
                RaiseEvent CurrentLineChanged()
                AddCaretHistory()

                Select Case Me.Lexer
                    Case ScintillaNET.Lexer.Vb
                        VBAfterLineChange(Line)
                End Select
                Line = Me.CurrentLine
            End If
            ' Occurrence and brace highlights follow every selection change, even within the same
            ' line.
            HighlightOccurances()
            HighlightBraces()
        End If

        ' Dividers and breakpoint lists depend on content and on which lines are visible.
        If (e.Change And (UpdateChange.Content Or UpdateChange.VScroll)) <> 0 Then
            If Lexer = ScintillaNET.Lexer.Vb Then
                SetDividerMarkers()
                SetBreakIndicators()
            End If
        End If
        ' Scrolling moves the text away from the list's fixed screen position, so the list is
        ' closed.
        If (e.Change And (UpdateChange.VScroll Or UpdateChange.HScroll)) <> 0 Then
            AutoBox.Hide()
        End If
    End Sub

    Private Sub ScintillaEdit_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Popups are owned by the form so they float above it.
            AutoBox.Owner = Me.FindForm
            HoverTip.Owner = Me.FindForm
        End If
        HidePopups()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Console mode turns off automatic formatting, indenting and block completion, and enables
    ''' history and line evaluation.
    ''' </summary>
    Public Property IsConsole As Boolean = False
    Public ReadOnly Property CanRedo As Boolean
        Get
            ' UndoIndex is an Object, so this comparison with the upper bound is late-bound; Redo
            ' is possible while newer snapshots remain above the index.
            Return (UndoIndex < UBound(UndoBuffer))
        End Get
    End Property

    Public ReadOnly Property CanUndo As Boolean
        Get
            Return UndoIndex > 0
        End Get
    End Property

    Public ReadOnly Property Modified() As Boolean
        Get
            ' The whole text is hashed on every read and compared with the hash stored by
            ' ClearModified.
            Return CheckSum <> MD5UTF(MyBase.Text)
        End Get
    End Property

    Friend Shadows Property Text(Optional Lang As ScintillaNET.Lexer = ScintillaNET.Lexer.Null) As String
        Get
            Return MyBase.Text
        End Get
        Set(Value As String)
            ' ReadOnly is lifted so a locked editor can still be loaded, and restored after the
            ' text is in.
            Dim Locked As Boolean = MyBase.[ReadOnly]

            MyBase.[ReadOnly] = False
            Try
                ' Detection runs in order and the first fit wins: XML declaration, bracketed
                ' timestamp prefix (log view), any bracketed text (INI), tag pairs (HTML),
                ' function with braces (script), text starting with "{" (JSON), text ending with
                ' "}" (CSS).
                Value = Value.Trim
                If Lang = ScintillaNET.Lexer.Null Then
                    If Value.Contains("<?xml") Then
                        Me.Lexer = ScintillaNET.Lexer.Xml
                    ElseIf CompareMod.[Like](Value, "[[]##:##:##:###[]]*") Then
                        Me.Lexer = ScintillaNET.Lexer.Verilog
                    ElseIf CompareMod.[Like](Value, "[[]*[]]*") Then
                        Me.Lexer = ScintillaNET.Lexer.Properties
                    ElseIf CompareMod.[Like](Value, "<*>*</*>*") Then
                        Me.Lexer = ScintillaNET.Lexer.Html
                    ElseIf CompareMod.[Like](Value, "*function*{*}*") Then
                        Me.Lexer = ScintillaNET.Lexer.Cpp
                    ElseIf CompareMod.[Like](Value, "{*:*}*") Then
                        Me.Lexer = ScintillaNET.Lexer.Json
                    ElseIf CompareMod.[Like](Value, "*{*:*}") Then
                        Me.Lexer = ScintillaNET.Lexer.Css
                    Else
                        Me.Lexer = ScintillaNET.Lexer.Null
                    End If
                Else
                    Me.Lexer = Lang
                End If
                ' Reformatting happens only for lexers with a formatter and only when Indented is
                ' True.
                Select Case Me.Lexer
                    Case ScintillaNET.Lexer.Html, ScintillaNET.Lexer.Xml
                        If Indented Then
                            Value = Formatting.IndentHTML(Value, WrapAttributes)
                        End If
                    Case ScintillaNET.Lexer.Cpp
                        If Indented Then
                            Value = Formatting.IndentJS(Value)
                        End If
                    Case ScintillaNET.Lexer.Json
                        If Indented Then
                            Value = Formatting.IndentJSON(Value)
                        End If
                    Case ScintillaNET.Lexer.Css
                        If Indented Then
                            Value = Formatting.IndentCSS(Value)
                        End If
                End Select
            Catch
                Me.Lexer = ScintillaNET.Lexer.Null
            End Try
            ' Loading keeps TextChanged from starting TextTimer for this programmatic change.
            Me.Loading = True
            MyBase.Text = Value
            MyBase.[ReadOnly] = Locked
            Select Case Lexer
                Case ScintillaNET.Lexer.Python
                    ColourEntities()
                Case ScintillaNET.Lexer.Vb
                    If Not IsConsole Then
                        ' Passing the last line index as Minimum indents every line of a freshly
                        ' loaded VB document.
                        VBIndentLines(Me.Lines.Count - 1)
                        VBColourDirectives()
                    End If
            End Select

            ' History, undo and checksum are reset last, so the loaded text is one undo slot, one
            ' caret entry and unmodified.
            ClearCaretCache()
            ResetUndoBuffer()

            ClearModified()
            Me.Loading = False

        End Set
    End Property

    Public ReadOnly Property TextHeight As Integer
        Get
            ' The value returned for this message is used by AutoPos as the line height.
            Return DirectMessage(2279, Nothing, Nothing).ToInt32
        End Get
    End Property

    Public Shadows Property Lexer() As Lexer
        Get
            Return MyBase.Lexer
        End Get
        Set(Value As Lexer)
            ' After setting the lexer, styles are rebuilt and the whole document is recoloured.
            MyBase.Lexer = Value
            SetLexerStyle()
            Me.Colorize(0, Me.TextLength)
        End Set
    End Property

    Public Property ShowNumbers As Boolean = False
    Public Property ShowMargin As Boolean = False
    Public Property WrapAttributes As Boolean = False

#End Region

#Region "NewStuff"

#Region "Handlers"

    Private Sub SaveTimer_Tick(sender As Object, e As EventArgs) Handles SaveTimer.Tick
        ' One-shot: stopping here means one AutoSaveNeeded per edit burst until TextTimer starts
        ' it again.
        SaveTimer.Stop()
        RaiseEvent AutoSaveNeeded()
    End Sub

#End Region

    Private Sub AddAutoComplete(List() As String, Optional ByVal Start As Boolean = False)
        ' Call sites pass Start = True, together with the word at the caret, for the first list of
        ' each popup; later lists are added without it.
        If Start Then
            AutoBox.AddAuto(List, CurPos.Word)
        Else
            AutoBox.AddAuto(List)
        End If
    End Sub

    Private Sub AddCaretHistory()
        ' Appended after the current index. A jump made by MoveCaret sets HisMoving, and the next
        ' call only clears the flag, so navigating history does not record itself.
        If Not Me.HisMoving Then
            Me.HisIndex += 1
            ExtensionMod.Resize(Me.HisCache, Me.HisIndex, False)
            With Me.HisCache(Me.HisIndex)
                .Pos = Me.CurrentPosition
                .Top = Me.FirstVisibleLine
            End With
        End If
        Me.HisMoving = False
    End Sub

    Private Sub AddDeclareNames(Text As String)
        ' Group 1 captures the name after Dim, Private or Friend when followed by " As " or "(",
        ' or the name after Module, Class, Enum or Structure. "Private Count As Integer" adds
        ' "Count"; later duplicates are ignored, so the first casing seen is kept.
        For Each Mat As Match In Regex.Matches(Text, "(?:dim|private|friend) (?<1>\w+)(?: as |\()|(?:module|class|enum|structure) (?<1>\w+)", RegexOptions.IgnoreCase)
            For Each Grp In Mat.Groups
                If Grp.Name = "1" Then
                    If Not AutoVBNames.Contains(Grp.value) Then
                        AutoVBNames.Add(Grp.Value)
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub AutoBox_AutoItemSelected() Handles AutoBox.AutoItemSelected
        ' The word span captured when the list opened is replaced, not whatever now sits at the
        ' caret.
        Me.SetSelection(CurPos.WordStart, CurPos.WordEnd)
        Select Case Me.AutoMode
            Case AutoModeEnum.CSSName
                Me.ReplaceSelection(Me.AutoBox.lbAuto.Text)
                ' A chosen CSS property gets ": " and ";" only if the line has none after the
                ' caret; the semicolon is inserted at the caret, so "col" becomes "color: ;" with
                ' the caret before ";".
                If CurPos.Line.IndexOf(":", CurPos.Pos) = -1 Then
                    Me.ReplaceSelection(": ")
                End If
                If CurPos.Line.IndexOf(";", CurPos.Pos) = -1 Then
                    Me.InsertText(Me.CurrentPosition, ";")
                End If
            Case AutoModeEnum.VB
                ' Directive words start with "#" but the stored word span begins after it, so the
                ' selection is widened one character left.
                If Me.AutoBox.lbAuto.Text.StartsWith("#") Then
                    Me.SetSelection(CurPos.WordStart - 1, CurPos.WordEnd)
                End If
                Me.ReplaceSelection(Me.AutoBox.lbAuto.Text)
            Case Else
                Me.ReplaceSelection(Me.AutoBox.lbAuto.Text)
        End Select
    End Sub

    ''' <summary>
    ''' Gets the absolute screen position of the current word.
    ''' </summary>
    ''' <returns>Auto complete position.</returns>
    Public ReadOnly Property AutoPos() As Point
        Get
            Dim Pos As Point
            ' The list is placed at the start of the current word, one line height plus 2 pixels
            ' below it, in screen coordinates.
            Dim Start As Integer = Me.WordStartPosition(Me.CurrentPosition, True)

            ' A hyphen breaks Scintilla's word, so for "background-co" the start moves back over
            ' "background" to align the list with the full name.
            If Me.AutoMode = AutoModeEnum.CSSName And CurPos.Word.Contains("-") Then
                Start = Me.WordStartPosition(Start - 1, True)
            End If
            Pos = New Point(Me.PointXFromPosition(Start), Me.PointYFromPosition(Start))
            Pos.Y += Me.TextHeight + 2

            Return Me.PointToScreen(Pos)
        End Get
    End Property

    Public Function BracePosition() As Integer
        Try
            ' An opening parenthesis or brace just before the caret takes precedence over a
            ' closing one just after it; square brackets are not considered. Out-of-range reads at
            ' either end of the text land in the Catch and give -1.
            If "({".Contains(MyBase.Text.Chars(Me.CurrentPosition - 1)) Then
                Return (Me.CurrentPosition - 1)
            ElseIf ")}".Contains(MyBase.Text.Chars(Me.CurrentPosition)) Then
                Return Me.CurrentPosition
            End If
        Catch
        End Try
        Return -1
    End Function

    Public Property BreakLines As Integer()
        Get
            ' Returns a copy of the panel's list; the setter clears every break marker before
            ' applying the new lines.
            Return Me.SciScroll.Breaks.ToArray
        End Get
        Set(value As Integer())
            Me.ClearBreakLines()
            For Each Line As Integer In value
                SetBreakMarker(Line, True)
            Next
        End Set
    End Property

    Public Shadows Sub BringToFront()
        ' The scroll panel is a separate control, so it is raised as well to stay on top of the
        ' editor.
        MyBase.BringToFront()
        Me.SciScroll.BringToFront()
    End Sub

    Private Function CanAddBreakpoint(Index As Integer) As Boolean
        ' Comment and directive lines never take a breakpoint; the character class also admits
        ' "|".
        If Regex.IsMatch(Me.Lines(Index).Text, "^\s*['|#]") Then
            Return False
        Else
            ' Scans upward from the line above: a line starting with Sub, Function, Get or Set
            ' means the line is in a body; an End of one of those means it sits between members.
            ' Reaching the top without either returns the default False.
            For A As Integer = Index - 1 To 0 Step -1
                If Regex.IsMatch(
                    Me.Lines(A).Text,
                    "^\s*(sub|function|get|set)",
                    RegexOptions.IgnoreCase) Then
                    Return True
                End If
                If Regex.IsMatch(
                    Me.Lines(A).Text,
                    "^\s*end (sub|function|get|set)",
                    RegexOptions.IgnoreCase) Then
                    Return False
                End If
            Next
        End If
    End Function

    Private Function CanInsertCompletion(Open As String, Close As String) As Boolean
        ' Scans from the caret's line downward. Meeting another opener of the same kind, or the
        ' end of the text, means the new block is unclosed and completion goes ahead; meeting the
        ' closer first means it is already closed.
        For A As Integer = Me.CurrentLine To Me.Lines.Count - 1
            Dim Line As Line = Me.Lines(A)
            If Regex.IsMatch(Line.Text, $"^\s*{Open}", RegexOptions.IgnoreCase) Then
                Return True
            ElseIf Regex.IsMatch(Line.Text, $"^\s*{Close}", RegexOptions.IgnoreCase) Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Sub ClearBreakLines()
        If Not Me.IsDisposed Then
            ' Markers 2, 4 and 3 are the breakpoint image, line background and over-image defined
            ' in SetMarginVB and ShowLiveState.
            Me.MarkerDeleteAll(2)
            Me.MarkerDeleteAll(4)
            Me.MarkerDeleteAll(3)
            Me.SciScroll.Breaks.Clear()
        End If
    End Sub

    Private Sub ClearCaretCache()
        ' Index -1 followed by AddCaretHistory leaves the current caret as the sole entry at index
        ' 0.
        Me.HisIndex = -1
        AddCaretHistory()
    End Sub

    Public Sub ClearDiffLines()
        If Not Me.IsDisposed Then
            ' Markers 9 and 10 are the minus and plus diff symbols defined in ClearMargins.
            Me.MarkerDeleteAll(10)
            Me.MarkerDeleteAll(9)
            Me.SciScroll.Minus.Clear()
            Me.SciScroll.Plus.Clear()
        End If
    End Sub

    Public Shadows Sub ClearEditor()
        ' Only Scintilla's native undo history is emptied; the file-backed UndoBuffer is left as
        ' it is.
        MyBase.ClearAll()
        MyBase.EmptyUndoBuffer()
    End Sub

    Public Sub ClearErrorLines()
        If Not Me.IsDisposed Then
            ' Markers 5 and 6 are the error and warning images; indicator 11 is ErrorWord, and
            ' annotations hold the message text.
            Me.MarkerDeleteAll(5)
            Me.MarkerDeleteAll(6)

            Me.IndicatorCurrent = 11
            Me.IndicatorClearRange(0, Me.TextLength - 1)
            Me.AnnotationClearAll()

            Me.SciScroll.Errors.Clear()
            Me.SciScroll.Warnings.Clear()
        End If
    End Sub

    Private Sub ClearMargins()
        ' CInt(True) is -1 in VB, so negating it gives 40 and 16 pixel widths when the flags are
        ' on and 0 when off. SetLexerStyle calls this first, so every lexer change resets the
        ' margins.
        Me.Margins(0).Width = -CInt(Me.ShowNumbers) * 40
        Me.Margins(1).Width = -CInt(Me.ShowMargin) * 16
        With Me.Styles(ScintillaNET.Style.LineNumber)
            .ForeColor = Color.DodgerBlue
        End With
        With Me.Markers(9)
            .Symbol = MarkerSymbol.Minus
            .SetBackColor(Color.FromArgb(255, 255, 230, 230))
        End With
        With Me.Markers(10)
            .Symbol = MarkerSymbol.Plus
            .SetBackColor(Color.FromArgb(255, 220, 255, 220))
        End With
    End Sub

    Public Sub ClearModified()
        ' Stores the current text's hash, so Modified reads False until the text changes again.
        Me.CheckSum = MD5UTF(MyBase.Text)
    End Sub

    Private Sub CloseHTMLTag()
        ' Works only in plain HTML, not inside style or script blocks. Start is one past the
        ' nearest "<" before the caret, so 0 means none was found, and closing tags starting with
        ' "/" are skipped.
        If SectionType() = SectionEnum.HTML Then
            Dim Line As String = Me.Lines(Me.CurrentLine).Text
            Dim Pos As Integer = Me.CurrentPosition - Me.Lines(Me.CurrentLine).Position
            Dim Start As Integer = Line.LastIndexOf("<", Pos) + 1
            If Start > 0 And Line.Chars(Start) <> "/" Then
                ' The tag name runs from "<" to the first space or ">"; typing the ">" of "<div
                ' class=""a"">" inserts "</div>" after the caret, while "<br>" gets nothing
                ' because it is a void element.
                Dim Finish As Integer = Line.IndexOfAny(" >".ToCharArray, Start)
                Dim Tag As String = Line.Substring(Start, Finish - Start)
                If Not HTClosing.Contains(Tag.ToLower) Then
                    Me.InsertText(Me.CurrentPosition, $"</{Tag}>")
                End If
            End If
        End If
    End Sub

    Private Sub ColourEntities()
        ' Indicator 8 is Entities. The greedy ".*" spans from the first to the last non-breaking
        ' space on each line, since "." does not cross line feeds.
        Me.IndicatorCurrent = 8
        For Each Mat As Match In Regex.Matches(Me.Text(), ChrW(&HA0) & "(.*)" & ChrW(&HA0))
            Me.IndicatorFillRange(Mat.Index, Mat.Length)
        Next
    End Sub

    Public Sub CommentLines()
        VBCommentLines(True)
    End Sub

    Public Sub CreateIndicators()
        ' Occurances and BraceMatch draw translucent boxes under the text; Conditionals greys out
        ' text; ErrorWord adds a squiggle.
        With Me.Indicators(IndicatorEnum.Entities)
            .Style = IndicatorStyle.TextFore
            .ForeColor = Me.ENTITY
        End With
        With Me.Indicators(IndicatorEnum.Occurances)
            .Style = IndicatorStyle.RoundBox
            .Under = True
            .Alpha = 20
            .OutlineAlpha = 30
        End With
        With Me.Indicators(IndicatorEnum.Conditionals)
            .Style = IndicatorStyle.TextFore
            .ForeColor = Color.DarkGray
        End With
        With Me.Indicators(IndicatorEnum.ErrorWord)
            .Style = IndicatorStyle.SquiggleLow
            .ForeColor = Color.Crimson
            ' Indicator 11 gives 1 << 11 = 2048, the bit DwellStart looks for.
            Me.ErrorFlag = 1 << .Index
        End With
        With Me.Indicators(IndicatorEnum.BraceMatch)
            .Style = IndicatorStyle.RoundBox
            .Under = True
            .Alpha = 20
            .OutlineAlpha = 30
        End With
        With Me.Indicators(IndicatorEnum.BraceError)
            .Style = IndicatorStyle.TextFore
            .ForeColor = Color.Red
        End With
    End Sub

    Private Function CSSAutoMode() As AutoModeEnum
        Try
            ' The nearest brace before the caret anywhere in the text decides whether the caret is
            ' inside a rule block.
            Dim Pos As Integer = Me.Text.LastIndexOfAny("{}".ToCharArray(), Me.CurrentPosition - 1)
            If Pos > -1 AndAlso Me.Text.Substring(Pos, 1) = "{" Then
                ' Inside a block, a property name is expected only while the line has no "{" or
                ' ":" before the caret: "  col" gives CSSName, "  color: re" gives nothing.
                If CurPos.Line.LastIndexOfAny("{:".ToCharArray(), CurPos.Pos) = -1 Then
                    Return AutoModeEnum.CSSName
                End If
            ElseIf CurPos.Line.LastIndexOf("}", CurPos.Pos) = -1 Then
                If Not ".#:/*[".Contains(CurPos.Pre) Then
                    Return AutoModeEnum.CSSRule
                End If
            End If
        Catch
            Return AutoModeEnum.None
        End Try
    End Function

    Public Sub DuplicateLine()
        ' Sends message 2404 straight to the native control; Ctrl+Shift+D routes here.
        DirectMessage(2404, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Start is the index of an opening quote; the result is the index just after its closing
    ''' quote. Doubled quotes are VB escapes and are skipped. For Text "s = ""a""""b"" &amp;" the
    ''' opening quote at index 4 yields 10, so the literal "a""b" is kept whole.
    ''' </summary>
    Private Function EndOfQuote(Text As String, Start As Integer) As Integer
        Do
            Start = Text.IndexOf(Chr(34), Start + 1)
            ' With no closing quote, the result is the end of the text minus trailing spaces,
            ' ignoring the final character, which VBFormatLine always supplies as a line feed;
            ' that line feed also keeps Start + 1 in range for the check below.
            If Start = -1 Then
                Start = Text.Length - 2
                Do While Text.Chars(Start) = " "
                    Start -= 1
                Loop
                Return Start + 1
            ElseIf Text.Chars(Start + 1) <> Chr(34) Then
                Return Start + 1
            Else
                Start += 1
            End If
        Loop
    End Function

    Private Sub Find(Text As String, Clear As Boolean)
        ' Searches from the TargetStart the caller set up to the end of the text, case and word
        ' rules off. On a hit the target is narrowed to the match and, if Clear is True, the match
        ' is deleted.
        Me.SetSearchFlags(False)
        Me.TargetEnd = Me.TextLength

        Me.TargetStart = Me.SearchInTarget(Text)
        If Me.TargetStart >= 0 Then
            Me.TargetEnd = Me.TargetStart + Text.Length
            If Clear Then
                Me.ReplaceTarget("")
            End If
        End If
    End Sub

    Public Function FindNext(Text As String, Optional ByVal WholeWord As Boolean = False) As Boolean
        Me.SetSearchFlags(WholeWord)
        Me.LastFind = Text

        ' Searches from the end of the selection, so repeated calls step past the current match.
        Me.TargetStart = Me.SelectionEnd
        Me.TargetEnd = Me.TextLength

        Dim Pass As Boolean = False

        Do
            Dim Pos As Integer = Me.SearchInTarget(Text)
            If Pos >= 0 Then
                Me.SelectionStart = Pos
                Me.SelectionEnd = Me.SelectionStart + Text.Length
                Me.ScrollCaret()
                Return True
            Else
                ' On the first miss it beeps and wraps once to the top; a second miss returns
                ' False with the selection unchanged.
                If Pass Then
                    Return False
                Else
                    Beep()
                    Pass = True
                    Me.TargetStart = 0
                End If
            End If
        Loop
    End Function

    Public Function FindPrevious(Text As String, Optional ByVal WholeWord As Boolean = False) As Boolean
        Me.SetSearchFlags(WholeWord)
        Me.LastFind = Text

        ' A target start above the target end makes Scintilla search backwards, from the selection
        ' start toward the top.
        Me.TargetStart = Me.SelectionStart
        Me.TargetEnd = 0

        Dim Pass As Boolean = False

        Do
            Dim Pos As Integer = Me.SearchInTarget(Text)
            If Pos >= 0 Then
                Me.SelectionStart = Pos
                Me.SelectionEnd = Me.SelectionStart + Text.Length
                Me.ScrollCaret()
                Return True
            Else
                If Pass Then
                    Return False
                Else
                    Beep()
                    Pass = True
                    ' The wrap for a backward search restarts from the end of the text.
                    Me.TargetStart = Me.TextLength
                End If
            End If
        Loop
    End Function

    Friend Property Folding As Boolean
        Get
            ' Margin 1 width doubles as the on/off state.
            Return Me.Margins.Item(1).Width <> 0
        End Get
        Set(value As Boolean)
            If value Then
                Me.Margins.Item(1).Width = 20
            Else
                Me.Margins.Item(1).Width = 0
            End If
        End Set
    End Property

    Friend Sub FormatDocument()
        ' Keeps the caret on the same non-blank character across reformatting. Going left from the
        ' caret, SpaceCount counts non-blank characters and CharCount counts the blank run the
        ' caret sits in.
        Dim LineStart As Integer = Me.FirstVisibleLine
        Dim SpaceCount As Integer = 0
        Dim CharCount As Integer = 0

        For A As Integer = Math.Min(Me.CurrentPosition, MyBase.Text.Length - 1) To 0 Step -1
            If WhiteSpace.Contains(MyBase.Text.Chars(A)) Then
                If SpaceCount = 0 Then
                    CharCount += 1
                End If
            Else
                SpaceCount += 1
            End If
        Next

        ' Only HTML, XML, CSS and JSON are reformatted here; other lexers put back the same text.
        Dim Text As String = Me.Text
        Select Case Me.Lexer
            Case ScintillaNET.Lexer.Html, ScintillaNET.Lexer.Xml
                Text = Formatting.IndentHTML(Me.Text, WrapAttributes)
            Case ScintillaNET.Lexer.Css
                Text = Formatting.IndentCSS(Me.Text)
            Case ScintillaNET.Lexer.Json
                Text = Formatting.IndentJSON(Me.Text)
        End Select

        Me.TargetStart = 0
        Me.TargetEnd = Me.TextLength
        Me.ReplaceTarget(Text)

        ' CInt(True) is -1, so each non-blank character counts SpaceCount back down. For "a  b"
        ' with the caret on "b" the count is 2; after reformatting to "a b" it reaches 0 at index
        ' 2, and the caret lands on "b" again.
        For A As Integer = 0 To Me.TextLength - 1
            SpaceCount += CInt(Not WhiteSpace.Contains(MyBase.Text.Chars(A)))
            If SpaceCount = 0 Then
                Me.SelectionStart = A + CharCount
                Exit For
            End If
        Next
        ' LineScroll is relative, so this scrolls by the number of the first line that was visible
        ' before the replacement.
        Me.LineScroll(LineStart, 0)
    End Sub

    ''' <summary>
    ''' Gets the character under the cursor.
    ''' </summary>
    Private ReadOnly Property GetCurChar() As Char
        Get
            ' Reads the character before the caret, not the one after it; empty text returns the
            ' default Char, ChrW(0).
            If MyBase.Text.Length Then
                Return CChar(Me.GetTextRange(Me.CurrentPosition - 1, 1))
            End If
        End Get
    End Property

    Private Sub GetSelectionInfo()
        ' The word span is taken without hyphen joining; ShowHTMLComplete requests the hyphenated
        ' span separately for CSS names.
        GetSelectionWord(False)

        With Me.Lines(Me.CurrentLine)
            CurPos.Char = Me.GetCurChar
            ' For the unindented line "x.Fo" with the caret after "o", Col and Pos are 3 and Left
            ' is "x.Fo"; at Pos 0 Left stays empty.
            CurPos.Col = Me.CurrentPosition - .Position - 1
            CurPos.Pos = CurPos.Col - .Indent
            CurPos.Line = .Text.TrimStart
            CurPos.Left = If(CurPos.Pos > 0, CurPos.Line.Substring(0, CurPos.Pos + 1), "")
        End With
    End Sub

    Private Sub GetSelectionWord(Hyphen As Boolean)
        CurPos.WordStart = Me.WordStartPosition(Me.CurrentPosition, True)
        CurPos.WordEnd = Me.WordEndPosition(Me.CurrentPosition, True)

        If Hyphen Then
            ' For CSS names a hyphen before the word pulls the start back over the preceding word,
            ' so "background-co" is treated as one word.
            If CurPos.WordStart > 0 AndAlso CurPos.Pre = "-"c Then
                CurPos.WordStart = Me.WordStartPosition(CurPos.WordStart - 1, True)
            End If
        End If

        CurPos.Word = Me.GetTextRange(CurPos.WordStart, CurPos.WordEnd - CurPos.WordStart)
    End Sub

    ''' <summary>
    ''' Get the current name for auto completion.
    ''' </summary>
    ''' <param name="Name">The found name.</param>
    ''' <param name="IsDot">All characters after a dot will match.</param>
    Private Sub GetVBAutoName(ByRef Name As String, ByRef IsDot As Boolean)
        ' Start is where the dotted expression ending at the caret begins. For Line "Console.Wri"
        ' with Pos 10, Start is 0 and the last dot is at 7, so Name becomes "Console" and IsDot is
        ' True.
        If CurPos.Pos > 0 Then
            Dim Start As Integer = StartVBName(CurPos.Line, CurPos.Pos)
            Dim Dot As Integer = CurPos.Line.LastIndexOf(".", CurPos.Pos)

            IsDot = Dot > Start
            ' Without a dot in the expression, Dot moves to Pos, so Name takes the text from Start
            ' up to but excluding the character at Pos, and IsDot stays False. With Pos at 0 or
            ' below, Name and IsDot are left as passed in.
            If Dot < Start Then
                Dot = CurPos.Pos
            End If

            If Dot > Start Then
                Name = CurPos.Line.Substring(Start, Dot - Start)
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Gets the name of the method whose parameters are at the current cursor position.
    ''' </summary>
    ''' <param name="Start">The position of the opening bracket.</param>
    ''' <returns>The VBName of the method or an empty string.</returns>
    Private Function GetVBInfoName(ByRef Start As Integer, ByRef Index As Integer) As String
        ' Index counts the commas before the caret, telling the tip which argument to bold. For
        ' "Foo(a, b" the bracket is at 3 and the name is "Foo" with Index 1. A bracket at column 0
        ' is treated as none.
        If CurPos.Line.Contains("(") Then
            Dim Bra As Integer = StartVBParam(Index)
            If Bra > 0 Then
                Dim Space As Integer = StartVBName(CurPos.Line, Bra - 1)
                If Bra > Space Then
                    Start = Bra
                    Return CurPos.Line.Substring(Space, Bra - Space)
                End If
            End If
        End If
        Return ""
    End Function

    Private Sub GetVBScope(Index As Integer)

        ' Walks up from Index. The first line starting with Sub or Function gives the method name;
        ' the next Module or Class line above it gives the prefix, so "Module Main" over "Sub
        ' Run(" yields "Main.Run".
        VBScope = ""
        VBWith = ""
        Dim WithCount As Integer = 0
        For A As Integer = Index To 0 Step -1
            Dim Txt As String = Me.Lines(A).Text.Trim
            If VBScope = "" Then
                If Regex.IsMatch(Txt, "^sub |^function ", RegexOptions.IgnoreCase) Then
                    VBScope = Txt.Split(SplitScope)(1)
                ElseIf A < Index Then
                    If Regex.IsMatch(Txt, "^with ", RegexOptions.IgnoreCase) Then
                        If WithCount = 0 Then
                            VBWith = $"{Txt.Split()(1)}{VBWith}"
                        End If
                        ' End With lines raise WithCount, so a closed With block above the caret
                        ' is skipped rather than taken as the enclosing one.
                        WithCount -= If(VBWith.StartsWith("."), 0, 1)
                    ElseIf Regex.IsMatch(Txt, "^end with", RegexOptions.IgnoreCase) Then
                        WithCount += 1
                    End If
                End If
            ElseIf Regex.IsMatch(Txt, "^module |^class ", RegexOptions.IgnoreCase) Then
                VBScope = $"{Txt.Split(SplitScope)(1)}.{VBScope}"
                Return
            End If
        Next
        ' Reached when no Module or Class encloses the method, so the scope falls back to empty.
        VBScope = ""
    End Sub

    Private Sub GetVisibleRange()
        ' Records the character range of the visible lines for StyleBatch, which restyles only
        ' that range.
        Dim LastLine As Line = Me.Lines(Me.LastVisibleLine)

        CurPos.Start = Me.Lines.Item(ScintillaMod.FirstVisibleIndex(Me)).Position
        CurPos.Finish = LastLine.Position + LastLine.Length
        CurPos.Length = CurPos.Finish - CurPos.Start
    End Sub

    Public Sub GotoLine(Index As Integer)
        Me.GotoPosition(Me.Lines.Item(Index).Position)
    End Sub

    Public ReadOnly Property HasBreaks As Boolean
        Get
            Return Me.SciScroll.Breaks.Count <> 0
        End Get
    End Property

    Private ReadOnly Property HashCode As Integer
        Get
            ' A Static local in an instance member is kept per instance, so the hash string is
            ' computed once; it keys this control's undo files.
            Static Code As String = CStr(Me.GetHashCode)
            Return Code
        End Get
    End Property

    Private Sub HidePopups()
        Me.AutoBox.Hide()
        Me.HoverTip.Hide()
        If Me.ContextMenuStrip IsNot Nothing Then
            Me.ContextMenuStrip.Hide()
        End If
    End Sub

    Private Sub HighlightBraces()
        ' Both brace indicators are cleared on every selection change before the new pair is
        ' painted.
        Me.IndicatorCurrent = IndicatorEnum.BraceError
        Me.IndicatorClearRange(0, Me.TextLength)
        Me.IndicatorCurrent = IndicatorEnum.BraceMatch
        Me.IndicatorClearRange(0, Me.TextLength)

        Dim Brace As Integer = BracePosition()

        If BracePosition() > -1 Then
            Dim Braced As Integer = Me.BraceMatch(Brace)

            ' A matched pair is boxed at both ends; an unmatched brace gets the red text indicator
            ' instead.
            If Braced > -1 Then
                Me.IndicatorFillRange(Brace, 1)
                Me.IndicatorFillRange(Braced, 1)
            Else
                Me.IndicatorCurrent = IndicatorEnum.BraceError
                Me.IndicatorFillRange(Brace, 1)
            End If
        End If
    End Sub

    Public Sub HighlightOccurances()
        ' The occurrence indicator and the scrollbar's occurrence list are rebuilt from scratch on
        ' each selection change.
        Me.IndicatorCurrent = IndicatorEnum.Occurances
        Me.IndicatorClearRange(0, Me.TextLength)
        Me.SciScroll.Occurs.Clear()

        Dim Text As String = Me.SelectedText.Trim

        ' Only a single run of word characters is searched, as a whole word; after each hit the
        ' target restarts at the hit's end, and the hit's line is added to the scroll panel.
        If Regex.IsMatch(Text, "^\w+$") Then
            Me.SearchFlags = SearchFlags.WholeWord
            Me.TargetStart = 0
            Me.TargetEnd = Me.TextLength
            Do While Me.SearchInTarget(Text) >= 0
                Me.IndicatorFillRange(Me.TargetStart, Me.TargetEnd - Me.TargetStart)
                Me.SciScroll.Occurs.Add(Me.LineFromPosition(Me.TargetStart))
                Me.TargetStart = Me.TargetEnd
                Me.TargetEnd = Me.TextLength
            Loop
        End If

        Me.SciScroll.Invalidate()
    End Sub

    Private Sub HTAutoIndentLine()
        ' The new line takes the previous line's Indent, plus one after a line ending in "{" or a
        ' bare "<style>"; Indentation is set to twice that value and the caret moves forward by
        ' it.
        Dim Line As Line = Me.Lines.Item(Me.CurrentLine - 1)
        Dim Indent As Integer = Line.Indent
        If Line.Text.Trim.EndsWith("{") Or Line.Text.Trim = "<style>" Then
            Indent += 1
        End If

        Line = Me.Lines.Item(Me.CurrentLine)
        Line.Indentation = Indent * 2
        Me.SelectionStart += Indent

        ' When Enter split "{}" so the new line starts with "}", a line feed and one fewer tab are
        ' inserted at the caret (position -1), pushing "}" to its own line one level out.
        If Line.Text.Trim.EndsWith("}") And Indent > 0 Then
            Me.InsertText(-1, vbLf & New String(CChar(vbTab), Indent - 1))
        End If
    End Sub

    Private ReadOnly Property InHTComment() As Boolean
        Get
            ' Style 9 is the comment style for both the CSS and HTML lexers in SetLexerStyle.
            Return Me.GetStyleAt(Me.CurrentPosition) = CSS_COMMENT
        End Get
    End Property

    Private ReadOnly Property InHTQuote() As Boolean
        Get
            Dim bInString As Boolean
            ' Every single or double quote up to the caret toggles the flag, so an odd count means
            ' the caret is inside a quoted value.
            For C As Integer = 0 To CurPos.Pos
                If """'".Contains(CurPos.Line.Chars(C)) Then
                    bInString = Not bInString
                End If
            Next
            Return bInString
        End Get
    End Property

    Private Sub InsertAfterNewline()
        Select Case Me.Lexer
            Case ScintillaNET.Lexer.Vb
                If Not IsConsole Then
                    VBInsertCompletion()
                End If
            Case ScintillaNET.Lexer.Html
                HTAutoIndentLine()
            Case Else
                ' Languages without their own rule copy the previous line's indent.
                Dim Indent As Integer = Me.Lines(Me.CurrentLine - 1).Indent
                Me.Lines(Me.CurrentLine).Indentation = Indent * 2
                Me.SelectionStart += Indent
        End Select
    End Sub

    Private Sub InsertClosing(Pair As String)
        ' Nothing is added when the text WordAtCursor(False) returns around the caret already
        ' contains the pair, as when the typed "(" already sits against a ")".
        If Not Me.WordAtCursor(False).Contains(Pair) Then
            Me.InsertText(Me.CurrentPosition, Pair.Last)
        End If
    End Sub

    Private Sub InvalidateView()
        ' Recolours only the characters from the first to the last visible line.
        Me.Colorize(Me.Lines.Item(Me.FirstVisibleLine).Position, Me.Lines.Item(Me.LastVisibleLine).EndPosition)
    End Sub

    Private ReadOnly Property InVBComment() As Boolean
        Get
            ' Style 1 is the VB lexer's comment style, coloured as COMMENT in SetLexerStyle.
            Return Me.GetStyleAt(Me.CurrentPosition) = 1
        End Get
    End Property

    Private ReadOnly Property InVBQuote() As Boolean
        Get
            Dim bInString As Boolean = False
            ' An odd number of double quotes in Left means the caret is inside a string; a doubled
            ' escape quote toggles twice and cancels out.
            For Each c As Char In CurPos.Left
                If c = Chr(34) Then
                    bInString = Not bInString
                End If
            Next
            Return bInString
        End Get
    End Property

    Private ReadOnly Property IsHTMLComplete() As Boolean
        Get
            Return Not (InHTQuote Or InHTComment)
        End Get
    End Property

    Private ReadOnly Property IsVBComplete() As Boolean
        Get
            ' A list is offered only when there is a word at the caret or a dot was just typed,
            ' outside strings and comments.
            If CurPos.Word > "" Or CurPos.Char = "."c Then
                If Not (InVBQuote Or InVBComment) Then
                    ' Right after a declaration keyword a new name is being typed, so "Dim cou"
                    ' gets no list. Every case that skips this returns the default False.
                    Return Not Regex.IsMatch(CurPos.Left, "(?:module|class|structure|enum|dim|friend|private|sub|function|property|for|each) \w*$", RegexOptions.IgnoreCase)
                Else
                End If
            Else
            End If
        End Get
    End Property

    Private ReadOnly Property IsVBDirective() As Boolean
        Get
            ' A "#" just typed or just before the word marks a directive, unless it is inside a
            ' string.
            If CurPos.Char = "#"c OrElse CurPos.Pre() = "#"c Then
                Return Not InVBQuote
            Else
            End If
        End Get
    End Property

    Private ReadOnly Property IsVBFormatChar(Ch As Char) As Boolean
        Get
            ' Token delimiters for VBFormatLine; space, tab and line feed separate tokens without
            ' becoming tokens themselves.
            Return $"+-/\*&<>^=() ,""'{vbTab}{vbLf}".Contains(Ch)
        End Get
    End Property

    Private ReadOnly Property IsVBImports() As Boolean
        Get
            ' "imports" occupies columns 0 to 6, so Pos > 6 means the caret has moved past the
            ' keyword.
            Return CurPos.Line.StartsWith("imports ", StringComparison.OrdinalIgnoreCase) And CurPos.Pos > 6
        End Get
    End Property

    Private Function IsVBLineChanged(Text As String, Line As String) As Boolean
        ' Comparing lengths first skips the string compare for most changed lines; two empty
        ' strings count as unchanged.
        If Text.Length <> Line.Length Then
            Return True
        ElseIf Line.Length Then
            Return Text <> Line
        Else
            Return False
        End If
    End Function

    Private ReadOnly Property LastVisibleLine() As Integer
        Get
            ' The sum can point past the last line of the document; MaxLines clamps it for loops
            ' that index Lines.
            Return ScintillaMod.FirstVisibleIndex(Me) + Me.LinesOnScreen
        End Get
    End Property

    Private Function ListMethod(Info As MethodInfo, First As Integer, Index As Integer, ByRef Html As StringBuilder) As Boolean
        ' A member with nothing listed beyond First returns the default False, so it adds no line
        ' to the tip.
        If Me.ListParameters(Info.GetParameters, First, Index, Html) Then
            If Info.ReturnType.Name <> "Void" Then
                Html.AppendFormat(" As {0}", MakeVB(Info.ReturnType.Name))
            End If
            Return True
        Else
        End If
    End Function

    Private Function ListParameters(Entries() As ParameterInfo, First As Integer, Index As Integer, ByRef Html As StringBuilder) As Boolean
        ' An overload is listed only if it has a parameter at the argument being typed, so
        ' overloads with too few parameters drop out.
        If Entries.Length > (Index + First) Then
            Dim Start As Integer = Html.Length
            For Each Param In Entries
                If Param.Position >= First Then
                    If Param.IsOptional Then Html.Append("[")
                    ' Optional parameters are bracketed and the current one is bolded; for Foo(a
                    ' As Integer, Optional b As String) with Index 1 the text is "(a As Integer,
                    ' [<b>b As String</b>])".
                    If Param.Position = (First + Index) Then
                        Html.AppendFormat("<b>{0}</b>", ParamText(Param))
                    Else
                        Html.Append(ParamText(Param))
                    End If
                    If Param.IsOptional Then Html.Append("]")
                    Html.Append(", ")
                    ListParameters = True
                End If
            Next
            If ListParameters Then
                With Html
                    ' Drops the trailing ", ", then wraps everything appended since Start in
                    ' parentheses.
                    .Length -= 2
                    .Insert(Start, "(")
                    .Append(")")
                End With
            End If
        End If
    End Function

    ''' <summary>
    ''' Turns .NET type names into VB-looking ones: "List`1" becomes "List(Of T)", "Int32[]" becomes
    ''' "Integer()", and "Func(" becomes "Function(". With Extension, "`2" and "`3" get one fewer
    ''' placeholder.
    ''' </summary>
    Private Function MakeVB(Text As String, Optional ByVal Extension As Boolean = False) As String
        If Extension Then
            Text = Text.Replace("`2", "(V1)").Replace("`3", "(V1, V2)")
        Else
            Text = Text.Replace("`1", "(Of T)").Replace("`2", "(V1, V2)").Replace("`3", "(V1, V2, V3)")
        End If
        Return Text.Replace("[", "(").Replace("]", ")").Replace("Int32", "Integer").Replace("Func(", "Function(")
    End Function

    Public Function MaxLines() As Integer
        ' Last line to scan, clamped to the last existing line of the document.
        Return Math.Min(Me.LastVisibleLine + 1, Me.Lines.Count - 1)
    End Function

    Private Sub MoveCaret(Direct As Integer)
        ' Moves only within the recorded range; HisMoving tells the next AddCaretHistory,
        ' triggered by this jump, not to record it.
        If Me.HisIndex + Direct >= 0 And Me.HisIndex + Direct <= UBound(HisCache) Then
            Me.HisIndex += Direct
            Me.HisMoving = True
            With Me.HisCache(Me.HisIndex)
                Me.FirstVisibleLine = .Top
                Me.GotoPosition(.Pos)
            End With
        End If
    End Sub

    ''' <summary> Moves the selected lines down one line. </summary>
    Public Sub MoveLineDown()
        ' Sends message 2621 straight to the native control; Ctrl+Shift+Down routes here.
        DirectMessage(2621, Nothing, Nothing)
    End Sub

    ''' <summary> Moves the selected lines up one line. </summary>
    Public Sub MoveLineUp()
        ' Sends message 2620 straight to the native control; Ctrl+Shift+Up routes here.
        DirectMessage(2620, Nothing, Nothing)
    End Sub

    Private Function ParamText(Param As ParameterInfo) As String
        ' Generic parameter types with several arguments are shown as "Function(...)" listing
        ' every argument but the last, and TrimList is applied before the closing bracket.
        If Param.ParameterType.GetGenericArguments.Count > 1 Then
            Dim Text As String = "Function("
            For A As Integer = 0 To Param.ParameterType.GetGenericArguments.Count - 2
                Text &= $"{MakeVB(Param.ParameterType.GetGenericArguments(A).Name)}, "
            Next
            Return $"{Text.TrimList})"
        ElseIf Param.ParameterType.Name.EndsWith("&") Then
            Return "ByRef " & Param.Name & " As " & MakeVB(Param.ParameterType.Name.TrimEnd("&"c))
        Else
            Return Param.Name & " As " & MakeVB(Param.ParameterType.Name)
        End If
    End Function

    Public Sub PasteMethod(Text As String)

        ' Within the visible range, a method header ahead of the caret means pasting before it (at
        ' the line above); an End Sub, Function or Property ahead means pasting after it. With
        ' neither, the paste goes at the caret.
        For A As Integer = Me.CurrentLine To Me.MaxLines
            If Regex.IsMatch(Me.Lines(A).Text, "^\s*(function|sub|property) ", RegexOptions.IgnoreCase) Then
                Me.SelectionStart = Me.Lines(A - 1).Position
                Exit For
            ElseIf Regex.IsMatch(Me.Lines(A).Text, "^\s*end (?:sub|function|property)", RegexOptions.IgnoreCase) Then
                Me.SelectionStart = Me.Lines(A + 1).Position
                Exit For
            End If
        Next

        ' The "!" is a marker PasteText removes, leaving the caret where it stood inside the
        ' pasted text.
        PasteText(vbLf & Text, "!")
    End Sub

    ''' <summary>
    ''' Pastes text into the control in place of the selection.
    ''' </summary>
    ''' <param name="Text">Text to paste in the control.</param>
    ''' <param name="MoveTo">Remove this text from the pasted text and move to its position, or a form feed to move past the pasted text.</param>
    Public Sub PasteText(Text As String, Optional ByVal MoveTo As String = "")
        ' ReplaceSelection leaves the caret after the inserted text, which the arithmetic below
        ' relies on.
        Me.ReplaceSelection(Text)
        If Me.Lexer = ScintillaNET.Lexer.Vb And Not Me.IsConsole Then
            VBIndentLines(Me.CurrentLine)
        End If
        ' A form feed advances the caret by the pasted length and collapses the selection.
        If MoveTo = vbFormFeed Then
            Me.SelectionStart += Text.Length
            Me.SelectionEnd = Me.SelectionStart
        ElseIf MoveTo > "" Then
            ' Since the caret is after the paste, subtracting its length gives where the paste
            ' began; Find deletes the first MoveTo text from there and the caret is put at its
            ' position.
            Me.TargetStart = Me.SelectionStart - Text.Length
            Find(MoveTo, True)
            Me.SetSelection(Me.TargetStart, Me.TargetStart)
        End If
    End Sub

    Private ReadOnly Property PointFromPosition(Position As Integer) As Point
        Get
            Return New Point(Me.PointXFromPosition(Position), Me.PointYFromPosition(Position))
        End Get
    End Property
    ''' <summary> Redoes last buffer change. </summary>
    Public Sub Redo()
        ' Only steps forward while a newer snapshot exists.
        If Me.CanRedo Then
            UndoRedo(1)
        End If
    End Sub

    Public Sub Replace(Text As String, Replace As String, Optional ByVal WholeWord As Boolean = False)
        ' The search is limited to the current selection, normally the previous FindNext match. If
        ' the text is there, the whole selection is replaced, and the next match is selected
        ' either way.
        Me.SetSearchFlags(WholeWord)
        Me.TargetStart = Me.SelectionStart
        Me.TargetEnd = Me.SelectionEnd

        If Me.SearchInTarget(Text) > -1 Then
            Me.ReplaceSelection(Replace)
        End If

        FindNext(Text, WholeWord)
    End Sub

    Public Sub ReplaceAll(Find As String, Replace As String, WholeWord As Boolean)
        Me.SetSearchFlags(WholeWord)
        Me.TargetStart = 0
        Me.TargetEnd = Me.TextLength

        ' Each search resumes after the inserted replacement, so replacing "a" with "aa" does not
        ' match its own output.
        Do While Me.SearchInTarget(Find) >= 0
            Me.ReplaceTarget(Replace)
            Me.TargetStart = Me.TargetEnd
            Me.TargetEnd = Me.TextLength
        Loop
    End Sub

    Public Sub ResetUndoBuffer()
        ' Slot 0 becomes the current text, the floor below which Undo cannot go.
        Me.UndoIndex = -1
        SaveUndo()
    End Sub

    Private Sub SaveUndo()
        ' The text is written to the slot's undo file while position and scroll stay in memory;
        ' DocumentUndoChanged lets the host refresh its undo and redo state.
        Me.UndoIndex += 1
        ExtensionMod.Resize(Me.UndoBuffer, Me.UndoIndex, False)
        With Me.UndoBuffer(Me.UndoIndex)
            .Index = Me.UndoIndex
            .Hash = Me.HashCode
            .Text = MyBase.Text
            .Pos = Me.CurrentPosition
            .Top = Me.FirstVisibleLine
        End With
        RaiseEvent DocumentUndoChanged()
    End Sub

    ''' <summary> Scrolls the control so the given line is visible. </summary>
    Public Sub ScrollIntoView(Index As Integer)
        Dim MinY As Double = Me.FirstVisibleLine + (Me.LinesOnScreen * 0.2)
        Dim MaxY As Double = Me.FirstVisibleLine + (Me.LinesOnScreen * 0.8)

        If Index < MinY Or Index > MaxY Then
            Me.GotoLine(Index)
            ' Otherwise the view is scrolled so the line lands near the middle of the screen.
            Dim Y As Double = Me.FirstVisibleLine + (Me.LinesOnScreen * 0.5)
            Me.LineScroll(CInt(Index - Y), 0)
        End If

        Me.SetSelection(Me.Lines(Index).Position, Me.Lines(Index).Position)
        ' The UpdateUI handler is called directly with a selection change so line-change work and
        ' highlights run for the new caret line.
        ScintillaEdit_UpdateUI(Me, New UpdateUIEventArgs(UpdateChange.Selection))
    End Sub

    Private Function SectionType() As SectionEnum
        ' Scans upward from the line above the caret; the nearest tag decides. Tags are matched as
        ' literal text, so only the bare forms "<style>" and "<script>" count. With no tag found,
        ' the default HTML is returned.
        For A As Integer = Me.CurrentLine - 1 To 0 Step -1
            If Me.Lines(A).Text.Contains("</style>") Then
                Return SectionEnum.HTML
            ElseIf Me.Lines(A).Text.Contains("</script>") Then
                Return SectionEnum.HTML
            ElseIf Me.Lines(A).Text.Contains("<style>") Then
                Return SectionEnum.CSS
            ElseIf Me.Lines(A).Text.Contains("<script>") Then
                Return SectionEnum.Script
            End If
        Next
    End Function

    Public Sub SetBreakIndicators()
        ' Static per instance: the line count at the last rebuild. The list is rebuilt only when
        ' lines were added or removed, since that shifts marker line numbers.
        Static Lines As Object = -1
        If Me.Lines.Count <> Lines Then
            Me.SciScroll.Breaks.Clear()

            For Each CodeLine As Line In Me.Lines
                If GetMarkerState(CodeLine, MarkerEnum.BreakImage) Then
                    Me.SciScroll.Breaks.Add(CodeLine.Index)
                End If
            Next
            Lines = Me.Lines.Count
        End If
    End Sub

    Public Sub SetBreakMarker(Index As Integer, State As Boolean)
        Dim CodeLine As Line = Me.Lines(Index)

        ' The image and background follow State, while the over-image is set only in live mode.
        SetMarkerState(CodeLine, MarkerEnum.BreakImage, State)
        SetMarkerState(CodeLine, MarkerEnum.breakBack, State)
        SetMarkerState(CodeLine, MarkerEnum.BreakOver, State And Me.BreakLive)

        ' Adds the line to the panel's list when State is True and it is absent; otherwise removes
        ' it if present.
        If State And Not Me.SciScroll.Breaks.Contains(Index) Then
            Me.SciScroll.Breaks.Add(Index)
        ElseIf Me.SciScroll.Breaks.Contains(Index) Then
            Me.SciScroll.Breaks.Remove(Index)
        End If
        CodeLine = Nothing
    End Sub

    Private Sub SetBreakpoint(Index As Integer, Toggle As Boolean)
        ' With Toggle False the breakpoint is always cleared; with True it is flipped according to
        ' the current image marker.
        If GetMarkerState(Me.Lines(Index), MarkerEnum.BreakImage) Or Not Toggle Then
            Me.SetBreakMarker(Index, False)
        Else
            Me.SetBreakMarker(Index, True)
        End If
    End Sub

    Public Sub SetDiffMarker(Index As Integer, Added As Boolean)
        If Added Then
            SetMarkerState(Me.Lines(Index), MarkerEnum.DiffPlus, True)
            Me.SciScroll.Plus.Add(Index)
        Else
            SetMarkerState(Me.Lines(Index), MarkerEnum.DiffMinus, True)
            Me.SciScroll.Minus.Add(Index)
        End If
    End Sub

    ''' <summary>
    ''' Sets the divider markers in the current range of visible lines.
    ''' </summary>
    Private Sub SetDividerMarkers()
        ' Marker 1 is cleared everywhere, then the underline divider is set after each End Sub,
        ' Function, Property, Structure or Enum in the visible range.
        Me.MarkerDeleteAll(1)
        For A As Integer = ScintillaMod.FirstVisibleIndex(Me) To Me.MaxLines
            If Regex.IsMatch(Me.Lines(A).Text, "^\s*end (sub|function|property|structure|enum)", RegexOptions.IgnoreCase) Then
                ScintillaMod.SetMarkerState(Me.Lines(A), MarkerEnum.Divider, True)
            End If
        Next
    End Sub

    Public Sub SetErrorMarker(Index As Integer, Warning As Boolean, Text As String)
        If Warning Then
            SetMarkerState(Me.Lines(Index), MarkerEnum.WarnLine, True)
            Me.SciScroll.Warnings.Add(Index)
        Else
            SetMarkerState(Me.Lines(Index), MarkerEnum.ErrorLine, True)
            Me.SciScroll.Errors.Add(Index)
        End If
        ' The full message becomes the line's annotation, which hovering over the line or the
        ' squiggle shows.
        Me.Lines(Index).AnnotationText = Text
        ' Err is taken from Text by Mid with apostrophe delimiters. Each occurrence on the line is
        ' drawn with the current indicator, so IndicatorCurrent should be ErrorWord when this
        ' runs, as ClearErrorLines leaves it.
        Dim Err As String = Mid(Text, "'", "'")

        If Err > "" Then
            Me.TargetStart = Me.Lines(Index).Position
            Me.TargetEnd = Me.Lines(Index).EndPosition

            Do While Me.SearchInTarget(Err) > -1
                Me.IndicatorFillRange(Me.TargetStart, Me.TargetEnd - Me.TargetStart)
                Me.TargetStart = Me.TargetEnd
                Me.TargetEnd = Me.Lines(Index).EndPosition
            Loop
        End If
    End Sub

    Private Sub SetItemCase(First As String, Last As String, ByRef Name As String)
        ' Last is the lower-cased previous token and First the line's first token; both skip rules
        ' protect names being declared.
        If Not VBCaseStart.Contains(Last.ToLower) Then
            If Not (VBCaseParam.Contains(First.ToLower) And Last > "" And "(,".Contains(Last)) Then
                ' Undotted names are looked up in order: document names, keywords, then constants.
                ' The first case-insensitive match replaces Name whole, so "msgbox" becomes
                ' "MsgBox".
                If Not Name.Contains(".") Then
                    For Each A As String In Me.AutoVBNames
                        If A.Equals(Name, StringComparison.OrdinalIgnoreCase) Then
                            Name = A & Name.Substring(A.Length)
                            Exit Sub
                        End If
                    Next
                    For Each A As String In Me.AutoVBWords
                        If A.Equals(Name, StringComparison.OrdinalIgnoreCase) Then
                            Name = A & Name.Substring(A.Length)
                            Exit Sub
                        End If
                    Next
                    For Each A As String In Me.AutoVBConst
                        If A.Equals(Name, StringComparison.OrdinalIgnoreCase) Then
                            Name = A & Name.Substring(A.Length)
                            Exit Sub
                        End If
                    Next
                End If
                ' Names not found, and dotted names, are passed to AutoList.GetMemberCase with
                ' VBScope; a leading-dot name is first joined to VBWith, and the With prefix is
                ' cut off again afterwards.
                If Name.StartsWith(".") Then
                    Dim Text As String = VBWith & Name
                    AutoList.GetMemberCase(Text, VBScope)
                    Name = Text.Substring(VBWith.Length)
                Else
                    AutoList.GetMemberCase(Name, VBScope)
                End If
            End If
        End If
    End Sub

    Private Sub SetLexerStyle()
        ' StyleClearAll copies the default style to every style, so per-language colours must come
        ' after it; ClearMargins resets margin widths and diff markers.
        Me.StyleClearAll()
        Me.ClearMargins()

        ' Style numbers belong to each lexer, so the same number means different things per
        ' language.
        Select Case Me.Lexer
            Case ScintillaNET.Lexer.Batch
                Me.ViewType = "Field"
                Styles.Item(7).ForeColor = Me.KEYWORD
                Styles.Item(6).ForeColor = Me.STRINGS
                ' Batch keywords come from Keywords, which must already hold text; AutoWords is
                ' sorted for the completion list.
                If Me.Keywords > "" Then
                    Me.SetKeywords(0, Me.Keywords)
                    Me.AutoWords = Me.Keywords.Split()
                    Array.Sort(Me.AutoWords)
                End If
            Case ScintillaNET.Lexer.Vb
                Me.ViewType = "VB"
                Styles.Item(3).ForeColor = Me.KEYWORD
                Styles.Item(10).ForeColor = Me.NUMBER
                Styles.Item(4).ForeColor = Me.STRINGS
                Styles.Item(1).ForeColor = Me.COMMENT
                Styles.Item(19).ForeColor = Color.DarkGray
                Styles.Item(2).ForeColor = Me.NUMBER
                Styles.Item(15).ForeColor = Me.ELEMENT
                Styles.Item(16).ForeColor = Color.Red
                Styles.Item(16).BackColor = Color.WhiteSmoke
                Me.SetKeywords(0, Me.VBWords)
                Me.SetKeywords(1, Me.VBConst)
                Me.SetMarginVB()
            Case ScintillaNET.Lexer.Cpp
                Me.ViewType = "Javascript"
                Styles.Item(16).ForeColor = Me.KEYWORD
                Styles.Item(6).ForeColor = Me.STRINGS
                Styles.Item(25).ForeColor = Me.STRINGS
                Styles.Item(4).ForeColor = Me.NUMBER
                Styles.Item(1).ForeColor = Me.COMMENT

                Me.SetKeywords(1, JSWords)
            Case ScintillaNET.Lexer.Css
                Me.ViewType = "CSS"
                Styles.Item(2).ForeColor = Me.ENTITY
                Styles.Item(3).ForeColor = Me.ENTITY
                Styles.Item(10).ForeColor = Me.ENTITY
                Styles.Item(7).ForeColor = Me.KEYWORD

                Styles.Item(12).ForeColor = Me.ENTITY
                Styles.Item(13).ForeColor = Me.STRINGS
                Styles.Item(14).ForeColor = Me.STRINGS
                Styles.Item(9).ForeColor = Me.COMMENT
            Case ScintillaNET.Lexer.Json
                Me.ViewType = "JSON"
                Styles.Item(4).ForeColor = Me.KEYWORD
                Styles.Item(11).ForeColor = Me.ENTITY
                Styles.Item(2).ForeColor = Me.STRINGS
                Styles.Item(9).ForeColor = Me.STRINGS
                Styles.Item(1).ForeColor = Me.NUMBER

                Me.SetKeywords(0, "false true null")
            Case ScintillaNET.Lexer.Xml
                Me.ViewType = "XML"
                Styles.Item(1).ForeColor = Me.KEYWORD
                Styles.Item(11).ForeColor = Me.KEYWORD
                Styles.Item(0).ForeColor = Me.NUMBER
                Styles.Item(7).ForeColor = Me.STRINGS
                Styles.Item(6).ForeColor = Me.STRINGS
                Styles.Item(10).ForeColor = Me.ENTITY
                Styles.Item(3).ForeColor = Me.ENTITY
                Styles.Item(9).ForeColor = Me.COMMENT
            Case ScintillaNET.Lexer.Html
                Me.ViewType = "HTML"
                Styles.Item(1).ForeColor = Me.KEYWORD
                Styles.Item(11).ForeColor = Me.KEYWORD
                Styles.Item(7).ForeColor = Me.STRINGS
                Styles.Item(6).ForeColor = Me.STRINGS
                Styles.Item(10).ForeColor = Me.ENTITY
                Styles.Item(3).ForeColor = Me.ENTITY
                Styles.Item(9).ForeColor = Me.COMMENT

                Styles.Item(2).ForeColor = Me.ELEMENT
                Styles.Item(8).ForeColor = Me.NUMBER

                Styles.Item(JS_KEYWORD).ForeColor = Me.KEYWORD
                Styles.Item(JS_SINGLESTRING).ForeColor = Me.STRINGS
                Styles.Item(JS_DOUBLESTRING).ForeColor = Me.STRINGS
                Styles.Item(JS_NUMBER).ForeColor = Me.NUMBER
                Styles.Item(JS_COMMENT).ForeColor = Me.COMMENT
                Styles.Item(JS_COMMENTLINE).ForeColor = Me.COMMENT

                Me.SetKeywords(1, JSWords)
            Case ScintillaNET.Lexer.Properties
                Me.ViewType = "INI"
                Styles.Item(2).ForeColor = Me.ENTITY
                Styles.Item(0).ForeColor = Me.STRINGS
                Styles.Item(5).ForeColor = Me.KEYWORD
            ' The Verilog lexer serves as the log view; StyleVerilog adds its own styling on each
            ' update.
            Case ScintillaNET.Lexer.Verilog
                Me.ViewType = "LOG"
                Styles.Item(5).ForeColor = Me.NUMBER
                Styles.Item(11).ForeColor = Me.STRINGS
                Styles.Item(2).ForeColor = Me.KEYWORD
                Me.SetKeywords(0, "State Fail Catch Enter Leave Error GET PUT POST")
            ' The Python lexer serves as an object view with folding; Text's setter also paints
            ' entities for it.
            Case ScintillaNET.Lexer.Python
                Me.ViewType = "OBJECT"
                Styles.Item(0).ForeColor = Me.KEYWORD
                Styles.Item(11).ForeColor = Me.KEYWORD
                Styles.Item(3).ForeColor = Me.STRINGS
                Styles.Item(2).ForeColor = Me.NUMBER
                Styles.Item(14).ForeColor = Me.NUMBER
                Styles.Item(1).ForeColor = Me.COMMENT

                Me.SetKeywords(1, "True False Nothing")
                Me.SetMarginFolding()
        End Select
    End Sub

    Private Sub SetMarginFolding()
        ' Folding needs these lexer properties before the margin can show fold symbols.
        Me.SetProperty("fold", "1")
        Me.SetProperty("fold.compact", "1")

        'Margin Setup
        With Me.Margins(1)
            .BackColor = Color.WhiteSmoke
            .Type = MarginType.Symbol
            ' A full mask lets every marker number draw in this margin.
            .Mask = UInteger.MaxValue
            .Sensitive = True
            .Width = 16
        End With
        ' Scintilla reserves marker numbers 25 to 31 for fold symbols.
        For A As Integer = 25 To 31
            Me.Markers.Item(A).SetForeColor(Color.CornflowerBlue)
            Me.Markers.Item(A).SetBackColor(Color.DimGray)
        Next
        Me.Markers.Item(30).Symbol = MarkerSymbol.BoxPlus
        Me.Markers.Item(31).Symbol = MarkerSymbol.BoxMinus
        Me.Markers.Item(25).Symbol = MarkerSymbol.BoxPlusConnected
        Me.Markers.Item(27).Symbol = MarkerSymbol.TCorner
        Me.Markers.Item(26).Symbol = MarkerSymbol.BoxMinusConnected
        Me.Markers.Item(29).Symbol = MarkerSymbol.VLine
        Me.Markers.Item(28).Symbol = MarkerSymbol.LCorner

        ' The control itself shows, toggles and updates folds, so no fold handlers are needed
        ' here.
        Me.AutomaticFold = AutomaticFold.Show Or AutomaticFold.Click Or AutomaticFold.Change
    End Sub

    ''' <summary>
    ''' Marker numbers defined here: 1 divider, 2 breakpoint image, 3 break-over image, 4 breakpoint
    ''' background, 5 error, 6 warning, 7 point image, 8 highlight background.
    ''' </summary>
    Private Sub SetMarginVB()
        With Me.Margins(0)
            .BackColor = Color.WhiteSmoke
            .Type = MarginType.Number
            .Cursor = MarginCursor.Arrow
        End With
        With Me.Margins(1)
            .BackColor = Color.WhiteSmoke
            .Type = MarginType.Symbol
            ' A full mask and Sensitive = True let the margin show every marker and raise
            ' MarginClick for breakpoints.
            .Mask = UInteger.MaxValue
            .Sensitive = True
            .Cursor = MarginCursor.Arrow
        End With

        With Me.Markers(2)
            .Symbol = MarkerSymbol.RgbaImage
            .DefineRgbaImage(My.Resources.break)
        End With
        With Me.Markers(3)
            .Symbol = MarkerSymbol.RgbaImage
            .DefineRgbaImage(My.Resources.breakover)
        End With
        With Me.Markers.Item(4)
            .Symbol = MarkerSymbol.Background
            .SetBackColor(Color.FromArgb(255, 210, 220))
        End With
        With Me.Markers(7)
            .Symbol = MarkerSymbol.RgbaImage
            .DefineRgbaImage(My.Resources.point)
        End With
        With Me.Markers(8)
            .Symbol = MarkerSymbol.Background
            .SetBackColor(Color.FromArgb(255, 220, 120))
        End With
        With Me.Markers(1)
            .Symbol = MarkerSymbol.Underline
            .SetBackColor(Color.Gainsboro)
        End With

        With Me.Markers(5)
            .Symbol = MarkerSymbol.RgbaImage
            .DefineRgbaImage(My.Resources.errorline)
        End With
        With Me.Markers(6)
            .Symbol = MarkerSymbol.RgbaImage
            .DefineRgbaImage(My.Resources.warnline)
        End With
    End Sub

    Private Function SetParamText(Index As Integer) As Boolean
        Dim Html As New StringBuilder
        Dim List As Boolean = False
        ' Short so that Boolean times -1 lands in a number: True is -1 in VB, so an extension
        ' method gives 1, and its first parameter, the extended instance, is skipped.
        Dim Extended As Short

        ' Methods, indexed properties and constructors each contribute one tip line when they have
        ' the argument being typed.
        For Each Info As MemberInfo In Me.ParamInfo
            Extended = Info.IsDefined(Me.Extension, False) * -1
            If Info.MemberType = MemberTypes.Method Then
                List = Me.ListMethod(Info, Extended, Index, Html)
            ElseIf Info.MemberType = MemberTypes.Property Then
                List = Me.ListParameters(DirectCast(Info, PropertyInfo).GetIndexParameters, Extended, Index, Html)
            ElseIf Info.MemberType = MemberTypes.Constructor Then
                List = Me.ListParameters(DirectCast(Info, ConstructorInfo).GetParameters, Extended, Index, Html)
            End If
            If List Then
                Html.AppendLine()
            End If
        Next

        If Html.Length Then
            ' A SortedSet drops duplicate lines from overloads that render alike and sorts the
            ' rest; lines are joined with HTML breaks.
            Dim Unique As New SortedSet(Of String)

            For Each Line As String In Html.ToString.SplitLines
                If Not Unique.Contains(Line) Then
                    Unique.Add(Line)
                End If
            Next
            If Unique.Count Then
                ' Nothing listed leaves the default False, so ShowVBParamInfo hides the tip.
                Me.HoverTip.SetTipText(Join(Unique.ToArray, "</br>"), SHToolTip.TipTypeEnum.Param)
                Return True
            Else
            End If
        Else
        End If
    End Function

    Public Sub SetSearchFlags(WholeWord As Boolean)
        If WholeWord Then
            Me.SearchFlags = SearchFlags.WholeWord
        Else
            Me.SearchFlags = SearchFlags.None
        End If
    End Sub

    Public Sub SetTestMode(Mode As Boolean)
        ' Changing the "test" constant changes which #If branches are greyed, so directives are
        ' recoloured at once.
        Me.VBTest = Mode
        VBColourDirectives()
    End Sub

    Private AutoMode As AutoModeEnum

    Private Function ShowAutoComplete(Mode As AutoModeEnum) As Boolean
        ' AutoMode is stored before showing so AutoItemSelected knows how to insert the pick.
        Me.AutoMode = Mode
        ' MinusEndsAuto is False only for CSS property names, which contain hyphens such as
        ' "background-color".
        Me.AutoBox.MinusEndsAuto = (Mode <> AutoModeEnum.CSSName)
        Me.AutoBox.ShowAuto(Me.AutoPos, 16)
        ' Callers use the visibility to decide whether to keep the list or hide it.
        Return Me.AutoBox.Visible
    End Function

    Private Function ShowBatchComplete() As Boolean
        ' Completion applies inside an unclosed "{...}" placeholder: the last "{" before the caret
        ' must follow the last space or "}". "Hello {na" offers AutoWords; all other cases return
        ' the default False.
        If CurPos.Col >= 0 Then
            Dim OpenBrace As Integer = CurPos.Line.LastIndexOf("{", CurPos.Pos)
            Dim Space As Integer = CurPos.Line.LastIndexOfAny(" }".ToCharArray, CurPos.Pos)
            If OpenBrace >= 0 And OpenBrace > Space Then
                Me.AddAutoComplete(Me.AutoWords, True)
                Return Me.ShowAutoComplete(AutoModeEnum.Batch)
            Else
            End If
        Else
        End If
    End Function

    ''' <summary>
    ''' Shows the current break line.
    ''' </summary>
    Public Sub ShowBreakLine(Index As Integer)
        ' Static per instance: the line last marked, so its markers can be cleared when the break
        ' moves.
        Static LastBreak As Integer = 0
        If Not Me.IsDisposed Then
            If LastBreak > 0 Then
                With Me.Lines(LastBreak)
                    SetMarkerState(Me.Lines(LastBreak), MarkerEnum.BreakLine, False)
                    SetMarkerState(Me.Lines(LastBreak), MarkerEnum.BreakPoint, False)
                End With
            End If
            Me.VBBreak = Index > 0
            If Me.VBBreak Then
                With Me.Lines(Index)
                    SetMarkerState(Me.Lines(Index), MarkerEnum.BreakLine, True)
                    SetMarkerState(Me.Lines(Index), MarkerEnum.BreakPoint, True)
                End With
                Me.ScrollIntoView(Index)
            End If
            LastBreak = Index
        End If
    End Sub

    Private Sub ShowHoverTip(Text As String, Position As Integer)
        ' Tips are placed at the screen point of the character position.
        Me.HoverTip.SetTipText(Text, SHToolTip.TipTypeEnum.Markers)
        Me.HoverTip.ShowTip(Me.PointToScreen(Me.PointFromPosition(Position)), True)
    End Sub

    Private Function ShowHTMLComplete() As Boolean
        If IsHTMLComplete Then
            Select Case SectionType()
                Case SectionEnum.HTML
                    ' After an unclosed "<" on the line, tag names are offered.
                    If CurPos.Pos >= 0 Then
                        Dim OpenTag As Integer = CurPos.Line.LastIndexOf("<", CurPos.Pos)
                        Dim Space As Integer = CurPos.Line.LastIndexOfAny(" >".ToCharArray, CurPos.Pos)
                        If OpenTag >= 0 And OpenTag > Space Then
                            Me.AddAutoComplete(Me.AutoHTWords, True)
                            Return Me.ShowAutoComplete(AutoModeEnum.HTTag)
                        End If
                    End If
                Case SectionEnum.CSS
                    If CurPos.Pos >= 0 Then
                        ' Selectors get tag-name suggestions; property names get the CSS list,
                        ' with the word widened over hyphens so the whole name is replaced.
                        Select Case Me.CSSAutoMode
                            Case AutoModeEnum.CSSRule
                                Me.AddAutoComplete(Me.AutoHTWords, True)
                                Return Me.ShowAutoComplete(AutoModeEnum.CSSRule)
                            Case AutoModeEnum.CSSName
                                Me.GetSelectionWord(True)
                                Me.AddAutoComplete(Me.AutoCSSWords, True)
                                Return Me.ShowAutoComplete(AutoModeEnum.CSSName)
                        End Select
                    End If
                ' Script sections get no list and fall through to False.
                Case SectionEnum.Script
            End Select
        End If
        Return False
    End Function

    Public Sub ShowLiveState(Live As Boolean, Enabled As Boolean)
        If Not Me.IsDisposed Then
            Me.BreakLive = Live
            Me.BreakMode = Enabled
            ' Enabled switches the breakpoint image and background between the active and disabled
            ' looks.
            With Me.Markers.Item(2)
                .Symbol = MarkerSymbol.RgbaImage
                If Enabled Then
                    .DefineRgbaImage(My.Resources.break)
                Else
                    .DefineRgbaImage(My.Resources.breakdis)
                End If
            End With

            With Me.Markers.Item(4)
                .Symbol = MarkerSymbol.Background
                If Enabled Then
                    .SetBackColor(Color.FromArgb(255, 210, 220))
                Else
                    .SetBackColor(Color.FromArgb(240, 230, 240))
                End If
            End With
            ' Over-images are rebuilt from scratch and, in live mode, added to every line with a
            ' breakpoint image.
            Me.MarkerDeleteAll(3)
            If Live Then
                For Each Line As Line In Me.Lines
                    If ScintillaMod.GetMarkerState(Line, ScintillaMod.MarkerEnum.BreakImage) Then
                        ScintillaMod.SetMarkerState(Line, ScintillaMod.MarkerEnum.BreakOver, True)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub ShowMarkerHover(Line As Line)
        ' Annotation text wins over breakpoint messages, and the over-marker wins over the plain
        ' breakpoint.
        If Line.AnnotationText > "" Then
            ShowHoverTip(Line.AnnotationText, Line.Position)
        ElseIf ScintillaMod.GetMarkerState(Line, ScintillaMod.MarkerEnum.BreakOver) Then
            Me.ShowHoverTip("Script Not running In debug, breakpoint Not active", Line.Position)
        ElseIf ScintillaMod.GetMarkerState(Line, ScintillaMod.MarkerEnum.BreakImage) Then
            If Me.BreakMode Then
                Me.ShowHoverTip("Script Is running In debug, breakpoint Is active", Line.Position)
            Else
                Me.ShowHoverTip("Breakpoints are disabled, breakpoint Not active", Line.Position)
            End If
        End If
    End Sub

    Private Function ShowVBAutoDefault() As Boolean

        Dim Name As String = ""
        Dim IsDot As Boolean = False
        ' Inside "With Obj", typing ".Na" leaves Name empty, so it becomes "Obj" and IsDot is set,
        ' asking the host for the members of Obj.
        GetVBAutoName(Name, IsDot)

        If VBWith > "" And (Name = "" Or Name.StartsWith(".")) Then
            Name = VBWith & Name
            IsDot = True
        End If

        Dim List As New List(Of String)

        ' The host's list comes first and carries the current word; after a dot it is the only
        ' source besides nothing else.
        RaiseEvent AutoListNeeded(Name, CurPos.Word, VBScope, IsDot, List)
        Me.AddAutoComplete(List.ToArray, True)

        ' Document names and keywords are added only in the editor and only outside member access;
        ' phrases and constants are added whenever there is no dot.
        If Not (IsConsole Or IsDot) Then
            Me.AddAutoComplete(AutoVBNames.ToArray)
            Me.AddAutoComplete(AutoVBWords)
        End If

        If Not IsDot Then
            Me.AddAutoComplete(AutoVBPhrases)
            Me.AddAutoComplete(AutoVBConst)
        End If
        Return ShowAutoComplete(AutoModeEnum.VB)
    End Function

    Private Function ShowVBAutoDirective() As Boolean
        ' The filter text includes the "#" before the word, matching AutoVBHashes entries.
        AutoBox.AddAuto(AutoVBHashes, $"{CurPos.Pre()}{CurPos.Word}")
        Return ShowAutoComplete(AutoModeEnum.VB)
    End Function

    Private Function ShowVBAutoImports() As Boolean
        Dim List As New List(Of String)
        ' The host supplies namespaces for an Imports line.
        RaiseEvent AutoSpecialNeeded("Imports", List)
        Me.AddAutoComplete(List.ToArray, True)
        Return ShowAutoComplete(AutoModeEnum.VB)
    End Function

    Private Function ShowVBComplete() As Boolean
        ' Order matters: an Imports line wins over a directive, which wins over general
        ' completion.
        If IsVBImports() Then
            Return ShowVBAutoImports()
        ElseIf IsVBDirective() Then
            Return ShowVBAutoDirective()
        ElseIf IsVBComplete() Then
            Return ShowVBAutoDefault()
        Else
            Return False
        End If
    End Function

    Private Sub ShowVBHoverInfo(Line As Line, Pos As Integer)
        ' Only a non-empty name is sent; the host returns tip HTML through the ByRef argument, and
        ' an empty result shows nothing.
        Dim Name As String = VBName(Line, Pos)
        If Not Name = "" Then
            Dim Html As String = ""
            RaiseEvent HoverInfoNeeded(Name, VBScope, Html)
            If Html > "" Then
                Me.ShowHoverTip(Html, Pos)
            End If
        End If
    End Sub

    Private Sub ShowVBParamInfo()
        ' Static per instance: the method name whose signatures ParamInfo holds, so the host is
        ' queried only when the name changes. It is set only after a tip is shown, so a failed
        ' lookup is retried on the next key.
        Static LastInfo As String = ""

        Dim Start As Integer
        Dim Index As Integer

        ' Comment and directive lines get no parameter tip.
        If Not Regex.IsMatch(CurPos.Line, "^\s*['|#]") Then
            Dim Param As String = GetVBInfoName(Start, Index)
            If Not Param = "" Then
                If Param <> LastInfo Then
                    Me.ParamInfo.Clear()
                    RaiseEvent MethodInfoNeeded(Param, VBScope, Me.ParamInfo)
                End If
                If Me.ParamInfo.Count Then
                    If SetParamText(Index) Then
                        ' CurrentPosition - 1 - CurPos.Pos is where the trimmed line begins in the
                        ' document, so adding Start places the tip at the opening bracket.
                        Dim X As Integer = Me.CurrentPosition - CurPos.Pos + Start - 1
                        Dim Pos As Point = Me.PointToScreen(Me.PointFromPosition(X))
                        Me.HoverTip.ShowTip(Pos, True)
                        LastInfo = Param
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Every path that does not show a tip ends here and hides it.
        Me.HoverTip.Hide()
    End Sub

    Public Sub SortCode()
        If Me.Lexer = ScintillaNET.Lexer.Vb Then
            Dim Position As Integer = Me.SelectionStart

            ' The whole text is replaced by the sorted version, then reindented down to the last
            ' visible line and given fresh dividers.
            Me.TargetStart = 0
            Me.TargetEnd = Me.TextLength
            Me.ReplaceTarget(ScriptSort.SortMethods(Me.TargetText))
            Me.VBIndentLines(Me.LastVisibleLine)
            SetDividerMarkers()
            ' The numeric caret offset is restored, not the caret's place in the moved code.
            Me.SelectionStart = Position
        End If
    End Sub

    Private Sub StartAutoComplete()
        ' CurPos must be fresh before any Show* helper reads it.
        GetSelectionInfo()

        Select Case Me.Lexer
            Case ScintillaNET.Lexer.Html
                If ShowHTMLComplete() Then Exit Sub
            Case ScintillaNET.Lexer.Batch
                If ShowBatchComplete() Then Exit Sub
            Case ScintillaNET.Lexer.Vb
                ' For VB, the scope and parameter tip are refreshed on every keystroke before the
                ' list is considered.
                Me.GetVBScope(Me.CurrentLine)
                Me.ShowVBParamInfo()
                If Me.ShowVBComplete() Then
                    Exit Sub
                End If
        End Select
        ' Any path that did not keep a list open hides it.
        Me.AutoBox.Hide()
    End Sub

    ''' <summary>
    ''' Scans left from Start - 1 and returns where the dotted expression begins. Strings and
    ''' bracketed groups are skipped; an unmatched "(" or a VBMIN character ends the scan. For "x =
    ''' Foo(a).Bar" with Start 14 it stops at the space at 3 and returns 4, giving "Foo(a).Bar".
    ''' </summary>
    Private Function StartVBName(Text As String, Start As Integer) As Integer
        Dim Str As Boolean = False
        Dim Bra As Boolean = False
        Dim Min As Integer = 0

        For Min = Start - 1 To 0 Step -1
            Select Case Text.Chars(Min)
                Case """"c
                    Str = Not Str
                Case ")"c
                    If Not Str Then Bra = True
                Case "("c
                    If Bra = False And Str = False Then
                        Exit For
                    ElseIf Not Str Then
                        Bra = False
                    End If
                Case Else
                    If Str = False And Bra = False Then
                        If VBMIN.Contains(Text.Chars(Min)) Then
                            Exit For
                        End If
                    End If
            End Select
        Next

        ' If the scan reaches the line start, Min ends at -1 and the result is 0.
        Return Min + 1
    End Function

    ''' <summary>
    ''' Scans left from the caret column, counting top-level commas into the caller's Index until
    ''' the unmatched "(" whose column it returns. Without one the function returns the default 0,
    ''' which GetVBInfoName treats as no bracket.
    ''' </summary>
    Private Function StartVBParam(ByRef Index As Integer) As Integer
        Dim Str As Boolean = False
        Dim Bra As Boolean = False
        Dim Prev As Char
        Dim Min As Integer

        For Min = CurPos.Pos To 0 Step -1
            Prev = CurPos.Line.Chars(Min)
            Select Case Prev
                Case """"c
                    Str = Not Str
                Case ")"c
                    If Not Str Then Bra = True
                Case "("c
                    If Bra = False And Str = False Then
                        Return Min
                    ElseIf Not Str Then
                        Bra = False
                    End If
                Case ","c
                    If Str = False And Bra = False Then
                        Index += 1
                    End If
            End Select
        Next
    End Function

    Public Sub StyleBatch()
        ' Each "{word}" in the visible range gets the keyword style (7) when the word is in
        ' AutoWords, otherwise the string style (6).
        For Each Mat As Match In Regex.Matches(
            Me.GetTextRange(CurPos.Start, CurPos.Length), "{\S+}")
            Me.StartStyling(CurPos.Start + Mat.Index)
            If Me.AutoWords.Contains(Mat.Value.Trim("{"c, "}"c)) Then
                Me.SetStyling(Mat.Length, 7)
            Else
                Me.SetStyling(Mat.Length, 6)
            End If
        Next
    End Sub

    Private Sub StyleHTML()
        ' The !DOCTYPE word and the 8 characters after it get their own styles when found in the
        ' visible text.
        Me.TargetStart = Me.Lines.Item(Me.FirstVisibleLine).Position
        Me.TargetEnd = Me.Lines.Item(Me.LastVisibleLine).Position

        Dim Doctype As Integer = Me.TargetText.IndexOf("!DOCTYPE")
        If Doctype > 0 Then
            Me.StartStyling(Doctype)
            Me.SetStyling(8, 6)
            Me.StartStyling(Doctype + 9)
            Me.SetStyling(8, 10)
        End If

        Me.TargetStart = 0
        Me.TargetEnd = Me.Lines.Item(Me.FirstVisibleLine).Position
        Dim CSSOpen As Integer = Me.TargetText.LastIndexOf("<style>")
        Dim CSSClose As Integer = Me.TargetText.LastIndexOf("</style>")

        Dim CSSIn As Boolean = False
        Dim CSSinComment As Integer = 0
        Dim CSSComFinish As Integer = 0

        If CSSOpen > CSSClose Then
            CSSIn = True
            Me.TargetStart = CSSOpen
            CSSOpen = Me.TargetText.LastIndexOf("/*")
            CSSClose = Me.TargetText.LastIndexOf("*/")

            If CSSOpen > CSSClose Then
                ' CSSinComment is both a flag and a position: -1 means a comment is carried in
                ' from above, and any non-zero value means "in comment".
                CSSinComment = -1
            End If
        End If

        For A As Integer = Me.FirstVisibleLine To Me.LastVisibleLine
            Dim Line As Line = Me.Lines(A)
            If Line.Text.Contains("</style>") Then
                CSSIn = False
            ElseIf CSSIn Then
                Dim Text As String = Line.Text.Trim
                If Text.Length Then
                    ' Every non-blank CSS line is reset to the default style before rule, property
                    ' and comment styles are painted over it.
                    Me.StartStyling(Line.Position)
                    Me.SetStyling(Line.Length, CSS_DEFAULT)

                    If CSSinComment Then
                        CSSinComment = Line.Position + Line.Indent
                    ElseIf Text.Contains("/*") Then
                        CSSinComment = Line.Position + Line.Indent + Text.IndexOf("/*")
                    End If
                    If Text.Contains("*/") Then
                        Me.StartStyling(CSSinComment)

                        CSSComFinish = Text.IndexOf("*/") + 2
                        Me.SetStyling(CSSComFinish, CSS_COMMENT)
                        CSSinComment = 0
                    Else
                        CSSComFinish = 0
                    End If
                    If CSSinComment Then
                        Me.StartStyling(CSSinComment)
                        Me.SetStyling(Text.Length, CSS_COMMENT)
                    ElseIf CSSComFinish < Text.Length Then
                        Dim Attr As Integer = 0
                        ' Lines ending in "," or "{" are selector lines; the selector up to the
                        ' first space, comma or brace gets the rule style.
                        If ",{".Contains(Text.Last) Then
                            Me.StartStyling(Line.Position + Line.Indent)
                            Attr = Text.IndexOfAny(" ,{".ToCharArray)
                            Me.SetStyling(Attr, CSS_RULE)
                        ElseIf Text.Contains(":") Then
                            Me.StartStyling(Line.Position + Line.Indent)
                            Attr = Text.IndexOf(":")

                            ' In a property line, the name before ":" is styled as known or
                            ' unknown, so "  color: red;" styles "color" as CSS_ATTRIBUTE.
                            If AutoCSSWords.Contains(Text.Substring(0, Attr)) Then
                                Me.SetStyling(Attr, CSS_ATTRIBUTE)
                            Else
                                Me.SetStyling(Attr, CSS_UNKNOWN)
                            End If
                        End If
                    End If
                End If
            ElseIf Line.Text.Contains("<style>") Then
                CSSIn = True
            End If
        Next
    End Sub

    Private Sub StyleVB()
        For A As Integer = Me.FirstVisibleLine To Me.LastVisibleLine
            Dim Line As Line = Me.Lines(A)
            ' Directive lines take style 15, coloured ELEMENT for VB; the last character of each
            ' line is left unstyled.
            If Line.Text.TrimStart.StartsWith("#") Then
                Me.StartStyling(Line.Position)
                Me.SetStyling(Line.Length - 1, 15)
            End If
        Next
    End Sub

    Private Sub StyleVerilog()
        For A As Integer = Me.FirstVisibleLine To Me.LastVisibleLine
            Dim Code As Line = Me.Lines(A)
            ' Tab-indented continuation lines take style 2, coloured KEYWORD for this view.
            If Code.Text.StartsWith(vbTab) Then
                Me.StartStyling(Code.Position + Code.Indent)
                Me.SetStyling(Code.Length - Code.Indent - 1, 2)
            Else
                Dim Start As Integer = Code.Position
                ' Other lines split on whitespace into at most three pieces, and pieces not ending
                ' in ":" take style 11. "Error: bad input here" leaves "Error:" alone and styles
                ' "bad" and "input here".
                For Each Word As String In Code.Text.Split(WhiteSpace, 3)
                    If Not Word.EndsWith(":") Then
                        Me.StartStyling(Start + Code.Indent)
                        Me.SetStyling(Word.Length, 11)
                    End If
                    Start += Word.Length + 1
                Next
            End If
        Next
    End Sub

    Public Function Version() As String
        ' Reads the quoted value of a "#Const Ver" directive, case-insensitively; the lazy group
        ' stops at the first closing quote.
        Dim Mat As Match = Regex.Match(Me.Text(), "#const ver ?= ?""(.*?)""", RegexOptions.IgnoreCase)
        If Mat.Success Then
            Return Mat.Groups.Item(1).Value
        Else
            Return ""
        End If
    End Function

    Private Sub TextTimer_Tick(sender As Object, e As EventArgs) Handles TextTimer.Tick
        ' Runs once typing pauses: refreshes declared names, drops breakpoints that no longer sit
        ' in a body, and snapshots the text.
        TextTimer.Stop()
        VBGetScopeNames()
        VBCheckBreakpoints()
        SaveUndo()

        ' Scintilla's own undo history is emptied after each snapshot, leaving the file-backed
        ' list as the undo record; the autosave countdown then starts.
        Me.EmptyUndoBuffer()
        SaveTimer.Start()
    End Sub

    Public Sub UncommentLines()
        VBCommentLines(False)
    End Sub

    Public Sub Undo()
        If Me.CanUndo Then
            UndoRedo(-1)
        End If
    End Sub

    Private Sub UndoRedo(Direct As Integer)
        ' Updating keeps the restore from starting TextTimer, which would otherwise snapshot the
        ' restored text as a new slot.
        Me.Updating = True
        Me.UndoIndex += Direct
        With Me.UndoBuffer(Me.UndoIndex)
            MyBase.Text = .Text
            Me.FirstVisibleLine = .Top
            Me.GotoPosition(.Pos)
            RaiseEvent DocumentUndoChanged()
        End With
        Me.Updating = False
    End Sub

    Private Sub UpdateVBParamInfo()
        ' Refreshes only a parameter tip that is already showing, not marker or hover tips.
        If Me.HoverTip.TipType = SHToolTip.TipTypeEnum.Param Then
            GetSelectionInfo()
            ShowVBParamInfo()
        End If
    End Sub
#End Region

#Region "VB"

    Private Function VarState(Arr() As String, Vars As Dictionary(Of String, Object)) As Boolean
        ' Arr holds the lower-cased words of the directive. CInt(True) is -1, so T is 2 after
        ' "Not" and 1 otherwise, pointing at the constant's name.
        Dim T As Integer = 1 - CInt(Arr(1) = "not")
        Dim Found As Boolean

        Dim Key As String = Arr(T)
        ' An undefined constant gives False, even after "Not".
        If Vars.ContainsKey(Key) Then
            Dim Value As Object = Vars(Key)

            ' A bare name, or a name followed by "Then", is tested for truth; otherwise the
            ' late-bound comparison uses the word after the operator, so "#if ver >= 2 then" with
            ' ver defined as "3" is True.
            If Arr.Last = Key Then
                Found = CBool(Value)
            Else
                Select Case Arr(T + 1)
                    Case ">"
                        Found = Value > Arr(T + 2)
                    Case "<"
                        Found = Value < Arr(T + 2)
                    Case "="
                        Found = Value = Arr(T + 2)
                    Case "<="
                        Found = Value <= Arr(T + 2)
                    Case ">="
                        Found = Value >= Arr(T + 2)
                    Case "<>"
                        Found = Value <> Arr(T + 2)
                    Case "then"
                        Found = CBool(Value)
                End Select
            End If
            ' After "Not" the result is inverted.
            If T = 1 Then
                Return Found
            Else
                Return Not Found
            End If
        Else
            Return False
        End If
    End Function

    Private Sub VBAfterLineChange(Line As Integer)
        ' Skipped in console and read-only modes. Updating keeps these rewrites from starting
        ' TextTimer.
        If Not (Me.IsConsole Or Me.[ReadOnly]) Then
            Me.Updating = True
            VBFormatLine(Line)
            Me.VBIndentLines(Me.LastVisibleLine)
            Me.VBColourDirectives()
            ' After Enter, the caret moves past the new line's indentation, which VBIndentLines
            ' has just set.
            If Me.LastKeycode = Keys.Enter Then
                Me.SelectionStart += Me.Lines(Me.CurrentLine).Indent
            End If
            Me.Updating = False
        End If
    End Sub

    Private Sub VBCheckBreakpoints()
        ' Breakpoints whose lines no longer lie in a method body lose their image and background
        ' markers and leave the scroll panel's list.
        For Each Line As Line In Me.Lines
            If GetMarkerState(Line, MarkerEnum.BreakImage) Then
                If Not Me.CanAddBreakpoint(Line.Index) Then
                    SetMarkerState(Line, MarkerEnum.BreakImage, False)
                    SetMarkerState(Line, MarkerEnum.breakBack, False)
                    Me.SciScroll.Breaks.Remove(Line.Index)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Colours any conditionally directed lines.
    ''' </summary>
    Private Sub VBColourDirectives()
        ' One pass over all lines. #Const adds a lower-cased name and the fourth word as its
        ' value, and the first definition wins; "test" is predefined from VBTest.
        Dim Defines As New Dictionary(Of String, Object)
        Dim Directive() As String = {}
        Dim Exclude As Boolean = False

        Me.IndicatorCurrent = IndicatorEnum.Conditionals
        Me.IndicatorClearRange(0, Me.TextLength)

        Defines.Add("test", Me.VBTest)
        For Each Line As Line In Me.Lines
            Dim Text As String = Line.Text.Trim
            If Text.StartsWith("#") Then
                Directive = Text.ToLower.Split
                ' #If and #ElseIf set the exclusion from VarState, #Else flips it, and any "#end"
                ' line clears it; lines while excluded get the grey Conditionals indicator.
                Select Case Directive.First
                    Case "#const"
                        If Not Defines.ContainsKey(Directive(1)) Then
                            Defines.Add(Directive(1), Directive(3))
                        End If
                    Case "#if"
                        Exclude = Not VarState(Directive, Defines)
                    Case "#elseif"
                        Exclude = Not VarState(Directive, Defines)
                    Case "#else"
                        Exclude = Not Exclude
                    Case "#end"
                        Exclude = False
                End Select
            ElseIf Exclude Then
                Me.IndicatorFillRange(Line.Position, Line.Length - 1)
            End If
        Next
    End Sub

    Private Sub VBCommentLines(Comment As Boolean)
        ' The target covers whole lines from the selection's first line to its last.
        Me.TargetStart = Me.Lines(Me.LineFromPosition(Me.SelectionStart)).Position
        Me.TargetEnd = Me.Lines(Me.LineFromPosition(Me.SelectionEnd)).EndPosition

        Dim Text As String = ""
        For Each Source As String In Me.TargetText.SplitLines
            ' Leading tabs, spaces and apostrophes are all stripped, so commenting adds one
            ' apostrophe and uncommenting removes every one: "  ' x = 1" becomes "x = 1" or "'x =
            ' 1". Blank lines stay blank.
            Dim Str As String = Source.TrimStart(Me.TrimLine)
            If Str > "" Then
                If Comment Then
                    Text &= $"'{Str}"
                Else
                    Text &= $"{Str}"
                End If
            End If
            Text &= vbLf
        Next
        Me.ReplaceTarget(Text)
        Me.SelectionEnd = Me.SelectionStart + Text.Length - 1
        ' Indentation removed above is rebuilt by VBIndentLines, and dividers are redrawn.
        Me.VBIndentLines(Me.LastVisibleLine)
        Me.SetDividerMarkers()
    End Sub

    Private Sub VBEvaluateLine(Ctrl As Boolean)
        ' Enter has already moved the caret, so the command is the line above it. A repeated
        ' command is not added again and does not reset VBIndex.
        Dim Line As String = Me.Lines(Me.CurrentLine - 1).Text.Trim
        If Not Me.VBHistory.Contains(Line) Then
            Me.VBHistory.Add(Line)
            Me.VBIndex = Me.VBHistory.Count
        End If
        RaiseEvent EvaluateNeeded(Line, Ctrl)
    End Sub

    Private Function Limit(Text As String) As Integer
        ' Last valid index of Text.
        Return Text.Length - 1
    End Function

    Private Sub VBFormatLine(Index As Integer)
        GetVBScope(Index)
        Dim Line As Line = Me.Lines(Index)
        Dim Parts As New List(Of String)
        Dim Word As String = ""
        ' A line feed is appended so EndOfQuote and the end-of-line case always find a terminator.
        Dim Code As String = Line.Text.Trim(TrimEnds) & vbLf

        ' Splits the line into words, single-character operators, whole string literals and a
        ' trailing comment; spaces and tabs only separate tokens.
        For A As Integer = 0 To Limit(Code)
            Dim C As Char = Code.Chars(A)
            If Me.IsVBFormatChar(C) Then
                If Word > "" Then
                    Parts.Add(Word)
                    Word = ""
                End If
                Select Case C
                    Case vbTab, " "
                    Case Chr(34) '"
                        Dim Finish As Integer = EndOfQuote(Code, A)
                        Parts.Add(Code.Substring(A, Finish - A))
                        ' The loop's Next adds one, so A resumes right after the closing quote.
                        A = Finish - 1
                    Case "'"c
                        ' The comment runs to the end, minus the appended line feed; setting A to
                        ' the length ends the loop.
                        Parts.Add(Code.Substring(A, Code.Length - A - 1))
                        A = Code.Length
                    Case vbLf
                        Exit For
                    Case Else
                        Parts.Add(C)
                End Select
            Else
                Word &= C
            End If
        Next

        Dim Text As New StringBuilder
        If Parts.Count Then
            ' An If or ElseIf line without " then" gets "Then" appended, so "if x=1" becomes "If x
            ' = 1 Then".
            If Regex.IsMatch(Parts.First, "^if$|^elseif$", RegexOptions.IgnoreCase) Then
                If Not Regex.IsMatch(Line.Text, " then", RegexOptions.IgnoreCase) Then
                    Parts.Add("Then")
                End If
            End If

            ' A line like "<Serializable>" is an attribute list, whose tokens are joined without
            ' spaces.
            Dim TypeList As Boolean = Parts.First = "<" And Parts.Last = ">"

            Dim Q As String = ""
            Dim Add As Boolean = False
            For Each Item As String In Parts
                Add = False
                ' "=" is spaced except after another operator, which keeps "<=" and "+=" joined,
                ' or after ":" for named arguments.
                If Item = "=" Then
                    If Not Q.EndsWith(":") Then
                        Add = Not "+-/\*&<>".Contains(Q)
                    End If
                ElseIf Item = "(" Then
                    ' Contains does a substring test, so "(" gets a space after If, ElseIf, And,
                    ' Or, Xor and operators, and also after any other token that is a piece of
                    ' that string.
                    Add = "elseifandxor+-/\*&<>=".Contains(Q)
                ElseIf Item = ")" Then
                    Add = "+-/\*&<>=".Contains(Q)
                ElseIf ",.".Contains(Item) Then
                    Add = False
                ElseIf "<>".Contains(Item) Then
                    ' ">" right after "<" forms "<>" and is not spaced; attribute brackets are
                    ' never spaced.
                    Add = Not (Q = "<" And Item = ">" Or TypeList)
                ElseIf Item.StartsWith("'"c) Then
                    Add = Q > ""
                ElseIf IsNumeric(Item) Then
                    ' A number directly after "-" stays attached to it.
                    Add = Q <> "-"
                ElseIf "+-/\*&<>".Contains(Item) Then
                    Add = True
                ElseIf Item.StartsWith(Chr(34)) Then '"
                    Add = True
                ElseIf Item.StartsWith(".") And Q > "" Then
                    ' A member access is joined to a preceding ")" or string but spaced after
                    ' other tokens.
                    Add = Not ")""".Contains(Q.Last)
                Else
                    ' Other words get their case corrected and are spaced, unless first on the
                    ' line or inside an attribute list.
                    Me.SetItemCase(Parts.First, Q, Item)
                    Add = Not TypeList And Q > ""
                End If

                ' Nothing is spaced directly after an opening parenthesis.
                If Add And Q <> "(" Then
                    Text.Append(" ")
                End If
                Text.Append(Item)
                Q = Item.ToLower

            Next

        End If

        Dim Src As String = Code.TrimEnd(CChar(vbLf))
        Dim Formatted As String = Text.ToString
        ' Only the text after the indentation is replaced, and only if formatting changed it, so
        ' unchanged lines create no edit.
        If Me.IsVBLineChanged(Src, Formatted) Then
            Dim Pos As Integer = Line.Position + Line.Indent
            Me.SetTargetRange(Pos, Pos + Src.Length)
            Me.ReplaceTarget(Formatted)
        End If
        Line = Nothing
    End Sub

    Private Sub VBGetScopeNames()
        Me.AutoVBNames.Clear()
        Dim DeclareAdd As Boolean = True

        Dim Line As Integer = 0
        ' Module-level names come from the top of the text down to the first Sub or Function line;
        ' declarations inside Structure or Enum blocks are skipped, since their members are not
        ' top-level names.
        For Line = 0 To Me.Lines.Count - 1
            With Me.Lines(Line)
                If Regex.IsMatch(.Text, "\b(?:function|sub) ", RegexOptions.IgnoreCase) Then
                    Exit For
                Else
                    If DeclareAdd Then
                        Me.AddDeclareNames(.Text)
                    End If
                    If Regex.IsMatch(.Text, "\b(?:structure|enum) ", RegexOptions.IgnoreCase) Then
                        DeclareAdd = False
                    ElseIf Regex.IsMatch(.Text, "\bend (?:structure|enum)\b", RegexOptions.IgnoreCase) Then
                        DeclareAdd = True
                    End If
                End If
            End With
        Next
        ' If the caret is at or below that first method, locals are gathered from the caret upward
        ' to the enclosing Sub, Function or Property header.
        If Me.CurrentLine >= Line Then
            For Line = Me.CurrentLine To 0 Step -1
                With Me.Lines(Line)
                    Me.AddDeclareNames(.Text)
                    If Regex.IsMatch(.Text, "\b(?:function|sub|property) ", RegexOptions.IgnoreCase) Then
                        Exit For
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the expected indentation from the start of the enclosing block through to the minimum index
    ''' </summary>
    ''' <param name="Minimum">Lines after this index are indented until one already has the expected indentation.</param>
    Private Sub VBIndentLines(Minimum As Integer)

        ' Finds where to start from the first visible line upward: a member header means starting
        ' at depth 1, and a Module or Class line means depth 0 from that line.
        Dim St As Integer = 0
        Dim Level As Integer = 0
        Dim Indent As Integer = 0

        For St = ScintillaMod.FirstVisibleIndex(Me) To 0 Step -1
            Dim Text As String = Me.Lines(St).Text.Trim
            If Regex.IsMatch(Text, "^(?:structure|enum|function|sub|property) ", RegexOptions.IgnoreCase) Then
                Level = 1
                Indent = 1
                Exit For
            ElseIf Regex.IsMatch(Text, "^(?:module|class) ", RegexOptions.IgnoreCase) Then
                Exit For
            End If
        Next

        ' Openers indent the lines after them, closers drop a level before their own line, and
        ' VBOut lines sit one level out. "Sub A()" under a module gets 2 columns, its body 4, and
        ' End Sub 2 again.
        For A As Integer = St To Me.Lines.Count - 1
            With Me.Lines(A)
                Dim Text As String = .Text.Trim
                If Regex.IsMatch(Text, Me.VBStart, RegexOptions.IgnoreCase) Then
                    Level = Indent
                    Indent += 1
                ElseIf Regex.IsMatch(Text, Me.VBEnd, RegexOptions.IgnoreCase) Then
                    Indent -= 1
                    Level = Indent
                ElseIf Regex.IsMatch(Text, Me.VBOut, RegexOptions.IgnoreCase) Then
                    Level = Indent - 1
                Else
                    Level = Indent
                End If
                Dim Dent As Integer = Level * Me.TabWidth
                ' Up to Minimum every line is rewritten; beyond it the walk stops at the first
                ' line already correct, so small edits touch few lines.
                If A > Minimum Then
                    If .Indentation = Dent Then
                        Exit For
                    Else
                        .Indentation = Dent
                    End If
                Else
                    .Indentation = Dent
                End If
            End With
        Next
    End Sub

    Private Sub VBInsertCompletion()

        Dim Text As String = ""
        Dim Close As String = ""

        ' The line above the new line decides which closer to add, by its leading keyword.
        Dim Match As Match = Regex.Match(
            Me.Lines.Item(Me.CurrentLine - 1).Text,
            "^\s*(for |if |do|while |with |using |try|module |class |sub |function |property |get|set|structure |enum |#if )",
            RegexOptions.IgnoreCase)
        Select Case Match.Value.Trim.ToLower
            Case "for"
                Text = $"{vbLf}Next"
                Close = "next"
            Case "if"
                Text = $"{vbLf}End If"
                Close = "end if"
            Case "do"
                Text = $"{vbLf}Loop"
                Close = "loop"
            Case "while"
                Text = $"{vbLf}End While"
                Close = "end while"
            Case "with"
                Text = $"{vbLf}End With"
                Close = "end with"
            Case "using"
                Text = $"{vbLf}End Using"
                Close = "end using"
            ' Try also gets a Catch clause and an empty line before End Try.
            Case "try"
                Text = $"{vbLf}Catch ex As Exception{vbLf}{vbLf}End Try"
                Close = "end try"
            Case "module"
                Text = $"{vbLf}End Module"
                Close = "end module"
            Case "class"
                Text = $"{vbLf}End Class"
                Close = "end class"
            Case "sub"
                Text = $"{vbLf}End Sub"
                Close = "end sub"
            Case "function"
                Text = $"{vbLf}End Function"
                Close = "end function"
            Case "property"
                Text = $"{vbLf}End Property"
                Close = "end property"
            Case "get"
                Text = $"{vbLf}End Get"
                Close = "end get"
            Case "set"
                Text = $"{vbLf}End Set"
                Close = "end set"
            Case "structure"
                Text = $"{vbLf}End Structure"
                Close = "end structure"
            Case "enum"
                Text = $"{vbLf}End Enum"
                Close = "end enum"
            Case "#if"
                Text = $"{vbLf}#End If"
                Close = "#end if"
            Case Else
        End Select
        ' The closer is inserted after the caret, so the caret stays on the blank line inside the
        ' block; it is skipped when the block already has its closer below.
        If Not Text = "" AndAlso Me.CanInsertCompletion(Match.Value.TrimStart.ToLower, Close) Then
            Me.InsertText(Me.CurrentPosition, Text)
        End If
    End Sub

    Private Function VBName(Line As Line, Pos As Integer) As String
        Dim St As Integer, Mp As Integer, En As Integer

        ' A selection wins over the expression under the position.
        Dim Text As String = Me.SelectedText
        If Text.Length Then
            Return Text
        Else
            If Line.Length Then
                Mp = Pos - Line.Position
                ' The expression runs from the start StartVBName finds to the next VBMAX
                ' character. For "x = Foo.Bar(1)" hovered at "B", the result is "Foo.Bar"; a
                ' position on a delimiter, or no delimiter to the right, gives "".
                St = Me.StartVBName(Line.Text, Mp)
                En = Line.Text.IndexOfAny(VBMAX, Mp)
                If En > St And Mp < En Then
                    Return Line.Text.Substring(St, En - St)
                End If
            End If
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns a Name from the current cursor position.
    ''' </summary>
    ''' <returns>VBName for current scope or Empty String</returns>
    Public ReadOnly Property VBNameAtCursor() As String
        Get
            ' Uses the caret position instead of the mouse position.
            Return Me.VBName(Me.Lines(Me.CurrentLine), Me.CurrentPosition)
        End Get
    End Property

    ''' <summary>
    ''' Shows the previous command.
    ''' </summary>
    ''' <param name="Add">Adds to the scope index, iterating to previous commands.</param>
    Public Sub VBShowHistory(Add As Integer)
        ' The index wraps both ways: below 0 it jumps to the newest entry, and past the newest to
        ' the oldest. The current line's text is replaced by the entry and the caret goes to the
        ' line end.
        If Me.VBHistory.Count Then
            Me.VBIndex += Add
            If Me.VBIndex < 0 Then
                Me.VBIndex = Me.VBHistory.Count - 1
            ElseIf Me.VBIndex = Me.VBHistory.Count Then
                Me.VBIndex = 0
            End If
            With Me.Lines(Me.CurrentLine)
                Me.SelectionStart = .Position
                Me.SelectionEnd = .EndPosition
                Me.ReplaceSelection(Me.VBHistory(Me.VBIndex))
                Me.SelectionStart = .EndPosition
            End With
        End If
    End Sub

#End Region

#Region "Overrides"

    Public Shadows Property WordWrap As Boolean
        Get
            ' Any wrap mode other than None reads as True; setting True wraps at whitespace.
            Return Me.WrapMode <> WrapMode.None
        End Get
        Set(value As Boolean)
            If value Then
                Me.WrapMode = WrapMode.Whitespace
            Else
                Me.WrapMode = WrapMode.None
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the current word in the control.
    ''' </summary>
    ''' <param name="WordChars">False to extend beyond non-word characters.</param>
    Public Shadows ReadOnly Property WordAtCursor(Optional WordChars As Boolean = True) As String
        Get
            ' WordChars is passed straight to Scintilla's word start and end lookups;
            ' InsertClosing passes False to look at the punctuation around the caret.
            Dim Pos As Integer = Me.CurrentPosition
            Dim St As Integer = Me.WordStartPosition(Pos, WordChars)
            Dim En As Integer = Me.WordEndPosition(Pos, WordChars)
            Return Me.GetTextRange(St, En - St)
        End Get
    End Property

#End Region

End Class
