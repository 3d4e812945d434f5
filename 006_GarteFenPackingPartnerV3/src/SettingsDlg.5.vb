' Copies settings between the dialog's controls and INI, registry or encrypted storage, and sends
' packing and picking client settings to the account API. ReadSetting and WriteSetting mirror each
' other: each splits a control's name into section, key and an optional third part that picks
' registry storage for text boxes or index storage for combo boxes. SaveAllSettings runs the save
' in order: signature image, then VAT rates and the controls on every tab, then the options list,
' then the two client editors, and last the INI file and a change notice to the main form.
' SettingValues hashes all control values; the baseline is taken on each show and after each save
' so that later edits can be detected. A close by the user hides the form instead of closing it,
' so the same instance and its loaded state are reused.
Partial Friend Class SettingsDlg
    Inherits HelpForm

    Private Structure OptionCacheStruct
        Dim Name As String
        Dim Group As String
        Dim Value As String
    End Structure

    Public Sub ReadSetting(Ctl As Object)
        'Follow section name in setting name and load into controls
        Dim Sect() As String = Ctl.Name.ToString.Replace("__", " ").Split("_")
        If Sect.Length > 1 Then
            If TypeOf Ctl Is TextBox Then
                ' Masked text boxes are tested before the part count, so an encrypted value
                ' ignores any third name part.
                If Ctl.PasswordChar = "•" Then
                    Ctl.Text = Ini.Enc(Sect(0), Sect(1), Ctl.Text)
                ElseIf Sect.Length = 2 Then 'Standard INI
                    ' "~" is stored in place of line breaks (see WriteSetting), so it is turned
                    ' back into CRLF here.
                    Ctl.Text = Ini.Str(Sect(0), Sect(1), Ctl.Text).Replace("~", vbCrLf) 'Support for newlines
                Else  'Registry
                    ' Three or more name parts send a text box to the registry instead of the INI
                    ' file.
                    Ctl.Text = Ini.RegStr(Sect(0), Sect(1), Ctl.Text)
                End If
            ElseIf TypeOf Ctl Is CheckBox Then
                ' The control's current state is the default when the key is missing.
                Ctl.Checked = Ini(Sect(0), Sect(1), Ctl.Checked)
            ElseIf TypeOf Ctl Is RadioButton Then
                Ctl.Checked = Ini(Sect(0), Sect(1), Ctl.Checked)
            ElseIf TypeOf Ctl Is NumericUpDown Then
                ' The default comes from Tag, not from the control's current value.
                Ctl.value = Ini.Int(Sect(0), Sect(1), Ctl.Tag) 'Value held in tag
            ElseIf TypeOf Ctl Is ComboBox Then
                ' OrElse keeps Sect(2) from being read when there are only two parts. A third part
                ' of "V" stores the item text; any other third part stores the index.
                If Sect.Length = 2 OrElse Sect(2) = "V" Then 'Value is string
                    Ctl.selectedItem = Ini.Str(Sect(0), Sect(1), Ctl.Tag)
                Else 'Value is index
                    Ctl.selectedIndex = Ini.Int(Sect(0), Sect(1), Ctl.Tag) 'Index held in tag
                End If
            ElseIf TypeOf Ctl Is CheckedListBox Then
                Dim CtlL As CheckedListBox = Ctl
                Dim List As String = Ini.Str(Sect(0), Sect(1), Ctl.Tag) 'Value held in tag
                ' The comparison is true for any non-empty string.
                If List > "" Then
                    ' Entries are pipe-separated. FindString matches an item that starts with the
                    ' entry, and entries with no match are skipped. Items already checked stay
                    ' checked.
                    For Each Val As String In Split(List, "|")
                        Dim Idx As Integer = CtlL.FindString(Val)
                        If Idx >= 0 Then CtlL.SetItemChecked(Idx, True)
                    Next
                End If
            ElseIf TypeOf Ctl Is ListBox Then
                Dim CtlL As ListBox = Ctl
                ' The stored list replaces the list's contents instead of adding to them.
                CtlL.Items.Clear()
                Dim List As String = Ini.Str(Sect(0), Sect(1), Ctl.Tag) 'Value held in tag
                If List > "" Then
                    For Each Val As String In Split(List, "|")
                        CtlL.Items.Add(Val)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub ReloadAllSettings()
        ' Control values load first, then the separate options list reloads.
        Cursor.Current = Cursors.WaitCursor
        LoadControlSettings()
        Setts.ReloadSettings()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SaveAllSettings()
        Cursor.Current = Cursors.WaitCursor
        ' Change starts at the Options code, and 2 is added to it below when the options list also
        ' changed.
        Change = NotifyChangeEnum.Options

        'Save Image
        If pnImage.BackgroundImage Is Nothing Then
            DeleteFile(PrintMod.SignatureImage)
        Else
            pnImage.BackgroundImage.Save(PrintMod.SignatureImage, System.Drawing.Imaging.ImageFormat.Png)
        End If

        ' Control values and VAT rates are written only when SettingsChanged is set.
        If SettingsChanged Then 'Save xml settings if any have been amended
            SaveVATRates()
            Me.SaveSettings()
        End If

        If Setts.Changed Then 'Save options if any have been amended
            Setts.SaveSettings()
            Change += 2 'Options changed
        End If

        'Save client
        StorePackingSettings(False)
        'Save mobile
        StorePickingSettings(False)

        ' The INI file is written to disk and the cached globals are refreshed only when Change is
        ' nonzero. The main form receives the same code.
        If Change <> 0 Then
            Ini.SaveSettings()
            CacheGlobals() 'Re-cache
            PublicMod.MainFrm.NotifyAppChange(Change) 'Notify change
        End If

        ' The new hash becomes the baseline, so the dialog counts as unmodified right after
        ' saving.
        LoadedValues = SettingValues()
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub SaveControl(Ctl As Control)
        ' Containers are walked recursively, and only leaf controls are written.
        If IsContainer(Ctl) Then
            For Each Obj In Ctl.Controls
                SaveControl(Obj)
            Next
        Else
            WriteSetting(Ctl)
        End If
    End Sub

    Private Sub SaveSettings()
        'Save all controls
        For Each Tab As TabPage In tbOptions.TabPages
            SaveControl(Tab)
        Next
    End Sub

    Private Sub SaveVATRates()
        ' Items use the "ISO: Number" format built in SettingsDlg_Load. For example, "FR: 123"
        ' splits into "FR" and " 123", which is trimmed and stored under the VAT section as
        ' FR=123. A blank number deletes the key instead.
        For Each Itm As String In LstVATNos.Items
            Dim Split() As String = Itm.Split(":")
            If Split(1).Trim > "" Then
                Ini.Str("VAT", Split(0), "") = Split(1).Trim
            Else
                Ini.DeleteValue("VAT", Split(0))
            End If
        Next
    End Sub

    Private Sub SettingsDlg_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' TabName and GroupName request a tab and an options filter. They are cleared afterwards,
        ' so each request applies to one activation only.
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

    Private Sub SettingsDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only closes by the user are handled. OK saves at once, and any other result asks the
        ' user through QuerySaveSettings.
        If e.CloseReason = CloseReason.UserClosing Then 'Save when closing
            If DialogResult = DialogResult.OK Then
                SaveAllSettings()
            Else
                QuerySaveSettings()
            End If
            ' Cancelling the close and hiding the form keeps the instance alive. The lines below
            ' then turn folder sync, mail and TrueSKU back on.
            e.Cancel = True
            Me.Hide()
            tbSysOptions.Visible = False
            FolderSync.EnableFolderSync()
            EnableMail()
            TrueSKU.EnableTrueSKU(True)
            CheckFormStyle()
        End If
    End Sub

    ''' <summary>
    ''' Load fires only on the first show, because later closes just hide the form.
    ''' </summary>
    Private Sub SettingsDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Collect order by
        Collect_Priority.Tag = My.Resources.ship_priority

        'VAT
        For Each VATR As VATRateStruct In VATRates
            ' This "ISO: Number" format is what SaveVATRates and TxtVATNo_TextChanged split on
            ' ":".
            LstVATNos.Items.Add($"{VATR.ISO}: {VATR.Number}")
        Next

        'Load signature image
        If FileExists(SignatureImage) Then
            pnImage.BackgroundImage.Load(SignatureImage)
        Else
            pnImage.BackgroundImage = Nothing
        End If

        'Load email templates
        ListEmailTemplates()

        'Load options
        LoadOptionValues()

        'Apply scroll
        For Each Tab As TabPage In tbOptions.TabPages
            ' Mouse-wheel and arrow scrolling move 32 pixels per step on each tab.
            Tab.VerticalScroll.SmallChange = 32
        Next

        ' The header fills the {head} placeholder of the table template. The Account, Enabled,
        ' This PC and Remove columns match the cells built in TblExpress_RowHtml, and the check
        ' columns are 1 to 3 in TblExpress_CheckClicked.
        TblExpress.LoadTable(My.Resources.table_html.Replace("{head}", "<style>table,th,td{padding:2px}th{background:whitesmoke}</style>" &
                                                     "<th name='Account' width=67%>Account</th>" &
                                                     "<th width=11% name='Enabled'>Enabled</th>" &
                                                     "<th width=11% name='This PC'>This PC</th>" &
                                                     "<th width=11% name='Remove'>Remove</th>"))
    End Sub

    Private Sub SettingsDlg_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Everything is reloaded on each show. LoadedValues is taken last so that the baseline
        ' reflects the fully loaded controls.
        If Visible Then
            LoadSortOptions()
            LoadClientCredentials()
            LoadExpressCredentials()
            ShowExpressStatus()
            Setts.LoadSettings(CollectMod.SettingList.ToArray(), True)
            LoadedValues = SettingValues()
            ' IsClient records whether either client mode was on when the dialog opened.
            IsClient = Client_Packing.Checked Or Client_Picking.Checked
        End If
    End Sub

    ''' <summary>
    ''' The values from every tab are joined and reduced to one MD5 string, so a change check needs
    ''' only one string comparison.
    ''' </summary>
    Private Function SettingValues() As String
        Dim Values As String = ""
        'Read all control values
        For Each Tab As TabPage In tbOptions.TabPages
            Values &= GetControl(Tab)
        Next
        Return MD5Uni(Values)
    End Function

    Public Sub ShowExpressStatus()
        Cursor.Current = Cursors.WaitCursor
        ExpressTab.GetAccountStatus()
        ExpressTab.GetActiveExpressList()
        TblExpress.Display(ExpressAccounts.Count - 1, 0, -1)
        ' Subscribing is allowed for any known status. The accounts table and export are allowed
        ' only for an active account.
        BtnExSubscribe.Enabled = ExpressTab.Status.State <> MngAccount.StatusEnum.Unknown 'Can't add to cart if status is unknown
        tbAccounts.Enabled = ExpressTab.Status.State = MngAccount.StatusEnum.Active
        btExExport.Enabled = tbAccounts.Enabled
        If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then
            lbExpressStatus.ForeColor = Color.ForestGreen
        Else
            lbExpressStatus.ForeColor = Color.Red
        End If
        lbExpressStatus.Text = ExpressTab.Status.TextDescription
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub StorePackingSettings(Message As Boolean)
        'Save client to file and server
        Dim contents As String = SciClient.Edit.Text(ScintillaNET.Lexer.Null).Trim
        WriteText(ClientLocalFile, contents)

        If Client_Packing.Checked Then 'Send updated settings to API and other clients
            ' Checkbox states are added as "True"/"False" text in a [Records] section, followed by
            ' the Shipper and Sender sections of the INI file.
            contents &= vbCrLf & "[Records]"
            contents &= vbCrLf & "MatchSKU=" & Records_MatchSKU.Checked
            contents &= vbCrLf & "UseStored=" & Records_UseStored.Checked
            'Add printers
            contents &= vbCrLf
            contents &= vbCrLf & Ini.Section("Shipper").ToString
            contents &= vbCrLf
            contents &= vbCrLf & Ini.Section("Sender").ToString

            Dim Post As String = AccountAPI.APIJson("SetSetting", True)
            Post &= JSONMod.JsonPair("setting_key", "packing", True)
            ' The closing braces end the JSON started by APIJson. The whole text is sent under the
            ' key "packing".
            Post &= JSONMod.JsonPair("setting_value", contents, False) & "}}"
            Dim Response = ""
            ' "And" does not short-circuit, so the request is always sent even when Message is
            ' False. With Message False, no box is shown, and StatusGlobal receives the response's
            ' errormsg whether or not the call succeeded.
            If AccountAPI.GetResponse(Post, Response) And Message Then
                Msg.Show("Successfully sent settings to packing stations", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            ElseIf Message Then
                Msg.Show("Error sending settings to packing stations\n" & JSONMod.JsonValue(Response, "errormsg"), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                MainFrm.StatusGlobal = JSONMod.JsonValue(Response, "errormsg")
            End If
        End If
    End Sub

    Public Sub StorePickingSettings(Message As Boolean)
        'Save client to file and server
        Dim contents As String = SciMobile.Edit.Text(ScintillaNET.Lexer.Null).TrimAll
        WriteText(MobileLocalFile, contents)

        If Client_Picking.Checked Then 'Send updated settings to API and other clients
            Dim values As String = ""
            ' Each line splits at its first "=" only, so "Url=a=b" becomes key "Url" and value
            ' "a=b". A line without "=" gives one part, so the whole line is used as both key and
            ' value.
            For Each Line In contents.SplitLines
                Dim SplitLine As String() = Line.SplitStr("=", 2, CompareMethod.Binary)
                values &= JSONMod.JsonPair(SplitLine.First, SplitLine.Last, True)
            Next
            values = values.TrimList()

            Dim Post As String = AccountAPI.APIJson("SetSetting", True)
            Post &= JSONMod.JsonPair("setting_key", "picking", True)
            ' The key/value pairs are sent under the key "picking", with the same message rules as
            ' StorePackingSettings.
            Post &= JSONMod.JsonPair("setting_value", values, False) & "}}"
            Dim Response = ""
            If AccountAPI.GetResponse(Post, Response) And Message Then
                Msg.Show("Successfully sent settings to mobile picking", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            ElseIf Message Then
                Msg.Show("Error sending settings to mobile picking\n" & JSONMod.JsonValue(Response, "errormsg"), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                MainFrm.StatusGlobal = JSONMod.JsonValue(Response, "errormsg")
            End If
        End If
    End Sub

    Private Sub TabBar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TabBar.ItemClicked
        ' Toolbar buttons act as tabs, and each button's MergeIndex is its tab index. Help does
        ' not switch tabs.
        If e.ClickedItem.Text <> "Help" Then
            For Each Item As ToolStripButton In TabBar.Items
                Item.Checked = Item.MergeIndex = e.ClickedItem.MergeIndex
            Next
            ' BeginInvoke delays the tab switch until the click has finished, so the buttons'
            ' checked state updates first.
            BeginInvoke(Sub() tbOptions.SelectedIndex = e.ClickedItem.MergeIndex) 'Check box updates after
        End If
    End Sub

    Private Sub TblExpress_CheckClicked(Index As Integer, Column As Integer, Checked As Boolean) Handles TblExpress.CheckClicked
        Dim Ex = ExpressAccounts(Index)
        ' Enabled or Download clears Remove, and Download also turns Enabled on. Remove clears
        ' both of the others. For example, ticking Remove on an enabled, downloading account
        ' leaves only Remove ticked.
        Select Case Column
            Case 1 'Enable
                Ex.Enabled = Checked
                If Ex.Enabled Then
                    Ex.Enabled = True
                    Ex.Remove = False
                End If
            Case 2 'Download
                Ex.Download = Checked
                If Ex.Download Then
                    Ex.Enabled = True
                    Ex.Remove = False
                End If
            Case 3 'Remove
                Ex.Remove = Checked
                If Ex.Remove Then
                    Ex.Enabled = False
                    Ex.Download = False
                End If
        End Select
        ' The edited entry is stored back at its index, and the row is redrawn to show any flags
        ' changed as a side effect.
        ExpressAccounts(Index) = Ex
        TblExpress.RefreshActiveRow()
    End Sub

    Private Sub TblExpress_RowHtml(Index As Integer, ByRef Value As String) Handles TblExpress.RowHtml
        Dim Ex = ExpressAccounts(Index)
        ' The row id carries the list index. The three checkboxes follow column order 1 to 3
        ' (Enabled, Download, Remove).
        Value = $"<tr id={Index}><td>{Ex.Name}</td><td class=ctr><input type=checkbox {If(Ex.Enabled, "checked", "")}></td>" &
                        $"<td class=ctr><input type=checkbox {If(Ex.Download, "checked", "")}></td><td class=ctr><input type=checkbox {If(Ex.Remove, "checked", "")}></td></tr>"
        Ex = Nothing
    End Sub

    Private Sub tbOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbOptions.SelectedIndexChanged
        ' This keeps the toolbar buttons in step when the tab is changed by other means.
        For Each Item As ToolStripButton In TabBar.Items
            Item.Checked = Item.MergeIndex = tbOptions.SelectedIndex
        Next
    End Sub

    Friend Function TestFolder(Path As String, Name As String)
        Try
            ' A single space is written to test.txt in the folder and read back. A match deletes
            ' the file and returns True. Any exception shows a message naming the use of the
            ' folder and returns False.
            Path = $"{PathEnd(Path, "")}test.txt"
            IO.File.WriteAllText(Path, " ")
            If IO.File.ReadAllText(Path) = " " Then
                IO.File.Delete(Path)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Msg.Show($"Cannot use this folder for {Name}\n{ex.Message}", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End Try
    End Function

    Private Sub tlExpress_CellPaint(sender As Object, e As TableLayoutCellPaintEventArgs) Handles tbAccounts.CellPaint
        'Draw a boarder line at bottom of each cell, beware first row which is also first hidden
        Try
            ' Bottom - 1 keeps the line inside the cell's own area.
            Dim y As Integer = e.CellBounds.Bottom - 1
            e.Graphics.DrawLine(Pens.Gainsboro, e.CellBounds.Left, y, e.CellBounds.Right, y)
        Catch ex As Exception
            Msg.Show(ex.Message, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    Private Sub txFilter_TypingStopped(Enter As Boolean) Handles txFilter.TypingStopped
        ' The filter is applied once typing pauses, not on every keystroke.
        Setts.FilterSettings(txFilter.Text, False)
    End Sub

    Private Sub TxtVATNo_TextChanged(sender As Object, e As EventArgs) Handles TxtVATNo.TextChanged
        ' Focus is required so that only typing in the box edits the list. The selected item is
        ' replaced at the same index with its ISO kept, so "FR: 111" becomes "FR: 222", and the
        ' selection is restored.
        If TxtVATNo.Focused AndAlso LstVATNos.SelectedIndex >= 0 Then
            Dim ISO = LstVATNos.Text.Split(":")(0).Trim
            Dim Index = LstVATNos.SelectedIndex
            LstVATNos.Items.Remove(LstVATNos.SelectedItem)
            LstVATNos.Items.Insert(Index, $"{ISO}: {TxtVATNo.Text.Trim}")
            LstVATNos.SelectedIndex = Index
        End If
    End Sub

    Private Sub UpdateExpressStatus()
        Cursor.Current = Cursors.WaitCursor
        ' The button stays disabled during the update so that it cannot be pressed again mid-call.
        btExUpdate.Enabled = False
        'Set changes so current status updates
        ExpressTab.UpdateAccounts(ExpressAccounts.ToArray)
        'Refresh with credentials for account status
        ShowExpressStatus()
        lbExpressStatus.Text = ExpressTab.Status.TextDescription
        btExUpdate.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub VAT_ItemExc_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_ItemExc.CheckedChanged
        ' Channels can be chosen only when the ItemExc box is not ticked.
        VAT_Channels.Enabled = Not VAT_ItemExc.Checked
    End Sub

    Private Sub VAT_UseFlat_CheckedChanged(sender As Object, e As EventArgs) Handles VAT_UseFlat.CheckedChanged
        VAT_FlatRate.Enabled = VAT_UseFlat.Checked
        tbCollect.Invalidate() 'Fixes layout background not updating
    End Sub

    Private Sub WriteListbox(Section As String, Name As String, List As IEnumerable)
        ' The items are joined with "|" and the trailing pipe is trimmed, so items A and B give
        ' "A|B" and an empty list gives "". ReadSetting splits on the same character.
        Dim Str As String = ""
        For Each Item In List
            Str &= Item & "|"
        Next
        Ini.Str(Section, Name, "") = Str.TrimEnd("|")
    End Sub

    Private Sub WriteSetting(Ctl As Control)
        'Follow section name in setting name and load into controls
        On Error GoTo TheEnd
        If Ctl.Name.Contains("_") Then
            Dim Sect() As String = Ctl.Name.Replace("__", " ").Split("_")
            If TypeOf Ctl Is TextBox Then
                If DirectCast(Ctl, TextBox).PasswordChar = "•" Then
                    Ini.Enc(Sect(0), Sect(1), "") = Ctl.Text
                ElseIf Sect.Length = 2 Then 'Single line string
                    ' Line breaks are stored as "~", which ReadSetting turns back into CRLF.
                    Ini.Str(Sect(0), Sect(1)) = Ctl.Text.Replace(vbCrLf, "~") 'Replace carriage returns with placeholder
                Else 'Registry setting
                    Ini.RegStr(Sect(0), Sect(1), "") = Ctl.Text
                End If
            ElseIf TypeOf Ctl Is CheckBox Then
                Ini(Sect(0), Sect(1), False) = DirectCast(Ctl, CheckBox).Checked
            ElseIf TypeOf Ctl Is RadioButton Then
                Ini(Sect(0), Sect(1), False) = DirectCast(Ctl, RadioButton).Checked
            ElseIf TypeOf Ctl Is ComboBox Then
                If Sect.Length = 2 OrElse Sect(2) = "V" Then 'Value is string
                    Ini.Str(Sect(0), Sect(1), "") = DirectCast(Ctl, ComboBox).SelectedItem
                Else 'Value is index
                    Ini.Int(Sect(0), Sect(1), 0) = DirectCast(Ctl, ComboBox).SelectedIndex
                End If
            ElseIf TypeOf Ctl Is NumericUpDown Then
                ' Convert.ToInt32 rounds halves to the nearest even number, so a value of 2.5 is
                ' stored as 2.
                Ini.Int(Sect(0), Sect(1), 0) = Convert.ToInt32(DirectCast(Ctl, NumericUpDown).Value) 'Value held on text
            ElseIf TypeOf Ctl Is CheckedListBox Then
                ' A CheckedListBox saves only its checked items, while a plain ListBox saves all
                ' of its items.
                WriteListbox(Sect(0), Sect(1), DirectCast(Ctl, CheckedListBox).CheckedItems)
            ElseIf TypeOf Ctl Is ListBox Then
                WriteListbox(Sect(0), Sect(1), DirectCast(Ctl, ListBox).Items)
            End If
        End If
        ' Exit Sub keeps the normal path out of the error handler.
        Exit Sub
TheEnd:
        WriteError(Ctl.Name)
        Resume Next
    End Sub

End Class
