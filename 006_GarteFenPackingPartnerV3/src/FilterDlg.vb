''' <summary>
''' A dialog for editing an ordered list of rule lines, each written as "name&lt;TAB&gt;IF field
''' TEST 'value' [AND|OR field TEST 'value'] TYPE=... [COLOUR=...] TITLE=...". Selecting a rule runs
''' ShowSelectedRule, which sets the button states and calls ParseRule to split the text into the
''' editor controls. When the user edits a focused control, BuildRule rebuilds the text, replaces
''' the selected list item and refreshes the sample button. The Rules property loads and returns the
''' whole list as newline-separated text, and Save and Cancel only set DialogResult.
''' </summary>
Public Class FilterDlg

  Private Sub AboveBtn_Click(sender As Object, e As EventArgs) Handles AboveBtn.Click
    ' A new rule starts as the placeholder "New Rule<TAB>NONE", which is passed both as the
    ' rendered HTML source and as the item text.
    RuleList.InsertBefore(Matching.RuleHtml($"New Rule{vbTab}NONE"),
                         $"New Rule{vbTab}NONE", "")

  End Sub

  Private Sub BelowBtn_Click(sender As Object, e As EventArgs) Handles BelowBtn.Click
    RuleList.InsertAfter(Matching.RuleHtml($"New Rule{vbTab}NONE"),
                        $"New Rule{vbTab}NONE", "")

  End Sub

  Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
    DialogResult = DialogResult.Cancel
  End Sub

  Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
    DialogResult = DialogResult.OK
  End Sub

  ''' <summary>
  ''' Rebuilds the selected rule from the controls, the reverse of ParseRule. For example, name
  ''' "Tea", field "Type", test "equals", value "A", no second clause, Button style and title "t"
  ''' give "Tea&lt;TAB&gt;IF Type EQUALS 'A' TYPE=Button COLOUR=&lt;html colour&gt; TITLE=t".
  ''' </summary>
  Public Sub BuildRule()
    Dim RuleText As String = ""

    ' Comparing a string as greater than "" is true for any non-empty text.
    If TxtName.Text > "" Then
      RuleText = $"{TxtName.Text}{vbTab}"
    Else
      RuleText = $"Name{vbTab}"
    End If
    ' A name that sorts no higher than "-" plus a tab, such as exactly "-", keeps only the name
    ' and the tab, with no condition, type or title.
    If RuleText > $"-{vbTab}" Then
      If cbField1.Text > "" Then
        RuleText &= $"IF {cbField1.Text} {cbTest1.Text.ToUpper()} '{txText1.Text}'"
      End If
      ' The second clause is added only when a first field is set and the mode is not index 0.
      ' cbMode.Text supplies the " AND " or " OR " that ParseRule splits on.
      If cbField1.Text > "" AndAlso cbMode.SelectedIndex > 0 Then
        RuleText &= $" {cbMode.Text} {cbField2.Text} {cbTest2.Text.ToUpper()} '{txText2.Text}'"
      End If
      If RadMenu.Checked Then
        RuleText &= " TYPE=Menu"
      Else
        RuleText &= $" TYPE=Button COLOUR={ColPicker.Colour.ToHtml}"
      End If
      RuleText &= $" TITLE={TxtTitle.Text}"
    End If
    RuleList.UpdateSelected(Matching.RuleHtml(RuleText), RuleText, "", Nothing)
    ShowSampleButton()
  End Sub

  Private Sub cbField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField1.SelectedIndexChanged
    ' A [Script] field forces the MATCHES test and locks it.
    If cbField1.Text = "[Script]" Then
      cbTest1.Text = "MATCHES"
      cbTest1.Enabled = False
    Else
      cbTest1.Enabled = True
    End If
    ' This handler and the similar ones rebuild only when their control has focus. ParseRule fills
    ' these controls in code while they are unfocused, so parsing does not write a half-filled
    ' rule back to the list.
    If cbField1.Focused Then
      BuildRule()
    End If
    opCompare.Invalidate()

  End Sub

  Private Sub cbField2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField2.SelectedIndexChanged
    If cbField2.Text = "[Script]" Then
      cbTest2.Text = "MATCHES"
      cbTest2.Enabled = False
    Else
      cbTest2.Enabled = True
    End If
    If cbField2.Focused Then
      BuildRule()
    End If
    opCompare.Invalidate()

  End Sub

  Private Sub cbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMode.SelectedIndexChanged
    ' Mode index 0 means a single condition, so the second-condition controls are disabled.
    Dim On2 As Boolean = (cbMode.SelectedIndex > 0)
    cbField2.Enabled = On2
    cbTest2.Enabled = On2
    txText2.Enabled = On2
    If cbMode.Focused Then
      BuildRule()
    End If
    opCompare.Refresh()
  End Sub

  Private Sub cbTest1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTest1.SelectedIndexChanged
    If cbTest1.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub cbTest2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTest2.SelectedIndexChanged
    If cbTest2.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
    RuleList.MoveSelectedDown()
  End Sub

  Private Sub DuplicateBtn_Click(sender As Object, e As EventArgs) Handles DuplicateBtn.Click
    RuleList.DuplicateSelected()
  End Sub

  Private Sub FilterBox_TypingStopped() Handles FilterBox.TypingStopped
    ' Filtering runs once typing pauses, with a wait cursor shown meanwhile.
    Cursor.Current = Cursors.WaitCursor
    RuleList.FilterItems(FilterBox.Text)
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub FilterDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
    TSample.Renderer = Render
    ' The combo lists are filled before the first rule is parsed, so FindStringExact in ParseRule
    ' has items to match.
    Matching.AddMatchFields(cbField1)
    Matching.AddMatchFields(cbField2)
    cbTest1.Items.AddRange(Matching.MatchItems)
    cbTest2.Items.AddRange(Matching.MatchItems)
    ' ItemCount is used as a Boolean, so any non-zero count counts as true.
    If RuleList.ItemCount Then
      RuleList.SelectedIndex = 0
    End If
    ShowSelectedRule()
  End Sub

  Public Sub ParseRule()

    ' Any step that fails goes on to the next statement, so a malformed rule leaves the affected
    ' controls unchanged.
    On Error Resume Next
    Dim RuleText As String = ""
    Dim RuleRest As String = ""
    Dim RuleItems() As String = New String() {}
    Dim RuleType() As String = Split(RuleList.SelectedItem.Text, vbTab)

    TxtName.Text = RuleType(0)
    If RuleType.Length = 2 Then
      Dim pos As Integer = RuleType(1).IndexOf(" TYPE=")
      ' Skips the 3-character "IF " and stops before " TYPE=". "IF Type EQUALS 'A' TYPE=Menu
      ' TITLE=x" gives "Type EQUALS 'A'" and a rest of "TYPE=Menu TITLE=x".
      RuleText = RuleType(1).Substring(3, pos - 3)
      RuleRest = RuleType(1).Substring(pos + 1)
      ' The joiner is recognised only between a closing quote and a following "[". The split limit
      ' of 2 keeps any later " AND " in the second clause.
      If InStr(RuleText, "' AND [") Then
        cbMode.SelectedIndex = 1
        RuleType = Split(RuleText, " AND ", 2)
      ElseIf InStr(RuleText, "' OR [") Then
        cbMode.SelectedIndex = 2
        RuleType = Split(RuleText, " OR ", 2)
      Else
        cbMode.SelectedIndex = 0
        ReDim RuleType(0)
        RuleType(0) = RuleText
      End If
    Else
      ExtensionMod.Clear(RuleType)
    End If

    opCompare.Enabled = (RuleType.Length > 0)
    If RuleType.Length > 0 Then
      RuleText = RuleType(0)
      ' The field and the test come from the text before the first " '", and the value from
      ' between the quotes. FindStringExact returns -1 for unknown text, which clears the
      ' selection.
      Dim LeftSide As String = Split(RuleText, " '", 2)(0)
      RuleItems = Split(LeftSide, " ", 2)
      cbField1.SelectedIndex = cbField1.FindStringExact(RuleItems(0))
      cbTest1.SelectedIndex = cbTest1.FindStringExact(RuleItems(1))
      txText1.Text = MidExc(RuleText, "'", "'")
    Else
      cbField1.SelectedIndex = -1
      cbTest1.SelectedIndex = -1
      txText1.Text = ""
    End If

    If RuleType.Length > 1 Then
      RuleText = RuleType(1)
      Dim LeftSide As String = Split(RuleText, " '", 2)(0)
      RuleItems = Split(LeftSide, " ", 2)
      cbField2.SelectedIndex = cbField2.FindStringExact(RuleItems(0))
      cbTest2.SelectedIndex = cbTest2.FindStringExact(RuleItems(1))
      txText2.Text = MidExc(RuleText, "'", "'")
    Else
      cbField2.SelectedIndex = -1
      cbTest2.SelectedIndex = -1
      txText2.Text = ""
    End If

    ' CInt(True) is -1, so the limit is 3 when COLOUR is present and 2 otherwise. Either way TITLE
    ' is the last piece and keeps its spaces: "TYPE=Menu TITLE=My title" gives 2 pieces.
    RuleItems = RuleRest.Split({" "c}, 2 - CInt(RuleRest.Contains("COLOUR")))
    For Each RuleItem As String In RuleItems
      ' Splitting at the first "=" only lets values contain "=".
      RuleType = RuleItem.Split({"="c}, 2)

      Select Case RuleType(0)
        Case "TYPE"
          If RuleType(1) = "Menu" Then
            RadMenu.Checked = True
          Else
            RadButton.Checked = True
          End If
        Case "COLOUR"
          ColPicker.Colour = RuleType(1).FromHtml()
        Case "TITLE"
          TxtTitle.Text = RuleType(1)
      End Select
    Next
    ShowSampleButton()
  End Sub
  ''' <summary>
  ''' Previews the rule. Menu style is white with a fixed size, and Button style takes the picked
  ''' colour. The width of 150 is set after AutoSize in both cases.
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

  Private Sub RadButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadButton.CheckedChanged
    If RadButton.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub RadMenu_CheckedChanged(sender As Object, e As EventArgs) Handles RadMenu.CheckedChanged
    If RadMenu.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub RuleList_SelectedItemChanged(Item As HTMLList.ItemStruct) Handles RuleList.SelectedItemChanged
    ShowSelectedRule()
  End Sub

  ''' <summary>
  ''' Each item's text becomes one line, and the trailing newline is trimmed. The setter clears the
  ''' list and re-adds each line inside BeginUpdate/EndUpdate.
  ''' </summary>
  Friend Property Rules As String
    Get
      Dim RuleText As String = ""
      For Each Item As HTMLList.ItemStruct In RuleList.Items
        RuleText &= $"{Item.Text}" & vbNewLine
      Next
      Return RuleText.TrimEnd()
    End Get

    Set(value As String)
      RuleList.BeginUpdate()
      RuleList.ClearItems()
      For Each RuleText As String In SplitLines(value)
        RuleList.AddItem(Matching.RuleHtml(RuleText), RuleText, "", Nothing)
      Next
      RuleList.EndUpdate()

    End Set
  End Property

  Private Sub ShowSelectedRule()
    If RuleList.SelectedIndex >= 0 Then
      ' Up is disabled at the top and Down at the bottom of the list.
      UpBtn.Enabled = (RuleList.SelectedIndex > 0)
      DownBtn.Enabled = (RuleList.SelectedIndex < RuleList.ItemCount - 1)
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
    ' With an empty list, AboveBtn becomes "Add Rule" and stays enabled, so a first rule can be
    ' added. BelowBtn needs at least one item.
    If RuleList.ItemCount Then
      AboveBtn.Text = "Add Above"
      AboveBtn.Enabled = (RuleList.SelectedIndex >= 0)
    Else
      AboveBtn.Text = "Add Rule"
      AboveBtn.Enabled = True
    End If
    BelowBtn.Enabled = (RuleList.ItemCount)
    ParseRule()
  End Sub

  Private Sub TxTName_TextChanged(sender As Object, e As EventArgs) Handles TxtName.TextChanged
    If TxtName.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub txText1_TextChanged(sender As Object, e As EventArgs) Handles txText1.TextChanged
    If txText1.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub txText2_TextChanged(sender As Object, e As EventArgs) Handles txText2.TextChanged
    If txText2.Focused Then
      BuildRule()
    End If
  End Sub

  Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
    RuleList.MoveSelectedUp()
  End Sub

  Private Sub TxtTitle_TextChanged(sender As Object, e As EventArgs) Handles TxtTitle.TextChanged
    If TxtTitle.Focused Then
      BuildRule()
    End If
  End Sub

  ''' <summary>
  ''' A colour change rebuilds the rule without a focus check.
  ''' </summary>
  Private Sub ColPicker_ColourChange() Handles ColPicker.ColourChange
    BuildRule()
  End Sub

  Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
    RuleList.RemoveSelected()
  End Sub
End Class
