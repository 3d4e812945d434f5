' Helpers for the Scintilla editor: an inline diff view marked line by line, bitmask tests and
' toggles for the custom markers, mapping of the first visible line, and unpacking of signed mouse
' coordinates from a message lParam.
Imports ScintillaNET
Imports DiffPlex
Imports DiffPlex.DiffBuilder.Model
Imports System.Text
Imports DiffPlex.DiffBuilder

Module ScintillaMod

	Public Enum MarkerEnum
		Divider = 1
		BreakImage
		BreakOver
		breakBack
		ErrorLine
		WarnLine
		BreakPoint
		BreakLine
		DiffMinus
		DiffPlus
	End Enum

	Public Sub BuildDiffView(View As ScintillaEdit, TextA As String, TextB As String, Lang As Lexer)

		Dim Builder As New InlineDiffBuilder(New Differ)
		Dim DiffModel As DiffPaneModel = Builder.BuildDiffModel(TextA, TextB)
		Dim StrBld As New StringBuilder
		For Each Line In DiffModel.Lines
			' One text line per model line keeps diff line N on editor line N, so the markers
			' below line up.
			StrBld.Append($"{Line.Text}" & vbLf)
		Next
		View.Text(Lang) = StrBld.ToString
		For Line As Integer = 0 To DiffModel.Lines.Count - 1
			If DiffModel.Lines(Line).Type = ChangeType.Deleted Then
				View.SetDiffMarker(Line, False)
			ElseIf DiffModel.Lines(Line).Type = ChangeType.Inserted Then
				View.SetDiffMarker(Line, True)
			End If
		Next
	End Sub

	Public Function FirstVisibleIndex(Sci As Scintilla) As Integer

		Dim _Line As Line = Sci.Lines(Sci.FirstVisibleLine)
		' Subtracts the gap between that line's display position and its document index.
		Return Sci.FirstVisibleLine - (_Line.DisplayIndex - _Line.Index)
	End Function

	Public Function GetMarkerState(Line As Line, Marker As MarkerEnum) As Boolean

		' MarkerGet returns a bitmask with one bit per marker number; DiffPlus = 10 tests 1 << 10
		' = 1024, and any non-zero result becomes True.
		Return Line.MarkerGet And (1 << Marker)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function Indent(Line As Line) As Integer

		' "/" divides as Double and the Integer return rounds to even, so an indentation of 3
		' gives 2 and 5 gives 2.
		Return Line.Indentation / 2
	End Function

	Public Sub SetMarkerState(Line As Line, Marker As MarkerEnum, State As Boolean)

		If State Then
			Line.MarkerAdd(Marker)
		Else
			Line.MarkerDelete(Marker)
		End If
	End Sub

	Public Sub ToggleMarkerState(Line As Line, Marker As MarkerEnum)

		Call SetMarkerState(Line, Marker, Not GetMarkerState(Line, Marker))
	End Sub

	Public Function XYPoint(lParam As UInt32) As Point

		' The low word is x and the high word is y, each read as signed 16 bits; an lParam of
		' &H0005FFFF gives (-1, 5).
		Dim Pt As New Point(BitConverter.ToInt16(BitConverter.GetBytes(CUShort(lParam And UInt16.MaxValue)), 0), BitConverter.ToInt16(BitConverter.GetBytes(CUShort((lParam >> 16) And UInt16.MaxValue)), 0))
		Return Pt
	End Function
End Module
