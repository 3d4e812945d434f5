Option Strict On
Option Explicit On
Option Infer Off
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Reflection
Partial Public Class SHEditor
	Inherits UserControl

#Region "Events"
	Private Const VBLIMIT As String = " <>+-=*/&," & vbTab & vbLf
#End Region
#Region "Fields"

#End Region
#Region "Static enums, types, Subs & Functions"
	Public Delegate Sub AfterChangeEventHandler()
	Public Delegate Sub CompileNeededEventHandler()
	Public Delegate Sub EventListNeededEventHandler(Name As String, Word As String, Method As String, ByRef List As List(Of String))
	Public Delegate Sub HoverNeededEventHandler(Name As String, Method As String, Calc As Boolean, ByRef Html As String)
	Public Delegate Sub KeyDownEventHandler(sender As Object, e As KeyEventArgs)
	Public Delegate Sub KeyUpEventHandler(sender As Object, e As KeyEventArgs)
	Public Delegate Sub MethodNeededEventHandler(Name As String, Method As String, ByRef Info As List(Of MemberInfo))
	Public Delegate Sub PositionChangedEventHandler(Line As Integer, Column As Integer)
	Public Delegate Sub TextChangedEventHandler()
	Public Delegate Sub TypeListNeededEventHandler(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String))
	Public Delegate Sub UndoChangedEventHandler()

	Private Structure BreakStruct
		Public Index As Integer
		Public Hash As Integer
	End Structure
	Private Structure CurrentPos
		Public LineIndex As Integer
		Public LineCount As Integer
		Public LineStart As Integer
		Public SelStart As Integer
		Public CaretPos As Integer
		Public Last As String
		Public Text As String
	End Structure
	Private Structure HistoryPos
		Public Start As Integer
		Public ScrollY As Integer
	End Structure
	Private Enum ReplaceOptions As Integer
		None = 0
		Clear = 1
		AutoWord = 2
		ResetUndo = 4
		Selection = 8
	End Enum
	Private Structure ScrPos
		Public Start As Integer
		Public Finish As Integer
		Public Size As Integer
		Public Offset As Integer
	End Structure
	Private Structure StoredPos
		Public SelStart As Integer
		Public SelLength As Integer
	End Structure
	Private Structure UndoBuffer
		Public Rtf As String
		Public SelStart As Integer
		Public SelLength As Integer
		Public ScrollPos As Integer
	End Structure
	Private Structure VarStruct
		Public Name As String
		Public Value As String
	End Structure
	Public Enum shLanguage As Integer
		Text = 0
		VBNET = 1
		HTML = 2
		CSS = 3
		Javascript = 4
		Export = 5
		Import = 6
		' Names the program's editors use: VB and shLangHtml are the languages above; SQL and
		' shIniFile text is shown without colours.
		VB = VBNET
		shLangHtml = HTML
		SQL = 7
		shIniFile = 8
	End Enum

	''' <summary>
	''' When changing text, SpaceBefore removes extra spaces before the given character position.
	''' </summary>
	Private Sub SpaceBefore(ByRef Text As String, ByRef p As Integer, Optional Spaces As String = " ")
	On Error Resume Next
		Dim n As Integer = p
		' This walks back over spaces from p - 1. When only spaces come before p, Text(-1) raises
		' an error, and On Error Resume Next carries on at n += 1, leaving n = 0.
		Do : n -= 1 : Loop While Text(n) = " "
		n += 1
		' id is the count of spaces before p. For example, in "a  =" with p = 3, n stops at 1 and
		' id = 2, which differs from the default one space, so ReduceSpaces runs.
		Dim id As Integer = p - n									'Found end of Spaces
		If id <> Spaces.Length Then									'And need to make a change?
			ReduceSpaces(n, id, Spaces, Text)
			p -= id - Spaces.Length									'Point to end of Operator ie "="
		End If
	End Sub
	''' <summary>
	''' Insert required spacing, either side of operators
	''' </summary>
	''' <param name="Start">Position of line to start formatting, moved up be UpdateAfterLineChange to start of code for split/continued lines</param>
	''' <param name="Length">Initially the length of the underlined line, then what's left of the continued lines</param>
	Private Sub SpaceVB(Start As Integer, Length As Integer)
		'It's inefficient to work through the whole text, but the non-obvious start of section makes other methods more difficult.
		'Also, we assume that vb.net continued code lines are never too long in practice
	On Error Resume Next
		' Scanning starts at Start, because each pass searches from p + 1. Finish grows or shrinks
		' as the text changes, so it always marks the same logical end of the range.
		Dim p As Integer = Start - 1
		Dim max As Integer = rText.TextLength
		Dim Finish As Integer = Start + Length
		Dim id As Integer = 0
		If Finish > max Then Finish = max
		Dim sText As String = rText.Text
		Dim UseSpace As Boolean, dif As Integer = 0
		Do
			dif = 0
			p = sText.IndexOfAny(VBNEXTOP, p + 1)						'Finds anything that needs reformatting
			If p >= 0 And p < Finish Then
				Select Case sText.Chars(p)
					Case " "c : CheckSpaces(sText, p)							'Remove double spaces outside of text literals
					' On the last line IndexOf returns -1, which ends the loop, so the rest of the
					' text is left untouched.
					Case "'"c : p = sText.IndexOf(vbLf, p + 1)					'Point to end of comments
					' An unclosed literal also returns -1 and ends the loop. Operators inside
					' literals are never reformatted.
					Case """"c : p = sText.IndexOfAny(VBTXTEND, p + 1)			'Point to end of text literal
					Case "="c
						If UseSpace Then
							SpaceBefore(sText, p, "")
						Else
							SpaceBefore(sText, p)
						End If
						p += 1													'Skip "="
						SpaceAfter(sText, p, " ")								'Remove extra spaces always, insert them as needed
						UseSpace = False
					Case ","c
						SpaceBefore(sText, p, "")
						p += 1
						SpaceAfter(sText, p, " ")
					Case Else												'Other Operators, Negative numbers, keywords
						If IsNegative(sText, p) Then
							SpaceBefore(sText, p)
							p += 1
							SpaceAfter(sText, p, "")
						ElseIf IsAttribute(sText, p, id) Then
							p += 1
							SpaceAfter(sText, p, "")
							p = id
							SpaceBefore(sText, p, "")
						Else
							' This is set by these operators and cleared only at the next "=",
							' which is then written with no space before it.
							UseSpace = "+-*&/\".Contains(sText.Chars(p))
							SpaceBefore(sText, p)
							SkipOperators(sText, p)
							SpaceAfter(sText, p, " ")
						End If
				End Select
				' The edits are made on sText, a copy of rText.Text, so each change in length is
				' measured against the previous length.
				dif = sText.Length - max
				max = sText.Length
				Finish += dif											'Adjust Finish so this loop is only checking valid lines
			End If
			' This moves the stored selection start by the last change in length when the caret
			' lies at or after p.
			If dif <> 0 And CP.SelStart >= p Then SP.SelStart += dif		'Adjust stored selection start ready for re-positioning
		Loop While p >= 0 And p < Finish
	End Sub
	Private Sub StartCompile()
		' Restarting the timer on every change means CompileNeeded fires only once typing has
		' paused for a full interval.
		tCompile.Stop() : tCompile.Start()
	End Sub

	Private Function StartScope(Text As String) As Boolean
		Return Text.StartsWith("module") Or Text.StartsWith("class")
	End Function
#End Region
#Region "Functions that may call static functions"
	''' <summary>
	''' Find start of visbile vb.net text, 
	''' make sure to match double quotes and brackets
	''' </summary>
	Private Function StartVB(Text As String, Pos As Integer) As Integer
		Dim DQ As Boolean, BK As Boolean
		Dim p As Integer = 0

		p = Pos - 1
		' The scan runs backwards. Inside double quotes everything is ignored, and a ")" hides
		' text back to its "(". An unmatched "(" or any VBLIMIT character ends the scan. For
		' example, in "x = Foo(a, b).Bar" with Pos = 13, the space at 3 stops it and 4 is
		' returned.
		Do While p >= 0
			Select Case Text(p)
				Case """"c
					DQ = Not DQ
				Case ")"c
					If Not DQ Then BK = True
				Case "("c
					If Not BK And Not DQ Then Exit Do
					If Not DQ Then BK = False
				Case Else
					If Not BK And Not DQ AndAlso VBLIMIT.Contains(Text(p)) Then Exit Do
			End Select
			p -= 1
		Loop
		Return p + 1
	End Function
	''' <summary>
	''' Reloads the text from Html and restores the selection at the selection start marker
	''' </summary>
	''' <param name="Html">Html text containing the selection start marker</param>
	''' <remarks></remarks>
	Public Sub SyncHtml(Html As String)
	On Error Resume Next
		SetRedraw(False)												'Pause the redraw
		' The text is cleared first so that the tab-size edit applies to the RTF header of an
		' empty document.
		rText.Clear()													'set text to empty string
		rText.Rtf = Replace(rText.Rtf, "\deff0", "\deff0\deftab210")	'change the default tabSize
		' The marker is 27 characters long, which is the count passed to Remove.
		Dim p As Integer = Html.IndexOf("<span id=""selStart""></span>")	'Find the Hidden selection start marker
		ColourHT(Html.Remove(p, 27), 0)									'Continue as normal from here
		SetRedraw(True)
		rText.Select(p - 1, 1)
	End Sub
#End Region
#Region "Start of Main body of form"
#Region "Properties"
	Public Property Text As String
		Get
			Return rText.Text
		End Get
		Set(value As String)
			ReplaceSelection(value, ReplaceOptions.Clear, "")
		End Set
	End Property
	Public Property ViewOnly As Boolean
		Set(value As Boolean)
			_ViewOnly = value
			If _ViewOnly Then
				rText.BackColor = Color.WhiteSmoke
			Else
				rText.BackColor = BackColor
			End If
		End Set
		Get
			Return _ViewOnly
		End Get
	End Property
	Public WriteOnly Property WarningLines As Integer()
		Set(Values As Integer())
			_WarnLines = Values
			If Visible Then ShowLineNumbers()
		End Set
	End Property
	Public ReadOnly Property WordAtCaret(Optional AtEnd As Boolean = False) As String
		Get
			Try
				' With AtEnd the search starts one character earlier, and a missing end delimiter
				' is taken as the caret. PrevPos = -1 means the word starts at 0. Any index out of
				' range falls through to the Catch and returns "".
				Dim PrevPos As Integer = CP.Text.LastIndexOfAny(VBDELARR, If(AtEnd, CP.CaretPos - 1, CP.CaretPos))
				Dim NextPos As Integer = CP.Text.IndexOfAny(VBDELARR, CP.CaretPos)
				If NextPos = -1 Then NextPos = If(AtEnd, CP.CaretPos, CP.Text.Length)
				Return CP.Text.Substring(PrevPos + 1, NextPos - PrevPos - 1)
			Catch
				Return ""
			End Try
		End Get
	End Property
	Public Property WordWrap As Boolean
		Get
			Return rText.WordWrap
		End Get
		Set(value As Boolean)
			rText.WordWrap = value
			GetVisibleLines()
		End Set
	End Property
#End Region
#End Region
#Region "Methods"
#Region "Other procedures and functions"
	Private Function ThumbHigh() As Integer
		Dim High As Integer = ScrollHigh
		' This is the visible part divided by the whole content, capped at the track size. For
		' example, High 200 and PageHeight 800 give a thumb of 50.
		Dim Ratio As Double = High / rText.PageHeight
		If Ratio > 1 Then
			Return High
		Else
			Return CInt(Ratio * High)
		End If
	End Function
	Private Function ThumbWide() As Integer
		Dim Ratio As Double = ScrollWide / rText.PageWidth
		If Ratio > 1 Then
			Return rText.Width
		Else
			Return CInt(Ratio * ScrollWide)
		End If
	End Function
	Private Sub ToggleBreak(Index As Integer)
	On Error Resume Next
		If IsValidBreak(Index) Then
			If BreakLines.Contains(Index) Then
				BreakLines.Remove(Index)
			Else
				BreakLines.Add(Index)
			End If
			pbBreaks.Refresh()
			pbScrollY.Invalidate()
		End If
	End Sub
	Private Function WordFound(Word As String, HighWords As String, ByRef Replace As String) As Boolean
		' Each entry in HighWords must have vbCrLf on both sides. The match ignores case, and
		' Replace gets the list's own casing. For example, "dim" returns "Dim"; the + 2 skips the
		' leading vbCrLf.
		Dim p As Integer = HighWords.IndexOf(vbCrLf & Word & vbCrLf, StringComparison.OrdinalIgnoreCase)
		If p >= 0 Then
			Replace = HighWords.Substring(p + 2, Word.Length)
			Return True
		End If
		Return False
	End Function

	Private Function YPos(Line As Integer) As Integer
		Return rText.GetPositionFromCharIndex(rText.GetFirstCharIndexFromLine(Line)).Y
	End Function
#End Region
#Region "Timer ticks and textbox events handled by additional procedures"
#Region "tCompile"
	Private Sub tCompile_Tick(sender As Object, e As EventArgs) Handles tCompile.Tick
		' The timer is stopped first so each pause raises CompileNeeded exactly once.
		tCompile.Stop()
		RaiseEvent CompileNeeded()
	End Sub
#End Region
#Region "tHistory"
	Private Sub tHistory_Tick(sender As Object, e As EventArgs) Handles tHistory.Tick
		tHistory.Stop()
		HistoryChanged()
	End Sub
	Private Function TempFolder() As Object
		Return Path.GetTempPath
	End Function
#End Region
#Region "tHover"
	Private Sub tHover_Tick(sender As Object, e As EventArgs) Handles tHover.Tick
		tHover.Stop()
		RaiseHoverTip(False)
	End Sub
#End Region
#Region "tType"
	Private Sub tType_Tick(sender As Object, e As EventArgs) Handles tType.Tick
		tType.Stop() : UpdateAfterChange()
	End Sub

#End Region
#Region "tUndo"
	''' <summary>
	''' After an Undo, SaveUndo is False, so the restored state is not pushed back. Saving is
	''' re-armed for the next tick.
	''' </summary>
	Private Sub tUndo_Tick(sender As Object, e As EventArgs) Handles tUndo.Tick
		tUndo.Stop()
		If SaveUndo Then AddUndo()
		SaveUndo = True
	End Sub
#End Region
#Region "txFind"
	Private Sub txFind_TypingStopped() Handles txFind.TypingStopped
		HighlightFind()
	End Sub
#End Region
#Region "txGoto"
	Private Sub txGoto_TextChanged(sender As Object, e As EventArgs) Handles txGoto.TextChanged
		' An empty box is ignored, so clearing it does not move the caret.
		Dim Line As Integer
		If txGoto.Text > "" AndAlso Integer.TryParse(txGoto.Text, Line) Then GotoLine(Line, "")
	End Sub
#End Region
#Region "txReplace"
	Private Sub txReplace_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txReplace.KeyPress
		'Replace the next occurance when Return is pressed
		If e.KeyChar = CChar(vbCr) Then ReplaceNext() : e.Handled = True
	End Sub
#End Region
#End Region
#Region "Undo, UpdateCode, UpdateLine"
	Public Sub Undo()
	On Error Resume Next
		If UndoIndex > 0 Then
			' UndoIndex is the number of stored entries. It is decremented before the read, and
			' the emptied slot is the next one reused.
			SaveUndo = False : UndoIndex -= 1							'LIFO stack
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
	Private Sub UpdateAfterChange()
	On Error Resume Next
		SetRedraw(False)
		SetCursor(False)
		Select Case _Language
			Case shLanguage.VBNET
				ColourConditional()										'Check for Conditional Lines
				ShowOccurances(False)									'Show all occurances of key words
				ShowLineNumbers()										'Display the correct indexes
				ShowBreakLine()
			Case shLanguage.HTML
				MatchClosing(rText.SelectionStart)
		End Select
		SetCursor(True)
		SetRedraw(True)
		RaiseEvent AfterChange()
	End Sub
	''' <summary>
	''' Do any automatic changes as a result of the user pressing Return
	''' </summary>
	''' <param name="Start">Character index of start pof text (or partial text) inserted by RaiseKeyUp</param>
	Private Sub UpdateAfterLineChange(Start As Integer, Length As Integer)
	On Error Resume Next
		' Changed guards against repeat runs and is cleared at the end, so one edit is processed
		' once.
		If Changed Then
			ParamTip.Hide()
			SetRedraw(False)
			SetCursor(False)
			If _Language = shLanguage.VBNET Then
				CloseStatement()										'Close statement and shift ThenEndOther or ElseEndOther
				SpaceVB(Start, Length)									'Correct Spacing around operators
				IndentVB()												'Correct Indenting
				CheckBreaks()
				StartCompile()											'Start the compiler timer
			End If
			SetCursor(True)
			SetRedraw(True)
			Changed = False
		End If

	End Sub
	Public Sub UpdateAfterReplace()
		rText.ForcePageSize()
		GetCurrentPosition()
		GetVisibleLines()
		pbScrollY.Invalidate() : pbScrollX.Invalidate()
	End Sub
	Private Sub UpdateAfterScroll()
		GetVisibleLines()
		pbBreaks.Refresh()
		'Conditional and Splitter positions must be recalculated during the process of scrolling. So many variables end up out of phase
		If Language = shLanguage.VBNET Then GetDivLines()
		Scrolled = True
	End Sub

	Private Sub UpdateParamTip()
		If ParamTip.Visible Then GetMethodPos() : SetParamText()
	End Sub
	Private Function VarName(Text As String, Pos As Integer) As String
		'Find next blank before end of construct
		'To extract the variable name just before the last "."
		Dim BK As Integer = StartVB(Text, Pos)
		' Using the StartVB example, EN = 13, so this returns "Foo(a, b)".
		Dim EN As Integer = Text.IndexOfAny(CType(" .,()", Char()), Pos)
		If EN < 0 Then EN = Text.Length
		Dim s As String = Text.Substring(BK, EN - BK)
		' "As" is a keyword, not a variable name, so it gives an empty result.
		If s.ToLower = "as" Then Return ""
		Return s
	End Function
#End Region
#End Region
End Class
#Region "Other Structures"
Public Class RichTextBoxEx
	Inherits RichTextBox
	Public Event PaintWindow()
	Private _PageWidth As Integer, _PageHeight As Integer
	Private _FontHeight As Integer
	Public Sub New()
		MyBase.New()
	End Sub

	Public ReadOnly Property PageWidth As Integer
		Get
			Return _PageWidth
		End Get
	End Property
	Public ReadOnly Property PageHeight As Integer
		Get
			Return _PageHeight
		End Get
	End Property
	Public ReadOnly Property FontHeight As Integer
		Get
			Return _FontHeight
		End Get
	End Property

	Friend Sub ForcePageSize()
		Dim Width As Integer = 0, Pos As Integer = 0, Length As Integer = 0

		' Each line adds one for its line break. For example, lines "ab" and "abcd" give Pos 6
		' (the "d") and a final Length of 8, so Length - 1 = 7 is the end of the text.
		For Each s As String In Lines
			Length += s.Length
			If s.Length > Width Then Width = s.Length : Pos = Length - 1
			Length += 1
		Next

		_PageWidth = GetPositionFromCharIndex(Pos).X
		' FontHeight reads _FontHeight, which is set only by FontChanged.
		_PageHeight = GetPositionFromCharIndex(Length - 1).Y + FontHeight

	End Sub

	Private Sub RichTextBoxEx_ContentsResized(sender As Object, e As ContentsResizedEventArgs) Handles Me.ContentsResized
		' ContentsResized reports the full content size. ForcePageSize overwrites these values
		' when it is called.
		_PageWidth = e.NewRectangle.Width
		_PageHeight = e.NewRectangle.Height
	End Sub
	Private Sub RichTextBoxEx_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
		_FontHeight = Font.Height
	End Sub
	Private Property ScrollPos As Point
		Get
			Dim ScPos As Point
			RTScroll(Handle, General.SCROLLPOS.EM_GETSCROLLPOS, Nothing, ScPos)
			Return ScPos
		End Get
		Set(value As Point)
			RTScroll(Handle, General.SCROLLPOS.EM_SETSCROLLPOS, Nothing, value)
		End Set
	End Property
	Public Property ScrollX As Integer
		Get
			Return ScrollPos.X
		End Get
		Set(value As Integer)
			ScrollPos = New Point(value, ScrollPos.Y)
		End Set
	End Property
	Public Property ScrollY As Integer
		Get
			Return ScrollPos.Y
		End Get
		Set(value As Integer)
			ScrollPos = New Point(ScrollPos.X, value)
		End Set
	End Property
	Protected Overrides Sub WndProc(ByRef m As Message)
		' The base paint runs first, so PaintWindow handlers draw over the finished text.
		MyBase.WndProc(m)
		' 15 is the Win32 WM_PAINT message.
		Const WM_PAINT As Integer = 15
		If m.Msg = WM_PAINT Then
			RaiseEvent PaintWindow()
		End If

	End Sub
End Class
#End Region
