' Edits the shipping rule list in a dialog. Each rule is one line: a note, a tab, then an "IF"
' expression made of bracketed query lines, followed by a carrier section (" SH=") and an optional
' export section (" EX="). Selecting a rule runs ParseRule, which splits that text into the line
' list and the carrier controls. Any edit in those controls runs BuildRule, which rebuilds the
' text, validates it and writes it back into the selected rule. Focus checks keep the loading done
' by ParseRule from triggering rebuilds, and closing only hides the form so the rules reload each
' time it is shown.
Imports System.ComponentModel
Public Class ShipRulesDlg : Inherits HelpForm
#Region "Initialisation"
  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' The resource holds one field name per CRLF line. Wrapping each in brackets gives the
    ' "[Field]" form that query lines start with and that ParseQueryLine looks up.
    Dim fields() = Split(My.Resources.field_shiprules, vbCrLf)
    For Each s In fields
      cbField1.Items.Add("[" & s & "]")
    Next
    ' Index 0 is the entry with no joiner; ParseQueryLine maps a trailing AND to 1 and OR to 2.
    cbMode.SelectedIndex = 0
    Ctl.opCarrier.Divider = True
  End Sub

  Private Sub ShipDlg_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    cbTest1.Items.AddRange(Matching.MatchItems)
    Ctl.opCarrier.ShowHelp = False
  End Sub

  Private Sub ShipDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    RuleList.Focus()
  End Sub
#End Region

#Region "Track closing to save changes"
  'Track the closing of the window
  Private Sub ShipRulesDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Handle user-initiated closing.
    If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
    ' Save and Cancel set DialogResult before calling Close, so OK saves without asking, while any
    ' other close asks only if the list reports changes.
    If DialogResult = DialogResult.OK Then
      SaveRuleChanges()
    Else
      QuerySaveChanges()
    End If
    ' Cancelling and hiding keeps this instance for reuse; the next show reloads the list through
    ' VisibleChanged.
    e.Cancel = True
    Me.Hide()
  End Sub

  Private Sub ShipRulesDlg_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Visible Then LoadRules()
  End Sub
#End Region

#Region "Rule handling and updating"
  Private Sub LoadRules(Optional File As String = "")
    RuleList.BeginUpdate()
    For Each s In ShippingRules(File)
      ' Rules without a note get an empty one in front, so splitting on the tab leaves the note
      ' first and the IF expression last.
      If Not s.Contains(vbTab) Then s = vbTab & s
      RuleList.AddItem(RuleHtml(s), s, "", Nothing)
    Next
    RuleList.EndUpdate()
    ' A nonzero ItemCount converts to True. Selecting the first rule fires SelectedItemChanged,
    ' which fills the editor through ParseRule.
    If RuleList.ItemCount Then RuleList.SelectedIndex = 0
    EnableToolbar()
  End Sub

  Private Sub QuerySaveChanges()
    If RuleList.Changed Then
      If Msg.Show("Shipping rules have changed, save the changes?", "", "", ExtMsgBox.MsgButtons.YesNo,
                  ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
        SaveRuleChanges()
      End If
    End If
  End Sub

  Public Sub SaveRuleChanges()
    ' Saves the list text and reloads it into the active rules. The record tab is asked to apply
    ' shipping only if the text is not empty, and clearing the changed flag stops QuerySaveChanges
    ' from prompting again.
    SaveShipRules(CurrentRules)
    LoadShipRules()
    If CurrentRules.Count Then RecordTab.QueryApplyShipping()
    RuleList.ClearChanged()
  End Sub

  Private Function CurrentRules() As String
    ' Joins the items in list order, one rule per CRLF line, and trims the final break; errors
    ' reading items are skipped.
    On Error Resume Next
    Dim s As String = ""
    For Each i In RuleList.Items
      s &= i.Text & vbCrLf
    Next
    Return s.TrimCR
  End Function
#End Region

#Region "Event handlers Info strip"
  Private Sub FilterBox_TypingStopped() Handles FilterBox.TypingStopped
    Cursor.Current = Cursors.WaitCursor
    RuleList.FilterItems(FilterBox.Text)
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub RuleList_SelectedItemChanged(Item As HTMLList.ItemStruct) Handles RuleList.SelectedItemChanged
    ParseRule()
    EnableToolbar()
  End Sub

  Private Sub MatchBtn_Click(sender As Object, e As EventArgs) Handles MatchBtn.Click
    Cursor.Current = Cursors.WaitCursor
    For i1 As Integer = 0 To RuleList.ItemCount - 1
      ' Rules are tried in list order, and the first one that matches the active record is
      ' selected, which also loads it into the editor.
      Dim MatchRule = ShippingMod.GetRule(RuleList.Items(i1).Text)
      If Matching.MatchRule(MatchRule.Rule, RecordTab.ActiveRecord) Then
        RuleList.SelectedIndex = i1
        Cursor.Current = Cursors.Default
        Exit Sub
      End If
    Next i1
    Cursor.Current = Cursors.Default
    Msg.Show("The active record doesn't match any shipping rule", "", "", ExtMsgBox.MsgButtons.OKOnly,
             ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  Private Sub ShowBtn_Click(sender As Object, e As EventArgs) Handles ShowBtn.Click
    RecordTab.TickMatchedRecords(RuleList.SelectedItem.Text)
  End Sub
#End Region

#Region "Event handlers Control strip"
  Private Sub AboveBtn_Click(sender As Object, e As EventArgs) Handles AboveBtn.Click
    ' A new rule is the note "New Rule" with the placeholder "NONE" after the tab; it has no query
    ' or carrier section until it is edited.
    RuleList.InsertBefore(RuleHtml("New Rule" & vbTab & "NONE"),
                          "New Rule" & vbTab & "NONE", "")
  End Sub

  Private Sub BelowBtn_Click(sender As Object, e As EventArgs) Handles BelowBtn.Click
    RuleList.InsertAfter(RuleHtml("New Rule" & vbTab & "NONE"),
                         "New Rule" & vbTab & "NONE", "")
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

  Private Sub EnableToolbar()
    If RuleList.SelectedIndex >= 0 Then
      ' Up is allowed from index 1 and Down up to ItemCount - 2. For example, with 3 rules and
      ' index 2 selected, Up is on and Down is off.
      UpBtn.Enabled = RuleList.SelectedIndex > 0
      DownBtn.Enabled = RuleList.SelectedIndex < RuleList.ItemCount - 1
      DuplicateBtn.Enabled = True
      RemoveBtn.Enabled = True
      opCompare.Enabled = True
      Ctl.Enabled = True
    Else
      UpBtn.Enabled = False
      DownBtn.Enabled = False
      DuplicateBtn.Enabled = False
      RemoveBtn.Enabled = False
      opCompare.Enabled = False
      Ctl.Enabled = False
    End If
    ' An empty list has no selection to insert before, so the button becomes "Add Rule" and stays
    ' enabled as the way to start a list.
    If RuleList.ItemCount Then
      AboveBtn.Text = "Add Above"
      AboveBtn.Enabled = RuleList.SelectedIndex >= 0
    Else
      AboveBtn.Text = "Add Rule"
      AboveBtn.Enabled = True
    End If
    BelowBtn.Enabled = RuleList.ItemCount
    MatchBtn.Enabled = RuleList.ItemCount > 0
    ShowBtn.Enabled = RuleList.SelectedIndex >= 0
  End Sub

  Private Sub LblHelp_Click(sender As Object, e As EventArgs) Handles LblHelp.Click
    SendKeys.Send("{F1}")
  End Sub
#End Region

#Region "Parsing"
  Private Sub LineList_SelectedItemChanged(Item As HTMLList.ItemStruct) Handles LineList.SelectedItemChanged
    ' Only a user selection reparses; ParseRule sets SelectedIndex while this list is unfocused
    ' and calls ParseQueryLine itself.
    If LineList.Focused Then ParseQueryLine()
    btRuleUp.Enabled = LineList.SelectedIndex > 0
    btRuleDown.Enabled = LineList.SelectedIndex < LineList.ItemCount - 1
    ' Deleting is blocked at one line so the rule keeps a query line.
    btDelete.Enabled = LineList.ItemCount > 1
  End Sub

  Public Sub ParseQueryLine()
    Dim Line = LineList.SelectedItem.Text
    ' A line such as "[Weight] IS MORE THAN '2' AND" splits at " '" into "[Weight] IS MORE THAN"
    ' and the rest. Splitting that on the first space gives "[Weight]" as the field and "IS MORE
    ' THAN" as the test.
    Dim Rule = Split(Line, " '", 2)
    Dim Words = Split(Rule(0), " ", 2)

    Me.SuspendLayout()
    ' Clearing first means a field or test that is not found leaves the box empty instead of
    ' showing the previous line's value. FindStringExact ignores case, so the upper-cased test
    ' still matches.
    cbField1.SelectedIndex = -1
    cbTest1.SelectedIndex = -1
    cbField1.SelectedIndex = cbField1.FindStringExact(Words.First)
    cbTest1.SelectedIndex = cbTest1.FindStringExact(Words.Last)
    txText1.Text = MidExc(Line, "'", "'")
    ' A trailing AND or OR selects that joiner; anything else marks the last line.
    If Line.EndsWith("AND") Then
      cbMode.SelectedIndex = 1
    ElseIf Line.EndsWith("OR") Then
      cbMode.SelectedIndex = 2
    Else
      cbMode.SelectedIndex = 0
    End If
    Me.ResumeLayout()
  End Sub

  Public Sub ParseRule()
    ' Any error is passed to WriteError and execution resumes at the next statement, so a
    ' malformed rule still fills as many controls as its text allows.
    On Error GoTo L0
    Dim SplitRule As String()
    If RuleList.SelectedItem.Text > "" Then
      SplitRule = RuleList.SelectedItem.Text.Split(vbTab)
      TxNote.Text = SplitRule.First
    Else
      SplitRule = {}
      TxNote.Text = ""
    End If
    ' Dropping four characters removes "IF [" from text built as "IF [Field] ...". The split on "
    ' [" strips the other brackets the same way, and the loop adds each one back.
    Dim bRule = SplitRule.Last.Substring(4)
    ' The carrier section follows the closing quote of the last query line and " SH=".
    Dim Carrier = MidExc(bRule, "' SH=", vbCrLf)
    Dim Query = MidExc(bRule, "", " SH=")
    '
    LineList.BeginUpdate()
    If Query > "" Then
      Dim Lines As String() = Split(Query, " [")
      For Each L In Lines
        L = "[" & L
        LineList.AddItem(RuleHtml(L & " "), L, "", Nothing)
      Next
    Else
      ' An empty query still gets one non-breaking-space line, so there is a line to edit and
      ' SelectedIndex 0 is valid.
      LineList.AddItem(ChrW(160), "", "", Nothing)
    End If
    LineList.EndUpdate()
    LineList.SelectedIndex = 0
    '
    SplitRule = Split(Carrier, " EX=")
    ' AddCarrierToRule writes carrier, method and "XT=Y Q=1" joined by non-breaking spaces, which
    ' gives three parts; a single part means no carrier was set.
    Dim Car = SplitRule(0).Split(ChrW(160))
    If Car.Length = 1 Then
      Ctl.cbCarrier.SelectedIndex = -1
      Ctl.txMethod.Text = ""
    Else
      Ctl.cbCarrier.Text = Car(0)
      Ctl.txMethod.Text = Car(1)
      If Car.Length = 3 Then
        Ctl.chNoTax.Checked = MidExc(Car(2), "XT=", " ") = "Y"
        Ctl.nmParcels.Value = Nval(MidExc(Car(2), "Q=", " "))
      Else
        Ctl.chNoTax.Checked = False
        Ctl.nmParcels.Value = 1
      End If
    End If
    '
    If SplitRule.Length = 2 Then
      Dim Exp = SplitRule(1).Split(ChrW(160))
      Ctl.cbExport.SelectedIndex = Ctl.cbExport.FindString(Exp(0))
      Ctl.txAccount.Text = Exp(1)
      Ctl.txService.Text = Exp(2)
      Ctl.txFormat.Text = Exp(3)
      Ctl.txCode.Text = Exp(4)
      Ctl.txClass.Text = Exp(5)
      Ctl.TxtWeight.Text = Exp(6)
      Ctl.TxtHeight.Text = Exp(7)
      Ctl.TxtWidth.Text = Exp(8)
      Ctl.TxtDepth.Text = Exp(9)
      If Exp.Length = 11 Then
        Ctl.ChkTerms.Checked = ExportDAP(Exp(10))
      Else
        Ctl.ChkTerms.Checked = False
      End If
    Else
      Ctl.cbExport.SelectedIndex = Ctl.cbExport.FindStringExact("None")
      Ctl.txAccount.Text = ""
      Ctl.txService.Text = ""
      Ctl.txFormat.Text = ""
      Ctl.txCode.Text = ""
      Ctl.txClass.Text = ""
      Ctl.TxtWeight.Text = "0.1"
      Ctl.TxtHeight.Text = "0"
      Ctl.TxtWidth.Text = "0"
      Ctl.TxtDepth.Text = "0"
      Ctl.ChkTerms.Checked = False
    End If
    '
    ParseQueryLine()
    ' Rebuilding right after parsing sets the error label for the loaded rule; while the rule list
    ' has focus, the rule item itself is left unchanged.
    BuildRule()
    Exit Sub
L0:
    WriteError("")
    Resume Next
  End Sub
#End Region

#Region "Edit handlers"
  Private Sub Cut()
    On Error Resume Next
    Dim Buff As String = "PPSR:"

    Clipboard.SetText(Buff.TrimCR)
  End Sub

  Private Sub Copy()
    Dim Buff As String = "PPSR:"

    Clipboard.SetText(Buff.TrimCR)
  End Sub

  Private Sub Paste()
    Dim Buff As String = Clipboard.GetText()
    If Not Buff.StartsWith("PPSR:") Then Exit Sub

  End Sub

  Private Sub cmClip_Opening(sender As Object, e As CancelEventArgs) Handles cmClip.Opening
    On Error Resume Next
    ' Paste is offered only when the clipboard text begins with "PPSR:"; errors reading the
    ' clipboard are skipped.
    cmPaste.Enabled = Clipboard.GetText().StartsWith("PPSR:")
  End Sub

  Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
    Cut()
  End Sub

  Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
    Copy()
  End Sub

  Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
    Paste()
  End Sub

  Private Sub lvReplace_KeyDown(sender As Object, e As KeyEventArgs)
    If e.Control Then
      Select Case e.KeyCode
        Case Keys.A
        Case Keys.C : Copy()
        Case Keys.X : Cut()
        Case Keys.V : Paste()
      End Select
    End If
  End Sub
#End Region

#Region "Build query lines"
  ''' <summary>
  ''' Changes in the carrier control rebuild the whole rule, so the carrier section stays in step.
  ''' </summary>
  Private Sub Ctl_BuildExpression() Handles Ctl.BuildExpression
    BuildRule()
  End Sub

  Private Sub BuildQueryLines()
    ' These checks only set the error label; the line is still written.
    If cbField1.Text = "" Then ShowError("No field selected")
    If cbTest1.Text = "" Then ShowError("No test selected")
    If cbField1.Text = "[Metrics]" Then
      If cbTest1.Text <> "is less than" And cbTest1.Text <> "is more than" Then
        ShowError("[Metrics] test must be 'is less than' or 'is more than'")
      End If
    End If
    ' When either list has focus, the change came from navigating, so the selected line is left as
    ' it is.
    If Not (RuleList.Focused Or LineList.Focused) Then
      ' For example, "[Weight]", "is more than", "2" and AND give "[Weight] IS MORE THAN '2' AND";
      ' the value passes through RepAndOr first.
      Dim Rule = String.Format("{0} {1} '{2}'", cbField1.Text, cbTest1.Text.ToUpper, RepAndOr(txText1.Text))
      If cbMode.SelectedIndex > 0 Then Rule &= " " & cbMode.Text
      LineList.UpdateSelected(RuleHtml(Rule), Rule, "", Nothing)
    End If
  End Sub

  Private Sub CheckLine()
    ' Edits need a line to update, so an empty list gets one blank line.
    If LineList.Items.Count = 0 Then LineList.AddItem("", "", "", Nothing)
  End Sub

  Private Sub btInsert_Click(sender As Object, e As EventArgs) Handles btInsert.Click
    LineList.InsertBefore(ChrW(160), "", "")
    BuildRule()
    LineList.Focus()
  End Sub

  Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
    LineList.RemoveSelected()
    ParseQueryLine()
    BuildRule()
  End Sub

  Private Sub btRuleUp_Click(sender As Object, e As EventArgs) Handles btRuleUp.Click
    LineList.MoveSelectedUp()
    BuildRule()
    LineList.Focus()
  End Sub

  Private Sub btRuleDown_Click(sender As Object, e As EventArgs) Handles btRuleDown.Click
    LineList.MoveSelectedDown()
    BuildRule()
    LineList.Focus()
  End Sub
#End Region

#Region "Build rules"
  Public Sub BuildRule()
    Dim Rule As String = TxNote.Text & vbTab & "IF"
    ' Resetting to the valid state lets ShowError keep the first problem found in this build.
    lbError.ForeColor = "#147814".FromHtml
    lbError.Text = "Valid rule"

    BuildQueryLines()
    AddQueryToRule(Rule)
    AddCarrierToRule(Rule)
    If Not (RuleList.Focused Or LineList.Focused) Then RuleList.UpdateSelected(RuleHtml(Rule), Rule, "", Nothing)
  End Sub

  Private Sub AddQueryToRule(ByRef Rule As String)
    On Error Resume Next
    Dim i1 As Integer
    For i1 = 0 To LineList.Items.Count - 2
      With LineList.Items(i1)
        If Not (.Text.EndsWith("AND") Or .Text.EndsWith("OR")) Then
          ShowError("Line " & (i1 + 1) & ": mode must be AND or OR")
        End If
        Rule &= " " & .Text
      End With
    Next i1
    With LineList.Items(i1)
      If .Text.EndsWith("AND") Or .Text.EndsWith("OR") Then
        ShowError("Last line: mode cannot be AND or OR")
      End If
      Rule &= " " & .Text
    End With
  End Sub

  Private Sub AddCarrierToRule(ByRef Rule As String)
    If Ctl.cbCarrier.Text = "" Then ShowError("No carrier name selected")
    If Ctl.txMethod.Text = "" Then ShowError("No carrier method selected")
    ' Non-breaking spaces separate carrier, method and options, so ParseRule can split them even
    ' when names contain ordinary spaces.
    Rule &= String.Format(" SH={0}" & ChrW(160) & "{1}" & ChrW(160) & "XT={2} Q={3}",
                          Ctl.cbCarrier.Text, Ctl.txMethod.Text, If(Ctl.chNoTax.Checked, "Y", "N"), Ctl.nmParcels.Value)
    If Ctl.cbExport.Text <> "None" Then
      Rule &= String.Format(" EX={0}" & ChrW(160) & "{1}" & ChrW(160) & "{2}" & ChrW(160) & "{3}" & ChrW(160) & "{4}" & ChrW(160) & "{5}" & ChrW(160) & "{6}" & ChrW(160) & "{7}" & ChrW(160) & "{8}" & ChrW(160) & "{9}" & ChrW(160) & "{10}",
                            Ctl.cbExport.Text, Ctl.txAccount.Text, Ctl.txService.Text.TrimEnd, Ctl.txFormat.Text.TrimEnd,
                            Ctl.txCode.Text.TrimEnd, Ctl.txClass.Text.TrimEnd, Ctl.TxtWeight.Text, Ctl.TxtHeight.Text,
                            Ctl.TxtWidth.Text, Ctl.TxtDepth.Text, ExportTerm(Ctl.ChkTerms.Checked))
    End If
  End Sub

  Private Sub ShowError(Text As String)
    ' Only the first error of a build is shown, since later calls find the label no longer reading
    ' "Valid rule".
    If lbError.Text = "Valid rule" Then
      lbError.Text = Text
      lbError.ForeColor = "#AF1449".FromHtml
    End If
  End Sub
#End Region

#Region "Query text changes"
  Private Sub cbField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField1.SelectedIndexChanged
    ' Only a change made by the user rebuilds; CheckLine first makes sure there is a line to write
    ' into.
    If cbField1.Focused Then
      CheckLine()
      BuildRule()
    End If
    lb1.Text = Label(cbField1.Text)
    Select Case cbField1.Text
      ' For [Metrics], the value box offers parcel size names; other fields take free text.
      Case "[Metrics]" : txText1.Items.AddRange({"Letter", "Large Letter", "Parcel", "Small Parcel", "Medium Parcel", "Large Parcel", "Tube"})
      Case Else : txText1.Items.Clear()
    End Select
  End Sub

  Private Sub TxNote_TextChanged(sender As Object, e As EventArgs) Handles TxNote.TextChanged
    If TxNote.Focused Then
      CheckLine()
      BuildRule()
    End If
  End Sub

  Private Sub txText1_TextChanged(sender As Object, e As EventArgs) Handles txText1.TextChanged
    If txText1.Focused Then
      CheckLine()
      BuildRule()
    End If
  End Sub

  Private Sub cbTest1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTest1.SelectedIndexChanged
    If cbTest1.Focused Then
      CheckLine()
      BuildRule()
    End If
  End Sub

  Private Sub cbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMode.SelectedIndexChanged
    If cbMode.Focused Then
      BuildRule()
    End If
  End Sub

  Private Function Label(Text As String) As String
    Select Case Text
      Case "[Weight]", "[InvWeight]" : Return "Kgs"
      Case "[ItemCount]" : Return "Count"
      Case "[Metrics]" : Return "Parcel"
      Case Else : Return "Value"
    End Select
  End Function
#End Region

#Region "Import and export"
  Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
    Using Dlg As New OpenFileDialog
      Dlg.InitialDirectory = SpecialDirectories.MyDocuments
      Dlg.Filter = "Shipping rules files|*.rules|All files|*.*"
      If ShowCentre(Dlg) <> DialogResult.OK Then Exit Sub
      ' The chosen file is passed to ShippingRules in place of the default source.
      LoadRules(Dlg.FileName)
    End Using
  End Sub

  Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
    On Error Resume Next
    Using Dlg As New SaveFileDialog
      Dlg.InitialDirectory = SpecialDirectories.MyDocuments
      Dlg.Filter = "Shipping rules files|*.rules|All files|*.*"
      Dlg.DefaultExt = "rules"
      Dlg.AddExtension = True
      If ShowCentre(Dlg) <> DialogResult.OK Then Exit Sub
      ' Exports the list as currently edited, including unsaved changes.
      If Not WriteText(Dlg.FileName, CurrentRules()) Then
        Msg.Show("The shipping rules could not be exported.", "", "", ExtMsgBox.MsgButtons.OKOnly,
                 ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
      End If
    End Using
  End Sub

  Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
    DialogResult = DialogResult.OK
    Close()
  End Sub

  Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
    DialogResult = DialogResult.Cancel
    Close()
  End Sub
#End Region
End Class
