' Backs the options dialog. Each setting control's name encodes where it is stored: "Section_Key"
' with an optional third part, and "__" standing for a space. ReadOption loads a control from the
' Ini store and WriteOption writes it back, walking containers recursively through SaveControl.
' Each time the dialog becomes visible it reloads values and records an MD5 hash of every tab's
' control values in LoadedValues; a save records the hash again. SaveAllSettings and
' RevertAllSettings act on OptionsChanged and Setts.Changed separately, so plain options and the
' settings grid are saved or reverted independently.
Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox
Partial Friend Class Options2Dlg
    Inherits HForm

#Region "Load and Unload"

    Private Sub Options2Dlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TabBar.Renderer = Render
        sStrip.Renderer = Render
        ' The Tag is the default that ReadOption falls back to when the store has no value for
        ' this control.
        Collect_Priority.Tag = My.Resources.ship_priority
        ' The sort combos are filled before LoadOptionValues runs, so a stored item text has an
        ' entry to select.
        Sorting_Sort1_I.Items.Clear()
        Sorting_Sort2_I.Items.Clear()

        For Each Value As String In SortNames
            Sorting_Sort1_I.Items.Add(Value)
            Sorting_Sort2_I.Items.Add(Value)
        Next

        For Each Rate As VATRateStruct In VATRates
            LstVATNos.Items.Add($"{Rate.ISO}: {Rate.Number}")
        Next

        If FileExists(SignatureImage) Then
            pnImage.BackgroundImage.Load(SignatureImage)
        Else
            pnImage.BackgroundImage = Nothing
        End If

        ListEmailTemplates()
        LoadOptionValues()

        ' Scroll wheel and arrow steps on the long tabs move 32 pixels at a time.
        tpCollect.VerticalScroll.SmallChange = 32
        tpExpress.VerticalScroll.SmallChange = 32
        tpPrinting.VerticalScroll.SmallChange = 32
        tpShipping.VerticalScroll.SmallChange = 32

        ' Builds the account table header. The four columns line up with the column numbers
        ' handled in TblExpress_CheckClicked (1 Enabled, 2 This PC, 3 Remove).
        TblExpress.LoadTable(My.Resources.table_html.Replace("{head}",
        "<style>table,th,td{padding:2px}</style>" &
        "<th name='Account' width=67%>Account</th>" &
        "<th width=11% name='Enabled'>Enabled</th>" &
        "<th width=11% name='This PC'>This PC</th>" &
        "<th width=11% name='Remove'>Remove</th>"))
    End Sub

    Private Sub Options2Dlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ShowExpressStatus()
    End Sub

    Private Sub Options2Dlg_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible = True Then
            EnableFeatures()
            LoadSettingValues()
            ListExpressCredentials()
            ' The hash is taken after all loading, so the baseline matches what the user first
            ' sees.
            LoadedValues = OptionValues()
            FilterCookieDomains()
        End If
    End Sub

    Private Sub OptionsDlg_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' TabName and GroupName are one-shot requests to open a given tab and filter. They are
        ' cleared after use so a later activation does not jump back to them. A Nothing value
        ' compares equal to "" here, so it is skipped.
        If TabName > "" Then
            tbOptions.SelectedTab = tbOptions.TabPages(TabName)
            If GroupName > "" Then
                Setts.FilterSettings(GroupName, False)
                txFilter.Text = GroupName
            End If
        End If
        TabName = ""
        GroupName = ""
    End Sub

    ''' <summary>
    ''' Concatenates the serialised values of every tab and hashes them into one comparable string.
    ''' On Error Resume Next lets one failing tab leave the others in the result.
    ''' </summary>
    Private Function OptionValues() As String
        On Error Resume Next
        Dim Vals As String = ""

        For Each Tab As TabPage In tbOptions.TabPages
            Vals &= GetControl(Tab)
        Next

        Return Vals.MD5Uni
    End Function

    Private Sub QuerySaveSettings()
        ' A Yes saves everything. Any other answer reverts, so closing the box also discards the
        ' changes.
        If (OptionsChanged Or Setts.Changed) Then
            Select Case Msg.Show(
            "Options have changed, do you want to save them?",
            "", "",
            MsgButtons.YesNo,
            MsgIcons.Question)
                Case MsgResult.Yes
                    SaveAllSettings()
                Case Else
                    RevertAllSettings()
            End Select
        End If
    End Sub

    Private Sub ReadExpressLogin()
        ReadOption(Express_Serial)
        ReadOption(Express_Key)
    End Sub

    Private Structure OptionCacheStruct
        Dim Name, Group, Value As String
    End Structure

    ''' <summary>
    ''' Ctl is late bound, so members such as PasswordChar and selectedItem are resolved at run
    ''' time. Example: a control named "Print__Opts_Copies_I" becomes {"Print Opts", "Copies", "I"},
    ''' giving section "Print Opts" and key "Copies". Names with no underscore produce one part and
    ''' are ignored.
    ''' </summary>
    Public Sub ReadOption(Ctl As Object)
        Dim Vals() As String = Ctl.Name.ToString.Replace("__", " ").Split("_"c)
        If Vals.Length > 1 Then
            If TypeOf Ctl Is TextBox Then
                ' The bullet password character marks a value kept encrypted in the store.
                If Ctl.PasswordChar = "•" Then
                    Ctl.Text = Ini.Enc(Vals(0), Vals(1), Ctl.Text)
                Else
                    ' Line breaks are stored as "~" to keep the value on one line; WriteOption
                    ' does the reverse.
                    Ctl.Text = Ini.Str(Vals(0), Vals(1), Ctl.Text).Replace("~", vbCrLf)
                End If
            ElseIf TypeOf Ctl Is CheckBox Then
                Ctl.Checked = Ini(Vals(0), Vals(1), Ctl.Checked)
            ElseIf TypeOf Ctl Is RadioButton Then
                Ctl.Checked = Ini(Vals(0), Vals(1), Ctl.Checked)
            ElseIf TypeOf Ctl Is NumericUpDown Then
                Ctl.value = Ini.Int(Vals(0), Vals(1), Ctl.Tag)
            ElseIf TypeOf Ctl Is ComboBox Then
                ' With no third name part, or a part of "V", the item text is stored; any other
                ' part stores the index.
                If Vals.Length < 3 OrElse Vals(2) = "V" Then
                    Ctl.selectedItem = Ini.Str(Vals(0), Vals(1), Ctl.Tag)
                Else
                    Ctl.selectedIndex = Ini.Int(Vals(0), Vals(1), Ctl.Tag)
                End If
            ElseIf TypeOf Ctl Is CheckedListBox Then
                Dim Lb As CheckedListBox = Ctl
                Dim Vals2 As String = Ini.Str(Vals(0), Vals(1), Ctl.Tag)
                If Vals2 > "" Then
                    For Each Val As String In Split(Vals2, "|")
                        ' FindString matches the first item that starts with the text. Stored
                        ' items are only checked here; nothing is unchecked.
                        Dim Found As Integer = Lb.FindString(Val)
                        If Found >= 0 Then Lb.SetItemChecked(Found, True)
                    Next
                End If
            ElseIf TypeOf Ctl Is ListBox Then
                Dim Lb As ListBox = Ctl
                ' The list is rebuilt from a "|"-separated value: "a|b" gives two items, and an
                ' empty value leaves it empty.
                Lb.Items.Clear()
                Dim Vals2 As String = Ini.Str(Vals(0), Vals(1), Ctl.Tag)
                If Vals2 > "" Then
                    For Each Val As String In Split(Vals2, "|")
                        Lb.Items.Add(Val)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub RevertAllSettings()
        Cursor.Current = Cursors.WaitCursor
        If OptionsChanged Then
            For Each Tab As TabPage In tbOptions.TabPages
                LoadControl(Tab)
            Next
        End If
        If Setts.Changed Then Setts.RevertSettings()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SaveAllSettings()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' Change accumulates flags. When both parts changed it ends as Options + Settings.
        Change = NotifyChangeEnum.None

        If OptionsChanged Then
            SaveVATRates()
            SaveOptions()
            Change = NotifyChangeEnum.Options
        End If

        If Setts.Changed Then
            Setts.SaveSettings()
            Change += NotifyChangeEnum.Settings
        End If

        ' The sync user is saved whether or not anything else changed.
        FolderSync.SaveSyncUser()

        ' The store is flushed, globals are re-cached and the main form is notified only when
        ' something changed.
        If Change <> NotifyChangeEnum.None Then
            Ini.SaveSettings()
            CacheGlobals()
            MainFrm.NotifyAppChange(Change)
        End If

        ' A new baseline, so the just-saved values no longer count as changes.
        LoadedValues = OptionValues()
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub SaveControl(Ctl As Control)
        ' Containers are descended recursively so nested controls are written too.
        If IsContainer(Ctl) Then
            For Each Con In Ctl.Controls
                SaveControl(Con)
            Next
        Else
            WriteOption(Ctl)
        End If
    End Sub

    Private Sub SaveOptions()
        On Error Resume Next
        For Each Tab As TabPage In tbOptions.TabPages
            SaveControl(Tab)
        Next
    End Sub

    Private Sub SaveVATRates()
        For Each Item As String In LstVATNos.Items
            ' Items have the form "ISO: Number". "GB: 123" writes key GB = "123" in section VAT,
            ' while "DE: " (empty number) deletes the DE key.
            Dim Vals() As String = Item.Split(":"c)
            If Vals(1).Trim > "" Then
                Ini.Write("VAT", Vals(0), Vals(1).Trim)
            Else
                Ini.DeleteValue("VAT", Vals(0))
            End If
        Next
    End Sub

#Region "Accounts Tab"

    Friend Sub ShowExpressStatus()
        Cursor.Current = Cursors.WaitCursor
        ReadExpressLogin()
        ExpressTab.GetActiveExpressList()
        ' Subscribing needs any known status; the account table and export need an Active status.
        TblExpress.Display(Express.ExpressAccounts.Count - 1, 0, 0)
        BtnExSubscribe.Enabled = (ExpressTab.Status.State <> MngAccount.StatusEnum.Unknown)
        tbAccounts.Enabled = ExpressTab.Status.State = MngAccount.StatusEnum.Active
        btExExport.Enabled = tbAccounts.Enabled
        lbStatus.Text = ExpressTab.Status.TextDescription
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TabBar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TabBar.ItemClicked
        If e.ClickedItem.Text <> "Help" Then
            For Each Item As ToolStripButton In TabBar.Items
                ' MergeIndex doubles as the index of the matching tab page. The Help button is
                ' excluded so it never switches tabs.
                Item.Checked = (Item.MergeIndex = e.ClickedItem.MergeIndex)
            Next
            tbOptions.SelectedIndex = e.ClickedItem.MergeIndex
        End If
    End Sub

    Private Sub TblExpress_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) Handles TblExpress.CheckClicked
        ' The account is a structure, so it is copied, changed and stored back; changing the copy
        ' alone would not reach the list.
        Dim Account As Express.ExpressAccountStruct = Express.ExpressAccounts(Index)
        Select Case Column
            Case 1
                Account.Enabled = Checked
            Case 2
                Account.Download = Checked
            Case 3
                Account.Remove = Checked
        End Select
        Express.ExpressAccounts(Index) = Account
    End Sub

    Private Sub TblExpress_RowHtml(Index As Integer, ByRef Value As String) Handles TblExpress.RowHtml
        With Express.ExpressAccounts(Index)
            ' The Remove checkbox is always rendered unchecked, whatever the stored Remove flag.
            Value = $"<tr id={Index}><td>{.Name}</td><td class=ctr><input type=checkbox {If(.Enabled, "checked", "")}></td><td class=ctr><input type=checkbox {If(.Download, "checked", "")}></td><td class=ctr><input type=checkbox></td></tr>"
        End With
    End Sub

    Private Sub tbOptions_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles tbOptions.PreviewKeyDown
        ' Ctrl+Shift reveals hidden controls: the System options panel, or editing of the Express
        ' serial and key.
        If e.Control And e.Shift Then
            Select Case tbOptions.SelectedTab.Text
                Case "System"
                    OptSystem.Visible = Not OptSystem.Visible
                Case "Express"
                    Express_Serial.Enabled = Not Express_Serial.Enabled
                    Express_Key.Enabled = Not Express_Key.Enabled
                    tbExpress.Refresh()
            End Select
        End If
    End Sub

    Private Sub tbOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbOptions.SelectedIndexChanged
        ' The help page path is derived from the tab caption, e.g. tab "Printing" gives
        ' "Options/printing.html".
        HelpTopic = $"Options/{tbOptions.SelectedTab.Text.ToLower}.html"

        For Each Item As ToolStripButton In TabBar.Items
            Item.Checked = (Item.MergeIndex = tbOptions.SelectedIndex)
        Next
    End Sub

    Private Sub tlExpress_CellPaint(sender As Object, e As TableLayoutCellPaintEventArgs) Handles tbAccounts.CellPaint
        Try
            With e.CellBounds
                ' Draws a light line along the bottom edge of each cell as a row separator.
                Dim Y As Integer = .Bottom - 1
                e.Graphics.DrawLine(Pens.Gainsboro, .Left, Y, .Right, Y)
            End With
        Catch ex As Exception
            Msg.Show(ex.Message)
        End Try
    End Sub

    Private Sub txFilter_TypingStopped(Enter As Boolean) Handles txFilter.TypingStopped
        Setts.FilterSettings(txFilter.Text, False)
    End Sub

    Private Sub TxtHostFilter_TypingStopped(Enter As Boolean) Handles TxtHostFilter.TypingStopped
        FilterCookieDomains()
    End Sub

#End Region 'Accounts Tab

#Region "Collect Tab"

    Private Sub TxtVATNo_TextChanged(sender As Object, e As EventArgs) Handles TxtVATNo.TextChanged
        ' Acting only while the box has focus keeps text set by code from rewriting the list. The
        ' item is replaced at the same index and reselected, keeping its ISO prefix.
        If TxtVATNo.Focused AndAlso LstVATNos.SelectedIndex >= 0 Then
            Dim ISO As String = LstVATNos.Text.Split(":"c)(0).Trim
            Dim idx As Integer = LstVATNos.SelectedIndex
            LstVATNos.Items.Remove(LstVATNos.SelectedItem)
            LstVATNos.Items.Insert(idx, $"{ISO}: {TxtVATNo.Text.Trim}")
            LstVATNos.SelectedIndex = idx
        End If
    End Sub

    Private Sub VAT_ItemExc_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_ItemExc.CheckedChanged
        ' Channel VAT choices apply only when item exclusion is off.
        VAT_Channels.Enabled = Not VAT_ItemExc.Checked
    End Sub

    Private Sub VAT_UseFlat_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_UseFlat.CheckedChanged
        ' Invalidating the tab repaints it to show the new enabled state.
        VAT_FlatRate.Enabled = VAT_UseFlat.Checked
        tbCollect.Invalidate()
    End Sub

#End Region 'Collect Tab

    Private Sub UpdateExpressAccounts()
        Cursor.Current = Cursors.WaitCursor
        btExUpdate.Enabled = False
        ' Key and serial are stored before the account update runs.
        WriteOption(Express_Key)
        WriteOption(Express_Serial)
        ExpressTab.UpdateAccounts(Express.ExpressAccounts.ToArray)
        ShowExpressStatus() : lbStatus.Text = ExpressTab.Status.TextDescription
        btExUpdate.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Joins the items with "|" and trims the trailing separator, e.g. a, b gives "a|b".
    ''' </summary>
    Private Sub WriteListbox(Section As String, Name As String, List As Collections.IEnumerable)
        Dim Result As String = ""
        For Each Value In List
            Result &= Value & "|"
        Next
        Ini.Write(Section, Name, Result.TrimEnd("|"c))
    End Sub

    Private Sub WriteOption(Ctl As Control)
        On Error Resume Next
        ' Only controls whose names carry a section and key are stored. On Error Resume Next lets
        ' one failing control leave the rest of a save to carry on.
        If Ctl.Name.Contains("_") Then
            Dim Vals() As String = Ctl.Name.Replace("__", " ").Split("_"c)
            If TypeOf Ctl Is TextBox Then
                If CType(Ctl, TextBox).PasswordChar = "•" Then
                    Ini.Enc(Vals(0), Vals(1)) = Ctl.Text
                Else
                    Ini(Vals(0), Vals(1)) = Ctl.Text.Replace(vbCrLf, "~")
                End If
            ElseIf TypeOf Ctl Is CheckBox Then
                Ini.Write(Vals(0), Vals(1), CType(Ctl, CheckBox).Checked)
            ElseIf TypeOf Ctl Is RadioButton Then
                Ini.Write(Vals(0), Vals(1), CType(Ctl, RadioButton).Checked)
            ElseIf TypeOf Ctl Is ComboBox Then
                If Vals(2) = "V" Then
                    Ini.Write(Vals(0), Vals(1), CType(Ctl, ComboBox).SelectedItem)
                Else
                    Ini.Write(Vals(0), Vals(1), CType(Ctl, ComboBox).SelectedIndex)
                End If
            ElseIf TypeOf Ctl Is NumericUpDown Then
                Ini.Write(Vals(0), Vals(1), CType(Ctl, NumericUpDown).Value)
            ElseIf TypeOf Ctl Is CheckedListBox Then
                WriteListbox(Vals(0), Vals(1), CType(Ctl, CheckedListBox).CheckedItems)
            ElseIf TypeOf Ctl Is ListBox Then
                WriteListbox(Vals(0), Vals(1), CType(Ctl, ListBox).Items)
            End If
        End If
        WriteError(Ctl.Name)
    End Sub

#End Region 'Load and Unload

End Class
