' Keeps the script engine's shared state (dialog, compiler, step mode and nesting depth) and
' drives a script's life cycle. StartScript calls LoadScript, which stops any running script,
' deserializes the script file into Compiler.Script and checks the paused setting and subscription
' level before compiling. It then raises Script_Load and/or Script_Start, and StopScript raises
' Script_Stop before clearing the compiled script. The Invoke helpers forward named calls to the
' compiler. ReadScript and WriteScript serialize a ScriptStruct and keep its image keys matched to
' the image tags.
Imports System.IO
Imports GarteFen.Shared

Public Module ScriptMod
	Friend ScriptDlg As New ScriptFrm
	Friend AutoList As New ScriptAutoCls
	Friend Compiler As New CompileCls
	Friend LibFolder As String = ScriptFolder & "include\"
	Friend DashPath As String = $"{ResourceFolder}dashboardpro.html"
	Friend StepMode As StepModeEnum
	''' <summary>
	''' Raised by _Enter, lowered by _Exit and reset to 0 by StartScript after a successful compile.
	''' </summary>
	Friend StepLevel As Integer
	Friend StopLevel As Integer
	Friend LibPath As String
	''' <summary>
	''' Set when compiling fails during loading, so the next successful StartScript still raises
	''' Script_Load as well as Script_Start.
	''' </summary>
	Private NoLoad As Boolean

	''' <summary>
	''' This and the next three properties pick the client file name when ProgramMode is Client and
	''' the main script name otherwise.
	''' </summary>
	Friend ReadOnly Property ScriptDLLFile() As String
		Get
			If ProgramMode = ProgramEnum.Client Then
				Return $"{ScriptFolder}" & "Packing Partner Client.dll"
			Else
				Return $"{ScriptFolder}" & "Packing Partner Script.dll"
			End If
		End Get
	End Property

	Friend ReadOnly Property ScriptVBPath() As String
		Get
			If ProgramMode = ProgramEnum.Client Then
				Return $"{ScriptFolder}" & "Packing Partner Client.vb"
			Else
				Return $"{ScriptFolder}" & "Packing Partner Script.vb"
			End If
		End Get
	End Property

	Friend ReadOnly Property ScriptPath() As String
		Get
			If ProgramMode = ProgramEnum.Client Then
				Return $"{ScriptFolder}" & "client.ps3"
			Else
				Return $"{ScriptFolder}" & "script.ps3"
			End If
		End Get
	End Property

	Friend ReadOnly Property HistoryName() As String
		Get
			If ProgramMode = ProgramEnum.Client Then
				Return "Client.vb"
			Else
				Return "Script.vb"
			End If
		End Get
	End Property

	Friend ReadOnly Property LibName() As String
		Get
			Return FilePart(LibPath)
		End Get
	End Property

	''' <summary>
	''' Counts code lines of the current script, including any imported library files, for the
	''' Silver limit.
	''' </summary>
	Private ReadOnly Property ScriptLines() As Integer
		Get
			Return LineCount(Compiler.Script.Code)
		End Get
	End Property

	Public Sub _Enter()
		StepLevel += 1
	End Sub

	Public Sub _Exit()
		StepLevel -= 1
	End Sub

	''' <summary>
	''' Passes the mapped source line to the dialog's break check unless stopping, and returns True
	''' once the compiler is no longer running.
	''' </summary>
	Public Function _StepCode(ByVal LineNo As Integer, ByVal Names As String, ByVal Objects As Object()) As Boolean
		If CanCheckBreak() Then
			ScriptDlg.CheckBreak(Compiler.MapSource(LineNo), Names, Objects)
		End If
		Return Not Compiler.IsRunning
	End Function

	Public Sub Clear()
		ScriptDlg.SciOutput.Clear()
	End Sub

	''' <summary>
	''' Holds the frame at a break: ScriptFrm.IsOnBreak reads Continue, and each step command clears
	''' it.
	''' </summary>
	<Runtime.CompilerServices.Extension>
	Friend Sub Synchronizing(Frame As System.Windows.Threading.DispatcherFrame)
		Frame.Continue = True
	End Sub

	''' <summary>
	''' Runs a script over stored records (a repair task of the options): the amend dialog.
	''' </summary>
	Friend Sub ApplyScriptToRecords()
		Using Dlg As New AmendRecordsDlg
			Dlg.ShowDialog()
		End Using
	End Sub

	''' <summary>
	''' The editable copy is seeded from dashboard.html on first use, so later edits never touch the
	''' template.
	''' </summary>
	Friend Function DashboardHtml() As String
		If Not FileExists(DashPath) Then
			CopyFileOverwrite($"{ResourceFolder}dashboard.html", DashPath)
		End If
		Return ReadText(DashPath)
	End Function

	''' <summary>
	''' The "*-*-*" pattern matches the hyphenated timestamps that AddCodeHistory puts in file
	''' names; copies last written more than 28 days ago are deleted.
	''' </summary>
	Friend Sub DeleteCodeHistory()
		Dim Old As Date = Today.AddDays(-28)
		Dim Files As FileInfo() = (New DirectoryInfo(ScriptHistoryFolder)).GetFiles("*-*-*")
		For Each File As FileInfo In Files
			If File.LastWriteTime < Old Then
				File.Delete()
			End If
		Next
	End Sub

	<ScriptAvailable(False)>
	Public Property InvokeField(ByVal Name As String) As Object
		Get
			' With no compiler the getter returns Nothing, the default of an unassigned property
			' result.
			If Compiler IsNot Nothing Then
				Return Compiler(Name)
			End If
		End Get
		Set(ByVal Value As Object)
			If Compiler IsNot Nothing Then
				Compiler(Name) = Value
			End If
		End Set
	End Property

	Public Sub InvokeSet(ByVal Name As String, ByVal Value As Object, ParamArray Params As Object())
		If Compiler IsNot Nothing Then
			Params.Add(Value)
			Compiler.InvokeSet(Name, Params)
		End If
	End Sub

	Public Function InvokeGet(ByVal Name As String, ParamArray Params As Object()) As Object
		If Compiler IsNot Nothing Then
			Return Compiler.InvokeGet(Name, Params)
		End If
	End Function

	Public Function InvokeScript(ByVal Name As String, ParamArray Params As Object()) As Object
		If Compiler IsNot Nothing Then
			Return Compiler.Invoke(Name, Params)
		End If
	End Function

	Friend Function CanInvoke(ByVal Name As String) As Boolean
		Return Compiler.CanInvoke(Name)
	End Function

	''' <summary>
	''' Falls back to the last argument when the script returns Nothing or no compiler exists.
	''' </summary>
	Friend Function InvokeParam(ByVal Name As String, ParamArray Params As Object()) As Object
		Dim Result As Object = InvokeScript(Name, Params)
		If Result Is Nothing Then
			Result = Params.Last
		End If
		Return Result
	End Function

	''' <summary>
	''' The last argument is a default. It is cut off before the call, so InvokeReturn("F", a, b, d)
	''' calls F(a, b) and yields d if F returns Nothing.
	''' </summary>
	Friend Function InvokeReturn(ByVal Name As String, ParamArray Params As Object()) As Object
		Dim Value As Object = Params.Last
		Params.Resize(Params.UBound - 1, False)
		Dim Result As Object = InvokeScript(Name, Params)
		If Result Is Nothing Then
			Result = Value
		End If
		Return Result
	End Function

	Public Sub Print(ByVal Format As String, ParamArray Args As Object())
		WriteLine(Format, Args)
	End Sub

	''' <summary>
	''' Counts non-blank lines that do not start with a quote. A line such as "Imports util.vb" is
	''' not counted; Substring(8) skips "Imports " and the file LibFolder &amp; "util.vb" is counted
	''' recursively instead.
	''' </summary>
	Private Function LineCount(ByVal Code As String) As Integer
		Dim Result As Integer
		For Each Line As String In Code.SplitLines
			Line = Line.Trim
			If Line.StartsWith("Imports") And Line.EndsWith(".vb") Then
				Dim Path As String = $"{LibFolder}{Line.Substring(8)}"
				Result += LineCount(ReadText(Path)) : Continue For
			End If
			If Line > "" And Not Line.StartsWith("'") Then
				Result += 1
			End If
		Next
		Return Result
	End Function

	''' <summary>
	''' Outside Main mode every level passes. In Main, Trial and Gold pass, and Silver passes up to
	''' 100 counted lines, so 101 lines prompts, checks Pause and returns False. Other levels fail
	''' and prompt only when User is True.
	''' </summary>
	Friend Function CheckScriptLevel(ByVal User As Boolean) As Boolean
		If ProgramMode = ProgramEnum.Main Then
			Select Case RegStatus.Level
				Case LevelEnum.Trial, LevelEnum.Gold
					Return True
				Case LevelEnum.Silver
					If ScriptLines > 100 Then
						QuerySubscribeFeature("Silver subscription is limited to 100 script lines")
						ScriptDlg.btPause.Checked = True
					Else
						Return True
					End If
				Case Else
					If User Then
						QuerySubscribeFeature("Silver or Gold subscription is required to run scripts")
					End If
					ScriptDlg.btPause.Checked = True
			End Select
		Else
			Return True
		End If
	End Function

	Private Function CanCheckBreak() As Boolean
		Return Compiler.IsRunning And StepMode <> StepModeEnum.Stopping
	End Function

	''' <summary>
	''' A paused setting returns the default False; otherwise the level is checked without
	''' prompting.
	''' </summary>
	Private Function CanCompile() As Boolean
		If Ini("Script", "Paused", False) Then
		Else
			Return CheckScriptLevel(False)
		End If
	End Function

	Friend Function CanAddPublic(ByVal Name As String) As Boolean
		' Drops constructors, accessors, event and operator methods and the inherited Object
		' members. The pattern is case-sensitive, so "RemoveItem" still passes, and ".ctor" uses a
		' wildcard dot.
		Const Exclude As String = "^.ctor|^set_|^get_|^add_|^remove|^op_|^value_|^Equals|^GetHashCode|^GetType|^ToString|^Value"
		Return Not System.Text.RegularExpressions.Regex.IsMatch(Name, Exclude)
	End Function

	Friend Function CanAddMethod(ByVal Name As String) As Boolean
		' Unlike CanAddPublic, this keeps Equals, GetType, ToString and names starting with Value.
		Const Exclude As String = "^.ctor|^set_|^get_|^add_|^remove|^op_|^value_|^GetHashCode"
		Return Not System.Text.RegularExpressions.Regex.IsMatch(Name, Exclude)
	End Function

	Private Function LoadScript() As Boolean
		StopScript()
		ReadScript(ScriptPath, Compiler.Script)
		If CanCompile() Then
			' The base code is attached only when compiling is allowed; otherwise False stops
			' StartScript before compiling.
			Compiler.Script.Base = My.Resources.BaseScript
			Return True
		End If
	End Function

	Friend Sub StartScript(Optional ByVal Loading As Boolean = False)
		If LoadScript() Then
			If Compiler.Compile(False) Then
				StepLevel = 0
				If StepMode = StepModeEnum.Stepping Then
					ScriptDlg.ShowRunState(ScriptStateEnum.Debug)
				Else
					ScriptDlg.ShowRunState(ScriptStateEnum.Live)
				End If
				ScriptDlg.BtnStop.Enabled = True
				' A normal load raises only Script_Load and a later start only Script_Start. After
				' a failed load (NoLoad) both are raised, in that order.
				If Loading Or NoLoad Then
					ScriptEvents.Script_Load()
				End If
				If Not Loading Or NoLoad Then
					ScriptEvents.Script_Start()
				End If
				NoLoad = False
			Else
				ScriptDlg.ShowRunState(ScriptStateEnum.Error)
				If Loading Then
					NoLoad = True
				End If
			End If
			ScriptDlg.UpdateErrorViews()
		End If
	End Sub

	Friend Sub StopScript()
		ScriptDlg.BtnStop.Enabled = False
		' Script_Stop is raised before ClearScript, while the compiled script still exists.
		ScriptEvents.Script_Stop()
		Compiler.ClearScript()
		ScriptDlg.ShowRunState(ScriptStateEnum.Stopped)
	End Sub

	Public Sub WriteLine(ByVal Format As String, ParamArray Args As Object())
		' Exceptions from formatting or from invoking the dialog are swallowed, so printing cannot
		' throw into the caller.
		Try
			Console.WriteLine(Format, Args)
			ScriptDlg.Invoke(Sub() ScriptDlg.Print(String.Format(Format, Args)))
		Catch
		End Try
	End Sub

	Friend Enum StepModeEnum
		Running
		Stopping
		Stepping
		StepLine
		StepOver
		StepOut
		ToCursor
	End Enum

	<Serializable>
	Friend Structure TextStruct
		Dim Text As String
		Dim Tag As String
	End Structure

	Friend Enum ScriptStateEnum
		[Error]
		Paused
		Stopped
		Live
		Debug
	End Enum

	<Serializable>
	Friend Structure ScriptStruct
		Dim Base As String
		Dim Code As String
		Dim Line As Integer
		Dim Breaks As Integer()
		Dim Images As Image()
		Dim Texts As TextStruct()
		Dim Watches As String()
		Dim Keys As String()
		Dim Library As String()
		Dim Major As Integer
		Dim Minor As Integer
		Dim Revision As Integer
		Dim Filename As String
	End Structure

	Friend Sub ReadScript(ByVal File As String, ByRef Script As ScriptStruct)
		' Any failing statement is logged and skipped by Resume Next. If the file is missing,
		' Script keeps its contents but still gets the file name and defaults.
		On Error GoTo ErrorHandler
		If File = "" Then
			File = ScriptPath
		End If
		If FileExists(File) Then
			Script = ReadSerial(File)
		End If
		If File > "" Then
			Script.Filename = File
		End If
		If Script.Breaks Is Nothing Then
			Script.Breaks = {}
		End If
		If Script.Code Is Nothing Then
			Script.Code = $"Module Scripting{vbLf}End Module"
		End If
		' Keys run parallel to Images by index: a blank key becomes "Image n" and each image tag
		' becomes the cleaned key.
		For Index As Integer = 0 To Script.Images.UBound
			If Script.Keys(Index) = "" Then
				Script.Keys(Index) = "Image " & Index
			End If
			Script.Images(Index).Tag = ValidPropertyName(Script.Keys(Index))
		Next
		GarteFen.Shared.ScriptAssets.AssetImages = Script.Images
		GarteFen.Shared.ScriptAssets.AssetTexts = Script.Texts
		Exit Sub
ErrorHandler:
		WriteError("")
		Resume Next
	End Sub

	Friend Function WriteScript(ByVal File As String, ByRef Script As ScriptStruct) As Boolean
		' Keys are rebuilt from the image tags so they stay index-matched when saved.
		Script.Keys.Resize(Script.Images.UBound, True)
		For Index As Integer = 0 To Script.Images.UBound
			Script.Keys(Index) = Script.Images(Index).Tag
		Next
		If File = "" Then
			WriteScript = WriteSerial(ScriptPath, Script)
		Else
			' Writing a .bak or the default path leaves Filename unchanged, so a backup never
			' becomes the current file.
			If File.EndsWith(".bak") Then
				WriteScript = WriteSerial(File, Script)
			Else
				WriteScript = WriteSerial(File, Script)
				Script.Filename = File
			End If
		End If
	End Function

	Friend Function ValidPropertyName(ByVal Name As String) As String
		Dim Result As String = ""
		For Each Code As Char In Name
			' Keeps digits, underscores and characters matching A-Z, turns spaces into underscores
			' and drops the rest, so "LOGO 2" gives "LOGO_2".
			If CompareMod.Like(Code, "[0-9A-Z_]") Then
				Result &= Code
			ElseIf Code = " " Then
				Result &= "_"
			End If
		Next
		Return Result
	End Function

	Friend Sub AddCodeHistory(ByVal File As String, ByVal Code As String)
		' Runs on a background task and returns at once. The copy is named like "Name_dd-MM-yy
		' HH.mm.ss.ext", which gives the hyphens DeleteCodeHistory matches on.
		Task.Run(
			Sub()
				Dim Name As String = Path.GetFileNameWithoutExtension(File)
				Dim Ext As String = Path.GetExtension(File)
				Dim HistoryPath As String = $"{ScriptHistoryFolder}{Name}_{Now.ToString("dd-MM-yy HH.mm.ss")}{Ext}"
				WriteText(HistoryPath, Code)
			End Sub)
	End Sub
End Module
