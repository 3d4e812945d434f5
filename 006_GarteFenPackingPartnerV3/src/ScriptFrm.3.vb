' Provides the script editor window's behaviour: loading, saving, importing and exporting the main
' script, its imported library files and the dashboard HTML; stepping and breakpoints for the
' script debugger; evaluation in the console; and back/forward navigation through cursor
' positions. Script content moves between the Scintilla editors and the shared Script structure
' through LoadMainScript and SaveMainScript. Frame.Continue holds the paused state and is read by
' IsOnBreak, set by EnableDebug and cleared by RunToCursor. History, HisIndex and HisMoving are
' shared by the history methods and the CurrentLineChanged handler.
Imports GarteFen.PackingPartnerV3.CompileCls.CodeMapStruct
Imports GarteFen.PackingPartnerV3.ImagesMod
Imports GarteFen.PackingPartnerV3.MainProgram
Imports GarteFen.PackingPartnerV3.ScintillaMod
Imports GarteFen.PackingPartnerV3.ScriptMod
Imports ScintillaNET
Imports System.Reflection
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.Keys

Partial Class ScriptFrm
	Inherits TabForm

#Region "Properties"

	''' <summary>
	''' True while execution is stopped at a break. EnableDebug sets Frame.Continue together with
	''' the step buttons, and RunToCursor clears it to resume.
	''' </summary>
	Private ReadOnly Property IsOnBreak As Boolean
		Get
			Return Frame.Continue
		End Get
	End Property

#End Region 'Properties

#Region "Methods"

	Private Sub CtxConsole_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles CtxConsole.Opening
		MenCutConsole.Enabled = SciConsole.SelectedText > ""
		MenCopyConsole.Enabled = SciConsole.SelectedText > ""
		MenPasteConsole.Enabled = Clipboard.ContainsText()
	End Sub

	''' <summary>
	''' Turns the tEnable timer and every main toolstrip item on or off together, except the view
	''' and help buttons, which stay usable.
	''' </summary>
	Private Sub EnableBreak(Enable As Boolean)
		tEnable.Enabled = Enable
		For Each But In TSMain.Items.OfType(Of ToolStripItem)
			If But IsNot btView And But IsNot btHelp Then But.Enabled = Enable
		Next
	End Sub

	''' <summary>
	''' Hides the break-line marker in both editors and clears the evaluation list when debugging
	''' ends. It then sets the step buttons and the paused flag to the same value.
	''' </summary>
	Private Sub EnableDebug(Enabled As Boolean)
		If Not Enabled Then
			SciMain.ShowBreakLine(-1)
			SciLib.ShowBreakLine(-1)
			DebugView.EvalData.Items = Nothing
		End If
		BtnStep.Enabled = Enabled
		BtnOver.Enabled = Enabled
		BtnOut.Enabled = Enabled
		BtnContinue.Enabled = Enabled
		Frame.Continue = Enabled
	End Sub

	''' <summary>
	''' The trailing line feed puts the console's next input on a new line after the pasted result.
	''' </summary>
	Private Function Evaluate(Code As String) As String
		Return $"{FormatEval(Code)}{vbLf}"
	End Function

	''' <summary>
	''' Returns True once the save dialog is confirmed and the script is written, False when it is
	''' cancelled or the write fails.
	''' </summary>
	Private Function ExportScript() As Boolean
		On Error Resume Next
		Using Dlg As New SaveFileDialog
			Dlg.FileName = SciMain.Version
			Dlg.Filter = "Packing Partner Script Files (*.ps3)|*.ps3|All Files|*.*"
			Dlg.InitialDirectory = Ini.Str("Script", "Export Folder", FileIO.SpecialDirectories.MyDocuments)
			If NonModal.ShowCentre(Dlg) = DialogResult.OK Then
				Ini.Str("Script", "Export Folder", "") = FolderPart(Dlg.FileName, True)
				Return SaveMainScript(Dlg.FileName)
			End If
		End Using
	End Function

	''' <summary>
	''' Formats a console evaluation for display. Strings are quoted, an exception shows only its
	''' message, and a bitmap becomes an HTML img tag with its data inlined as base64.
	''' </summary>
	Function FormatEval(Code As String) As String
		Dim Obj = DebugView.EvalCode(Code)
		Select Case True
			Case Obj Is Nothing : Return "Nothing"
			Case TypeOf Obj Is Exception : Return Obj.Message
			Case TypeOf Obj Is String : Return $"'{Obj}'"
			Case TypeOf Obj Is Bitmap : Return String.Format("<img src='{0}'>", Base64Data(Obj))
			Case Else : Return Obj.ToString
		End Select
	End Function

	''' <summary>
	''' Collects the text of library files named by "imports" lines, recursively, so that each file
	''' comes after the files it imports. Scanning stops at the first module or class line. The
	''' entry added before recursing stops import cycles; it is then removed and re-added at the
	''' end. Example: main imports A and A imports B: the list goes [A], then [A,B], then [B,A].
	''' Files are matched by text, not by name.
	''' </summary>
	Private Sub GetLibCode(Text As String, ByRef List As List(Of String))
		For Each Line In Text.SplitLines()
			Dim LowLine = Line.Trim.ToLower
			Select Case True
				Case LowLine.StartsWith("imports ")
					Dim LibCode = ReadText(LibFolder & Line.Trim.Split()(1))
					If Not List.Contains(LibCode) Then
						Dim Pos = List.Count
						List.Add(LibCode)
						GetLibCode(LibCode, List)
						List.RemoveAt(Pos)
						List.Add(LibCode)
					End If
				Case LowLine.StartsWith("module ") Or LowLine.StartsWith("class ")
					Exit Sub
			End Select
		Next
	End Sub

	''' <summary>
	''' Returns the cursor line in compiled numbering when paused and some entry of
	''' BreakSource.Lines contains both it and the current break line. Otherwise it returns 0.
	''' </summary>
	Private Function GetSetNextLine() As Integer
		If IsOnBreak Then
			Dim LastLine = SciActive.CurrentLine
			Dim FirstLine = BreakSource.StartLine + BreakSource.LocalLine
			LastLine += BreakSource.StartLine
			For Each Part In BreakSource.Lines
				If Part.Contains(LastLine) And Part.Contains(FirstLine) Then
					Return LastLine
				End If
			Next
		End If
	End Function

	''' <summary>
	''' Finds the first compiled line that declares the word at the cursor, either as a module or
	''' member name or as "name as"/"name() as". MapSource then turns that 1-based line into its
	''' file and local line.
	''' </summary>
	Private Sub GotoDefinition()
		Dim NowName = SciActive.WordAtCursor(True)
		Dim LineNo = 1
		For Each Line In Compiler.Lines
			Dim IsMatch = Regex.IsMatch(Line, $"^\s*(module|sub|function|property|enum|structure) {NowName}\b|\b{NowName}[() ]+as ", RegexOptions.IgnoreCase)
			If IsMatch Then
				Dim Map = Compiler.MapSource(LineNo)
				ScrollToSource(Map.FileName, Map.LocalLine)
				Exit For
			End If
			LineNo += 1
		Next
	End Sub

	''' <summary>
	''' Records the view, top line and caret position. HisIndex moves on first and
	''' ExtensionMod.Resize is applied at the new index before the entry is stored there.
	''' </summary>
	Sub HistoryAdd()
		Dim Entry As New HistoryStruct
		With Entry
			.Top = SciActive.FirstVisibleLine
			.Pos = SciActive.CurrentPosition
			.View = ActiveView
			If ActiveView = ViewEnum.Library Then .Path = LibPath
			HisIndex += 1
			ExtensionMod.Resize(History, HisIndex, False)
			History(HisIndex) = Entry
		End With
	End Sub

	Private Sub HistoryBack()
		If CanGoBack Then HistoryGo(HisIndex - 1)
	End Sub

	Private Sub HistoryForward()
		If CanGoForward Then HistoryGo(HisIndex + 1)
	End Sub

	''' <summary>
	''' HisMoving suppresses the HistoryAdd that the view switch and caret move would otherwise
	''' trigger in SciActive_CurrentLineChanged. HisIndex is set after switching views.
	''' </summary>
	Private Sub HistoryGo(Index As Integer)
		With History(Index)
			HisMoving = True
			Select Case .View
				Case ViewEnum.Script : ShowMainView()
				Case ViewEnum.Library : ShowLibView(.Path)
				Case ViewEnum.Dashboard : ShowDashView()
			End Select
			HisIndex = Index
			SciActive.FirstVisibleLine = .Top
			SciActive.GotoPosition(.Pos)
		End With
	End Sub

	''' <summary>
	''' With -1 the next HistoryAdd writes index 0.
	''' </summary>
	Sub HistoryReset()
		HisIndex = -1
		History.Clear()
	End Sub

	''' <summary>
	''' An empty File asks the user for one; cancelling ends the import. The import goes ahead only
	''' after QueryExportScript agrees. The loaded script is then saved at once so it replaces the
	''' stored script.
	''' </summary>
	Sub ImportScript(File As String)
		If File = "" Then
			Using Dlg As New OpenFileDialog
				Dlg.Filter = "Packing Partner Script Files (*.ps3)|*.ps3|All Files|*.*"
				Dlg.InitialDirectory = Ini.Str("Script", "Import Folder", SpecialDirectories.MyDocuments)
				If NonModal.ShowCentre(Dlg) = DialogResult.OK Then
					File = Dlg.FileName
				Else
					Exit Sub
				End If
			End Using
		End If
		If QueryExportScript() Then
			Ini.Str("Script", "Import Folder", "") = FolderPart(File, True)
			LoadMainScript(File)
			SaveMainScript()
		End If
	End Sub

	Private Sub InsertFilename()
		Using Dlg As New OpenFileDialog
			Dlg.Title = "Insert file name"
			If Dlg.ShowDialog() Then
				SciActive.PasteText(Dlg.FileName, "")
			End If
		End Using
	End Sub

	Private Sub InspectActive()
		Dim NowName = SciActive.VBNameAtCursor
		If NowName > "" Then DebugView.ShowWatchViewer(NowName)
	End Sub

	Private Sub InspectConsole()
		Dim NowName = SciConsole.VBNameAtCursor
		If NowName > "" Then DebugView.ShowWatchViewer(NowName)
	End Sub

	''' <summary>
	''' Decides whether execution stops at the given mapped line. With breakpoints disabled or a
	''' step mode below 2, it never stops. A break marker on the line in the main or library editor
	''' always stops it. Otherwise stepping decides: each line, a matching call level for over/out,
	''' or the cursor line for run-to-cursor.
	''' </summary>
	Function IsStopLine(Source As CompileCls.CodeMapStruct) As Boolean
		Select Case True
			Case BtnDisable.Checked Or StepMode < 2
				Return False
			Case Source.FileName = "Main script"
				If GetMarkerState(SciMain.Lines(Source.LocalLine), MarkerEnum.BreakImage) Then Return True
			Case Else
				If GetMarkerState(SciLib.Lines(Source.LocalLine), MarkerEnum.BreakImage) Then Return True
		End Select
		Select Case StepMode
			Case StepModeEnum.StepLine : Return True
			Case StepModeEnum.StepOver : Return StopLevel = StepLevel
			Case StepModeEnum.StepOut : Return StopLevel = StepLevel
			Case StepModeEnum.ToCursor : Return Source.LocalLine = SciActive.CurrentLine
		End Select
	End Function

	Private Sub LoadDashHtml()
		SciDash.Text(Lexer.Html) = DashboardHtml()
	End Sub

	''' <summary>
	''' Each line has the form "Group_Event=snippet[=tooltip]". A new submenu is started whenever
	''' the part before the first underscore differs from the previous line's, so lines of one group
	''' must be adjacent. The snippet goes in the item's Tag.
	''' </summary>
	Private Sub LoadEventsMenu(Events As String)
		Dim CurrentItem As ToolStripDropDownItem = Nothing
		Dim Current As String
		Dim Parts() As String
		Dim LastName As String = ""
		For Each Line In Events.SplitLines()
			Parts = Line.Split("="c)
			Current = Split(Parts.First, "_").First
			If Current <> LastName Then
				CurrentItem = btSnippet.DropDownItems.Add(Current)
				LastName = Current
			End If
			With CurrentItem.DropDownItems.Add(Parts.First, Nothing, AddressOf SnippetClicked)
				.Tag = Parts(1)
				If Parts.Length = 3 Then .ToolTipText = Parts(2)
			End With
		Next
	End Sub

	''' <summary>
	''' An empty ImportPath reads the stored script. A missing library becomes an empty array. On
	''' import, the bundled library files are written out through WriteLibCode. Restored breakpoints
	''' switch breaking back on.
	''' </summary>
	Sub LoadMainScript(Optional ImportPath As String = "")
		ReadScript(ImportPath, Script)
		SciMain.Text(Lexer.VB) = Script.Code
		If Script.Library Is Nothing Then
			Script.Library = {}
		ElseIf ImportPath > "" Then
			WriteLibCode()
		End If
		SciMain.BreakLines = Script.Breaks
		If SciMain.HasBreaks Then
			BtnDisable.Checked = False
			SetStepMode()
		End If
		HistoryReset()
	End Sub

	Private Sub LoadSplitterSize()
		SplDebug.SplitPosition = Ini.Int(Name, "DebugSplit", SplDebug.SplitPosition)
	End Sub

	Private Sub LVErrors_MouseClick(sender As Object, e As MouseEventArgs) Handles LVErrors.MouseClick
		If LVErrors.SelectedItems.Count = 0 Then Return
		Dim SelItem = LVErrors.SelectedItems(0)
		' Sub-items 2 and 3 hold the source file and 1-based line number.
		If SelItem IsNot Nothing Then ScrollToSource(SelItem.SubItems(2).Text, SelItem.SubItems(3).Text)
	End Sub

	Private Sub MenBuild_Click(sender As Object, e As EventArgs) Handles MenBuild.Click
		btBuild.PerformClick()
	End Sub

	Private Sub MenClearConsole_Click(sender As Object, e As EventArgs) Handles MenClearConsole.Click
		SciConsole.ClearAll()
		SciConsole.EmptyUndoBuffer()
	End Sub

	Private Sub MenConsoleTab_Click(sender As Object, e As EventArgs) Handles MenConsoleTab.Click
		BtnConsole.PerformClick()
	End Sub

	Private Sub MenCopyActive_Click(sender As Object, e As EventArgs) Handles MenCopyActive.Click
		SciActive.Copy()
	End Sub

	Private Sub MenCopyConsole_Click(sender As Object, e As EventArgs) Handles MenCopyConsole.Click
		SciConsole.Copy()
	End Sub

	Private Sub MenCutActive_Click(sender As Object, e As EventArgs) Handles MenCutActive.Click
		SciActive.Cut()
	End Sub

	Private Sub MenCutConsole_Click(sender As Object, e As EventArgs) Handles MenCutConsole.Click
		SciConsole.Cut()
	End Sub

	Private Sub MenDuplicate_Click(sender As Object, e As EventArgs) Handles MenDuplicate.Click
		SciActive.DuplicateLine()
	End Sub

	Private Sub MenErrorTab_Click(sender As Object, e As EventArgs) Handles MenErrorTab.Click
		BtnErrors.PerformClick()
	End Sub

	Private Sub MenFilename_Click(sender As Object, e As EventArgs) Handles MenFilename.Click
		InsertFilename()
	End Sub

	Private Sub MenGotoActive_Click(sender As Object, e As EventArgs) Handles MenGotoActive.Click
		GotoDefinition()
	End Sub

	Private Sub MenInspect_Click(sender As Object, e As EventArgs) Handles MenInspect.Click
		InspectActive()
	End Sub

	Private Sub MenInspectConsole_Click(sender As Object, e As EventArgs) Handles MenInspectConsole.Click
		InspectConsole()
	End Sub

	Private Sub MenJump_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MenJump.SelectedIndexChanged
		' Only reacts when the user picks an entry; SelectVBJumpListItem sets the box from code
		' while it is unfocused.
		If MenJump.Focused Then
			Dim Item = MenJump.Items(MenJump.SelectedIndex)
			For Each Pair In VBJumpList
				If Item.Text = Pair.Value Then
					SciActive.ScrollIntoView(Pair.Key)
					SciActive.Focus()
					Exit For
				End If
			Next
		End If
	End Sub

	Private Sub MenJumpHT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MenJumpHT.SelectedIndexChanged
		If MenJumpHT.Focused Then
			Dim Item = MenJumpHT.Items(MenJumpHT.SelectedIndex)
			For Each Pair In HTJumpList
				If Item.Text = Pair.Value Then
					SciActive.ScrollIntoView(Pair.Key)
					SciActive.Focus()
					Exit For
				End If
			Next
		End If
	End Sub

	Private Sub MenLineDown_Click(sender As Object, e As EventArgs) Handles MenLineDown.Click
		SciActive.MoveLineDown()
	End Sub

	Private Sub MenLineUp_Click(sender As Object, e As EventArgs) Handles MenLineUp.Click
		SciActive.MoveLineUp()
	End Sub

	Private Sub MenOutputTab_Click(sender As Object, e As EventArgs) Handles MenOutputTab.Click
		BtnOutput.PerformClick()
	End Sub

	Private Sub MenPasteActive_Click(sender As Object, e As EventArgs) Handles MenPasteActive.Click
		SciActive.Paste()
	End Sub

	Private Sub MenPasteConsole_Click(sender As Object, e As EventArgs) Handles MenPasteConsole.Click
		SciConsole.Paste()
	End Sub

	''' <summary>
	''' The line target is the value held in MenSetNext.MergeIndex.
	''' </summary>
	Private Sub MenSetNext_Click(sender As Object, e As EventArgs) Handles MenSetNext.Click
		Compiler.SetJumpLine(MenSetNext.MergeIndex)
		StepNext()
	End Sub

	Private Sub MenToCursor_Click(sender As Object, e As EventArgs) Handles MenToCursor.Click
		RunToCursor()
	End Sub

	Private Sub MenWrapConsole_Click(sender As Object, e As EventArgs) Handles MenWrapConsole.Click
		SciConsole.WordWrap = Not SciConsole.WordWrap
	End Sub

	Private Sub mnAPIReference_Click(sender As Object, e As EventArgs) Handles mnAPIReference.Click
		Diagnostics.Process.Start("https://help.example/v40Script/index.html")
	End Sub

	Private Sub mnScriptHelp_Click(sender As Object, e As EventArgs) Handles mnScriptHelp.Click
		Diagnostics.Process.Start("https://help.example/v40Help/Scripting.html")
	End Sub

	''' <summary>
	''' Adds a line break first if the existing output does not already end with one. Then it shows
	''' the output tab.
	''' </summary>
	Sub Print(Text As String)
		If Visible Then
			If SciOutput.Text(Lexer.Null).Length And Not SciOutput.Text(Lexer.Null).EndsWith(vbCrLf) Then SciOutput.AppendText(vbCrLf)
			SciOutput.AppendText(Text)
			BtnOutput.PerformClick()
		End If
	End Sub

	Sub PrintLog(Text As String)
		If Visible Then
			Invoke(Sub()
				   End Sub)
		End If
	End Sub

	''' <summary>
	''' Returns True only when the user chooses Cancel. Yes saves both the main and the library
	''' script; No leaves without saving.
	''' </summary>
	Private Function QueryCancelLeave() As Boolean
		If SciMain.Modified Or SciLib.Modified Then
			Select Case Msg.Show("Script has changed. Do you want to save the changes?", "Script Editor", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "ScriptChanged", "")
				Case ExtMsgBox.MsgResult.Button1
					SaveMainScript()
					SaveLibScript()
				Case ExtMsgBox.MsgResult.Button3 : Return True
			End Select
		End If
	End Function

	''' <summary>
	''' Returns True if the user declines to export, or if the export is written. A cancelled or
	''' failed export returns False and stops the import.
	''' </summary>
	Private Function QueryExportScript() As Boolean
		If Msg.Show("Importing will overwrite the current script. Do you want To export it first?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
			If ExportScript() Then Return True
		Else
			Return True
		End If
	End Function

	Private Sub ReadLibCode()
		Dim ExtLibs As New List(Of String)
		GetLibCode(SciMain.Text(Lexer.Null), ExtLibs)
		Script.Library = ExtLibs.ToArray()
	End Sub

	''' <summary>
	''' Clearing Frame.Continue resumes the paused script. IsStopLine then stops at the cursor line.
	''' </summary>
	Private Sub RunToCursor()
		StepMode = StepModeEnum.ToCursor
		Frame.Continue = False
	End Sub

	''' <summary>
	''' Both scripts are saved before StartScript so that the run uses the editor contents.
	''' </summary>
	Private Sub SaveAndRun()
		SetStepMode()
		SaveMainScript()
		SaveLibScript()
		StartScript(False)
	End Sub

	''' <summary>
	''' Autosave passes False: it writes the file but skips reformatting and reloading the
	''' dashboard. Code history is recorded only for modified text.
	''' </summary>
	Private Sub SaveDashScript(Optional Manual As Boolean = True)
		If SciDash.Modified Then AddCodeHistory(DashPath, SciDash.Text(Lexer.Null))
		WriteText(DashPath, SciDash.Text(Lexer.Null))
		If Manual Then
			SciDash.FormatDocument()
			AccountTab.ReloadDashboard()
		End If
		SciDash.ClearModified()
	End Sub

	Private Sub SaveLibScript()
		If LibPath > "" Then
			If SciLib.Modified Then AddCodeHistory(LibPath, SciLib.Text(Lexer.Null))
			WriteText(LibPath, SciLib.Text(Lexer.Null))
			SciLib.ClearModified()
		End If
	End Sub

	''' <summary>
	''' Library code is gathered only for an export, so an exported file carries its imported
	''' libraries in dependency order, while a normal save stores an empty library. Code history is
	''' added only on normal saves of modified text. The result is WriteScript's.
	''' </summary>
	Function SaveMainScript(Optional ExportPath As String = "") As Boolean
		Script.Code = SciMain.Text(Lexer.Null)
		Script.Breaks = SciMain.BreakLines
		Script.Images = ScriptAssets.AssetImages
		Script.Texts = ScriptAssets.AssetTexts
		Script.Library = {}
		If ExportPath > "" Then
			ReadLibCode()
		ElseIf SciMain.Modified Then
			AddCodeHistory(HistoryName, SciMain.Text(Lexer.Null))
		End If
		SaveMainScript = WriteScript(ExportPath, Script)
		SciMain.ClearModified()
	End Function

	Private Sub SaveScript()
		Select Case ActiveView
			Case ViewEnum.Script : SaveMainScript()
			Case ViewEnum.Library : SaveLibScript()
			Case ViewEnum.Dashboard : SaveDashScript()
		End Select
	End Sub

	Private Sub SaveSplitterSize()
		Ini.Int(Name, "DebugSplit", 0) = SplDebug.SplitPosition
	End Sub

	Private Sub SciActive_AutoListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, List As List(Of String)) Handles SciConsole.AutoListNeeded, SciActive.AutoListNeeded
		AutoList.GetTypeList(Name, Word, Method, EndDot, List)
	End Sub

	Private Sub SciActive_AutoSpecialNeeded(Name As String, List As List(Of String)) Handles SciActive.AutoSpecialNeeded
		Select Case Name
			Case "Imports" : List.AddRange(GetFileNames(LibFolder, "*.vb", ""))
			Case "Code"
		End Select
	End Sub

	''' <summary>
	''' Keeps the jump box on the current section and records a history entry unless the move came
	''' from HistoryGo.
	''' </summary>
	Private Sub SciActive_CurrentLineChanged() Handles SciActive.CurrentLineChanged
		If ActiveView = ViewEnum.Dashboard Then
			SelectHTJumpListItem()
		Else
			SelectVBJumpListItem()
		End If
		If Not HisMoving Then HistoryAdd()
		HisMoving = False
	End Sub

	''' <summary>
	''' While not paused, the jump list is rebuilt through BeginInvoke after the edit is handled. VB
	''' views are also compile-tested.
	''' </summary>
	Private Sub SciActive_DocumentUndoChanged() Handles SciActive.DocumentUndoChanged
		If Not IsOnBreak Then
			If ActiveView = ViewEnum.Dashboard Then
				BeginInvoke(Sub() CreateHTJumpList())
			Else
				BeginInvoke(Sub() CreateVBJumpList())
				CompileTest()
			End If
		End If
		btUndo.Enabled = SciActive.CanUndo
		btRedo.Enabled = SciActive.CanRedo
	End Sub

	''' <summary>
	''' Hover values are shown only while paused. Line feeds become pilcrows for the one-line
	''' display, and results containing "Exception" are not shown.
	''' </summary>
	Private Sub SciActive_HoverInfoNeeded(Name As String, Method As String, ByRef Html As String) Handles SciActive.HoverInfoNeeded
		If IsOnBreak Then
			Dim HoverText = CalcHoverInfo($"?{Name}").Replace(vbCr, "").Replace(vbLf, "¶")
			If Not HoverText.Contains("Exception") Then
				Html = $"<span style=color:#2030a0>{Name}:</span><br>{HoverText}"
			End If
		End If
	End Sub

	Private Sub SciActive_KeyDown(sender As Object, e As KeyEventArgs) Handles SciActive.KeyDown
		Select Case e.KeyCode
			Case D : If e.Control Then GotoDefinition()
			Case F : If e.Control Then ShowSearch(False)
			Case H : If e.Control Then ShowSearch(True)
			Case I : If e.Control Then InspectActive()
			Case N : If e.Control Then InsertFilename()
			Case S : If e.Control Then SaveScript()
			' Ctrl+minus and Ctrl+plus move back and forward through history. SuppressKeyPress
			' keeps the characters out of the editor.
			Case OemMinus : If e.Control Then HistoryBack() : e.SuppressKeyPress = True
			Case Oemplus : If e.Control Then HistoryForward() : e.SuppressKeyPress = True
			' F8 steps only in a debug step mode (above 1): Ctrl steps out, Shift steps over, and
			' F8 alone steps one line.
			Case F8
				If StepMode > 1 Then
					If e.Control Then
						StepOut()
					ElseIf e.Shift Then
						StepOver()
					Else
						StepNext()
					End If
				End If
			Case F5 : If StepMode > 1 Then ContinueRun() : e.SuppressKeyPress = True
		End Select
	End Sub

	Private Sub SciActive_MethodInfoNeeded(Name As String, Scope As String, ByRef Info As List(Of MemberInfo)) Handles SciConsole.MethodInfoNeeded, SciActive.MethodInfoNeeded
		AutoList.GetMethodList(Name, Scope, Info)
	End Sub

	''' <summary>
	''' With Control the expression opens in the watch viewer without its leading "?". Otherwise the
	''' formatted result is pasted into the console.
	''' </summary>
	Private Sub SciConsole_EvaluateNeeded(Code As String, Control As Boolean) Handles SciConsole.EvaluateNeeded
		If Control Then
			DebugView.ShowWatchViewer(Code.TrimStart("?"c))
		Else
			SciConsole.PasteText(Evaluate(Code), "")
		End If
	End Sub

	Private Sub SciConsole_KeyDown(sender As Object, e As KeyEventArgs) Handles SciConsole.KeyDown
		If e.Control Then
			Select Case e.KeyCode
				Case I : InspectConsole()
			End Select
		End If
	End Sub

	Private Sub SciDash_AutoSaveNeeded() Handles SciDash.AutoSaveNeeded
		SaveDashScript(False)
	End Sub

	Private Sub SciLib_AutoSaveNeeded() Handles SciLib.AutoSaveNeeded
		SaveLibScript()
	End Sub

	Private Sub SciMain_AutoSaveNeeded() Handles SciMain.AutoSaveNeeded
		SaveMainScript()
	End Sub

	Private Sub ScriptFrm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		Editing = True
	End Sub

	Private Sub ScriptFrm_CanLeave(ByRef Cancel As Boolean) Handles Me.CanLeave
		Cancel = QueryCancelLeave()
	End Sub

	Private Sub ScriptFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		StopActiveScript()
	End Sub

	''' <summary>
	''' When the owner closes, only the status is updated and the close goes ahead. If the user
	''' cancels the save prompt, the close is cancelled. A user close hides the window instead of
	''' closing it, or beeps while paused; either way it is cancelled. Position and splitter size
	''' are saved in every case.
	''' </summary>
	Private Sub ScriptFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		If e.CloseReason = CloseReason.FormOwnerClosing Then
			If ProgramMode = ProgramEnum.Main Then MainFrm.StatusGlobal = "Closing script editor..."
		ElseIf QueryCancelLeave() Then
			e.Cancel = True
		ElseIf e.CloseReason = CloseReason.UserClosing Then
			If IsOnBreak Then
				Beep()
			Else
				Hide()
				Editing = False
				Owner.Focus()
			End If
			e.Cancel = True
		End If
		SaveFormPos(Me, True)
		SaveSplitterSize()
	End Sub

	''' <summary>
	''' The event snippet menu depends on the program mode. The script is loaded after the font and
	''' layout have been applied.
	''' </summary>
	Private Sub ScriptFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Owner = MainWindow
		If ProgramMode = ProgramEnum.Main Then
			btView.Visible = True
			LoadEventsMenu(My.Resources.ScriptEvents)
		Else
			btView.Visible = False
			LoadEventsMenu(My.Resources.PackingEvents)
		End If
		SciConsole.IsConsole = True
		SciOutput.IsConsole = True
		SetDoubleBuffered(LVErrors)
		Frame.Continue = False
		btLive.Checked = Ini("Script", "TestMode", False)
		btPause.Checked = Ini("Script", "Paused", False)
		BtnConsole.PerformClick()
		ChangeFont(New Font(Ini.Str("Script", "FontName", "Source Code Pro"), Ini.Str("Script", "FontSize", 10)))
		AutoList.BGLoadTypes()
		LoadFormPos(Me, True)
		LoadSplitterSize()
		LoadMainScript()
		LoadDashHtml()
	End Sub

	Private Sub ScriptFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		If WindowState <> FormWindowState.Minimized Then PrevState = WindowState
	End Sub

	''' <summary>
	''' Shows the main script if no view is active yet. The first history entry is seeded so that
	''' back navigation has a start point.
	''' </summary>
	Private Sub ScriptFrm2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		If ActiveView = ViewEnum.None Then ShowMainView()
		HistoryAdd()
	End Sub

	''' <summary>
	''' LineNo is 1-based while ScrollIntoView is 0-based, hence the subtraction. Any source other
	''' than the main script is opened from the library folder.
	''' </summary>
	Private Sub ScrollToSource(Source As String, LineNo As String)
		If Source = "Main script" Then
			ShowMainView()
		Else
			ShowLibView($"{LibFolder}{Source}")
		End If
		SciActive.ScrollIntoView(LineNo - 1)
	End Sub

	Private Sub SelectHTJumpListItem()
		For Each Pair In HTJumpList.Reverse
			If Pair.Key <= SciActive.CurrentLine Then
				MenJumpHT.Text = Pair.Value
				Return
			End If
		Next
		MenJumpHT.Text = ""
	End Sub

#End Region 'Methods

End Class
