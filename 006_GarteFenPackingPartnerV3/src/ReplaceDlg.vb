''' <summary>
''' Dialog that edits an ordered list of text rules of the form "IF [Field] TEST 'value' [AND|OR
''' [Field] TEST 'value'] INSERT replacement [CSS style]". The Rules property loads and returns the
''' whole list as one "~~"-separated string. Selecting a rule runs ShowSelectedRule, which sets
''' button states and calls ParseRule to split the rule text into the editing controls. Editing a
''' focused control calls BuildRule, which rebuilds the text and writes it back over the selected
''' item. The Focused checks stop ParseRule's own control updates from calling BuildRule and
''' overwriting the rule.
''' </summary>
Public Class ReplaceDlg
    Inherits HelpForm

#Region " Rules "

    ''' <summary>
    ''' Getter appends "~~" after each item's text and trims trailing tildes, so items "A" and "B"
    ''' give "A~~B"; any tildes at the end of the last rule are also trimmed.
    ''' </summary>
    Friend Property Rules As String
        Get
            Dim S As String = ""
            For Each Item As HTMLList.ItemStruct In RuleList.Items
                S &= Item.Text & "~~"
            Next

            Return S.TrimEnd("~"c)
        End Get
        Set(value As String)
            ' BeginUpdate and EndUpdate bracket the batch of adds; they must stay paired. New
            ' items are added after any already in the list.
            RuleList.BeginUpdate()

            Dim [Imports] As String() = value.SplitStr("~~", -1, CompareMethod.Binary)

            For Each Import As String In [Imports]
                ' Each item stores the raw rule as its text and the Matching.RuleHtml rendering
                ' for display.
                RuleList.AddItem(Matching.RuleHtml(Import), Import, "", Nothing)
            Next

            RuleList.EndUpdate()

        End Set
    End Property

    Private Sub RuleList_SelectedItemChanged(ByVal Item As HTMLList.ItemStruct) Handles RuleList.SelectedItemChanged
        ShowSelectedRule()
    End Sub

#End Region

#Region " Form event handlers "

    Private Sub ReplaceDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On a Cancel result with list changes, answering the first button (Yes) switches the
        ' result to OK so the changes are kept.
        If Me.DialogResult = DialogResult.Cancel And RuleList.Changed Then
            If Msg.Show("Replaceable rules have changed, save the changes?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    Private Sub ReplaceDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Extras As String()
        ' Both field combos get the same bracketed names, one per resource line, followed by the
        ' two item fields.
        For Each Line As String In My.Resources.field_replacerules.SplitLines
            cbField1.Items.Add(String.Format("[{0}]", Line))
            cbField2.Items.Add(String.Format("[{0}]", Line))
        Next

        Extras = {"[ItemTitle]", "[ItemSKU]"}

        cbField1.Items.AddRange(Extras)
        cbField2.Items.AddRange(Extras)

        ' Index 0 is the single-condition mode; the change handler disables the second condition's
        ' controls, and BuildRule is not called because the combo is not focused.
        cbMode.SelectedIndex = 0

        ' Both test combos list the same comparison names, which ParseRule matches by exact text.
        cbTest1.Items.AddRange(Matching.MatchItems)
        cbTest2.Items.AddRange(Matching.MatchItems)

        ShowSelectedRule()
    End Sub

    Private Sub ReplaceDlg_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub
#End Region


#Region " Image handling "

    ''' <summary>
    ''' ShowImageDlg fills Path; the image is copied into TempFolder under its file title. That
    ''' title, kept in Tag, is what BuildRule writes as "(name)" and ParseRule loads back.
    ''' </summary>
    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        Dim Path As String = ""
        If ShowImageDlg(Path) Then
            Ini.Str("Replace", "InitFolder", "") = Path.FolderPart(True)
            Dim FileName As String = Path.FileTitle()
            pnImage.BackgroundImage.Load(Path)
            pnImage.BackgroundImage.Save(TempFolder & FileName)
            pnImage.Tag = FileName
            BuildRule()
        End If
    End Sub

    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClear.Click
        ' With no background image, BuildRule falls back to the replacement text box.
        pnImage.BackgroundImage = Nothing
        BuildRule()
    End Sub

#End Region

    Private Sub AboveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboveBtn.Click
        ' Adds a placeholder rule with text "NONE"; AboveBtn inserts before the selection and
        ' BelowBtn inserts after it.
        RuleList.InsertBefore(Matching.RuleHtml("NONE"), "NONE", "")
    End Sub

    Private Sub BelowBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BelowBtn.Click
        RuleList.InsertAfter(Matching.RuleHtml("NONE"), "NONE", "")
    End Sub

    Private Sub btPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtPaste.Click
        Dim Filename As String
        If Clipboard.ContainsImage Then
            ' The name comes from the current UTC file time, so successive pastes get distinct
            ' file names in TempFolder.
            Filename = "img " & Now.ToFileTimeUtc
            pnImage.BackgroundImage = Clipboard.GetImage
            pnImage.BackgroundImage.Save(TempFolder & Filename)
            pnImage.Tag = Filename
            BuildRule()
        Else
            Msg.Show("The clipboard does not contain a valid image", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cbField1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbField1.SelectedIndexChanged
        ' Only user-driven changes rebuild the rule, because ParseRule also sets this combo.
        If cbField1.Focused Then
            If cbField1.Text = "[Default]" Then
                'Don't force the initial folder setting to the case group folder
                'because people will learn to be lazy and won't navigate properly
                'when browsing for images
            End If
            BuildRule()
        End If
    End Sub

    Private Sub cbField2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbField2.SelectedIndexChanged
        If cbField2.Focused Then BuildRule()
    End Sub


    Private Sub cbMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMode.SelectedIndexChanged
        ' Modes 1 and 2 are the AND and OR forms chosen by ParseRule; only those use the second
        ' condition's controls.
        If cbMode.SelectedIndex > 0 Then
            cbField2.Enabled = True
            cbTest2.Enabled = True
            txText2.Enabled = True
        Else
            cbField2.Enabled = False
            cbTest2.Enabled = False
            txText2.Enabled = False
        End If

        If cbMode.Focused Then BuildRule()

        opCompare.Refresh()
    End Sub

    Private Sub cbTest1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTest1.SelectedIndexChanged
        If cbTest1.Focused Then BuildRule()
    End Sub

    Private Sub cbTest2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTest2.SelectedIndexChanged
        If cbTest2.Focused Then BuildRule()
    End Sub

    Private Sub DownBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownBtn.Click
        RuleList.MoveSelectedDown()
    End Sub

    Private Sub DuplicateBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicateBtn.Click
        RuleList.DuplicateSelected()
    End Sub

    Private Sub FilterBox_TypingStopped() Handles FilterBox.TypingStopped
        ' Filtering may take a while, so the wait cursor is shown until it returns.
        Cursor.Current = Cursors.WaitCursor
        RuleList.FilterItems(FilterBox.Text)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBtn.Click
        RuleList.RemoveSelected()
    End Sub

    Private Sub txCSS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txCSS.TextChanged
        If txCSS.Focused Then BuildRule()
    End Sub


#Region "Controls"

    Private Sub txReplace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txReplace.TextChanged
        If txReplace.Focused Then BuildRule()
    End Sub

    Private Sub txText1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txText1.TextChanged
        If txText1.Focused Then BuildRule()
    End Sub

    Private Sub txText2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txText2.TextChanged
        If txText2.Focused Then BuildRule()
    End Sub


    Private Sub UpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpBtn.Click
        RuleList.MoveSelectedUp()
    End Sub

#End Region


#Region " Rule breakdown "

    ''' <summary>
    ''' Reverses BuildRule. It takes the text before " INSERT " as the condition part and the text
    ''' between " INSERT " and " CSS" as the replacement. The mode is detected by a closing quote
    ''' followed by AND or OR and a bracketed field, so AND or OR inside a quoted value does not
    ''' count.
    ''' </summary>
    Public Sub ParseRule()
        Dim Rule As String = ""
        Dim Replacement As String = ""
        Dim CssStyle As String = ""
        Dim M2 As String = ""

        Dim Comparison As String() = {}
        Dim Options As String() = {}

        If RuleList.SelectedItem.Text > "" Then Rule = RuleList.SelectedItem.Text
        If Rule.StartsWith("IF ", StringComparison.Ordinal) Then Rule = Rule.Substring(3)

        If Rule > "" Then
            Replacement = Rule.Mid(" INSERT ", " CSS")
            CssStyle = Rule.Mid(" CSS ", vbCrLf)
            M2 = Rule.Left(" INSERT ", False)

            If InStr(M2, "' AND [") <> 0 Then
                cbMode.SelectedIndex = 1
                ' Limit 2 splits only at the first " AND ", leaving the rest as the second
                ' condition.
                Options = Split(M2, " AND ", 2)
            ElseIf InStr(M2, "' OR [") <> 0 Then
                cbMode.SelectedIndex = 2
                Options = Split(M2, " OR ", 2)
            Else
                cbMode.SelectedIndex = 0
                Options = {M2}
            End If
        End If

        ' Options is filled whenever the rule text is non-empty, so this branch is skipped only
        ' for an empty rule.
        If Options.Length > 0 Then
            M2 = Options.First
            ' The part before the first " '" is split once on a space, e.g. "[ItemSKU] CONTAINS
            ' 'abc'" gives "[ItemSKU]" and "CONTAINS", while the quoted value "abc" goes to the
            ' text box.
            Comparison = M2.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)

            opCompare.Enabled = True
            opDetails.Enabled = True

            'Populate comparison controls
            cbField1.SelectedIndex = cbField1.FindStringExact(Comparison.First)
            cbTest1.SelectedIndex = cbTest1.FindStringExact(Comparison.Last)
            txText1.Text = MidExc(M2, "'", "'")

        Else
            'No rules more likely a rule was pasted in by hand
            opCompare.Enabled = False
            opDetails.Enabled = False
            'Populate comparison controls
            cbField1.SelectedIndex = -1
            cbTest1.SelectedIndex = -1
            txText1.Text = ""
        End If

        If Options.Length > 1 Then
            M2 = Options.Last
            Comparison = M2.SplitStr(" '", 2, CompareMethod.Binary).First.SplitStr(" ", 2, CompareMethod.Binary)
            cbField2.SelectedIndex = cbField2.FindStringExact(Comparison.First)
            cbTest2.SelectedIndex = cbTest2.FindStringExact(Comparison.Last)
            txText2.Text = MidExc(M2, "'", "'")

        Else
            cbField2.SelectedIndex = -1
            cbTest2.SelectedIndex = -1
            txText2.Text = ""
        End If

        txCSS.Text = CssStyle

        ' A replacement wrapped in parentheses names an image file in TempFolder. Any other
        ' replacement is plain text with surrounding single quotes removed.
        If CompareMod.[Like](Replacement, "(*)") Then
            pnImage.BackgroundImage.Load(TempFolder & MidExc(Replacement, "(", ")"))
            pnImage.Tag = MidExc(Replacement, "(", ")")
            txReplace.Text = ""
        Else
            txReplace.Text = Replacement.Trim("'"c)
            pnImage.BackgroundImage = Nothing
        End If

    End Sub

#End Region

#Region " Rule building "

    Public Sub BuildRule()
        ' A failing statement is skipped and building continues with the next one.
        On Error Resume Next

        Dim Rule As String = ""

        ' With field "[ItemSKU]", test "contains" and text "abc", this gives "IF [ItemSKU]
        ' CONTAINS 'abc'"; the test is upper-cased and the value passes through Matching.RepAndOr.
        If cbField1.Text > "" Then
            Rule = String.Format("IF {0} {1} '{2}'", cbField1.Text, cbTest1.Text.ToUpper, Matching.RepAndOr(txText1.Text))
        End If

        If Rule > "" AndAlso cbMode.SelectedIndex > 0 Then
            ' cbMode.Text supplies the joining word between the two conditions.
            Rule &= String.Format(" {0} {1} {2} '{3}'", cbMode.Text, cbField2.Text, cbTest2.Text.ToUpper, Matching.RepAndOr(txText2.Text))
        End If

        If Rule > "" Then
            ' An image takes priority over typed text and is written as its Tag name in
            ' parentheses.
            Rule &= " INSERT " & If(pnImage.BackgroundImage Is Nothing, txReplace.Text, "(" & pnImage.Tag & ")")
            If txCSS.Text > "" Then Rule &= " CSS " & txCSS.Text
        Else
            ' With no first field chosen, the selected item is replaced by the fixed text "NO
            ' COMPARISON".
            Rule = "NO COMPARISON"
        End If


        ' Overwrites the selected item's stored text and display; the other items stay unchanged.
        RuleList.UpdateSelected(Matching.RuleHtml(Rule), Rule, "", Nothing)
    End Sub

#End Region

#Region " Enable/Disable code "

    Private Sub ShowSelectedRule()
        If RuleList.SelectedIndex >= 0 Then
            ' With three rules and index 2 selected, Up is enabled and Down is disabled.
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

        If RuleList.ItemCount <> 0 Then
            AboveBtn.Text = "Add Above"
            AboveBtn.Enabled = RuleList.SelectedIndex >= 0
        Else
            ' On an empty list this button adds the first rule, so it stays enabled with no
            ' selection.
            AboveBtn.Text = "Add Rule"
            AboveBtn.Enabled = True
        End If

        BelowBtn.Enabled = RuleList.ItemCount <> 0
        ' ParseRule runs last because it sets opCompare and opDetails again from the rule text,
        ' overriding the states set above.
        ParseRule()

    End Sub

#End Region

End Class
