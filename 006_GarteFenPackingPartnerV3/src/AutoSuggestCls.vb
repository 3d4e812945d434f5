' Adds a word-completion popup and a per-box input history to a WinForms TextBox. A typed key
' raises KeyPress before TextChanged, and that flag makes MoveAutoBox raise AutoListNeeded so the
' owner can fill a list of candidates for the word at the caret. The SHAuto popup then opens under
' the box, and choosing an item replaces that word. While the popup is hidden, Up and Down walk a
' HistoryCls kept in the box's Tag, and Enter records the current text.
Imports GarteFen.Extensions

Friend Class AutoSuggestCls

	''' <summary>
	''' These characters end a word when AddAutoList scans back from the caret.
	''' </summary>
	Private DELIM As String = " <>()*+-=&,""'"

	Friend WithEvents TextBox As TextBox
	Friend WithEvents AutoBox As New SHAuto

	Private KeyPress As Boolean
	Private MoveEnd As Boolean
	Private AutoWord As String
	Private Cancel As Boolean

	Friend Event AutoListNeeded(ByVal Name As String, ByVal Word As String,
															ByVal EndDot As Boolean,
															ByRef List As List(Of String))

#Region "AutoList"
	''' <summary>
	''' Example: for the text "x = obj.Na" with the caret at 10, the scan finds the space at 3, so
	''' Name is "obj.Na", AutoWord is "Na" and AfterDot is True.
	''' </summary>
	Private Sub AddAutoList()

		On Error Resume Next

		Dim Ptr As Integer = TextBox.SelectionStart
		Dim Start As Integer = 0
		If Ptr > 0 Then Start = TextBox.Text.LastIndexOfAny(DELIM, Ptr - 1) + 1

		Dim Name As String = TextBox.Text.Substring(Start, Ptr - Start)
		Dim Dot As Integer = Name.LastIndexOf("."c)
		Dim AfterDot As Boolean = Dot >= 0

		If AfterDot = True Then
			AutoWord = Name.Substring(Dot + 1)
		Else
			AutoWord = Name
		End If

		Dim List As New List(Of String)
		RaiseEvent AutoListNeeded(Name, AutoWord, AfterDot, List)
		AutoBox.AddAuto(List.ToArray, AutoWord)

	End Sub
	''' <summary>
	''' Replaces the AutoWord.Length characters just before the caret with the chosen item, so it
	''' depends on AutoWord and the caret left by the last AddAutoList.
	''' </summary>
	Private Sub AutoBox_AutoItemSelected() Handles AutoBox.AutoItemSelected

		With TextBox
			.Select(.SelectionStart - AutoWord.Length, AutoWord.Length)
			.SelectedText = AutoBox.lbAuto.Text
		End With

	End Sub
	Private Sub Box_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
		Handles TextBox.KeyPress

		KeyPress = True

	End Sub
	Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles TextBox.TextChanged

		MoveAutoBox()

	End Sub
	Private Function History() As HistoryCls

		If TextBox.Tag Is Nothing Then TextBox.Tag = New HistoryCls
		Return CType(TextBox.Tag, HistoryCls)

	End Function
	Private Sub MoveAutoBox()

		' Only a text change that follows a KeyPress opens the popup. History recall and item
		' insertion set Text without a key press, so the popup hides instead.
		If KeyPress And TextBox.Text > "" Then

			AddAutoList()
			Dim Pos As Point = TextBox.GetPositionFromCharIndex(TextBox.SelectionStart - 1)
			' Replacing Y with the box height places the popup just below the box, level with the
			' character before the caret.
			Pos.Y = TextBox.Height
			Pos = TextBox.PointToScreen(Pos)
			AutoBox.ShowAuto(Pos, TextBox.Height)

		Else
			AutoBox.Hide()
		End If

		KeyPress = False

	End Sub
	Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
		Handles TextBox.KeyDown

		If AutoBox.Visible = True Then
			' While the popup is open it takes the keys, so Up and Down move through its list
			' rather than through the history.
			AutoBox.Keydown(e)
		ElseIf e.KeyCode = Keys.Up Then
			History.SetPrev(TextBox)
			MoveEnd = True
		ElseIf e.KeyCode = Keys.Down Then
			History.SetNext(TextBox)
			MoveEnd = True
		End If

		If e.KeyCode = Keys.Enter Then History.AddText(TextBox.Text)

	End Sub
	Private Sub TextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
		Handles TextBox.KeyUp

		If MoveEnd = True Then
			TextBox.SelectionStart = TextBox.TextLength
			MoveEnd = False
		End If

	End Sub
	Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles TextBox.LostFocus

		AutoBox.Hide()

	End Sub
	Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) _
		Handles TextBox.PreviewKeyDown

		' Escape or Tab is sent to the popup. Cancel lets the Leave handler give focus back to the
		' box after Tab has moved it away.
		If (e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Tab) AndAlso AutoBox.Visible Then
			Cancel = True
			AutoBox.Keydown(New KeyEventArgs(e.KeyData))
		End If

	End Sub
	Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As EventArgs) _
		Handles TextBox.Leave

		If Cancel = True Then TextBox.Focus()

		Cancel = False

	End Sub
#End Region

End Class
