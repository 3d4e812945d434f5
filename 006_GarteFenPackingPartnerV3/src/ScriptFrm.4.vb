' Switches the script form between three editors: the main script, one library file and the
' dashboard HTML. ActiveView and SciActive record which is current, and search, jump lists and
' titles follow SciActive. ShowRunState and StatusText describe the script state in the status
' line. The debug step commands set StepMode, and for some the stop level, before clearing
' Frame.Continue, which ends the wait at a break. MatchBreakLine must run before SelectActiveLine,
' because FileCode chooses the editor from the BreakSource it stores.
Imports System.ComponentModel
Imports System.Threading
Imports System.CodeDom.Compiler
Imports System.Windows.Threading
Imports GarteFen.Extensions
Imports ScintillaNET

Partial Friend Class ScriptFrm
    Inherits TabForm

    ''' <summary>
    ''' Each Show*View method compares ActiveView with its own value and does its setup only when
    ''' the view actually changes.
    ''' </summary>
    Private Enum ViewEnum
        None = 0
        Script = 1
        Library = 2
        Dashboard = 3
    End Enum

    'View functions
    '--------------

    Private Sub SetActiveToScript(ByVal Edit As ScintillaEdit)
        ' Shared by the main and library views, whose editors sit in PnlScript. The chosen editor
        ' is raised above the other, then the panel is raised.
        SciActive = Edit
        SciActive.ContextMenuStrip = CtxActive
        SciActive.BringToFront()
        SciActive.Focus()
        PnlScript.BringToFront()
        ' A ToolStrip item has one owner, so adding btView here takes it off TSDash, where
        ' ShowDashView puts it.
        TSMain.Items.Add(btView)
    End Sub

    Private Sub SetTab(ByVal Btn As ToolStripButton)
        ' The chosen button's name is kept in TSDebug.Tag, then its pane is raised. The error list
        ' has nothing to clear, so BtnClear is off for it.
        TSDebug.Tag = Btn.Name

        Select Case TSDebug.Tag
            Case "BtnErrors"
                LVErrors.BringToFront()
                LVErrors.Focus()
                BtnClear.Enabled = False
            Case "BtnConsole"
                SciConsole.BringToFront()
                SciConsole.Focus()
                BtnClear.Enabled = True
            Case "BtnOutput"
                SciOutput.BringToFront()
                SciOutput.Focus()
                BtnClear.Enabled = True
        End Select

        ' Only ImageBeforeText buttons count as tab buttons, so other items keep their state; of
        ' these, just the given button ends checked.
        For Each Item As ToolStripButton In TSDebug.Items.OfType(Of ToolStripButton)()
            If Item.TextImageRelation = TextImageRelation.ImageBeforeText Then
                Item.Checked = (Item Is Btn)
            End If
        Next
    End Sub

    Public Sub ShowDashView()

        ' A repeated call while the dashboard is showing does nothing, so focus and the jump list
        ' are not rebuilt.
        If ActiveView <> ViewEnum.Dashboard Then
            ActiveView = ViewEnum.Dashboard
            SciActive = SciDash
            TSDash.Items.Add(btView)
            btSaveHT.Enabled = True
            PnlDash.BringToFront()
            SciDash.Focus()
            CreateHTJumpList()
            Text = "Script Editor - Dashboard HTML"
        End If
    End Sub

    Public Shadows Sub ShowDialog()

        ' Shadows the base ShowDialog, so callers get a modeless window. A minimized window is put
        ' back to PrevState instead of being shown again.
        If WindowState = FormWindowState.Minimized Then
            WindowState = PrevState
        Else
            MyBase.Show()
        End If

        ' The window is re-enabled through its handle before it is activated (user32: Windows only).
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Interop.EnableWindow(Me.Handle, True)
        Activate()
    End Sub

    Public Sub ShowLibView(ByVal Path As String)
        Dim Changed As Boolean = False

        ' Before a different file replaces the text, a modified library is offered for saving,
        ' with Button1 read as yes. LibPath still names the old file while SaveLibScript runs,
        ' because it is updated only at the end.
        If Path <> LibPath Then
            If SciLib.Modified Then
                If Msg.Show(String.Format("{0} has changed, save changes?", LibName), "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                    SaveLibScript()
                End If
            End If

            SciLib.Text(Lexer.Vb) = ReadText(Path)
            Changed = True
        End If

        If ActiveView <> ViewEnum.Library Then
            ActiveView = ViewEnum.Library
            SetActiveToScript(SciLib)
            Changed = True
        End If

        ' Changed covers a new file, a switch back to the library view, or both. For the same path
        ' while already in the library view, the title and jump list stay as they are.
        If Changed Then
            LibPath = Path
            CreateVBJumpList()
            Me.Text = String.Format("Script Editor - {0}", IO.Path.GetFileName(Path))
        End If
    End Sub

    Public Sub ShowMainView()

        ' Unlike the library view, there is no file to load, so only a view change does work.
        If ActiveView <> ViewEnum.Script Then
            ActiveView = ViewEnum.Script
            SetActiveToScript(SciMain)
            CreateVBJumpList()
            Text = "Script Editor - Main script"
        End If
    End Sub

    'Jump functions
    '--------------

    Private Structure JumpItem : Implements IComparable(Of JumpItem)
        Public Name As String
        Public Index As String

        Public Function CompareTo(ByVal other As JumpItem) As Integer Implements System.IComparable(Of JumpItem).CompareTo
            Return Name.CompareTo(other.Name)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Structure

    Private Sub SelectVBJumpListItem()
        For Each Pair In VBJumpList.Reverse
            If Pair.Key <= SciActive.CurrentLine Then
                MenJump.Text = Pair.Value
                Return
            End If
        Next

        MenJump.Text = ""
    End Sub

    Private Sub MenJump_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenJump.Click
    End Sub

    'Searching functions
    '-------------------

    Private Sub ShowSearch(ByVal Replace As Boolean)

        ' The dashboard has its own search strip, so its HT boxes are used there. The comparison
        ' with "" is false for an empty or Nothing selection, so only a real selection replaces
        ' the search text.
        If ActiveView = ViewEnum.Dashboard Then
            If SciActive.SelectedText > "" Then TxtSearchHT.Text = SciActive.SelectedText

            If Replace Then
                TxtReplaceHT.Focus()
            Else
                TxtSearchHT.Focus()
            End If
        Else
            If SciActive.SelectedText > "" Then TxtSearch.Text = SciActive.SelectedText

            If Replace Then
                TxtReplace.Focus()
            Else
                TxtSearch.Focus()
            End If
        End If
    End Sub

    Private Sub TSSearchHT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSearchHT.Resize
        ' The jump box takes the strip width less 480, capped at 360: a 700-wide strip gives 220,
        ' and a 1000-wide one gives 360.
        Dim Room As Integer = TSSearchHT.Width - 480
        MenJumpHT.Width = Math.Min(Room, 360)
    End Sub

    Private Sub TSSearchVB_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSSearchVB.Resize
        Dim Room As Integer = TSSearchVB.Width - 480
        MenJump.Width = Math.Min(Room, 360)
    End Sub

    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged

        ' Next, previous and both replace buttons are usable only while there is search text.
        Dim HasText As Boolean = (TxtSearch.Text.Length <> 0)

        BtnNext.Enabled = HasText
        BtnPrev.Enabled = HasText
        BtnReplace.Enabled = HasText
        BtnReplaceAll.Enabled = HasText
    End Sub

    ''' <summary>
    ''' The find runs in whatever editor SciActive is when typing stops, passing BtnWord's check
    ''' state.
    ''' </summary>
    Private Sub TxtSearch_TypingStopped() Handles TxtSearch.TypingStopped
        SciActive.FindNext(TxtSearch.Text, BtnWord.Checked)
    End Sub

    Private Sub TxtSearchDash_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearchHT.TextChanged

        Dim HasText As Boolean = (TxtSearchHT.Text.Length <> 0)

        BtnNextHT.Enabled = HasText
        BtnPrevHT.Enabled = HasText
        BtnReplaceHT.Enabled = HasText
        BtnReplaceAllHT.Enabled = HasText
    End Sub

    ''' <summary>
    ''' In the dashboard view SciActive is SciDash, so this searches the HTML editor.
    ''' </summary>
    Private Sub TxtSearchDash_TypingStopped() Handles TxtSearchHT.TypingStopped
        SciActive.FindNext(TxtSearchHT.Text, BtnWordHT.Checked)
    End Sub

    'Script functions
    '----------------

    Private Structure HistoryStruct
        Public View As ViewEnum
        Public Path As String
        Public Pos As Integer
        Public Top As Integer
    End Structure

    Private Sub WriteLibCode()

        ' Each library code string is saved under the second word of its first line that starts
        ' with "module " or "class ". "Module Tools" gives Tools.vb, and Exit For stops later
        ' class lines from writing the same code again. A string with no such line is not written.
        For Each Code As String In Script.Library
            For Each Line As String In SplitLines(Code)
                Dim Lower As String = Line.Trim.ToLower

                If Lower.StartsWith("module ") Or Lower.StartsWith("class ") Then
                    ' LibFolder is joined by plain concatenation, as in LoadScript, so it has to
                    ' end with a path separator.
                    WriteText(String.Format("{0}{1}.vb", LibFolder, Line.Trim.Split()(1)), Code)
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub SnippetClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The snippet text is held in the menu item's Tag, with '·' marking line breaks; these
        ' become LF before pasting.
        SciMain.PasteMethod(sender.Tag.ToString.Replace("·", vbLf))
    End Sub

    Private Sub ShowLiveState(ByVal Live As Boolean)
        ' Both editors get the same live flag, together with a flag that is true while breakpoints
        ' are not disabled.
        SciMain.ShowLiveState(Live, Not BtnDisable.Checked)
        SciLib.ShowLiveState(Live, Not BtnDisable.Checked)
    End Sub

    Public Sub ShowRunState(ByVal State As ScriptStateEnum)
        ' ScriptState is stored first, whatever the display does. Paused and Error leave the
        ' editors' live display unchanged, while Debug switches it off.
        ScriptState = State

        Select Case State
            Case ScriptStateEnum.Stopped
                Me.StatusText = "Script Stopped"
                LblStatus.Image = My.Resources.scriptstopped
                LblStatus.Text = "Script stopped"
                ShowLiveState(True)

            Case ScriptStateEnum.Paused
                Me.StatusText = "Script paused"
                LblStatus.Image = My.Resources.scriptpause
                LblStatus.Text = "Script paused"

            Case ScriptStateEnum.Live
                Me.StatusText = "Running live"
                LblStatus.Image = My.Resources.liveenabled
                LblStatus.Text = "Running live"
                ShowLiveState(True)

            Case ScriptStateEnum.Debug
                Me.StatusText = "Running debug"

                If BtnDisable.Checked Then
                    LblStatus.Image = My.Resources.breakdisabled
                    LblStatus.Text = "Debug - breakpoints disabled"
                Else
                    LblStatus.Image = My.Resources.breakenabled
                    LblStatus.Text = "Debug - breakpoints enabled"
                End If

                ShowLiveState(False)

            Case ScriptStateEnum.Error
                Me.StatusText = "Cannot compile script"
                LblStatus.Image = My.Resources.scripterror
                LblStatus.Text = "Compile error"
        End Select
    End Sub

    Private Sub ShowTestMode()

        ' Setting StatusText to Nothing redraws the status line with its last message, so the
        ' "Test:" part follows the new button state.
        If btLive.Checked Then
            btLive.Image = My.Resources.test
        Else
            btLive.Image = My.Resources.live
        End If

        SciMain.SetTestMode(btLive.Checked)
        Ini("Script", "TestMode") = btLive.Checked
        StatusText = Nothing
    End Sub

    Private Sub SetPauseMode()

        ' Pausing stops a running script first. Build and Live stay disabled while paused, and the
        ' setting is saved in the ini file.
        If btPause.Checked Then
            StopScript()
        End If

        btBuild.Enabled = Not btPause.Checked
        btLive.Enabled = Not btPause.Checked
        Ini("Script", "Paused") = btPause.Checked

        ShowRunState(If(btPause.Checked, ScriptStateEnum.Paused, ScriptStateEnum.Stopped))
    End Sub

    Public WriteOnly Property StatusText As String
        Set(ByVal value As String)
            ' The Static LastText keeps the message between calls, and Nothing reuses it. After
            ' "Running live" with btLive checked and BtnDisable unchecked, setting Nothing gives
            ' "Running live - Test: true - Breakpoints: enabled".
            Static LastText As Object = ""

            If value Is Nothing Then value = CStr(LastText)
            LblBreak.Text = String.Format("{0} - Test: {1} - Breakpoints: {2}", value, If(btLive.Checked, "true", "false"), If(BtnDisable.Checked, "disabled", "enabled"))
            LastText = value
        End Set
    End Property

    Private Sub tEnable_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tEnable.Tick
        ' One-shot: the timer stops itself on its first tick and turns the main strip back on.
        tEnable.Enabled = False
        TSMain.Enabled = True
    End Sub

    'Debug functions
    '---------------

    Private BrkLine As Integer
    Private Vars As DebugView.EvalDataStruct
    Private Jumps As Integer()

    ''' <summary>
    ''' The editor that holds the source the script stopped in.
    ''' </summary>
    Private ReadOnly Property FileCode As ScintillaEdit
        Get
            ' Any source other than "Main script" maps to the library editor, the same test that
            ' LoadScript and ShowErrorLines use.
            If BreakSource.FileName = "Main script" Then Return SciMain
            Return SciLib
        End Get
    End Property

    ''' <summary>
    ''' Each step command, and a stop, ends the wait at a break by clearing Frame.Continue.
    ''' </summary>
    Private ReadOnly Property CanStepNext As Boolean
        Get
            Return Not IsOnBreak
        End Get
    End Property

    ''' <summary>
    ''' Index counts the tab buttons of TSDebug from 0: errors, console, output.
    ''' </summary>
    Private Sub ShowTab(ByVal Index As Integer)
        ' Uses the same filter as SetTab, so Index follows the strip order of the tab buttons
        ' only.
        SetTab(TSDebug.Items.OfType(Of ToolStripButton).Where(Function(Btn) Btn.TextImageRelation = TextImageRelation.ImageBeforeText)(Index))
    End Sub

    ''' <summary>
    ''' The names and values in scope at the break, for evaluating code in the console.
    ''' </summary>
    Private Function GetVariableInfo(ByVal Names As String, ByVal Objects() As Object) As DebugView.EvalDataStruct
        Dim Info As New DebugView.EvalDataStruct
        Info.AddItems(Names, Objects)
        Return Info
    End Function

    ''' <summary>
    ''' The step lines of the compiled script, the lines a Set Next can go to.
    ''' </summary>
    Private Function GetJumpPoints() As Integer()
        ' Flattens each code map entry's Lines, a sequence of line groups, into one array in code
        ' map order.
        Return Compiler.CodeMap.SelectMany(Function(Code) Code.Lines.SelectMany(Function(Part) Part)).ToArray
    End Function

    ''' <summary>
    ''' Keeps the source of the break and gives its line, one-based.
    ''' </summary>
    Private Sub MatchBreakLine(ByVal Source As CompileCls.CodeMapStruct, ByRef Line As Integer)
        BreakSource = Source
        Line = Source.LocalLine + 1
    End Sub

    ''' <summary>
    ''' Shows the editor of the main script or of the library file named.
    ''' </summary>
    Private Sub LoadScript(ByVal FileName As String)
        If FileName = "Main script" Then
            ShowMainView()
        Else
            ShowLibView(LibFolder & FileName)
        End If
    End Sub

    Private Sub SelectActiveLine(ByVal Line As Line)
        ' FileCode depends on BreakSource, so MatchBreakLine must already have run for this break.
        FileCode.ShowBreakLine(Line.Index)
        FileCode.GotoPosition(Line.Position)
    End Sub

    Private Sub StatusMessage(ByVal Text As String)
        StatusText = Text
    End Sub

    Private Sub SetDoubleBuffered(ByVal Ctl As Control)
        ' DoubleBuffered is protected on Control, so it is set through reflection with NonPublic
        ' binding.
        GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Ctl, True)
    End Sub

    Private Sub StepNext()
        ' Each step sets its mode before clearing Frame.Continue, so the mode is in place when the
        ' waiting script resumes.
        StepMode = StepModeEnum.StepLine
        Frame.Continue = False
    End Sub

    Private Sub StepOver()
        StepMode = StepModeEnum.StepOver
        ' Step over stops at the current level. Step out stops one level up, so with StepLevel 3
        ' it stops at 2.
        StopLevel = StepLevel
        Frame.Continue = False
    End Sub

    Private Sub StepOut()
        StepMode = StepModeEnum.StepOut
        StopLevel = StepLevel - 1
        Frame.Continue = False
    End Sub

    Public Sub StopActiveScript()
        ' Stopping is set before the script is stopped and the break wait is released, so the
        ' resumed script sees the stop.
        StepMode = StepModeEnum.Stopping
        StopScript()
        Frame.Continue = False
    End Sub

    Private Sub SetStepMode()

        ' Stepping when either editor holds a breakpoint, otherwise Running.
        If SciMain.HasBreaks Or SciLib.HasBreaks Then
            StepMode = StepModeEnum.Stepping
        Else
            StepMode = StepModeEnum.Running
        End If
    End Sub

    'Error functions
    '---------------

    Private Sub ShowErrorLines()
        SciMain.ClearErrorLines()
        SciLib.ClearErrorLines()

        For Each CompErr As CompilerError In Compiler.Errors
            If CompErr.FileName = "Main script" Then
                SciMain.SetErrorMarker(CompErr.Line - 1, CompErr.IsWarning, CompErr.ErrorText)
            Else
                SciLib.SetErrorMarker(CompErr.Line - 1, CompErr.IsWarning, CompErr.ErrorText)
            End If
        Next
    End Sub

    Public Sub UpdateErrorViews()
        ShowErrorLines()
        ' The list is cleared even when there are no errors, so it empties after a clean build.
        LVErrors.Items.Clear()

        If Compiler.Errors.Count <> 0 Then
            LVErrors.BeginUpdate()

            For Each CompErr As CompilerError In Compiler.Errors
                ' Subitems are added in column order: message, number, file, line, then warning or
                ' error.
                Dim Item As ListViewItem = LVErrors.Items.Add(CompErr.ErrorText)
                Item.SubItems.Add(CompErr.ErrorNumber)
                Item.SubItems.Add(CompErr.FileName)
                Item.SubItems.Add(CStr(CompErr.Line))

                If CompErr.IsWarning Then
                    Item.SubItems.Add("Warning")
                Else
                    Item.SubItems.Add("Error")
                End If
            Next

            LVErrors.EndUpdate()
        End If
    End Sub
End Class
