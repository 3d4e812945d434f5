' Runs the script editor window: it loads and saves the main script and a selectable library,
' feeds the editors' completion, hover and go-to-definition requests to AutoList and Compiler, and
' shows compile errors, watches and debug output. Editing either editor triggers an asynchronous
' compile whose callback rebuilds the error list and the line markers. Debugging hinges on the
' shared DispatcherFrame Frame: while Frame.Continue is True the script is held, compiling is
' skipped, hovers evaluate live values and closing only beeps. The step and continue commands
' clear Continue after setting CanBreak and Stepping. A restartable timer writes .bak copies
' between saves.
Imports System.CodeDom.Compiler
Imports ScintillaNET
Imports System.Reflection
Imports System.IO
Imports System.Windows.Threading
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.Windows.Forms
Imports System.Drawing
Imports GarteFen.Extensions

Partial Friend Class IScriptFrm
  Inherits HForm

#Region "Autoload"

  ''' <summary>
  ''' Builds the snippet menu from the ScriptMethods resource, one "Name=Snippet[=Tooltip]" entry
  ''' per line. The text before the first underscore picks the submenu, so "File_Read=..." becomes
  ''' item "File_Read" under "File". Only a change from the previous line's prefix starts a new
  ''' submenu, so entries must be grouped by prefix. Malformed lines are passed over by On Error
  ''' Resume Next.
  ''' </summary>
  Private Sub LoadCodeMenu()

    On Error Resume Next

    Dim Btn As ToolStripDropDownItem = Nothing
    Dim Result As String()
    Dim MeText As String
    Dim Last As String = ""

    For Each Str As String In Split(My.Resources.ScriptMethods, vbCrLf)

      Result = Str.Split("=")
      MeText = Split(Result(0), "_")(0)

      If MeText <> Last Then
        Btn = btSnippet.DropDownItems.Add(MeText)
        Last = MeText
      End If

      With Btn.DropDownItems.Add(Result(0), Nothing, AddressOf SnippetClicked)
        .Tag = Result(1)
        If Result.Length = 3 Then .ToolTipText = Result(2)
      End With

    Next

  End Sub

  ''' <summary>
  ''' Puts the dashboard HTML from the resource folder into the HTML view of SciEdit.
  ''' </summary>
  Private Sub LoadDashHtml()

    SciEdit.Text(Lexer.Html) = ReadText($"{ResourceFolder}dashboardpro.html")

  End Sub

  ''' <summary>
  ''' Restores the library editor's breakpoints from the Breaks dictionary, or clears them when none
  ''' were stored for LibName.
  ''' </summary>
  Private Sub LoadLibBreaks()

    If Breaks.ContainsKey(LibName) Then
      LibEdit.Edit.Breaks = Breaks.Item(LibName)
    Else
      LibEdit.Edit.Breaks = {}
    End If

  End Sub

  ''' <summary>
  ''' Switches the library editor to another file. Reopening the current path does nothing. Unsaved
  ''' edits can be saved first. The outgoing breakpoints are stored before the text is replaced, and
  ''' LoadLibBreaks then restores any stored for the new library.
  ''' </summary>
  Private Sub LoadLibScript(Path As String)

    If Path = LibPath Then
      Return
    Else
      If LibEdit.Changed Then
        If Msg.Show($"{LibName} has changed, save changes?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Beep, "", "") = ExtMsgBox.MsgResult.Yes Then SaveLibScript(LibPath)
      End If

      SaveLibBreaks()

      LibEdit.SourceCode(False) = ReadText(Path)
      LibPath = Path
      LoadLibBreaks()
    End If

  End Sub

  ''' <summary>
  ''' Reads the script file (the default when File is empty) into Script and pushes its code,
  ''' breakpoints and watches into the UI. Reload is cleared so VisibleChanged does not load it
  ''' again.
  ''' </summary>
  Friend Sub LoadScript(Optional File As String = "")

    On Error Resume Next

    'Load the script
    ReadScript(File, Script)

    'Refresh file list
    ListImages()

    'Process the script data
    MainEdit.SourceCode(False) = Script.Code
    MainEdit.Edit.Breaks = Script.Breaks
    LoadWatchItems()
    EnableWatchButtons()
    ResetAutoSave()
    Reload = False

  End Sub

  ''' <summary>
  ''' Each watch starts with an empty value column; lvWatch_ItemSelectionChanged treats empty as not
  ''' yet calculated and fills it on first selection.
  ''' </summary>
  Private Sub LoadWatchItems()

    lvWatch.Items.Clear()

    For Each Item In Script.Watches

      With lvWatch.Items.Add(Item)
        .SubItems.Add("")
      End With

    Next

  End Sub

#End Region

  ''' <summary>
  ''' Gives column 0 whatever width columns 1 to 3 leave. For example, a list 800 wide with columns
  ''' of 80, 150 and 60 gives column 0 a width of 510.
  ''' </summary>
  Private Sub lvErrors_Resize(sender As Object, e As EventArgs) Handles lvErrors.Resize

    If lvErrors.Columns.Count = 0 Then Exit Sub

    Dim Col As Integer = 0

    For X As Integer = 1 To 3

      Col += lvErrors.Columns(X).Width

    Next

    lvErrors.Columns(0).Width = lvErrors.Width - Col

  End Sub

  Private Sub lvErrors_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvErrors.SelectedIndexChanged

    If lvErrors.SelectedItems.Count = 0 Then Exit Sub

    Dim Item As ListViewItem = lvErrors.SelectedItems(0)

    If Item Is Nothing Then Exit Sub

    ' Sub-items 2 and 3 hold the file name and line that UpdateErrorList wrote.
    GotoSourceLine(Item.SubItems(2).Text, Item.SubItems(3).Text)

  End Sub

  Private Sub lvWatch_DoubleClick(sender As Object, e As EventArgs) Handles lvWatch.DoubleClick

    DebugView.ShowMarkupViewer(lvWatch.SelectedItems(0).SubItems(1).Text, "Watch View: " & lvWatch.SelectedItems(0).Text, Lexer.Null)

  End Sub

  Private Sub lvWatch_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lvWatch.ItemSelectionChanged

    ' Computes a watch value only once, the first time its item is selected while the value is
    ' still blank.
    If e.Item.SubItems(1).Text = "" Then e.Item.SubItems(1).Text = Calculate(e.Item.Text)

  End Sub

  Private Sub lvWatch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvWatch.SelectedIndexChanged

    EnableWatchButtons()

  End Sub

#Region "Script"

  Private Sub MainEdit_AddWatch(Text As String) Handles MainEdit.AddWatch

    If Inp.ShowDialog("Add Watch", Text, False, False) Then

      AddWatch(Inp.Result)

    End If

  End Sub

  ''' <summary>
  ''' While a script is held at a break (Frame.Continue) no compile is started. The local
  ''' ScriptStruct shadows the Script field, so the compile sees the current editor code without
  ''' touching the saved script. UpdateErrorList runs when CompileAsync finishes.
  ''' </summary>
  Private Sub MainEdit_CompileNeeded() Handles MainEdit.CompileNeeded, LibEdit.CompileNeeded

    If Not Frame.Continue Then

      With Compiler
        Dim Script As New ScriptStruct

        Script.Base = My.Resources.BaseScript
        Script.Code = MainEdit.Edit.Code(True)

        Compiler.Script = Script
        Compiler.LibCode = LibEdit.Edit.Code(True)
        .CompileAsync(
          Sub() UpdateErrorList()
        )
      End With

    End If

  End Sub

  Private Sub MainEdit_EventListNeeded(Name As String, Word As String, Method As String, ByRef List As List(Of String)) Handles LibEdit.EventListNeeded, MainEdit.EventListNeeded

    List.Clear()

    Dim Type As Type = AutoList.FindParentType(Name, Method)

    AutoList.ListTypeEvents(Type, Word, List)

  End Sub

  ''' <summary>
  ''' Searches the compiled lines, lower-cased, for the first declaration of Word and jumps there.
  ''' TestA matches lines such as "sub foo(x)" or "function foo()" (first letter f or s, second u),
  ''' and TestB matches "dim foo as integer". LineNo counts from 1 and Compiler.MapSource turns it
  ''' into a file and local line.
  ''' </summary>
  Private Sub MainEdit_GotoDefinition(Word As String) Handles MainEdit.GotoDefinition, LibEdit.GotoDefinition

    Dim TestA As String = $"[fs]u* {Word.ToLower}(*)*"
    Dim TestB As String = $"* {Word.ToLower} as *"
    Dim LineNo As Integer = 1

    For Each Str As String In Compiler.Lines
      Str = Str.ToLower

      If Str Like TestA OrElse Str Like TestB Then
        Dim Template As CompileCls.CodeMapStruct = Compiler.MapSource(LineNo)
        GotoSourceLine(Template.FileName, Template.LocalLine)
        Return
      End If

      LineNo += 1
    Next

  End Sub

  Private Sub MainEdit_HoverNeeded(Name As String, Method As String, Calc As Boolean, ByRef Html As String) Handles MainEdit.HoverNeeded, LibEdit.HoverNeeded

    Dim Type As Type = Nothing

    Type = AutoList.FindParentType(Name, Method)

    ' While held at a break and asked to calculate, the tip shows the name, its type and the
    ' evaluated value, with line breaks turned into <br>. Otherwise it falls back to the static
    ' type tip.
    If Frame.Continue And Calc Then

      Dim Result As String = Calculate(Name)
      Html = $"<span style='color:#202020'>{Name}</span>&nbsp;<span style='color:#2020c0'>{FormatInfo(Type?.Name)}</span><br>{Result.Replace(vbCrLf, "<br>")}"

      Return

    End If

    If Type Is Nothing Then
      Html = ""
    Else
      Html = HoverTip(Type)
    End If

  End Sub

  ''' <summary>
  ''' View mode loads the text into the object inspector and switches the debug tabs to the third
  ''' page (index 2).
  ''' </summary>
  Private Sub MainEdit_InspectCode(Text As String, View As Boolean) Handles MainEdit.InspectCode

    If View Then

      txObject.Text = Text
      UpdateObjectTree(txObject.Text)
      tcDebug.SelectedIndex = 2

    Else

      InspectCode(Text)

    End If

  End Sub

  Private Sub MainEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles MainEdit.KeyDown

    If e.Control Then

      lbStatus.Text = "Ctrl + S: Save, F: Find, H: Replace, G: Goto Line, D: Goto Definition"

      Select Case e.KeyCode
        Case Keys.I

          btSnippet.ShowDropDown()
          e.Handled = True

        Case Keys.S

          SaveAndRun()
          e.Handled = True

      End Select
    Else

      If e.KeyCode = Keys.F5 Then

        SaveAndRun()
        e.Handled = True

      Else

        lbStatus.Text = ""

      End If
    End If

  End Sub

  Private Sub MainEdit_MethodNeeded(Name As String, Method As String, ByRef Info As List(Of System.Reflection.MemberInfo)) Handles MainEdit.MethodNeeded, LibEdit.MethodNeeded

    AutoList.GetMethodList(Name, Method, Info)

  End Sub

  Private Sub MainEdit_PositionChanged(Line As Integer, Column As Integer) Handles MainEdit.PositionChanged, LibEdit.PositionChanged

    lbLine.Text = Line
    lbColumn.Text = Column

  End Sub

  Private Sub MainEdit_TypeListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String)) Handles MainEdit.TypeListNeeded, LibEdit.TypeListNeeded

    AutoList.GetTypeList(Name, Word, Method, EndDot, List)

  End Sub

  Private Sub MainEdit_UndoChanged() Handles MainEdit.UndoChanged

    btUndo.Enabled = MainEdit.Edit.CanUndo
    btRedo.Enabled = MainEdit.Edit.CanRedo

  End Sub

  Private Sub MarkupBtn_Click(sender As Object, e As EventArgs) Handles MarkupBtn.Click

    DebugView.ShowMarkupViewer(DebugEdit.Text(Lexer.Null), "Markup View", Lexer.Null)

  End Sub

#End Region

  Private Sub mnCont_Click(sender As Object, e As EventArgs) Handles mnCont.Click

    ContinueCode()

  End Sub

  Private Sub mnNext_Click(sender As Object, e As EventArgs) Handles mnNext.Click

    StepToBreak()

  End Sub

  Private Sub mnStep_Click(sender As Object, e As EventArgs) Handles mnStep.Click

    StepToNext()

  End Sub

  ''' <summary>
  ''' Fields are set up before InitializeComponent, and designer failures are logged through
  ''' WriteCatch. Breaks keeps library breakpoints by library name across library switches.
  ''' </summary>
  Public Sub New()

    ENDNUMS = "1234567890".ToArray
    LocalFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Breaks = New Dictionary(Of String, Integer())
    Frame = New DispatcherFrame
    AutoSuggest = New AutoSuggestCls

    ' This call is required by the Windows Form Designer.

    Try
      InitializeComponent()
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Private Sub ObjectBtn_Click(sender As Object, e As EventArgs) Handles ObjectBtn.Click

    Try

      InspectObject(ObjTree.SelectedNode.Tag)

    Catch

    End Try

  End Sub

#Region "Shared Methods"

  ''' <summary>
  ''' Output is dropped while the form is hidden. Otherwise the caret moves to the end so the new
  ''' line scrolls into view, and the break tab is brought forward.
  ''' </summary>
  Friend Sub Print(Text As String)

    If Not Visible Then Exit Sub

    DebugEdit.AppendText(Text & vbCrLf)

    DebugEdit.SelectionStart = DebugEdit.TextLength
    DebugEdit.ScrollCaret()

    tcDebug.SelectedTab = tpBreak

  End Sub

  ''' <summary>
  ''' Invoke marshals the append onto the form's thread, so logging can come from other threads.
  ''' </summary>
  Friend Sub PrintLog(Text As String)

    If Not Visible Then Exit Sub

    Invoke(Sub() LogEdit.AppendText(Text & vbCrLf))

  End Sub

#End Region

  ''' <summary>
  ''' Returns True when the import may go on: the user declined the export, or the export succeeded.
  ''' A failed export falls through to the default False.
  ''' </summary>
  Private Function QueryExportScript() As Boolean

    If Msg.Show("Importing will overwrite the current script. Do you want To export it first?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Beep, "", "") = ExtMsgBox.MsgResult.Yes Then

      If ExportScript() Then Return True

    Else

      Return True

    End If

  End Function

  ''' <summary>
  ''' Stopping before starting restarts the full interval, so the next backup comes one interval
  ''' after the latest save.
  ''' </summary>
  Private Sub ResetAutoSave()

    tSave.Stop()
    tSave.Start()

  End Sub

  Private Sub rtDebug_Resize(sender As Object, e As EventArgs) Handles DebugEdit.Resize

    txWatch.Width = DebugEdit.Width - 75

  End Sub

  ''' <summary>
  ''' Turns on breaking in both editors and picks the step mode from their breakpoints before both
  ''' scripts are saved and the script is started.
  ''' </summary>
  Private Sub SaveAndRun()

    MainEdit.Edit.CanBreak = True
    LibEdit.Edit.CanBreak = True
    SetStepMode()

    SaveMainScript()
    SaveLibScript()
    StartScript(False)

  End Sub

  ''' <summary>
  ''' Does nothing while no library is loaded (an empty LibPath). Otherwise it adds or replaces the
  ''' entry for LibName with the editor's breakpoint array.
  ''' </summary>
  Private Sub SaveLibBreaks()

    If LibPath > "" Then
      If Breaks.ContainsKey(LibName) Then
        Breaks.Item(LibName) = LibEdit.Edit.Breaks
      Else
        Breaks.Add(LibName, LibEdit.Edit.Breaks)
      End If
    End If

  End Sub

  ''' <summary>
  ''' An explicit path wins, which the save prompt and the .bak backup use. Otherwise it saves to
  ''' the current library path, and with no library it writes nothing.
  ''' </summary>
  Private Sub SaveLibScript(Optional Path As String = "")

    If Path > "" Then
      WriteText(Path, LibEdit.SourceCode(True))
    Else
      If LibPath > "" Then WriteText(LibPath, LibEdit.SourceCode(True))
    End If

  End Sub

  ''' <summary>
  ''' Copies the watch texts (in list order), the code and the breakpoints into Script, writes it,
  ''' returns WriteScript's result and restarts the backup timer.
  ''' </summary>
  Friend Function SaveMainScript(Optional Path As String = "") As Boolean

    Dim Watches As New List(Of String)

    For Each Item As ListViewItem In lvWatch.Items

      Watches.Add(Item.Text)

    Next

    Script.Watches = Watches.ToArray
    Script.Code = MainEdit.SourceCode(True)
    Script.Breaks = MainEdit.Edit.Breaks

    SaveMainScript = WriteScript(Path, Script)
    ResetAutoSave()

  End Function

#Region "Form"

  ''' <summary>
  ''' Every step runs under On Error Resume Next, so one failing step does not stop the rest. Only
  ''' the main editor compiles on load. Font and live mode come from the Ini file, with defaults
  ''' when they are missing.
  ''' </summary>
  Private Sub ScripFrm_Load(sender As Object, e As EventArgs) Handles Me.Load

    On Error Resume Next

    AddHandler pnScript.Panel2.Resize, AddressOf Visual.Tab_Resize

    tsMain.ContextMenuStrip = MainFrm.cmMenu
    tsMain.Renderer = Render
    tsDash.Renderer = Render
    tsLib.Renderer = Render
    tDebug.Renderer = Render
    tObject.Renderer = Render
    tLog.Renderer = Render
    btImport.AllowDrop = True

    LibEdit.Edit.CompileOnLoad = False
    MainEdit.Edit.CompileOnLoad = True

    SciEdit.Indented = True

    ChangeFont(New Font(Ini.Str("Script", "FontName", "Source Code Pro"), CSng(Ini.Str("Script", "FontSize", 10))))

    btLive.Checked = Ini("Script", "TestMode", False)

    LogEdit.Text(Lexer.Properties) = ""

    LoadFormPos(Me, True)
    LoadScript()
    LoadDashHtml()
    LoadCodeMenu()

    EnableBreak(False)

    AutoList.BGLoadTypes()

  End Sub

  Private Sub ScriptFrm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    Editing = True

  End Sub

  Private Sub ScriptFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    SaveFormPos(Me, True)

    CanBreak = False
    Stepping = False

    Frame.Continue = False

    WriteState($"Form Closed - {Text}", "")

  End Sub

  ''' <summary>
  ''' Closing by the owner passes through, and CancelLeave can veto any close. A user close never
  ''' closes the form: it hides it and returns focus to MainFrm, or it beeps while a script is held
  ''' at a break. Other close reasons close the form.
  ''' </summary>
  Private Sub ScriptFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    If e.CloseReason = CloseReason.FormOwnerClosing Then Return

    If CancelLeave() Then
      e.Cancel = True
      Return
    End If

    If e.CloseReason = CloseReason.UserClosing Then
      If Frame.Continue Then
        Beep()
      Else
        Hide()
        MainFrm.Focus()
        Editing = False
      End If

      e.Cancel = True

    End If

  End Sub

  ''' <summary>
  ''' Each time the form is shown, it reloads when flagged and reapplies the paused state from the
  ''' Ini file, disabling Run and Live while paused.
  ''' </summary>
  Private Sub ScriptFrm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    If Not Visible Then Return

    If Reload Then LoadScript()

    btPause.Checked = Ini("Script", "Paused", False)

    btRun.Enabled = Not btPause.Checked
    btLive.Enabled = Not btPause.Checked

    lbLine.Text = MainEdit.Edit.Line
    lbColumn.Text = MainEdit.Edit.Column
    lbStatus.Text = ScriptStatus()

  End Sub

  Private Function ScriptStatus() As String

    If Ini("Script", "Paused", False) Then
      Return "Script is paused"
    Else
      Return "Script is running"
    End If

  End Function

  Private Sub SetStepMode()

    ' The bitwise Or of the two counts is nonzero exactly when either editor has a breakpoint. For
    ' example, 0 Or 3 = 3 gives Stepping, and 0 Or 0 gives Running.
    StepMode = If((MainEdit.Edit.Breaks.Count Or LibEdit.Edit.Breaks.Count) <> 0, StepModeEnum.Stepping, StepModeEnum.Running)

  End Sub

  Friend Sub ShowDashView()

    pnDash.BringToFront()
    tsDash.Items.Add(btView)
    ShowTitle("Editing Dashboard HTML")

  End Sub

  ''' <summary>
  ''' Despite the name this shows the form modelessly. A minimized form returns to PrevState, and
  ''' EnableWindow makes sure the window accepts input again.
  ''' </summary>
  Friend Shadows Sub ShowDialog()

    If Me.WindowState = FormWindowState.Minimized Then
      Me.WindowState = PrevState
    Else
      Me.Show()
    End If

    Interop.EnableWindow(Me.Handle, True)
    Me.Activate()

  End Sub

  ''' <summary>
  ''' Shows a diff between the current editor text and a chosen history file. Accepting it loads
  ''' that history file as the script.
  ''' </summary>
  Friend Sub ShowHistoryDiff()

    Dim Path As String = ""

    If BrowseForFile("Open Script History", $"{ScriptFolder()}history", "*.ps3", Path) Then

      Dim Script As New ScriptStruct

      ReadScript(Path, Script)

      Using MarkupView As New MarkupViewDlg

        Cursor.Current = Cursors.WaitCursor

        MarkupView.Size = New Size(860, 640)
        MarkupView.View.Indented = True
        MarkupView.View.ReadOnly = True
        MarkupView.btAccept.Visible = True
        MarkupView.Text = $"Diff: Now vs {IO.Path.GetFileNameWithoutExtension(Path)}"

        ScintillaMod.BuildDiffView(MarkupView.View, MainEdit.Edit.Text, Script.Code, Lexer.Vb)

        Cursor.Current = Cursors.Default

        If MarkupView.ShowDialog(Me) = DialogResult.OK Then LoadScript(Path)

      End Using

    End If

  End Sub

  ''' <summary>
  ''' A ToolStripItem belongs to one strip at a time, so adding btRun, btPause, btLive and btView
  ''' here moves them off the main strip. UpdateErrorList reads btView's position to learn which
  ''' view is active.
  ''' </summary>
  Friend Sub ShowLibView()

    ScriptDlg.ShowDialog()

    pnScript.BringToFront()
    pnLib.BringToFront()
    tsLib.Items.Add(btRun)
    tsLib.Items.Add(btPause)
    tsLib.Items.Add(btLive)
    tsLib.Items.Add(btView)
    ShowViewErrors(LibName)
    ShowTitle($"Editing {LibName}")

  End Sub

  Private Sub ShowLiveState()

    If btLive.Checked Then
      btLive.Image = My.Resources.test
    Else
      btLive.Image = My.Resources.live
    End If

    Ini.Item("Script", "TestMode") = btLive.Checked
    MainEdit.Edit.TestMode = btLive.Checked

  End Sub

  Friend Sub ShowMainView()

    ScriptDlg.ShowDialog()

    pnScript.BringToFront()
    PnMain.BringToFront()
    tsMain.Items.Add(btRun)
    tsMain.Items.Add(btPause)
    tsMain.Items.Add(btLive)
    tsMain.Items.Add(btView)
    ShowViewErrors("Main script")
    ShowTitle("Editing Main script")

  End Sub

  ''' <summary>
  ''' Drops the bold rows left by the previous call, walking backwards so RemoveAt does not shift
  ''' unvisited indexes. It then adds a bold "Nothing" row for each EvData entry whose object is
  ''' Nothing.
  ''' </summary>
  Private Sub ShowNullValues()

    For X As Integer = lvWatch.Items.Count - 1 To 0 Step -1
      If lvWatch.Items(X).Font.Bold Then lvWatch.Items.RemoveAt(X)
    Next

    If EvData.Items IsNot Nothing Then
      For Each Item In EvData.Items

        If Item.Item Is Nothing Then

          With lvWatch.Items.Add($"{Item.Name}")
            .Font = New Font(.Font, FontStyle.Bold)
            .SubItems.Add("Nothing")
          End With

        End If

      Next
    End If

  End Sub

  Private Sub ShowTitle(Title As String)

    Text = $"Script Editor - {Title}"

  End Sub

  ''' <summary>
  ''' Splits this view's compiler messages into error and warning lines by comparing the code as
  ''' text. "BC30451" sorts below "BC4" because '3' is less than '4', so it counts as an error,
  ''' while "BC42104" sorts above it and counts as a warning.
  ''' </summary>
  Private Sub ShowViewErrors(Name As String)

    Dim Errs As New List(Of Integer)
    Dim Warn As New List(Of Integer)

    For Each Item In Compiler.Errors
      If Item.FileName = Name Then
        If Item.ErrorNumber < "BC4" Then
          Errs.Add(Item.Line)
        Else
          Warn.Add(Item.Line)
        End If
      End If
    Next

    If Name = "Main script" Then
      MainEdit.Edit.ErrorLines = Errs.ToArray
      MainEdit.Edit.WarningLines = Warn.ToArray
    Else
      LibEdit.Edit.ErrorLines = Errs.ToArray
      LibEdit.Edit.WarningLines = Warn.ToArray
    End If

  End Sub

  ''' <summary>
  ''' Each watch is recalculated through BeginInvoke, which queues the work on the form's thread
  ''' instead of running it inline.
  ''' </summary>
  Private Sub ShowWatchValues()

    For Each Item As ListViewItem In lvWatch.Items

      BeginInvoke(Sub() CalcWatch(Item))

    Next

  End Sub

  Private Sub SnippetClicked(sender As Object, e As EventArgs)

    MainEdit.Edit.InsertSnippet(sender.Tag)

  End Sub

  ''' <summary>
  ''' Clearing Frame.Continue ends the hold at the break. StepToBreak and StepToNext differ only in
  ''' Stepping.
  ''' </summary>
  Private Sub StepToBreak()

    Frame.Continue = False
    CanBreak = True
    Stepping = False

  End Sub

  Private Sub StepToNext()

    Frame.Continue = False
    CanBreak = True
    Stepping = True

  End Sub

  Private Sub tcDebug_Resize(sender As Object, e As EventArgs) Handles tcDebug.Resize

    ' The debug text takes 40% of the tab width; for example, a 1000-wide tab gives it 400.
    DebugEdit.Width = tcDebug.Width * 0.4

  End Sub

  Private Sub tDebug_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tDebug.ItemClicked

    txWatch.Focus()

  End Sub

  Private Function ThreadGetCode() As String

    Return MainEdit.Edit.Code(True)

  End Function

  ''' <summary>
  ''' Backs up the main script to script.bak in the script folder, and the library next to itself,
  ''' so "lib.vb" becomes "lib.vb.bak". Saving the main script also restarts this timer.
  ''' </summary>
  Private Sub tSave_Tick(sender As Object, e As EventArgs) Handles tSave.Tick

    SaveMainScript(ScriptFolder() & "script.bak")
    If LibPath > "" Then SaveLibScript(LibPath & ".bak")

  End Sub

  ''' <summary>
  ''' Only the first dropped file is imported, after switching to the main view.
  ''' </summary>
  Private Sub tStrip_DragDrop(sender As Object, e As DragEventArgs) Handles tsMain.DragDrop

    ShowMainView()

    ImportScript(e.Data.GetData("FileDrop")(0))

  End Sub

  Private Sub tStrip_DragOver(sender As Object, e As DragEventArgs) Handles tsMain.DragOver

    If e.Data.GetDataPresent("FileDrop") Then e.Effect = DragDropEffects.Copy

  End Sub

  Private Sub txLogFind_TypingStopped() Handles txLogFind.TypingStopped

    LogEdit.Find(txLogFind.Text)

  End Sub

  Private Sub txObject_GotFocus(sender As Object, e As EventArgs) Handles txObject.GotFocus

    ' One AutoSuggest instance serves both text boxes and is pointed at whichever box has focus.
    AutoSuggest.TextBox = txObject.TextBox

  End Sub

  Private Sub txObject_KeyDown(sender As Object, e As KeyEventArgs) Handles txObject.KeyDown

    If e.KeyCode = Keys.Enter Then UpdateObjectTree(txObject.Text)

  End Sub

  Private Sub txWatch_GotFocus(sender As Object, e As EventArgs) Handles txWatch.GotFocus

    AutoSuggest.TextBox = txWatch.TextBox

  End Sub

  ''' <summary>
  ''' Ctrl+Enter opens the expression in the inspector; a plain Enter appends its result to the
  ''' debug output.
  ''' </summary>
  Private Sub txWatch_KeyDown(sender As Object, e As KeyEventArgs) Handles txWatch.KeyDown

    If e.KeyCode = Keys.Enter Then

      If e.Control Then
        InspectCode(txWatch.Text)

      Else
        AppendResult(txWatch.Text)

      End If

    End If

  End Sub

  ''' <summary>
  ''' Matches a type name against a parameter type in which T stands for a generic type. For
  ''' example, "System.String" matches "String", "T[]" matches only names ending in "[]", and a bare
  ''' "T" matches any name.
  ''' </summary>
  Private Function TypeMatches(Name As String, Item As String) As Boolean

    If Item.EndsWith(Name) Then Return True
    If Item.EndsWith("T[]") Then Return Name.EndsWith("[]")
    Return Item.EndsWith("T")

  End Function

  ''' <summary>
  ''' Rebuilds the error list with the columns message, code, file, line and kind, and switches to
  ''' the Errors tab only when there are messages. It then refreshes the error and warning markers
  ''' of whichever view currently holds btView.
  ''' </summary>
  Friend Sub UpdateErrorList()

    On Error Resume Next

    Dim Item As ListViewItem

    lvErrors.BeginUpdate()
    lvErrors.Items.Clear()

    If Compiler.Errors.Count <> 0 Then

      For Each Err As CompilerError In Compiler.Errors
        With Err
          Item = lvErrors.Items.Add(.ErrorText)
          Item.SubItems.Add(.ErrorNumber)
          Item.SubItems.Add(.FileName)
          Item.SubItems.Add(.Line)
          If .ErrorNumber < "BC4" Then
            Item.SubItems.Add("Error")
          Else
            Item.SubItems.Add("Warning")
          End If
        End With
      Next

      tcDebug.SelectedTab = tpErrors

    End If

    lvErrors.EndUpdate()

    If tsMain.Items.Contains(btView) Then
      ShowViewErrors("Main script")
    ElseIf tsLib.Items.Contains(btView) Then
      ShowViewErrors(LibName)
    End If

  End Sub

  ''' <summary>
  ''' Evaluates the expression against the names and objects in EvData and adds the result to the
  ''' object tree.
  ''' </summary>
  Private Sub UpdateObjectTree(Text As String)

    Cursor.Current = Cursors.WaitCursor
    ObjTree.AddObject(Compiler.Eval(Text, EvData.Names, EvData.Objects))
    Cursor.Current = Cursors.Default

  End Sub

#End Region

  Private Sub BtnWrapDash_Click(sender As Object, e As EventArgs) Handles BtnWrapDash.Click

  End Sub

End Class
