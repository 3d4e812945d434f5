' Edits the list of filter rules stored under "records". Each rule is one line: a name, a tab,
' then a condition followed by display settings, shown in RuleList as HTML from Matching.RuleHtml.
' Selecting a rule runs ShowSelectedRule, which sets the button states and calls ParseRule to load
' the rule's text into the edit controls. Editing a control calls BuildRule, which rebuilds the
' text and writes it back into the selected item. Rules are loaded through the Rules property on
' Load and written back only in FormClosing when the result is OK.
Imports System.Drawing

Imports GarteFen.Extensions
Friend Class FilterRuleDlg
    Inherits HelpForm

    Private Sub AboveBtn_Click(sender As Object, e As EventArgs) Handles AboveBtn.Click
        ' Both insert buttons add the same placeholder rule; its rule part, NONE, has no TYPE=
        ' section, so ParseRule keeps its default filter text and an empty display part for it.
        RuleList.InsertBefore(Matching.RuleHtml($"New Rule{vbTab}NONE"),
            $"New Rule{vbTab}NONE", "")
    End Sub

    Private Sub BelowBtn_Click(sender As Object, e As EventArgs) Handles BelowBtn.Click
        RuleList.InsertAfter(Matching.RuleHtml($"New Rule{vbTab}NONE"),
            $"New Rule{vbTab}NONE", "")
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' A Cancel result still lets FormClosing offer to save if the list has changed.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Saving is left to FormClosing, which writes the rules whenever the result is OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Build the new rule and store it and its Html version in the selected item.
    ''' </summary>
    Public Sub BuildRule()
        ' The result has the form Name, tab, IF field TEST 'text', an optional AND/OR second
        ' clause, an optional NOSHOW, then TYPE=Menu or TYPE=Button COLOUR=html, and TITLE= last;
        ' ParseRule depends on TYPE= following the condition and on TITLE coming last.
        Dim newRule As String

        ' An empty name falls back to the literal Name, so the tab separator always has text
        ' before it.
        If TxtName.Text > "" Then
            newRule = TxtName.Text & vbTab
        Else
            newRule = $"Name{vbTab}"
        End If

        ' A name of a lone hyphen is stored as just the hyphen and a tab, with no condition or
        ' display part, and the display controls are disabled.
        If newRule <> $"-{vbTab}" Then
            'Basic rule
            If cbField1.Text > "" Then
                ' Test names are upper-cased and the text goes through Matching.RepAndOr before
                ' quoting; for example, field [Script] with test matches starts the clause as IF
                ' [Script] MATCHES '.
                newRule &= $"IF {cbField1.Text} {cbTest1.Text.ToUpper} '" &
                    Matching.RepAndOr(txText1.Text) & "'"
            End If
            'Extended rule
            If cbField1.Text > "" AndAlso cbMode.SelectedIndex > 0 Then
                ' The second clause is added only when a first field exists and cbMode is past
                ' index 0; cbMode's text joins the clauses, and ParseRule recognises the mode only
                ' by finding ' AND [ or ' OR [ in the stored text.
                newRule &= $" {cbMode.Text} {cbField2.Text} {cbTest2.Text.ToUpper} '" &
                    Matching.RepAndOr(txText2.Text) & "'"
            End If
            'Display
            If Not chShow.Checked Then newRule &= " NOSHOW"
            If RadMenu.Checked Then
                newRule &= " TYPE=Menu"
            Else
                ' ParseRule resets the picker to black before reading a rule, so a button rule
                ' without a stored colour is given light grey here instead.
                If ColPicker.Colour.Name = "Black" Then
                    ColPicker.Colour = Color.FromArgb(255, 242, 242, 242)
                End If
                newRule &= " TYPE=Button COLOUR=" & ColPicker.Colour.ToHtml
            End If
            ' TITLE is written last because ParseRule limits its split so that the title keeps its
            ' spaces.
            newRule &= " TITLE=" & TxtTitle.Text
            EnableMenuFields(True)
        Else
            EnableMenuFields(False)
        End If

        'Add new rule to the selected item
        RuleList.UpdateSelected(Matching.RuleHtml(newRule), newRule, "", Nothing)
        'Also build a new button
        ShowSampleButton()
    End Sub

    ''' <summary>
    ''' BuildRule disables these for the hyphen name and enables them for every other name.
    ''' </summary>
    Private Sub EnableMenuFields(Enable As Boolean)
        opCompare.Enabled = Enable
        TxtTitle.Enabled = Enable
        RadButton.Enabled = Enable
        RadMenu.Enabled = Enable
        chShow.Enabled = Enable
        ColPicker.Enabled = Enable
    End Sub

    Private Sub cbField1_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbField1.SelectedIndexChanged
        ' The [Script] field forces the MATCHES test and locks the test box, so no other test can
        ' be chosen for it.
        If cbField1.Text = "[Script]" Then
            cbTest1.Text = "MATCHES"
            cbTest1.Enabled = False
        Else
            cbTest1.Enabled = True
        End If

        ' Rebuilding only when the control has focus means that only user edits rewrite the rule;
        ' the changes ParseRule makes while loading a selection do not trigger BuildRule partway
        ' through.
        If cbField1.Focused Then BuildRule()
        opCompare.Invalidate()
    End Sub

    Private Sub cbField2_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbField2.SelectedIndexChanged
        If cbField2.Text = "[Script]" Then
            cbTest2.Text = "MATCHES"
            cbTest2.Enabled = False
        Else
            cbTest2.Enabled = True
        End If

        If cbField2.Focused Then BuildRule()
        opCompare.Invalidate()
    End Sub

    Private Sub cbMode_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbMode.SelectedIndexChanged
        ' Index 0 means a single clause, 1 joins the clauses with AND and 2 with OR, matching the
        ' indexes ParseRule sets.
        Dim mode2 As Boolean = cbMode.SelectedIndex > 0

        cbField2.Enabled = mode2
        cbTest2.Enabled = mode2
        txText2.Enabled = mode2

        If cbMode.Focused Then BuildRule()
        opCompare.Refresh()
    End Sub

    Private Sub cbTest1_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbTest1.SelectedIndexChanged
        If cbTest1.Focused Then BuildRule()
    End Sub

    Private Sub cbTest2_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbTest2.SelectedIndexChanged
        If cbTest2.Focused Then BuildRule()
    End Sub

    Private Sub chShow_CheckedChanged(sender As Object, e As EventArgs) _
            Handles chShow.CheckedChanged
        If chShow.Focused Then BuildRule()
    End Sub

    ''' <summary>
    ''' This handler has no focus check, so every colour change rebuilds the rule.
    ''' </summary>
    Private Sub ColPicker_ColourChange() Handles ColPicker.ColourChange
        BuildRule()
    End Sub

    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        RuleList.MoveSelectedDown()
    End Sub

    Private Sub DuplicateBtn_Click(sender As Object, e As EventArgs) _
            Handles DuplicateBtn.Click
        RuleList.DuplicateSelected()
    End Sub

    Private Sub FilterBox_TypingStopped() Handles FilterBox.TypingStopped
        ' The wait cursor is shown while RuleList filters its items by the box's text.
        Cursor.Current = Cursors.WaitCursor
        RuleList.FilterItems(FilterBox.Text)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub FilterDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The combo lists are filled before the rules load, so ParseRule's FindStringExact lookups
        ' can find field and test names.
        Matching.AddMatchFields(cbField1)
        Matching.AddMatchFields(cbField2)
        cbTest1.Items.AddRange(Matching.MatchItems)
        cbTest2.Items.AddRange(Matching.MatchItems)

        ' Assigning Rules appends one list item per line read; the setter does not clear the list
        ' first.
        Rules = Matching.ReadRules("records")

        'Select the first item
        If RuleList.ItemCount Then RuleList.SelectedIndex = 0

        'Select the right radio button
        ShowSelectedRule()
    End Sub

    Private Sub FilterRuleDlg_FormClosing(sender As Object, e As FormClosingEventArgs) _
            Handles Me.FormClosing
        ' A Cancel close with no changes discards silently; with changes the user is asked, and
        ' the first button turns the close into OK so the rules are saved below.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel And RuleList.Changed Then
            If Msg.Show("Filter rules have changed, save the changes?", "", "",
                Extensions.ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default,
                ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then _
                    Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        ' The Rules getter rebuilds the whole rule text from every list item and writes it back
        ' under the same records key it was read from.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then _
            Matching.WriteRules("records", Rules)
    End Sub

    ''' <summary>
    ''' Parse the selected List rule and show in the edit field.
    ''' </summary>
    Public Sub ParseRule()
        ' This default filter text is replaced only when the rule part contains TYPE= after its
        ' first character.
        Dim filter As String = "  '"
        Dim others As String = ""
        Dim pair1() As String = {}, pair2() As String = {}
        Dim mark As Integer

        If RuleList.SelectedItem.Text > "" Then
            pair2 = RuleList.SelectedItem.Text.Split(vbTab)
            TxtName.Text = pair2.First
        Else
            TxtName.Text = ""
        End If

        ' Only text with exactly one tab is parsed; anything else clears pair2, so both panes are
        ' blanked.
        If pair2.Length = 2 Then
            mark = pair2(1).IndexOf(" TYPE=")
            If mark > 0 Then
                ' Skipping three characters drops IF and its space: IF [Script] MATCHES 'x' NOSHOW
                ' TYPE=Menu TITLE=Go gives filter [Script] MATCHES 'x' NOSHOW and others TYPE=Menu
                ' TITLE=Go.
                filter = pair2.Last.Substring(3, mark - 3)
                others = pair2.Last.Substring(mark + 1)
            End If

            ' The joiner must sit between a closing quote and a field starting with a bracket, so
            ' a bare AND or OR inside quoted text is not taken as the joiner; each split is
            ' limited to two parts.
            If InStr(filter, "' AND [") Then
                cbMode.SelectedIndex = 1
                pair2 = Split(filter, " AND ", 2)
            ElseIf InStr(filter, "' OR [") Then
                cbMode.SelectedIndex = 2
                pair2 = Split(filter, " OR ", 2)
            Else
                cbMode.SelectedIndex = 0
                pair2 = {filter}
            End If
        Else
            pair2.Clear()
        End If

        'First pane
        If pair2.Length Then
            filter = pair2.First
            ' The clause is cut at its first space-quote, then the part before it is split at its
            ' first space, so [Script] MATCHES 'x' gives field [Script] and test MATCHES.
            pair1 = filter.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)
            opCompare.Enabled = True
            cbField1.SelectedIndex = cbField1.FindStringExact(pair1.First)
            cbTest1.SelectedIndex = cbTest1.FindStringExact(pair1.Last)
            txText1.Text = MidExc(filter, "'", "'")
            ' NOSHOW follows the last clause, so it is looked for in the last part, which is also
            ' the only part for a single clause.
            chShow.Checked = Not pair2.Last.Contains("NOSHOW")
        Else
            opCompare.Enabled = False
            cbField1.SelectedIndex = -1
            cbTest1.SelectedIndex = -1
            txText1.Text = ""
            chShow.Checked = False
        End If

        'Second pane
        If pair2.Length > 1 Then
            filter = pair2.Last
            pair1 = filter.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)
            cbField2.SelectedIndex = cbField2.FindStringExact(pair1.First)
            cbTest2.SelectedIndex = cbTest2.FindStringExact(pair1.Last)
            txText2.Text = MidExc(filter, "'", "'")
        Else
            cbField2.SelectedIndex = -1
            cbTest2.SelectedIndex = -1
            txText2.Text = ""
        End If

        'Display stuff
        RadMenu.Checked = True
        ' The display controls are reset to Menu, black and no title before the display part is
        ' read, so any missing key keeps these defaults.
        ColPicker.Colour = Color.Black
        TxtTitle.Text = ""

        ' The split limit keeps TITLE whole: TYPE=Button COLOUR=#F2F2F2 TITLE=Hi there gives three
        ' parts, and TYPE=Menu TITLE=Hi there gives two, each ending with the full title.
        Dim elem() As String = others.Split(New Char() {" "c}, If(others.Contains("COLOUR"), 3, 2))
        For Each info As String In elem
            pair2 = info.Split(New Char() {"="c}, 2)
            Select Case pair2.First
                Case "TYPE"
                    If pair2.Last = "Menu" Then
                        RadMenu.Checked = True
                    Else
                        RadButton.Checked = True
                    End If
                Case "COLOUR"
                    ColPicker.Colour = pair2.Last.FromHtml
                Case "TITLE"
                    TxtTitle.Text = pair2.Last
            End Select
        Next

        ShowSampleButton()
    End Sub

    Private Sub RadButton_CheckedChanged(sender As Object, e As EventArgs) _
            Handles RadButton.CheckedChanged
        If RadButton.Focused Then BuildRule()
    End Sub

    Private Sub RadMenu_CheckedChanged(sender As Object, e As EventArgs) _
            Handles RadMenu.CheckedChanged
        If RadMenu.Focused Then BuildRule()
    End Sub

    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
        RuleList.RemoveSelected()
    End Sub

    Private Sub RuleList_SelectedItemChanged(Item As HTMLList.ItemStruct) _
            Handles RuleList.SelectedItemChanged
        ShowSelectedRule()
    End Sub

    ''' <summary>
    ''' Get and set the entire rule-base
    ''' </summary>
    Private Property Rules As String
        Get
            ' Items are joined with new lines and the trailing one is trimmed, giving the same
            ' one-rule-per-line text that the setter splits.
            Dim str As String = ""
            For Each Item As HTMLList.ItemStruct In RuleList.Items
                str &= Item.Text & ControlChars.NewLine
            Next
            Return str.TrimEnd
        End Get
        Set(value As String)
            RuleList.BeginUpdate()
            For Each str As String In value.SplitLines
                RuleList.AddItem(Matching.RuleHtml(str), str, "", Nothing)
            Next
            RuleList.EndUpdate()
        End Set
    End Property

    ''' <summary>
    ''' A Menu rule previews as a white fixed-size button and a Button rule as an auto-sized button
    ''' in the chosen colour; the width is then set to 150 in both cases.
    ''' </summary>
    Private Sub ShowSampleButton()
        BtnSample.Text = TxtName.Text
        BtnSample.ToolTipText = TxtTitle.Text
        If RadMenu.Checked Then
            BtnSample.AutoSize = False
            BtnSample.BackColor = Color.White
        Else
            BtnSample.AutoSize = True
            BtnSample.BackColor = ColPicker.Colour
        End If
        BtnSample.Width = 150
    End Sub

    Private Sub ShowSelectedRule()
        If RuleList.SelectedIndex >= 0 Then
            ' Up is disabled on the first item and Down on the last.
            UpBtn.Enabled = RuleList.SelectedIndex > 0
            DownBtn.Enabled = RuleList.SelectedIndex < RuleList.ItemCount - 1
            DuplicateBtn.Enabled = True
            RemoveBtn.Enabled = True
            opCompare.Enabled = True
            opDetails.Enabled = True
        Else
            UpBtn.Enabled = False
            DownBtn.Enabled = False
            RemoveBtn.Enabled = False
            DuplicateBtn.Enabled = False
            opCompare.Enabled = False
            opDetails.Enabled = False
        End If

        ' With an empty list the Above button becomes Add Rule and stays enabled without a
        ' selection; Below needs at least one item.
        If RuleList.ItemCount Then
            AboveBtn.Text = "Add Above"
            AboveBtn.Enabled = RuleList.SelectedIndex >= 0
        Else
            AboveBtn.Text = "Add Rule"
            AboveBtn.Enabled = True
        End If
        BelowBtn.Enabled = RuleList.ItemCount

        'Get settings for specific item
        ParseRule()
    End Sub

    Private Sub txText1_TextChanged(sender As Object, e As EventArgs) _
            Handles txText1.TextChanged
        If txText1.Focused Then BuildRule()
    End Sub

    Private Sub txText2_TextChanged(sender As Object, e As EventArgs) _
            Handles txText2.TextChanged
        If txText2.Focused Then BuildRule()
    End Sub

    Private Sub TxTName_TextChanged(sender As Object, e As EventArgs) _
            Handles TxtName.TextChanged
        If TxtName.Focused Then BuildRule()
    End Sub

    Private Sub TxtTitle_TextChanged(sender As Object, e As EventArgs) _
            Handles TxtTitle.TextChanged
        If TxtTitle.Focused Then BuildRule()
    End Sub

    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        RuleList.MoveSelectedUp()
    End Sub

End Class
