' Provides a dialog for editing the ordered list of tagging rules, each stored as one line: the
' tag, a tab, then "IF field TEST 'value' [AND|OR field TEST 'value'] TAG=tag". On load the rules
' file is read into RuleList through the Rules property and the first rule is shown. Selecting a
' rule runs ParseRule to fill the tag buttons, field, test and text controls. User edits to those
' controls run BuildRule, which writes the rebuilt line back over the selected item. On closing
' with OK, or after Cancel when the user agrees to keep changes, the Rules property is written
' back to the same file.
Imports GarteFen.Extensions


Friend Class TagRulesDlg
    ''' <summary>
    ''' Tag button currently chosen, drawn in BoldFont; its text supplies both the leading tag
    ''' column and the TAG= assignment in BuildRule, and Nothing means no button matched the rule's
    ''' tag.
    ''' </summary>
    Private ActiveTag As ToolStripButton
    ''' <summary>
    ''' Bold copy of the form font, created once on first load and shared by whichever tag button is
    ''' active.
    ''' </summary>
    Private BoldFont As Font

#Region "Initialisation"

    Private Sub TagRuleDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If BoldFont Is Nothing Then BoldFont = New Font(Me.Font, FontStyle.Bold)
        'load the tag list
        RecordTags.CreateTagButtons(tTags)
        'load the field list
        Matching.AddMatchFields(cbField1)
        Matching.AddMatchFields(cbField2)
        'load the test list
        cbTest1.Items.AddRange(Matching.MatchItems)
        cbTest2.Items.AddRange(Matching.MatchItems)
        'read the rules file
        Rules = Matching.ReadRules("tagging")
        If RuleList.ItemCount <> 0 Then RuleList.SelectedIndex = 0
        ' Runs even for an empty list, so the buttons and editors start in their disabled state.
        ShowSelectedRule()
    End Sub

    Private Sub TagRulesDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel with unsaved edits asks first; answering with the first button turns the result
        ' into OK so the save below runs.
        If DialogResult = vbCancel And RuleList.Changed Then
            If Msg.Show("Tagging rules have changed, save the changes?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then DialogResult = vbOK
        End If
        If DialogResult = vbOK Then Matching.WriteRules("tagging", Rules)
    End Sub

#End Region
#Region "Menu Events Functions"
    Private Sub AboveBtn_Click(sender As Object, e As EventArgs) Handles AboveBtn.Click
        ' New rules carry a placeholder tag and no TAG= part, so ParseRule shows them with no tag
        ' selected and empty condition editors.
        RuleList.InsertBefore(Matching.RuleHtml("New Rule" & vbTab & "NONE"), "New Rule" & vbTab & "NONE", "")
    End Sub

    Private Sub BelowBtn_Click(sender As Object, e As EventArgs) Handles BelowBtn.Click
        RuleList.InsertAfter(Matching.RuleHtml("New Rule" & vbTab & "NONE"), "New Rule" & vbTab & "NONE", "")
    End Sub
    Private Sub DuplicateBtn_Click(sender As Object, e As EventArgs) Handles DuplicateBtn.Click
        RuleList.DuplicateSelected()
    End Sub

    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
        RuleList.RemoveSelected()
    End Sub

    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        RuleList.MoveSelectedUp()
    End Sub

    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        RuleList.MoveSelectedDown()
    End Sub

#End Region
#Region "Input Events"
    Private Sub FilterBox_TypingStopped() Handles FilterBox.TypingStopped
        ' The wait cursor is shown only for the duration of the filter call.
        Cursor.Current = Cursors.WaitCursor
        RuleList.FilterItems(FilterBox.Text)
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = vbOK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = vbCancel
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        ' Tag buttons are rebuilt only when the edit dialog reports a change.
        If RecordTags.EditRecordTags() Then
            tTags.Items.Clear()
            RecordTags.CreateTagButtons(tTags)
        End If
    End Sub

    Private Sub TSTags_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tTags.ItemClicked
        ' Restores the normal font on the previous button before bolding the clicked one, so at
        ' most one tag appears selected.
        If ActiveTag IsNot Nothing Then ActiveTag.Font = Me.Font
        ActiveTag = e.ClickedItem
        ActiveTag.Font = BoldFont
        BuildRule()
    End Sub

    Private Sub RuleList_SelectedItemChanged(Item As HTMLList.ItemStruct) Handles RuleList.SelectedItemChanged
        ShowSelectedRule()
    End Sub

    ''' <summary>
    ''' Bolds each button whose text equals Text and resets the rest; ActiveTag ends as the last
    ''' match, or Nothing when none matches, as with the placeholder "New Rule" tag.
    ''' </summary>
    Private Sub SelectTag(Text As String)
        ActiveTag = Nothing
        For Each btn As ToolStripButton In tTags.Items.OfType(Of ToolStripButton)
            If btn.Text = Text Then
                btn.Font = BoldFont
                ActiveTag = btn
            Else
                btn.Font = Me.Font
            End If
        Next
    End Sub

    Private Sub ColPicker_ColourChange()
        BuildRule()
    End Sub

    ''' <summary>
    ''' The Focused check lets only user typing rebuild the rule; when ParseRule fills the box from
    ''' code the event still fires but must not write back over the selected item.
    ''' </summary>
    Private Sub txText1_TextChanged(sender As Object, e As EventArgs) Handles txText1.TextChanged
        If txText1.Focused Then BuildRule()
    End Sub

    Private Sub txText2_TextChanged(sender As Object, e As EventArgs) Handles txText2.TextChanged
        If txText2.Focused Then BuildRule()
    End Sub

    Private Sub cbField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField1.SelectedIndexChanged
        ' Script fields are always tested with MATCHES, so the test choice is fixed and locked.
        If cbField1.Text = "[Script]" Then
            cbTest1.Text = "MATCHES"
            cbTest1.Enabled = False
        Else
            cbTest1.Enabled = True
        End If
        If cbField1.Focused Then BuildRule()
        opCompare.Invalidate()
    End Sub

    Private Sub cbField2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField2.SelectedIndexChanged
        If cbField2.Text = "[Script]" Then
            cbTest2.Text = "MATCHES"
            cbTest2.Enabled = False
        Else
            cbTest2.Enabled = True
        End If
        If cbField2.Focused Then BuildRule()
        opCompare.Invalidate()
    End Sub

    Private Sub cbTest1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTest1.SelectedIndexChanged
        If cbTest1.Focused Then BuildRule()
    End Sub

    Private Sub cbTest2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTest2.SelectedIndexChanged
        If cbTest2.Focused Then BuildRule()
    End Sub

    Private Sub cbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMode.SelectedIndexChanged
        ' Index 0 means a single condition; 1 (AND) and 2 (OR), as ParseRule sets them, enable the
        ' second condition's controls.
        Dim Enable As Boolean = cbMode.SelectedIndex > 0
        cbField2.Enabled = Enable
        cbTest2.Enabled = Enable
        txText2.Enabled = Enable
        If cbMode.Focused Then BuildRule()
        opCompare.Refresh()
    End Sub

    Private Sub ShowSelectedRule()
        If RuleList.SelectedIndex >= 0 Then
            ' With three rules and index 2 selected, Up is enabled and Down is disabled because 2
            ' is not less than 2.
            UpBtn.Enabled = RuleList.SelectedIndex > 0
            DownBtn.Enabled = RuleList.SelectedIndex < RuleList.ItemCount - 1
            DuplicateBtn.Enabled = True
            RemoveBtn.Enabled = True
            opCompare.Enabled = True
        Else
            UpBtn.Enabled = False
            DownBtn.Enabled = False
            RemoveBtn.Enabled = False
            DuplicateBtn.Enabled = False
            opCompare.Enabled = False
        End If
        ' With an empty list the Above button is the only way to add a first rule, so it is
        ' relabelled and enabled whatever the selection.
        If RuleList.ItemCount <> 0 Then
            AboveBtn.Text = "Add Above"
            AboveBtn.Enabled = RuleList.SelectedIndex >= 0
        Else
            AboveBtn.Text = "Add Rule"
            AboveBtn.Enabled = True
        End If
        BelowBtn.Enabled = RuleList.ItemCount <> 0
        ParseRule()
    End Sub

#Region "Handle Rule Text"
    Public Sub BuildRule()
        'get the tag
        Dim Rule As String = ""
        ' With no tag chosen, the leading column falls back to "Name" while the TAG= assignment is
        ' left empty.
        If ActiveTag IsNot Nothing Then
            Rule = ActiveTag.Text & vbTab
        Else
            Rule = "Name" & vbTab
        End If
        'build the compare part of the rule
        'field1 test1 "val1"
        If cbField1.Text > "" Then
            Rule &= "IF " & cbField1.Text & " " & cbTest1.Text.ToUpper & " '" & Matching.RepAndOr(txText1.Text) & "'"
        End If
        'mode field2 test2 "val2"
        If cbField1.Text > "" AndAlso cbMode.SelectedIndex > 0 Then
            Rule &= " " & cbMode.Text & " " & cbField2.Text & " " & cbTest2.Text.ToUpper & " '" & Matching.RepAndOr(txText2.Text) & "'"
        End If
        'add the assignment text
        If ActiveTag IsNot Nothing Then
            Rule &= " TAG=" & ActiveTag.Text
        Else
            Rule &= " TAG="
        End If
        ' Replaces the selected item's HTML and text with the rebuilt rule.
        RuleList.UpdateSelected(Matching.RuleHtml(Rule), Rule, "", Nothing)
    End Sub

    Public Sub ParseRule()
        Dim Rule As String = "  '"
        Dim Part() As String = {}
        Dim words() As String = {}
        ' The text before the first tab names the tag, which is highlighted among the buttons.
        If RuleList.SelectedItem.Text > "" Then
            words = RuleList.SelectedItem.Text.Split(vbTab)
            SelectTag(words.First)
        Else
            SelectTag("")
        End If
        ' Only a line with exactly one tab is parsed further; otherwise every condition editor is
        ' cleared.
        If words.Length = 2 Then
            'split out the tag text and get the tagging section
            Dim n As Integer = words.Last.IndexOf(" TAG=")
            ' Substring drops the leading "IF " and the " TAG=" suffix: for "IF [A] T 'p' TAG=X" n
            ' is 12 and Rule becomes "[A] T 'p'"; without " TAG=" Rule keeps its "  '" default.
            If n > 0 Then Rule = words.Last.Substring(3, n - 3)
            ' A connector is recognised only after a closing quote and before an opening bracket;
            ' the split keeps everything after the first connector as the second condition.
            If InStr(Rule, "' AND [") Then
                cbMode.SelectedIndex = 1
                words = Split(Rule, " AND ", 2)
            ElseIf InStr(Rule, "' OR [") Then
                cbMode.SelectedIndex = 2
                words = Split(Rule, " OR ", 2)
            Else
                cbMode.SelectedIndex = 0
                words = {Rule}
            End If
        Else
            words.Clear
        End If
        If words.Length > 0 Then
            Rule = words.First
            ' Field and test are the two words before the first space-quote; the value is read
            ' from between the quotes.
            Part = Rule.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)
            opCompare.Enabled = True
            opDetails.Enabled = True
            ' FindStringExact returns -1 when the name is not in the list, which leaves the combo
            ' with no selection.
            cbField1.SelectedIndex = cbField1.FindStringExact(Part.First)
            cbTest1.SelectedIndex = cbTest1.FindStringExact(Part.Last)
            txText1.Text = MidExc(Rule, "'", "'")
        Else
            opCompare.Enabled = False
            opDetails.Enabled = False
            cbField1.SelectedIndex = -1
            cbTest1.SelectedIndex = -1
            txText1.Text = ""
        End If
        If words.Length > 1 Then
            Rule = words.Last
            Part = Rule.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)
            cbField2.SelectedIndex = cbField2.FindStringExact(Part.First)
            cbTest2.SelectedIndex = cbTest2.FindStringExact(Part.Last)
            txText2.Text = MidExc(Rule, "'", "'")
        Else
            cbField2.SelectedIndex = -1
            cbTest2.SelectedIndex = -1
            txText2.Text = ""
        End If
    End Sub

    Friend Property Rules As String
        Get
            Dim s As String = ""
            ' Joins item texts one per line; TrimEnd drops the final line break along with any
            ' trailing whitespace of the last rule.
            For Each item In RuleList.Items
                s &= item.Text & vbCrLf
            Next
            Return s.TrimEnd
        End Get
        Set(value As String)
            ' The setter appends to the list rather than replacing it; BeginUpdate and EndUpdate
            ' batch the additions.
            RuleList.BeginUpdate
            For Each line In value.SplitLines
                RuleList.AddItem(Matching.RuleHtml(line), line, "", Nothing)
            Next
            RuleList.EndUpdate
        End Set
    End Property

#End Region

End Class
