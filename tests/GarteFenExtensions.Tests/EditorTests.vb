Imports System.Reflection
Imports GarteFen.Extensions
Imports Xunit

Public Class EditorTests

    Private Shared Function VBEditor(Code As String) As SHEditor
        Dim Ed As New SHEditor
        Ed.Language = SHEditor.shLanguage.VBNET
        UI.Host(Ed)
        Ed.Code = Code
        UI.Pump(100)
        Return Ed
    End Function

    Private Shared Function ColourAt(Box As RichTextBox, Text As String) As Color
        Box.Select(Box.Text.IndexOf(Text), 1)
        Return Box.SelectionColor
    End Function

    Private Shared Function Rgb(Col As Color) As Integer
        Return Col.ToArgb And &HFFFFFF
    End Function

    ' VB text is coloured (keywords in their list's casing, strings, comments, numbers), the
    ' lines are numbered and an error line is marked in the numbers.
    <Fact>
    Public Sub ColoursVBAndNumbersLines()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub main()" & vbLf & "dim s as string = ""x"" ' note" & vbLf & "s = 5" & vbLf & "end sub" & vbLf & "end module")
                   Assert.Equal("Module m", Ed.rText.Lines(0))
                   Assert.Equal(Rgb(Color.FromArgb(30, 30, 220)), Rgb(ColourAt(Ed.rText, "Dim")))
                   Assert.Equal(Rgb(Color.FromArgb(140, 20, 20)), Rgb(ColourAt(Ed.rText, """x""")))
                   Assert.Equal(Rgb(Color.FromArgb(20, 120, 20)), Rgb(ColourAt(Ed.rText, "' note")))
                   Assert.Equal(Rgb(Color.FromArgb(220, 20, 20)), Rgb(ColourAt(Ed.rText, "5")))
                   Dim Numbers = UI.Find(Of RichTextBox)(Ed, "rLines")
                   Assert.StartsWith("1" & vbLf & "2" & vbLf & "3" & vbLf, Numbers.Text)
                   Ed.ErrorLines = {3}
                   Numbers.Select(Numbers.GetFirstCharIndexFromLine(2), 1)
                   Assert.Equal(Color.Red.ToArgb, Numbers.SelectionColor.ToArgb)
               End Sub)
    End Sub

    ' HTML tags and template fields take the colours of known words; unknown ones do not.
    <Fact>
    Public Sub ColoursHtmlAndTemplateFields()
        UI.Run(Sub()
                   Dim Ed As New SHEditor
                   UI.Host(Ed)
                   Ed.Language = SHEditor.shLanguage.HTML
                   Ed.Html = "<DIV class='a'>x</div><blink>"
                   Assert.Equal("<div class='a'>x</div><blink>", Ed.rText.Text)
                   Assert.Equal(Rgb(Color.FromArgb(20, 60, 160)), Rgb(ColourAt(Ed.rText, "div")))
                   Assert.Equal(Rgb(Color.FromArgb(160, 20, 20)), Rgb(ColourAt(Ed.rText, " class")))
                   Assert.Equal(Rgb(Color.FromArgb(30, 30, 30)), Rgb(ColourAt(Ed.rText, "blink")))
                   Ed.Language = SHEditor.shLanguage.Export
                   Ed.Text = "Dear {name}, {nofield}"
                   Assert.Equal("Dear {Name}, {nofield}", Ed.rText.Text)
                   Assert.Equal(Rgb(Color.FromArgb(20, 20, 240)), Rgb(ColourAt(Ed.rText, "Name")))
                   Assert.Equal(Rgb(Color.FromArgb(140, 20, 20)), Rgb(ColourAt(Ed.rText, "nofield")))
               End Sub)
    End Sub

    ' Typing Enter after a block opener closes the block and indents it.
    <Fact>
    Public Sub EnterClosesAndIndentsBlock()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub main()" & vbLf & vbLf & "end sub" & vbLf & "end module")
                   Ed.GotoLine(3)
                   Ed.rText.Focus()
                   UI.Type(Ed.rText, "if q1 = 1 then" & vbCr)
                   UI.Pump()
                   Assert.Equal({vbTab & vbTab & "If q1 = 1 Then", vbTab & vbTab & vbTab, vbTab & vbTab & "End If"}, Ed.rText.Lines.Skip(2).Take(3))
               End Sub)
    End Sub

    ' A click in the gutter sets or clears a breakpoint, only on code lines inside a method;
    ' the vertical bar scrolls the text.
    <Fact>
    Public Sub GutterBreakpointsAndScrollBar()
        UI.Run(Sub()
                   Dim Code As String = String.Join(vbLf, {"module m", "sub main()", "dim a = 1", "' note", "", "end sub", "dim x = 2"})
                   Dim Ed = VBEditor(Code & vbLf & String.Join(vbLf, Enumerable.Repeat("' more", 200)))
                   Dim Gutter = UI.Find(Of PictureBox)(Ed, "pbBreaks")
                   Dim ClickLine = Sub(Line As Integer) UI.Click(Gutter, 3, Ed.rText.GetPositionFromCharIndex(Ed.rText.GetFirstCharIndexFromLine(Line)).Y + 2)
                   For Each Line As Integer In {2, 3, 4, 6}
                       ClickLine(Line)
                   Next
                   Assert.Equal({2}, Ed.Breaks)
                   ClickLine(2)
                   Assert.Empty(Ed.Breaks)
                   Dim Bar = UI.Find(Of PictureBox)(Ed, "pbScrollY")
                   UI.Click(Bar, 3, Bar.Height - 3)
                   Assert.True(Ed.rText.GetLineFromCharIndex(Ed.rText.GetCharIndexFromPosition(New Point(1, 1))) > 100)
               End Sub)
    End Sub

    ' The find bar finds and replaces, undo and redo step through the change, go-to and the
    ' caret history move between lines.
    <Fact>
    Public Sub FindReplaceUndoRedoGotoAndHistory()
        UI.Run(Sub()
                   Dim Ed = VBEditor("dim a = 1" & vbLf & "dim b = a" & vbLf & "dim c = a")
                   Ed.ShowSearch()
                   Dim Bar = UI.Find(Of ToolStrip)(Ed, "tsFind")
                   Bar.Items("txFind").Text = "A"
                   Assert.Equal(4, Ed.rText.SelectionStart)
                   Assert.True(Ed.FindNext())
                   Assert.Equal(18, Ed.rText.SelectionStart)
                   Bar.Items("txReplace").Text = "z"
                   Bar.Items("btAll").PerformClick()
                   Assert.Equal({"Dim z = 1", "Dim b = z", "Dim c = z"}, Ed.rText.Lines)
                   Ed.Undo()
                   Assert.Equal({"Dim a = 1", "Dim b = a", "Dim c = a"}, Ed.rText.Lines)
                   Ed.Redo()
                   Assert.Equal({"Dim z = 1", "Dim b = z", "Dim c = z"}, Ed.rText.Lines)
                   Ed.GotoLine(2)
                   UI.Pump(1200)
                   Ed.GotoLine(3)
                   UI.Pump(1200)
                   Assert.Equal(3, Ed.Line)
                   Ed.HistoryBack()
                   Assert.Equal(2, Ed.Line)
                   Ed.HistoryForward()
                   Assert.Equal(3, Ed.Line)
               End Sub)
    End Sub

    ' After a dot the host's TypeListNeeded fills the completion list, and Enter inserts the
    ' chosen member.
    <Fact>
    Public Sub CompletionListFromHost()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub main()" & vbLf & vbLf & "end sub" & vbLf & "end module")
                   Dim Asked As String = Nothing
                   AddHandler Ed.TypeListNeeded, Sub(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String))
                                                     Asked = $"{Name}|{Method}|{EndDot}"
                                                     List.AddRange({"Length", "ToUpper"})
                                                 End Sub
                   Ed.GotoLine(3)
                   Ed.rText.Focus()
                   UI.Type(Ed.rText, "s.to")
                   Assert.Equal("s|main.m|True", Asked)
                   Dim Popup = Ed.ParentForm.OwnedForms.OfType(Of SHAuto).Single
                   Assert.True(Popup.Visible)
                   Assert.Equal({"ToUpper"}, Popup.lbAuto.Items.Cast(Of String))
                   UI.Type(Ed.rText, vbCr)
                   Assert.StartsWith(vbTab & vbTab & "s.ToUpper", Ed.rText.Lines(2))
                   Assert.False(Popup.Visible)
               End Sub)
    End Sub

    ' The host is asked for the parameters of the method being called (MethodNeeded), and for
    ' the tip of the name under the mouse (HoverNeeded).
    <Fact>
    Public Sub TipsAskTheHost()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub main()" & vbLf & vbLf & "end sub" & vbLf & "end module")
                   Dim Method As String = Nothing, Hover As String = Nothing
                   AddHandler Ed.MethodNeeded, Sub(Name As String, Scope As String, ByRef Info As List(Of MemberInfo))
                                                   Method = $"{Name}|{Scope}"
                                                   Info.Add(GetType(String).GetMethod("PadLeft", {GetType(Integer), GetType(Char)}))
                                               End Sub
                   AddHandler Ed.HoverNeeded, Sub(Name As String, Scope As String, Calc As Boolean, ByRef Html As String)
                                                  Hover = $"{Name}|{Scope}"
                                              End Sub
                   Ed.GotoLine(3)
                   Ed.rText.Focus()
                   UI.Type(Ed.rText, "q1.PadLeft(3, ")
                   Assert.Equal("q1.PadLeft|main.m", Method)
                   Dim Line3 As Integer = Ed.rText.GetFirstCharIndexFromLine(2)
                   Dim Word As Point = Ed.rText.GetPositionFromCharIndex(Ed.rText.Text.IndexOf("PadLeft", Line3) + 2)
                   Cursor.Position = Ed.rText.PointToScreen(Word + New Size(1, 3))
                   UI.Move(Ed.rText, Word + New Size(1, 3))
                   UI.Pump(800)
                   Assert.Equal("q1.PadLeft|main.m", Hover)
               End Sub)
    End Sub

    ' Comment and uncomment lines, sort the script, insert a snippet at its caret mark, copy as
    ' plain text, RTF and HTML.
    <Fact>
    Public Sub CommentSortSnippetAndCopy()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub b()" & vbLf & "end sub" & vbLf & "sub a()" & vbLf & "end sub" & vbLf & "end module")
                   Ed.rText.Select(Ed.rText.GetFirstCharIndexFromLine(1), 0)
                   Ed.CommentLines(True)
                   Assert.Equal("'Sub b()", Ed.rText.Lines(1))
                   Ed.CommentLines(False)
                   Assert.Equal("Sub b()", Ed.rText.Lines(1))
                   Ed.SortScript()
                   Assert.True(Ed.rText.Text.IndexOf("Sub a()") < Ed.rText.Text.IndexOf("Sub b()"))
                   Assert.DoesNotContain("$rev$", Ed.rText.Text)
                   Ed.rText.Select(Ed.rText.GetFirstCharIndexFromLine(2), 0)
                   Ed.InsertSnippet("x = !1·")
                   Assert.Equal(Ed.rText.GetFirstCharIndexFromLine(2) + 4, Ed.rText.SelectionStart)
                   Ed.rText.Select(0, 6)
                   Ed.Copy()
                   Assert.Equal("Module", Clipboard.GetText)
                   Assert.Contains("<font color=#1E1EDC>Module", CStr(Clipboard.GetData(DataFormats.Html)))
               End Sub)
    End Sub

    ' Enter after a lone "do" closes the block with Loop; two spaces before an operator become
    ' one and the operator is spaced.
    <Fact>
    Public Sub EnterClosesDoAndSpacesOperator()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub main()" & vbLf & vbLf & "end sub" & vbLf & "end module")
                   Ed.GotoLine(3)
                   Ed.rText.Focus()
                   UI.Type(Ed.rText, "q1  =1" & vbCr & "do" & vbCr)
                   UI.Pump()
                   Assert.Equal({vbTab & vbTab & "q1 = 1", vbTab & vbTab & "Do", vbTab & vbTab & vbTab, vbTab & vbTab & "Loop"}, Ed.rText.Lines.Skip(2).Take(4))
               End Sub)
    End Sub

    ' Sorting a script with a one-line property keeps the members and the closing line after
    ' it.
    <Fact>
    Public Sub SortKeepsOneLineProperty()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "property p as integer" & vbLf & "sub b()" & vbLf & "end sub" & vbLf & "sub a()" & vbLf & "end sub" & vbLf & "end module")
                   Ed.SortScript()
                   Dim Text As String = Ed.rText.Text
                   Assert.True(Text.IndexOf("Sub a()") < Text.IndexOf("Sub b()") And Text.IndexOf("Sub b()") < Text.IndexOf("Property p As Integer"))
                   Assert.Contains("End Module", Text)
               End Sub)
    End Sub

    ' Sorting keeps a comment that names a keyword in its routine, and a comment before the
    ' closing line there; a multi-line lambda's End Sub does not end its routine.
    <Fact>
    Public Sub SortKeepsCommentsInPlace()
        UI.Run(Sub()
                   Dim Ed = VBEditor("module m" & vbLf & "sub b()" & vbLf & "' reads the Enum" & vbLf & "end sub" & vbLf & "sub a()" & vbLf & "end sub" & vbLf & "' last" & vbLf & "end module")
                   Ed.SortScript()
                   Dim Text As String = Ed.rText.Text
                   Assert.True(Text.IndexOf("Sub a()") < Text.IndexOf("Sub b()") And Text.IndexOf("Sub b()") < Text.IndexOf("' reads the Enum"))
                   Assert.True(Text.IndexOf("' reads the Enum") < Text.IndexOf("' last") And Text.IndexOf("' last") < Text.IndexOf("End Module"))
                   Ed = VBEditor("module m" & vbLf & "sub b()" & vbLf & "dim f = sub()" & vbLf & "end sub" & vbLf & "f()" & vbLf & "end sub" & vbLf &
                                 "sub a()" & vbLf & "end sub" & vbLf & "end module")
                   Ed.SortScript()
                   Text = Ed.rText.Text
                   Assert.True(Text.IndexOf("Sub a()") < Text.IndexOf("Sub b()") And Text.IndexOf("Sub b()") < Text.IndexOf("f()"))
               End Sub)
    End Sub

End Class
