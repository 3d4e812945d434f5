' Code-editor and debugger window for scripts: buttons edit the main script, the library scripts
' and a dashboard view, and run, pause, import and export scripts. It also manages the image
' resources attached to the script. When a running script reaches a break, Break stores the
' variables it received in EvData and shows the source line. It then blocks in a nested dispatcher
' frame until ContinueCode or CancelLeave clears Frame.Continue. While paused, watch expressions
' and Calculate evaluate code against the EvData names and objects through Compiler.Eval.
' EnableBreak switches the toolbar between break mode and edit mode on entry and exit.
Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Threading
Imports ScintillaNET

Partial Class IScriptFrm
    Inherits HForm

    ''' <summary>
    ''' Declared WithEvents so the AutoSuggest_AutoListNeeded handler below is attached to whatever
    ''' instance is assigned here.
    ''' </summary>
    Private WithEvents AutoSuggest As AutoSuggestCls


    ''' <summary>
    ''' A watch row keeps the expression as the item text and its current value in sub-item 1, which
    ''' btEdit_Click and CalcWatch rely on.
    ''' </summary>
    Private Sub AddWatch(Code As String)
        lvWatch.Items.Add(Code).SubItems.Add(Calculate(Code))
        EnableWatchButtons()
    End Sub

    Private Sub AppendResult(Code As String)
        DebugEdit.AppendText(Calculate(Code) & vbLf)
    End Sub

    ''' <summary>
    ''' The suggestion list is passed ByRef and filled in place by AutoList.GetTypeList, with an
    ''' empty string for its third argument.
    ''' </summary>
    Private Sub AutoSuggest_AutoListNeeded(Name As String, Word As String, EndDot As String, ByRef List As List(Of String)) Handles AutoSuggest.AutoListNeeded
        AutoList.GetTypeList(Name, Word, "", EndDot, List)
    End Sub

    ''' <summary>
    ''' Called by the running script at a break. It blocks inside Dispatcher.PushFrame, so the
    ''' script cannot go on until the user continues or the form is left. Errors are ignored so that
    ''' a failed view change cannot prevent the pause.
    ''' </summary>
    Friend Sub Break(Source As String, LineNo As Integer, Names As String, Objects() As Object)
        On Error Resume Next

        ' The names and objects are stored before the watches are refreshed, because Calculate
        ' evaluates against EvData.
        EvData.AddItems(Names, Objects)
        ShowWatchValues()
        ' "Main script" is the only source shown in the main editor. Any other value is taken as a
        ' file name and appended directly to LibFolder.
        If Source = "Main script" Then
            ShowMainView()
            MainEdit.Edit.BreakLine = LineNo
            MainEdit.Edit.Focus()
        Else
            LoadLibScript(LibFolder & Source)
            ShowLibView()
            LibEdit.Edit.BreakLine = LineNo
            LibEdit.Edit.Focus()
        End If
        lbBreak.Text = "Break in " & Source & " at line " & LineNo & If(btLive.Checked, " (Test)", " (Live)")


        ' EnableBreak(True) sets Frame.Continue back to True. Without it, a frame already cleared
        ' by an earlier continue would make PushFrame return at once.
        EnableBreak(True)
        ' Runs a nested message loop, so the form stays responsive. This line does not return
        ' until Frame.Continue is set False by ContinueCode, CancelLeave or EnableBreak(False).
        Dispatcher.PushFrame(Frame)
        EnableBreak(False)
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        AddWatch(txWatch.Text)
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        DebugEdit.Text(Lexer.Null) = ""
    End Sub

    Private Sub btComment_Click(sender As Object, e As EventArgs) Handles btComment.Click
        MainEdit.Edit.CommentLines(True)
    End Sub

    Private Sub btCont_Click(sender As Object, e As EventArgs) Handles btCont.Click
        ContinueCode()
    End Sub

    Private Sub btCopy_Click(sender As Object, e As EventArgs) Handles btCopy.Click
        MainEdit.Edit.Copy()
    End Sub

    Private Sub btCopyDash_Click(sender As Object, e As EventArgs) Handles btCopyDash.Click

    End Sub

    Private Sub btCut_Click(sender As Object, e As EventArgs) Handles btCut.Click
        MainEdit.Edit.Cut()
    End Sub

    Private Sub btCutDash_Click(sender As Object, e As EventArgs) Handles btCutDash.Click

    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        Dim Code As String = lvWatch.FocusedItem.Text

        ' The same "Add Watch" input dialog is reused for editing. On OK, the expression and its
        ' recomputed value replace the focused row.
        If Inp.ShowDialog("Add Watch", Code, False, False) Then
            lvWatch.FocusedItem.Text = Inp.Result
            lvWatch.FocusedItem.SubItems(1).Text = Calculate(Inp.Result)
        End If
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ExportScript()
    End Sub

    Private Sub btFont_Click(sender As Object, e As EventArgs) Handles btFont.Click, BtnFontDash.Click
        On Error Resume Next

        ' Only fixed-pitch fonts are offered. The chosen font goes to all three editors, and its
        ' name and size are saved under the "Script" section.
        Using Dialog As New FontDialog
            Dialog.FixedPitchOnly = True
            Dialog.Font = MainEdit.Edit.rText.Font

            If Dialog.ShowDialog = DialogResult.OK Then
                ChangeFont(Dialog.Font)
                Ini.Write("Script", "FontName", MainEdit.Edit.rText.Font.Name)
                Ini.Write("Script", "FontSize", MainEdit.Edit.rText.Font.Size)
            End If
        End Using
    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs) Handles btHelpScript.Click
        SendKeys.Send("{F1}")
    End Sub

    Private Sub btHistory_Click(sender As Object, e As EventArgs) Handles btHistory.Click
        ShowHistoryDiff()
    End Sub

    Private Sub btImage_Click(sender As Object, e As EventArgs) Handles btImage.Click
        On Error Resume Next

        Dim Image As Image = Nothing
        Dim Count As Integer

        ' Count is the old length, the first index past the existing images. The new image is
        ' stored there after the resize.
        If LoadImage(Image) Then
            Count = Script.Images.Length
            ExtensionMod.Resize(Script.Images, Count, False)

            ' Tag is reduced to the file title. ListImages uses it as the menu text, and removal
            ' matches the clicked text against it.
            Image.Tag = FileTitle(Image.Tag)
            Script.Images(Count) = Image

            ListImages()
        End If
    End Sub

    Private Sub btImages_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btImage.DropDownItemClicked
        On Error Resume Next

        If Msg.Show("Remove this image from resources?", "", "", MsgButtons.YesNo, MsgIcons.Question, MsgBeeps.Beep, "", "") = MsgResult.Yes Then
            ' Later items are shifted down one slot over the match. For example, A,B,C with B
            ' removed becomes A,C,C, and the ReDim to upper bound Length-2 then drops the last
            ' slot, leaving A,C.
            For I = 0 To Script.Images.Length - 1
                If e.ClickedItem.Text = Script.Images(I).Tag Then
                    For N = I To Script.Images.Length - 2
                        Script.Images(N) = Script.Images(N + 1)
                    Next
                    Exit For
                End If
            Next
            ReDim Preserve Script.Images(Script.Images.Length - 2)
            ListImages()
        End If
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btImport.Click
        ImportScript("")
    End Sub

    Private Sub btLibSave_Click(sender As Object, e As EventArgs) Handles btLibSave.Click
        SaveLibScript("")
    End Sub

    Private Sub btLive_CheckedChanged(sender As Object, e As EventArgs) Handles btLive.CheckedChanged
        ShowLiveState()
    End Sub

    Private Sub btLogClear_Click(sender As Object, e As EventArgs) Handles btLogClear.Click
        LogEdit.Text(Lexer.Null) = ""
    End Sub

    Private Sub btLogWrap_Click(sender As Object, e As EventArgs) Handles btLogWrap.Click
        If btLogWrap.Checked Then
            LogEdit.WrapMode = WrapMode.Word
        Else
            LogEdit.WrapMode = WrapMode.None
        End If
    End Sub

    Private Sub btNext_Click(sender As Object, e As EventArgs) Handles btNext.Click
        StepToBreak()
    End Sub

    Private Sub BtnFormatDash_Click(sender As Object, e As EventArgs) Handles BtnFormatDash.Click
        SciEdit.FormatDocument()
    End Sub

    Private Sub BtnWrapDash_CheckedChanged(sender As Object, e As EventArgs) Handles BtnWrapDash.CheckedChanged
        SciEdit.WordWrap = BtnWrapDash.Checked
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        MainEdit.Edit.Paste()
    End Sub

    Private Sub btPasteDash_Click(sender As Object, e As EventArgs) Handles btPasteDash.Click

    End Sub

    Private Sub btPause_Click(sender As Object, e As EventArgs) Handles btPause.Click
        On Error Resume Next

        ' Checking Pause stops the script. Run and Live stay disabled while paused, and the state
        ' is saved so it can be read back from the ini file.
        If btPause.Checked Then StopScript()
        btRun.Enabled = Not btPause.Checked
        btLive.Enabled = Not btPause.Checked
        Ini.Write("Script", "Paused", btPause.Checked)
        lbStatus.Text = ScriptStatus()
    End Sub

    Private Sub btRedo_Click(sender As Object, e As EventArgs) Handles btRedo.Click
        MainEdit.Edit.Redo()
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        lvWatch.SelectedItems(0).Remove()
        EnableWatchButtons()
    End Sub

    Private Sub btRemoveAll_Click(sender As Object, e As EventArgs) Handles btRemoveAll.Click
        lvWatch.Items.Clear()
    End Sub

    Private Sub btRun_Click(sender As Object, e As EventArgs) Handles btRun.Click
        SaveAndRun()
        lbStatus.Text = ScriptStatus()
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        SaveMainScript("")
    End Sub

    Private Sub btSaveDash_Click(sender As Object, e As EventArgs) Handles btSaveDash.Click

    End Sub

    Private Sub btSort_Click(sender As Object, e As EventArgs) Handles btSort.Click
        MainEdit.Edit.SortScript()
    End Sub

    Private Sub btStep_Click(sender As Object, e As EventArgs) Handles btStep.Click
        StepToNext()
    End Sub

    Private Sub btUncomment_Click(sender As Object, e As EventArgs) Handles btUnComment.Click
        MainEdit.Edit.CommentLines(False)
    End Sub

    Private Sub btUndo_Click(sender As Object, e As EventArgs) Handles btUndo.Click
        MainEdit.Edit.Undo()
    End Sub

    Private Sub btView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btView.DropDownItemClicked
        Select Case e.ClickedItem.Text
            Case "Main Script"
                ShowMainView()
            Case "Dashboard"
                ShowDashView()
            Case Else
                ' Any entry other than Main Script and Dashboard names a library file. LibFolder
                ' is joined without a separator, so it is expected to end with one.
                LoadLibScript(String.Format("{0}{1}.vb", LibFolder, e.ClickedItem.Text))
                ShowLibView()
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilt on every opening so that library files added since are listed. Entries show the name
    ''' without its extension, and the click handler appends ".vb" again.
    ''' </summary>
    Private Sub btView_DropDownOpening(sender As Object, e As EventArgs) Handles btView.DropDownOpening
        btView.DropDownItems.Clear()
        btView.DropDownItems.Add("Main Script", My.Resources.ScriptView)
        Dim Files() As String = GetFileNames(LibFolder, "*.vb", "")
        Array.Sort(Files)
        For Each file In Files
            btView.DropDownItems.Add(IO.Path.GetFileNameWithoutExtension(file), My.Resources.CodeView)
        Next
        btView.DropDownItems.Add(New ToolStripSeparator)
        btView.DropDownItems.Add("Dashboard", My.Resources.DashView)
    End Sub

    Private Sub btWrap_CheckedChanged(sender As Object, e As EventArgs) Handles btWrap.CheckedChanged
        If btWrap.Checked Then
            DebugEdit.WrapMode = WrapMode.Word
        Else
            DebugEdit.WrapMode = WrapMode.None
        End If
    End Sub

    ''' <summary>
    ''' Nothing is reported as the text "Nothing", strings are returned as they are, and every other
    ''' value is formatted by FormatInfo.
    ''' </summary>
    Private Function Calculate(Code As String) As String
        Dim Obj = Compiler.Eval(Code, EvData.Names, EvData.Objects)

        If Obj Is Nothing Then
            Return "Nothing"
        ElseIf TypeOf (Obj) Is String Then
            Return CStr(Obj)
        Else
            Return FormatInfo(Obj)
        End If
    End Function

    ''' <summary>
    ''' Re-evaluates an existing watch row against the current EvData, writing only the value
    ''' column.
    ''' </summary>
    Private Sub CalcWatch(Item As ListViewItem)
        Item.SubItems(1).Text = Calculate(Item.Text)
    End Sub

    ''' <summary>
    ''' Returns True only when the user picks Cancel. Yes saves both scripts and No discards; both
    ''' fall through and return False. Either way, any active break is released and further breaks
    ''' are turned off.
    ''' </summary>
    Friend Function CancelLeave() As Boolean
        If MainEdit.Changed Then
            Select Case Msg.Show("Script has changed. Do you want to save the changes?", "Script Editor", "", MsgButtons.YesNoCancel, MsgIcons.Question, MsgBeeps.Beep, "ScriptChanged", "")
                Case MsgResult.Yes
                    SaveMainScript("")
                    SaveLibScript("")
                Case MsgResult.Cancel
                    Return True
            End Select
        End If

        Frame.Continue = False
        CanBreak = False
    End Function

    Sub ChangeFont(Font As Font)
        MainEdit.Font = Font
        LibEdit.Font = Font
        SciEdit.Font = Font
    End Sub

    ''' <summary>
    ''' Under On Error Resume Next, a failed read leaves its flag False. The script restarts only
    ''' when at least one editor had changes and was saved.
    ''' </summary>
    Friend Sub CheckRestart()
        Dim MainChanged, LibChanged As Boolean

        On Error Resume Next
        MainChanged = MainEdit.Changed
        LibChanged = LibEdit.Changed

        If MainChanged Or LibChanged Then
            If MainChanged Then SaveMainScript("")
            If LibChanged Then SaveLibScript("")

            StartScript(False)
        End If
    End Sub

    Friend Sub Clear()
        DebugEdit.ResetText()
        DebugEdit.Refresh()
    End Sub

    ''' <summary>
    ''' Clearing Frame.Continue ends the nested frame in Break. Clearing CanBreak and Stepping lets
    ''' the script run on without stopping at the next line.
    ''' </summary>
    Private Sub ContinueCode()
        Frame.Continue = False
        CanBreak = False
        Stepping = False
    End Sub

    ''' <summary>
    ''' Break mode enables only the step and continue controls and selects the break tab. Leaving it
    ''' copies CanBreak to both editors and sets their BreakLine to 0.
    ''' </summary>
    Private Sub EnableBreak(Enabled As Boolean)
        On Error Resume Next

        btStep.Enabled = Enabled
        btNext.Enabled = Enabled
        btCont.Enabled = Enabled
        msBreak.Enabled = Enabled

        Frame.Continue = Enabled

        If Enabled Then
            tcDebug.SelectedTab = tpBreak
            tDebug.BackColor = Color.Gold
        Else
            tDebug.BackColor = Visual.BackColor
            lbBreak.Text = ""
            MainEdit.Edit.CanBreak = CanBreak
            MainEdit.Edit.BreakLine = 0
            LibEdit.Edit.CanBreak = CanBreak
            LibEdit.Edit.BreakLine = 0
        End If

        ' The flag is inverted so the editing and run buttons are enabled exactly when the break
        ' controls are disabled.
        Enabled = Not Enabled
        btImport.Enabled = Enabled
        btSnippet.Enabled = Enabled
        btSort.Enabled = Enabled
        btPaste.Enabled = Enabled
        btUndo.Enabled = Enabled
        btRedo.Enabled = Enabled
        btImage.Enabled = Enabled
        btRun.Enabled = Enabled
        btLive.Enabled = Enabled
        btPause.Enabled = Enabled
    End Sub

    Private Sub EnableWatchButtons()
        ' Counts convert implicitly to Boolean: 0 gives False and any other count gives True. Edit
        ' and Remove need a selection, and Remove All needs at least one row.
        btEdit.Enabled = lvWatch.SelectedIndices.Count
        btRemove.Enabled = lvWatch.SelectedIndices.Count
        btRemoveAll.Enabled = lvWatch.Items.Count
    End Sub

    ''' <summary>
    ''' The suggested file name comes from the script's "Ver" directive, and the last export folder
    ''' is remembered. If the dialog is not confirmed, the function returns False.
    ''' </summary>
    Private Function ExportScript() As Boolean
        On Error Resume Next

        Using Dialog As New SaveFileDialog
            Dialog.FileName = MainEdit.Edit.Directive("Ver")
            Dialog.Filter = "Packing Partner Script Files (*.ps3)|*.ps3|All Files|*.*"
            Dialog.InitialDirectory = Ini.Str("Script", "Export Folder", FileIO.SpecialDirectories.MyDocuments)

            If ShowCentre(Dialog) = DialogResult.OK Then
                Ini.Write("Script", "Export Folder", FileMod.FolderPart(Dialog.FileName, True))

                Return SaveMainScript(Dialog.FileName)
            End If
        End Using
    End Function

    Private Sub GotoSourceLine(Source As String, LineNo As String)
        If Source = "Main script" Then
            ShowMainView()
            MainEdit.Edit.GotoLine(LineNo, "")
            MainEdit.Edit.rText.Focus()
        Else
            LoadLibScript(LibFolder & Source)
            ShowLibView()
            LibEdit.Edit.GotoLine(LineNo, "")
            LibEdit.Edit.rText.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a signature line with optional parameters in brackets. For example, Foo(a, Optional
    ''' b) returning Integer gives "Function Foo(a, [b]) As Int32". A method without parameters
    ''' gives "Foo()", because TrimEnd has nothing to remove.
    ''' </summary>
    Private Function HoverMethod(Method As MethodInfo) As String
        On Error Resume Next

        Dim Hover As String = ""

        Hover = Method.Name & "("

        For Each Item In Method.GetParameters
            If Item.IsOptional Then
                Hover &= "[" & Item.Name & "], "
            Else
                Hover &= Item.Name & ", "
            End If
        Next

        Hover = Hover.TrimEnd(","c, " "c) & ")"

        ' A return type whose Name contains "Void" is shown as a Sub with no "As" clause.
        If Method.ReturnType.Name.Contains("Void") Then
            Return "Sub " & Hover
        Else
            Return "Function " & Hover & " As " & Method.ReturnType.Name
        End If
    End Function

    ''' <summary>
    ''' Only index parameters are listed, so a plain property such as Count gives "Count() As
    ''' Int32".
    ''' </summary>
    Private Function HoverProperty(Prop As PropertyInfo) As String
        On Error Resume Next

        Dim Hover As String = ""

        Hover = Prop.Name & "("

        For Each Item In Prop.GetIndexParameters
            If Item.IsOptional Then
                Hover &= "[" & Item.Name & "], "
            Else
                Hover &= Item.Name & ", "
            End If
        Next

        Return String.Concat(Hover.TrimEnd(","c, " "c), ") As ", Prop.PropertyType.Name)
    End Function

    ''' <summary>
    ''' The MemberType check guarantees that Info is a MethodInfo or PropertyInfo before it is
    ''' passed to the matching formatter. All other members go to FormatInfo.
    ''' </summary>
    Private Function HoverTip(Info As MemberInfo) As String
        Select Case Info.MemberType
            Case MemberTypes.Method
                Return HoverMethod(Info)
            Case MemberTypes.Property
                Return HoverProperty(Info)
            Case Else
                Return FormatInfo(Info)
        End Select
    End Function

    ''' <summary>
    ''' An empty File opens a picker. If the picker is cancelled, File stays empty and nothing
    ''' happens. The import goes ahead only when QueryExportScript returns True, and the loaded
    ''' script is saved straight away as the main script.
    ''' </summary>
    Friend Sub ImportScript(File As String)
        On Error Resume Next

        If File = "" Then
            Using Dialog As New OpenFileDialog
                Dialog.Filter = "Packing Partner Script Files (*.ps3)|*.ps3|All Files|*.*"
                Dialog.InitialDirectory = Ini.Str("Script", "Import Folder", SpecialDirectories.MyDocuments)

                If ShowCentre(Dialog) = DialogResult.OK Then
                    File = Dialog.FileName
                End If
            End Using
        End If

        If File <> "" AndAlso QueryExportScript() Then
            Ini.Write("Script", "Import Folder", FileMod.FolderPart(File, True))

            LoadScript(File)
            SaveMainScript("")
        End If
    End Sub

    ''' <summary>
    ''' Evaluates against the same break-time names and objects as the watches, then shows the
    ''' result in a viewer.
    ''' </summary>
    Private Sub InspectCode(Text As String)
        InspectObject(Compiler.Eval(Text, EvData.Names, EvData.Objects))
    End Sub

    ''' <summary>
    ''' Strings go to the markup viewer as text. Any other object, including Nothing, goes to the
    ''' object viewer.
    ''' </summary>
    Friend Sub InspectObject(Obj As Object)
        If TypeOf (Obj) Is String Then
            ShowMarkupViewer(CStr(Obj), "Object View", Lexer.Null)
        Else
            ShowObjectViewer(Obj, "")
        End If
    End Sub

    Private Sub IScriptFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Only non-minimized states are recorded, so minimizing leaves PrevState at Normal or
        ' Maximized.
        If WindowState <> FormWindowState.Minimized Then PrevState = WindowState
    End Sub

    Private Function IsExtension(Item As MethodInfo) As Boolean
        ' The False argument means the attribute is looked for on this method only, not on
        ' inherited definitions.
        Return Item.IsDefined(GetType(Runtime.CompilerServices.ExtensionAttribute), False)
    End Function

    Private Sub LibEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles LibEdit.KeyDown
        If e.Control Then
            lbStatus.Text = "Ctrl + S: Save, F: Find, H: Replace, G: Goto Line, D: Goto Definition"

            Select Case e.KeyCode
                Case Keys.S
                    SaveLibScript("")
                    e.Handled = True
                Case Keys.I
                    btSnippet.ShowDropDown()
                    e.Handled = True
            End Select
        Else
            ' F5 saves and runs, like the Run button. Any other key without Ctrl clears the hint.
            If e.KeyCode = Keys.F5 Then
                SaveAndRun()
                e.Handled = True
            Else
                lbStatus.Text = ""
            End If
        End If
    End Sub

    Private Sub ListImages()
        On Error Resume Next

        ' The menu is rebuilt from Script.Images each time. Each entry uses the image's Tag as its
        ' text and the image itself as its icon.
        btImage.DropDownItems.Clear()
        For Each Item In Script.Images
            btImage.DropDownItems.Add(Item.Tag, Item)
        Next
    End Sub
End Class
