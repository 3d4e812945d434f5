Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.ScriptMod
Imports GarteFen.Shared
Imports Xunit

''' <summary>
''' Scripts: the script editor ScriptFrm (Tools > Scripts) edits, test-compiles as typing stops,
''' builds (CompileCls over the BaseScript template; Mono's vbnc is stubs/vbnc, handing on to
''' Roslyn) and runs a script, keeps its history (ScriptHistoryDlg). Needs stubs/vbnc on PATH.
''' </summary>
Public Class ScriptTests

    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "pp-scripts-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Before each test: this class's data folder (other classes point the variable at theirs).
    ''' </summary>
    Sub New()
        UseHome(Folder)
    End Sub

    ''' <summary> The text a new script starts with (ReadScript with no script file). </summary>
    Private Const NewScript As String = "Module Scripting" & vbLf & "End Module"

    ''' <summary>
    ''' Opens the script editor as the main window's Tools > Scripts does, with the window thread's
    ''' synchronisation context (the editor's background compile reports back through it).
    ''' </summary>
    Private Shared Function OpenEditor() As ScriptFrm
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        ScriptDlg.ShowDialog()
        ' A new script, and the test compile its loading starts (one runs at a time).
        Compiler.RefAssembly = Nothing
        ScriptDlg.SciMain.Text(ScintillaNET.Lexer.Vb) = NewScript
        PumpUntil(Function() Compiler.RefAssembly IsNot Nothing AndAlso CompileIdle(), 60)
        Return ScriptDlg
    End Function

    ''' <summary>
    ''' The editor's background compile has ended (while one runs, an edit starts no other).
    ''' </summary>
    Private Shared Function CompileIdle() As Boolean
        Dim Worker = GetType(CompileCls).GetField("_BGCompile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Compiler)
        Return Not CType(Worker, System.ComponentModel.BackgroundWorker).IsBusy
    End Function

    <Fact>
    Public Sub ScriptIsEditedBuiltRunAndKeptInHistory()
        Dim Mode = ProgramMode, Context = SynchronizationContext.Current
        ' The packing station (client mode) runs scripts without a subscription.
        ProgramMode = ProgramEnum.Client
        Try
            ' A text asset, as the asset editor leaves it; the script reads it by its name.
            ScriptAssets.AssetTexts = {New TextStruct With {.Tag = "Greeting", .Text = "hello"}}
            Dim Dlg = OpenEditor()
            Compiler.RefAssembly = Nothing
            Dlg.SciMain.InsertText(Dlg.SciMain.Lines(1).Position,
                                   "Sub Script_Start()" & vbLf & "Print(""Started with "" & Greeting)" & vbLf & "End Sub" & vbLf)
            PumpUntil(Function() Compiler.RefAssembly IsNot Nothing AndAlso CompileIdle(), 60)
            Assert.Empty(Dlg.LVErrors.Items)

            ' The build's messages and the history dialog are answered as a user would.
            Dim Versions As New List(Of String), Shown = ""
            Using Reply As New Answers
                Reply.Window(Of ScriptHistoryDlg)(Sub(History)
                                                      Versions.AddRange(History.LstFiles.Items.Cast(Of String))
                                                      History.BtnHistory.PerformClick()
                                                      Shown = History.SciDiff.Text(ScintillaNET.Lexer.Null)
                                                      History.BtnCancel.PerformClick()
                                                  End Sub)
                Dlg.btBuild.PerformClick()
                Assert.Empty(Reply.Messages)
                Assert.Equal("Running live", Dlg.LblStatus.Text)
                Assert.Equal("Started with hello", Dlg.SciOutput.Text(ScintillaNET.Lexer.Null))
                Assert.True(File.Exists(ScriptPath))

                ' The saved edit is a version in the history dialog, shown against the current text.
                PumpUntil(Function() Directory.GetFiles(ScriptHistoryFolder, "Client_*.vb").Any, 60)
                Dlg.btHistory.PerformClick()
            End Using
            Assert.Single(Versions)
            Assert.Contains("Print(""Started with "" & Greeting)", Shown)
        Finally
            StopScript()
            ScriptDlg.Hide()
            ProgramMode = Mode
            SynchronizationContext.SetSynchronizationContext(Context)
        End Try
    End Sub

    <Fact>
    Public Sub CompileErrorIsShownAtItsLine()
        Dim Context = SynchronizationContext.Current
        Try
            Dim Dlg = OpenEditor()
            Dlg.SciMain.InsertText(Dlg.SciMain.Lines(1).Position,
                                   "Sub Script_Start()" & vbLf & "Dim Count As Integer = Counted" & vbLf & "End Sub" & vbLf)
            PumpUntil(Function() Dlg.LVErrors.Items.Count > 0, 60)

            ' The error list: text, number, file, line (1-based), kind; and the marked line.
            Dim Item = Dlg.LVErrors.Items(0)
            Assert.StartsWith("'Counted' is not declared.", Item.Text)
            Assert.Equal({"BC30451", "Main script", "3", "Error"}, Item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))
            Assert.StartsWith("'Counted' is not declared.", Dlg.SciMain.Lines(2).AnnotationText)
        Finally
            ScriptDlg.Hide()
            SynchronizationContext.SetSynchronizationContext(Context)
        End Try
    End Sub

    ' Sort (the editor's tool strip) orders the routines and keeps a comment that names a keyword
    ' in its routine, and a comment before the closing line there; a multi-line lambda's End Sub
    ' does not end its routine.
    <Fact>
    Public Sub SortKeepsCommentsInPlace()
        Dim Text = ScriptSort.SortMethods("Module m" & vbLf & "Sub b()" & vbLf & "' reads the Enum" & vbLf & "End Sub" & vbLf &
                                          "Sub a()" & vbLf & "End Sub" & vbLf & "' last" & vbLf & "End Module")
        Assert.True(Text.IndexOf("Sub a()") < Text.IndexOf("Sub b()") And Text.IndexOf("Sub b()") < Text.IndexOf("' reads the Enum"))
        Assert.True(Text.IndexOf("' reads the Enum") < Text.IndexOf("' last") And Text.IndexOf("' last") < Text.IndexOf("End Module"))
        Text = ScriptSort.SortMethods("Module m" & vbLf & "Sub b()" & vbLf & "Dim f = Sub()" & vbLf & "End Sub" & vbLf & "f()" & vbLf & "End Sub" & vbLf &
                                      "Sub a()" & vbLf & "End Sub" & vbLf & "End Module")
        Assert.True(Text.IndexOf("Sub a()") < Text.IndexOf("Sub b()") And Text.IndexOf("Sub b()") < Text.IndexOf("f()"))
    End Sub

    ' The older script editor, which nothing opens, constructs, shows and loads the script.
    <Fact>
    Public Sub OlderScriptEditorOpensWithTheScript()
        Using Frm As New IScriptFrm
            Frm.Show()
            Application.DoEvents()
            Assert.True(Frm.Visible)
            Assert.StartsWith("Module Scripting", Frm.MainEdit.SourceCode)
        End Using
    End Sub

    ' The licence gate: in main mode a script runs only with a subscription.
    <Fact>
    Public Sub ScriptsNeedASubscriptionInMainMode()
        Dim Mode = ProgramMode
        ProgramMode = ProgramEnum.Main
        Try
            Assert.Equal(MngAccount.LevelEnum.None, MngAccount.RegStatus.Level)
            StartScript()
            Assert.False(Compiler.IsRunning)
            Assert.True(ScriptDlg.btPause.Checked)
            Assert.Equal("Script paused", ScriptDlg.LblStatus.Text)
        Finally
            ScriptDlg.btPause.Checked = False
            ProgramMode = Mode
        End Try
    End Sub
End Class
