' Event handlers and save helpers for the options dialog. They keep the tab strip and the tab
' control on the same page, enable or disable VAT inputs as their values change, and write control
' values to the Ini store. WriteOption takes the section and key from a control's name and chooses
' how to store the value by control type. WriteExpressOptions runs before ListedAccounts builds
' the Express account list that is handed to ExpressTab. VAT numbers stay as "Country: Number"
' lines in LstVATNos until SaveVATRates writes or deletes each one.
Imports System.Text.RegularExpressions

Partial Friend Class OptionsDlg
  Inherits GarteFen.HelpViewer.HForm

  Private Structure OptionCacheStruct
    Dim Name, Group, Value As String
  End Structure

  Private Sub SaveVATRates()
    Dim i As String()
    For Each li In LstVATNos.Items
      ' Items are kept as "Country: Number", so i(0) is the key and i(1) the number; an item
      ' without a colon has no i(1).
      i = CType(li, String).Split(":")
      ' A blank number deletes the key so that cleared entries do not stay in the Ini.
      If i(1).Trim > "" Then
        Ini.Write("VAT", i(0), i(1).Trim)
      Else
        Ini.DeleteValue("VAT", i(0))
      End If
    Next
  End Sub
  Private Sub TabBar_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles TabBar.ItemClicked
    For Each b As ToolStripButton In TabBar.Items
      ' MergeIndex doubles as the tab index, so only the clicked button stays checked.
      b.Checked = b.MergeIndex = e.ClickedItem.MergeIndex
    Next
    ' Setting SelectedIndex raises tbOptions_SelectedIndexChanged, which also sets the help topic.
    tbOptions.SelectedIndex = e.ClickedItem.MergeIndex
  End Sub

  Private Sub tbOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbOptions.SelectedIndexChanged
    ' For example, a tab titled "General" gives "Options/general.html".
    HelpTopic = "Options/" & tbOptions.SelectedTab.Text.ToLower & ".html"
    For Each b As ToolStripButton In TabBar.Items
      b.Checked = b.MergeIndex = tbOptions.SelectedIndex
    Next
  End Sub
  Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
    Setts.FilterSettings(txFilter.Text, btInvert.Checked)
  End Sub
  Private Sub TxtVATNo_TextChanged(sender As Object, e As EventArgs) Handles TxtVATNo.TextChanged
    ' Edits are applied only while the user is typing in the box, not when code fills TxtVATNo.
    If TxtVATNo.Focused AndAlso LstVATNos.SelectedIndex >= 0 Then
      Dim VATCountry = LstVATNos.Text.Split(":")(0).Trim,
        i = LstVATNos.SelectedIndex
      LstVATNos.Items.Remove(LstVATNos.SelectedItem)
      ' The item is rebuilt at the same index, e.g. "DE" and " 123 " give "DE: 123".
      LstVATNos.Items.Insert(i, $"{VATCountry}: {TxtVATNo.Text.Trim}")
      LstVATNos.SelectedIndex = i
    End If
  End Sub

  ''' <summary>
  ''' The accounts of lbExpress ("Channel - Account", ticked when enabled) as the Express screen
  ''' takes them: downloaded when listed in Express_Collect, removed when named by Remove.
  ''' </summary>
  Private Function ListedAccounts(Remove As String) As Express.ExpressAccountStruct()
    Dim Accounts As New List(Of Express.ExpressAccountStruct)
    For Index As Integer = 0 To lbExpress.Items.Count - 1
      Dim Name As String = lbExpress.Items(Index).ToString
      ' The limit of 2 keeps any further " - " inside the account part; with no separator, Channel
      ' and Account both get the whole name.
      Dim Parts() As String = Split(Name, " - ", 2)
      Dim Account As New Express.ExpressAccountStruct
      Account.Channel = Parts.First
      Account.Account = Parts.Last
      ' The account named by Remove is also disabled.
      Account.Enabled = lbExpress.GetItemChecked(Index) And Name <> Remove
      Account.Download = Express_Collect.Items.Contains(Name)
      Account.Remove = (Name = Remove)
      Accounts.Add(Account)
    Next
    Return Accounts.ToArray
  End Function

  Private Sub UpdateExpressAccounts(Optional Remove As String = "")
    Cursor.Current = Cursors.WaitCursor
    WriteExpressOptions()
    ExpressTab.UpdateAccounts(ListedAccounts(Remove))
    CheckExpressActive()
    lbExUser.Text = ExpressTab.Status.TextDescription
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub VAT_ItemExc_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_ItemExc.CheckedChanged
    VAT_Channels.Enabled = Not VAT_ItemExc.Checked
  End Sub

  Private Sub VAT_Rate_TextChanged(sender As Object, e As EventArgs) Handles VAT_Rate.TextChanged
    ' Val reads only a leading number, so blank, text or "0" gives 0 and disables every other
    ' control in opVAT.
    Dim c = Val(VAT_Rate.Text) > 0
    For Each ctl As Control In opVAT.Controls
      If ctl IsNot VAT_Rate Then
        ctl.Enabled = c
      End If
    Next
  End Sub

  Private Sub VAT_UseFlat_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_UseFlat.CheckedChanged
    VAT_FlatRate.Enabled = VAT_UseFlat.Checked
  End Sub

  Private Sub WriteExpressOptions()
    WriteOption(Express_Collect)
    WriteOption(Express_Key)
    WriteOption(Express_Serial)
  End Sub
  Private Sub WriteListbox(Section As String, Name As String, List As IEnumerable)
    Dim v As String = ""
    For Each i In List
      v &= i & "|"
    Next
    ' For items A and B, "A|B|" is trimmed to "A|B"; an empty list writes "".
    Ini.Write(Section, Name, v.TrimEnd("|"))
  End Sub

  Private Sub WriteOption(Ctl As Control)
    ' A failing step is skipped, e.g. a ComboBox name with no third part, and WriteError still
    ' runs with the control name.
    On Error Resume Next
    ' "__" turns into a space before splitting, so "Ship__Co_Name" gives section "Ship Co" and key
    ' "Name"; a third part "V" on a ComboBox stores the item instead of the index.
    Dim Section As String, Key As String, Name = Split(Ctl.Name.Replace("__", " "), "_")
    If Ctl.Name.Contains("_") Then
      Section = Name(0)
      Key = Name(1)
      If TypeOf Ctl Is TextBox Then
        If DirectCast(Ctl, TextBox).PasswordChar = "•" Then
          Ini.Enc(Section, Key) = Ctl.Text
        Else
          ' CRLF becomes "~" so that multiline text fits in one Ini value.
          Ini.Item(Section, Key) = Ctl.Text.Replace(vbCrLf, "~")
        End If
      ElseIf TypeOf Ctl Is CheckBox Then
        Ini.Write(Section, Key, DirectCast(Ctl, CheckBox).Checked)
      ElseIf TypeOf Ctl Is RadioButton Then
        Ini.Write(Section, Key, DirectCast(Ctl, RadioButton).Checked)
      ElseIf TypeOf Ctl Is ComboBox Then
        If Name(2) = "V" Then
          Ini.Write(Section, Key, DirectCast(Ctl, ComboBox).SelectedItem)
        Else
          Ini.Write(Section, Key, DirectCast(Ctl, ComboBox).SelectedIndex)
        End If
      ElseIf TypeOf Ctl Is NumericUpDown Then
        Ini.Write(Section, Key, DirectCast(Ctl, NumericUpDown).Value)
      ElseIf TypeOf Ctl Is CheckedListBox Then
        WriteListbox(Section, Key, DirectCast(Ctl, CheckedListBox).CheckedItems)
      ElseIf TypeOf Ctl Is ListBox Then
        WriteListbox(Section, Key, DirectCast(Ctl, ListBox).Items)
      End If
    End If
    WriteError(Ctl.Name)
  End Sub

  Private Sub btClearCEFCookies_Click(sender As Object, e As EventArgs) Handles btClearCEFCookies.Click
    Cursor.Current = Cursors.WaitCursor
    Using br As New CSBrowser.DOMBase
      ' A blank page is loaded, with a wait of up to 5000 ms, before clearing; Using disposes the
      ' browser afterwards.
      br.NavigateWait("about:blank", 5000)
      br.ClearBrowserCookies()
    End Using
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub btClearCEFCache_Click(sender As Object, e As EventArgs) Handles btClearCEFCache.Click
    Cursor.Current = Cursors.WaitCursor
    Using br As New CSBrowser.DOMBase
      br.NavigateWait("about:blank", 5000)
      br.ClearBrowserCache()
    End Using
    Cursor.Current = Cursors.Default
  End Sub

End Class
