' Handles the script editor form's toolbar, menu and debugger events, sending edit, search and
' format commands to whichever editor SciActive currently refers to. Two sets of search and
' replace controls exist: TxtSearch/TxtReplace/BtnWord and the HT variants, and both act on
' SciActive. Compilation for error checking runs through CompileTest, while CheckBreak pauses a
' running script on the UI thread and pumps messages until stepping is allowed. The view drop-down
' and the two jump-list builders turn files and editor lines into menu items, rebuilding them from
' scratch each time.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection.Emit
Imports System.Security.Permissions
Imports System.Text.RegularExpressions
Imports ScintillaNET
Imports ScintillaNET.Style

Partial Friend Class ScriptFrm
    Inherits TabForm

    Public WithEvents TSDash As GarteFen.PackingPartnerV3.ToolStripEx
    Public WithEvents TSMain As GarteFen.PackingPartnerV3.ToolStripEx

#Region "Members"
    ''' <summary>
    ''' Every cut, copy, paste, undo, redo, comment, sort, find and format handler below acts
    ''' through this field, so it must refer to an editor before any of them run.
    ''' </summary>
    Private WithEvents SciActive As ScintillaEdit
    Public Property Editing As Boolean
#End Region
#Region "Script"
    Private Sub btAssets_Click(sender As Object, e As EventArgs) Handles btAssets.Click
        Using aDlg As New AssetEditDlg
            aDlg.Images = ScriptAssets.AssetImages
            aDlg.Texts = ScriptAssets.AssetTexts
            If aDlg.ShowDialog = DialogResult.OK Then
                ScriptAssets.AssetImages = aDlg.Images
                ScriptAssets.AssetTexts = aDlg.Texts
                ' The assets are stored before recompiling, so the error views are refreshed
                ' against the new assets.
                CompileTest()
            End If
        End Using
    End Sub

    Private Sub btBuild_Click(sender As Object, e As EventArgs) Handles btBuild.Click
        If CheckScriptLevel(True) = False Then Exit Sub
        ' The button stays disabled while SaveAndRun executes, so a second click cannot start
        ' another run in the meantime.
        btBuild.Enabled = False
        SaveAndRun()
        btBuild.Enabled = True
    End Sub

    Private Sub btComment_Click(sender As Object, e As EventArgs) Handles btComment.Click
        SciActive.CommentLines()
    End Sub

    Private Sub btCopy_Click(sender As Object, e As EventArgs) Handles btCopy.Click, btCopyHT.Click
        SciActive.Copy()
    End Sub

    Private Sub btCut_Click(sender As Object, e As EventArgs) Handles btCut.Click, btCutHT.Click
        SciActive.Cut()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ExportScript()
    End Sub

    Private Sub btFont_Click(sender As Object, e As EventArgs) Handles BtnFontHT.Click, btFont.Click
        Using aDlg As New FontSelectDlg
            aDlg.HideColors()
            aDlg.FixedPitch = True
            aDlg.BtnApply.Visible = False
            aDlg.Font = SciMain.Font
            If aDlg.ShowDialog = DialogResult.OK Then
                ' The chosen font goes to all five editors through ChangeFont and is saved under
                ' the Ini "Script" section, so name and size persist separately.
                ChangeFont(aDlg.Font)
                Ini.Str("Script", "FontName") = aDlg.Font.Name
                Ini.Dec("Script", "FontSize") = CDec(aDlg.Font.Size)
            End If
        End Using
    End Sub

    Private Sub btHelpHT_Click(sender As Object, e As EventArgs) Handles btHelpHT.Click
        ShowHelp()
    End Sub

    Private Sub btHistory_Click(sender As Object, e As EventArgs) Handles btHistory.Click, BtHistoryHT.Click
        Using aDlg As New ScriptHistoryDlg
            aDlg.SciDiff.Font = SciMain.Font
            ' The dialog gets the text of the editor for the current view; the main script uses
            ' HistoryName while library and dashboard use the bare file name of their path, and
            ' any other view leaves Code and File unset.
            Select Case ActiveView
                Case ViewEnum.Script
                    aDlg.Code = SciMain.Text
                    aDlg.File = HistoryName
                Case ViewEnum.Library
                    aDlg.Code = SciLib.Text
                    aDlg.File = Path.GetFileName(LibPath)
                Case ViewEnum.Dashboard
                    aDlg.Code = SciDash.Text
                    aDlg.File = Path.GetFileName(DashPath)
            End Select
            aDlg.ShowDialog()
        End Using
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btImport.Click
        ImportScript("")
    End Sub

    Private Sub btLive_CheckedChanged(sender As Object, e As EventArgs) Handles btLive.CheckedChanged
        ShowTestMode()
    End Sub

    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ' The toolbar Tag is compared with button names; any other value, such as the errors tab,
        ' makes Clear do nothing.
        Select Case TSDebug.Tag
            Case "BtnConsole"
                SciConsole.ClearEditor()
            Case "BtnOutput"
                SciOutput.ClearEditor()
        End Select
    End Sub

    Private Sub BtnConsole_Click(sender As Object, e As EventArgs) Handles BtnConsole.Click
        SetTab(sender)
    End Sub

    Private Sub BtnContinue_Click(sender As Object, e As EventArgs) Handles BtnContinue.Click
        ContinueRun()
    End Sub

    Private Sub BtnDisable_CheckedChanged(sender As Object, e As EventArgs) Handles BtnDisable.CheckedChanged
        If BtnDisable.Checked = True Then
            BtnDisable.Image = My.Resources.breakdisabled
        Else
            BtnDisable.Image = My.Resources.breakenabled
        End If
        ' The run state is redrawn so the toolbar reflects whether breaks are now disabled.
        ShowRunState(ScriptState)
    End Sub

    Private Sub BtnErrors_Click(sender As Object, e As EventArgs) Handles BtnErrors.Click
        SetTab(sender)
    End Sub

    Private Sub BtnFormatDash_Click(sender As Object, e As EventArgs) Handles BtnFormatHT.Click
        SciActive.FormatDocument()
    End Sub

    Private Sub BtnWrapHT_CheckedChanged(sender As Object, e As EventArgs) Handles BtnWrapHT.CheckedChanged
        SciDash.WordWrap = BtnWrapHT.Checked
    End Sub

    Private Sub BtnInspect_Click(sender As Object, e As EventArgs) Handles BtnInspect.Click
        DebugView.ShowObjectViewer(Nothing, "")
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        SciActive.FindNext(TxtSearch.Text, BtnWord.Checked)
    End Sub

    Private Sub BtnNextDash_Click(sender As Object, e As EventArgs) Handles BtnNextHT.Click
        SciActive.FindNext(TxtSearchHT.Text, BtnWordHT.Checked)
    End Sub

    Private Sub BtnOut_Click(sender As Object, e As EventArgs) Handles BtnOut.Click
        StepOut()
    End Sub

    Private Sub BtnOutput_Click(sender As Object, e As EventArgs) Handles BtnOutput.Click
        SetTab(sender)
    End Sub

    Private Sub BtnOver_Click(sender As Object, e As EventArgs) Handles BtnOver.Click
        StepOver()
    End Sub

    Private Sub BtnPrev_Click(sender As Object, e As EventArgs) Handles BtnPrev.Click
        SciActive.FindPrevious(TxtSearch.Text, BtnWord.Checked)
    End Sub

    Private Sub BtnPreviousDash_Click(sender As Object, e As EventArgs) Handles BtnPrevHT.Click
        SciActive.FindPrevious(TxtSearchHT.Text, BtnWordHT.Checked)
    End Sub

    Private Sub BtnReplace_Click(sender As Object, e As EventArgs) Handles BtnReplace.Click
        SciActive.Replace(TxtSearch.Text, TxtReplace.Text, BtnWord.Checked)
    End Sub

    Private Sub BtnReplaceAll_Click(sender As Object, e As EventArgs) Handles BtnReplaceAll.Click
        SciActive.ReplaceAll(TxtSearch.Text, TxtReplace.Text, BtnWord.Checked)
    End Sub

    Private Sub BtnReplaceAllDash_Click(sender As Object, e As EventArgs) Handles BtnReplaceAllHT.Click
        SciActive.ReplaceAll(TxtSearchHT.Text, TxtReplaceHT.Text, BtnWordHT.Checked)
    End Sub

    Private Sub BtnReplaceDash_Click(sender As Object, e As EventArgs) Handles BtnReplaceHT.Click
        SciActive.Replace(TxtSearchHT.Text, TxtReplaceHT.Text, BtnWordHT.Checked)
    End Sub

    Private Sub BtnStep_Click(sender As Object, e As EventArgs) Handles BtnStep.Click
        StepNext()
    End Sub

    Private Sub BtnStop_Click(sender As Object, e As EventArgs) Handles BtnStop.Click
        StopActiveScript()
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click, btPasteHT.Click
        SciActive.Paste()
    End Sub

    Private Sub btPause_CheckedChanged(sender As Object, e As EventArgs) Handles btPause.CheckedChanged
        SetPauseMode()
    End Sub

    Private Sub btRedo_Click(sender As Object, e As EventArgs) Handles btRedo.Click, btRedoHT.Click
        SciActive.Redo()
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        SaveScript()
    End Sub

    Private Sub btSaveDash_Click(sender As Object, e As EventArgs) Handles btSaveHT.Click
        SaveDashScript(True)
    End Sub

    Private Sub btSort_Click(sender As Object, e As EventArgs) Handles btSort.Click
        SciActive.SortCode()
    End Sub

    Private Sub btUnComment_Click(sender As Object, e As EventArgs) Handles btUnComment.Click
        SciActive.UncommentLines()
    End Sub

    Private Sub btUndo_Click(sender As Object, e As EventArgs) Handles btUndo.Click, btUndoHT.Click
        SciActive.Undo()
    End Sub

    Private Sub btView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btView.DropDownItemClicked
        Select Case e.ClickedItem.Text
            Case "Main Script"
                ShowMainView()
            Case "Dashboard"
                ShowDashView()
            Case Else
                ' Any item that is not a fixed entry is a library file, whose path is rebuilt from
                ' LibFolder, the item text and ".vb".
                ShowLibView($"{LibFolder}{e.ClickedItem.Text}.vb")
        End Select
        ' Every view switch from this menu is recorded for back and forward navigation.
        HistoryAdd()
    End Sub

    Private Sub btView_DropDownOpening(sender As Object, e As EventArgs) Handles btView.DropDownOpening
        Dim aFiles() As String = {}
        ' During a break, the list comes from the compiler's code map, so it shows only the
        ' sources of the running build, minus the main script entry. Otherwise, it shows the .vb
        ' files in LibFolder.
        If IsOnBreak Then
            For Each Source As CompileCls.CodeMapStruct In Compiler.CodeMap
                If Source.FileName <> "Main script" Then aFiles.Add(Source.FileName)
            Next
        Else
            aFiles = GetFileNames(LibFolder, "*.vb", "")
        End If
        btView.DropDownItems.Clear()
        btView.DropDownItems.Add("Main Script", My.Resources.ScriptView)
        ' A nonzero count is treated as True, so the separator and library entries appear only
        ' when at least one file was found.
        If aFiles.Count Then
            btView.DropDownItems.Add(New ToolStripSeparator)
            Array.Sort(aFiles)
            For Each aFile As String In aFiles
                ' The name is shown without its extension, and a click rebuilds the path as
                ' LibFolder + text + ".vb".
                btView.DropDownItems.Add(IO.Path.GetFileNameWithoutExtension(aFile), My.Resources.CodeView)
            Next
        End If
        ' The dashboard entry is left out while stopped at a break.
        If IsOnBreak = False Then
            btView.DropDownItems.Add(New ToolStripSeparator)
            btView.DropDownItems.Add("Dashboard", My.Resources.DashView)
        End If
    End Sub

    Private Function CalcHoverInfo(ByVal Code As String) As String
        Return DebugView.FormatInfo(FormatEval(Code))
    End Function

    Public ReadOnly Property CanGoBack
        Get
            ' With three history entries (UBound 2), index 0 can only go forward and index 2 can
            ' only go back.
            Return HisIndex > 0
        End Get
    End Property

    Public ReadOnly Property CanGoForward
        Get
            Return HisIndex < UBound(History)
        End Get
    End Property

    Public Sub ChangeFont(ByVal Font As Font)
        SciMain.Font = Font
        SciLib.Font = Font
        SciDash.Font = Font
        SciConsole.Font = Font
        SciOutput.Font = Font
    End Sub

    ''' <summary>
    ''' Called when a source line is reached; if it is a stop line, all work is marshalled to the UI
    ''' thread with Invoke, so the calling thread stays blocked inside Invoke until the wait loop
    ''' ends.
    ''' </summary>
    Public Sub CheckBreak(ByVal Source As CompileCls.CodeMapStruct, ByVal Names As String, ByVal Objects() As Object)
        If IsStopLine(Source) Then
            Invoke(Sub()
                       Console.WriteLine("-- break --")
                       ShowTab(2)
                       BtnDisable.Checked = False 'internal break enables scripting system
                       StepMode = StepModeEnum.Stepping
                       Vars = GetVariableInfo(Names, Objects)
                       Jumps = GetJumpPoints()
                       ScriptState = ScriptStateEnum.Paused
                       DebugView.UpdateVariables(Vars)
                       DebugView.UpdateJumps(Jumps)
                       ShowRunState(ScriptState)
                       ' The message and the Lines lookup treat BrkLine as 1-based, hence the
                       ' minus one when indexing FileCode.Lines.
                       MatchBreakLine(Source, BrkLine)
                       If ActiveView = ViewEnum.Script Then LoadScript(Source.FileName)
                       SelectActiveLine(FileCode.Lines(BrkLine - 1))
                       StatusMessage($"Stopped at line {BrkLine} in '{Source.FileName}'")
                       If Not Frame Is Nothing Then Frame.Synchronizing()
                       ' The mode switches to Stopping, then the UI keeps pumping events until
                       ' CanStepNext becomes true, after which StepNext lets execution resume.
                       StepMode = StepModeEnum.Stopping
                       Do Until CanStepNext
                           Application.DoEvents()
                       Loop
                       StepNext()
                   End Sub)
        End If
    End Sub

    Public Sub CheckRestart()
        ' Only edits to the main script or the library trigger a restart; both are saved before
        ' StartScript runs, even if just one changed.
        If SciMain.Modified Or SciLib.Modified Then
            SaveMainScript("")
            SaveLibScript()
            StartScript(False)
        End If
    End Sub

    Private Sub CompileTest()
        ' The compile input is the BaseScript resource plus the main editor text and the library
        ' editor text. The error views are updated in the callback once the asynchronous compile
        ' finishes.
        Dim aScript As New ScriptStruct
        aScript.Base = My.Resources.BaseScript
        aScript.Code = SciMain.Text
        Compiler.Script = aScript
        Compiler.LibCode = SciLib.Text
        Compiler.CompileAsync(Sub() UpdateErrorViews())
    End Sub

    Private Sub ContinueRun()
        StepMode = StepModeEnum.Stepping
        Frame.Continue = False
    End Sub

    Private Sub CreateHTJumpList()
        Dim aMatches As New List(Of JumpItem)
        ' aType remembers the last section tag seen (1 style, 2 script, 3 body), so CSS rules are
        ' picked up only after a style tag and functions only after a script tag.
        Dim aType As Integer = 0
        For Each aLine As Line In SciActive.Lines
            Dim aJump As New JumpItem
            Dim aStr As String = aLine.Text.Trim
            ' The two-digit prefixes are sort keys. When ordered by Name, "01<style" is followed
            ' by "02  .box{}" entries (space sorts before "<") and then "02<script", so rules list
            ' under their style tag and functions ("03  f()") under the script tag before the body
            ' tag.
            Select Case True
                Case aStr.StartsWith("<html")
                    aJump.Name = $"00{aStr}"
                Case aStr.StartsWith("<style")
                    aJump.Name = $"01{aStr}"
                    aType = 1
                Case aStr.StartsWith("<script")
                    aJump.Name = $"02{aStr}"
                    aType = 2
                Case aStr.StartsWith("<body")
                    aJump.Name = $"03{aStr}"
                    aType = 3
                Case aType = 1 And CompareMod.Like(aStr, "* {")
                    ' For a line ".box {" the text before the brace is kept and "{{}}" yields
                    ' literal braces, giving "02  .box{}".
                    aJump.Name = $"02  {aStr.Split("{"c).First.Trim}{{}}"
                Case aType = 2 And CompareMod.Like(aStr, "function*")
                    aJump.Name = $"03  {aStr.Split("("c).First.Trim}()"
            End Select
            ' Lines that match no case leave Name empty and are skipped.
            If aJump.Name > "" Then
                aJump.Index = aLine.Index
                aMatches.Add(aJump)
            End If
        Next
        aMatches.Sort()
        Dim aList As New List(Of ToolStripItem)
        HTJumpList.Clear()
        For Each aJump In aMatches
            ' The sort key is removed before display, so the menu and HTJumpList hold the indented
            ' names keyed by line index.
            aJump.Name = aJump.Name.Substring(2)
            HTJumpList.Add(aJump.Index, aJump.Name)
            aList.Add(New ToolStripMenuItem(aJump.Name))
        Next
        MenJumpHT.Items.Clear()
        MenJumpHT.Items.AddRange(aList.ToArray)
        ' Selecting the current jump entry is marshalled to the UI thread through Invoke.
        Invoke(Sub() SelectHTJumpListItem())
    End Sub

    Private Sub CreateVBJumpList()
        Dim aMatches As New List(Of JumpItem)
        Dim aCount As Integer = 0
        For Each aLine As Line In SciActive.Lines
            ' Only lines whose first word is one of these keywords followed by a space match; a
            ' line starting with an access modifier such as Public does not.
            Dim aMatch As Match = Regex.Match(aLine.Text, "^\s*(module |class |#region |structure |enum |sub |function |property )", RegexOptions.IgnoreCase)
            If aMatch.Success Then
                Dim aJump As New JumpItem
                Dim aType As String = aMatch.Value.Trim
                Dim aText As String = aLine.Text.Trim
                ' aCount increases after each module, class or region header, and entries below it
                ' share the new number. For example, "Class Foo" becomes "00Class Foo", then "Sub
                ' Bar(x)" becomes "01  Sub Bar()", and "#Region R" becomes "01#Region R". Sorted,
                ' Bar follows Foo and precedes the region, because a space sorts before "#".
                Select Case aType.ToLower
                    Case "module", "class", "#region"
                        aJump.Name = $"{aCount:00}{aText}"
                        aCount += 1
                    Case "structure", "enum"
                        aJump.Name = $"{aCount:00}  {aText}"
                    Case Else
                        ' Subs, functions and properties are reduced to the text before the first
                        ' parenthesis plus "()", so parameters are not shown.
                        aJump.Name = $"{aCount:00}  {aText.Split("("c).First.Trim}()"
                End Select
                aJump.Index = aLine.Index
                aMatches.Add(aJump)
            End If
        Next
        aMatches.Sort()
        Dim aList As New List(Of ToolStripItem)
        VBJumpList.Clear()
        For Each aJump In aMatches
            ' The two-digit group key is cut off after sorting, so only the header text or
            ' indented member name is shown and stored against its line index.
            aJump.Name = aJump.Name.Substring(2)
            VBJumpList.Add(aJump.Index, aJump.Name)
            aList.Add(New ToolStripMenuItem(aJump.Name))
        Next
        MenJump.Items.Clear()
        MenJump.Items.AddRange(aList.ToArray)
        Invoke(Sub() SelectVBJumpListItem())
    End Sub

    Private Sub CtxActive_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles CtxActive.Opening
        ' Cut and copy are enabled only with a selection, and paste only when the clipboard holds
        ' text.
        MenCutActive.Enabled = SciActive.SelectedText > ""
        MenCopyActive.Enabled = SciActive.SelectedText > ""
        MenPasteActive.Enabled = Clipboard.ContainsText
        ' MergeIndex is used to carry the line returned by GetSetNextLine, and the entry is
        ' enabled only when that value is above zero.
        MenSetNext.MergeIndex = GetSetNextLine()
        MenSetNext.Enabled = MenSetNext.MergeIndex > 0
        MenToCursor.Enabled = IsOnBreak
    End Sub
#End Region
End Class
