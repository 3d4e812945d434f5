' Event handlers and helpers for a settings dialog: they edit email templates, queues and
' credentials, launch repair tasks, and move values between the option controls and stored
' settings. LoadControl and GetControl walk the control tree the same way, recursing through
' containers and acting on each leaf control. LoadClientCredentials fills a combo with "name -
' account" entries that InsertClientCredentials later splits apart again. Several handlers write
' settings to Ini before calling routines that read them. Cancel paths call ReloadAllSettings or
' RevertSettings to put the stored values back.
Imports Chilkat
Imports ScintillaNET

Partial Friend Class SettingsDlg
    Inherits HelpForm

    Private Sub BtnEditQueue_Click(sender As Object, e As EventArgs) Handles Email_Schedule.DoubleClick,
        BtnEditQueue.Click

        ' The guard covers both an empty list and a list with nothing selected, so SelectedItem is
        ' never passed on as Nothing.
        If Email_Schedule.Items.Count = 0 OrElse Email_Schedule.SelectedIndex = -1 Then Exit Sub

        Using Dlg As New ScheduleDlg() With {.Schedule = Email_Schedule.SelectedItem}
            If Dlg.ShowDialog() = DialogResult.OK Then
                ' The list entry is replaced only when the user confirms with OK; on cancel the
                ' original schedule stays in place.
                Email_Schedule.Items(Email_Schedule.SelectedIndex) = Dlg.Schedule
            End If
        End Using
    End Sub

    Private Sub BtnExCredentials_Click(sender As Object, e As EventArgs) Handles BtnExCredentials.Click

        ShowCredentials()
    End Sub

    Private Sub BtnExSubscribe_Click(sender As Object, e As EventArgs) Handles BtnExSubscribe.Click

        PayExpress.Subscribe()
    End Sub

    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click

        Using Dlg As New OpenFileDialog With {.Filter = "EML files|*.eml"}
            If ShowCentre(Dlg) = DialogResult.OK Then
                ' The template keeps its original file name inside MailFolder, overwriting any
                ' file with that name, and the list is then rebuilt from the folder.
                CopyFileOverwrite(Dlg.FileName, MailFolder & FilePart(Dlg.FileName))
                ListEmailTemplates()
            End If
        End Using
    End Sub

    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click

        If Inp.ShowDialog("Email template name", "", False, False) = False Then Exit Sub

        ' The typed name becomes the file name, so a template called "Invoice" is saved as
        ' MailFolder & "Invoice.eml".
        Dim Title = MailFolder & Inp.Result & ".eml"
        Dim Email As New Email

        Email.Subject = "Email Subject"
        Email.Body = My.Resources.EmailTemplate
        ' The file is saved before the editor opens because LoadEmail reads the template back from
        ' disk by its path.
        Email.SaveEml(Title)

        Using Dlg As New EmailDlg

            Dlg.LoadEmail(Title)
            Dlg.ShowDialog()
            ListEmailTemplates()
        End Using
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles EmailList.DoubleClick,
        BtnOpen.Click

        ' Only an empty list is rejected; EmailList.Text is the listed name without ".eml", so the
        ' extension is added back to find the file.
        If EmailList.Items.Count = 0 Then Exit Sub

        Using Dlg As New EmailDlg

            Dlg.LoadEmail(MailFolder & EmailList.Text & ".eml")
            Dlg.ShowDialog()
        End Using
    End Sub

    Private Sub BtnOpenBackup_Click(sender As Object, e As EventArgs) Handles BtnOpenBackup.Click

        Try
            Process.Start("explorer.exe", Backup_Folder.Text)
        Catch ex As Exception
            Msg.Show(ex.Message, "Error opening backup folder", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    Private Sub BtnRepair_Click(sender As Object, e As EventArgs) Handles BtnRepair.Click

        ' The task is chosen by the combo's visible text, so each Case string must match the combo
        ' items exactly; any other text runs nothing.
        Select Case cbRepair.Text
            Case "Recover archive records" : ShowRecoverRecords()
            Case "Recover current records" : QueryRecoverCurrent()
            Case "Recover express records" : QueryRecoverExpress()
            Case "Recover previous records" : QueryRecoverPrevious()
            Case "Remove corrupt in records" : RemoveCorruptRecords()
            Case "Remove duplicates in archive" : RemoveDuplicatesInArchive()

            Case "Create channel update" : RecreateChannelUpdate(RecordTab.SelectedRecords)
            Case "Create Express despatch" : CreateExpressUpdate(RecordTab.SelectedRecords)
            Case "Attach orphan labels to selected" : AttachLabelsToSelected()
            Case "Set Next Packing Status Time" : ChangeNextFromTime()
            Case "Stock queue from records" : CreateStockQueueFromRecords()
            Case "Edit settings.ini" : EditSettingsIni()
        End Select

        ' The system options panel is hidden after every run, whether or not a task matched;
        ' mnShowOptions toggles it back on.
        tbSysOptions.Visible = False
    End Sub

    Private Sub BtnRestoreBackup_Click(sender As Object, e As EventArgs) Handles BtnRestoreBackup.Click

        Using Dlg As New RecoverBackupDlg
            Dlg.ShowDialog()
        End Using
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub BtnSendPacking_Click(sender As Object, e As EventArgs) Handles BtnSendPacking.Click

        StorePackingSettings(True)
    End Sub

    Private Sub BtnSendPicking_Click(sender As Object, e As EventArgs) Handles BtnSendPicking.Click

        StorePickingSettings(True)
    End Sub

    Private Sub BtnSigBrowse_Click(sender As Object, e As EventArgs) Handles BtnSigBrowse.Click

        Dim FileName = ""

        If ShowImageDlg(FileName) Then
            ' A cancelled image dialog leaves the current signature image as it was.
            pnImage.BackgroundImage.Load(FileName)
        End If
    End Sub

    Private Sub BtnSigClear_Click(sender As Object, e As EventArgs) Handles BtnSigClear.Click

        pnImage.BackgroundImage = Nothing
    End Sub

    Private Sub BtnVATNos_Click(sender As Object, e As EventArgs) Handles BtnVATNos.Click

        ' Clicking CollectBtn switches to the collection page, which is then scrolled to the
        ' bottom where the VAT number list sits.
        CollectBtn.PerformClick()
        tpCollect.VerticalScroll.Value = tpCollect.VerticalScroll.Maximum
        ' When nothing is selected the first entry is selected, so the text box has an entry to
        ' edit.
        If LstVATNos.SelectedIndex = -1 AndAlso LstVATNos.Items.Count > 0 Then LstVATNos.SelectedIndex = 0
        TxtVATNo.Focus()
    End Sub

    Private Sub btOpenPDF_Click(sender As Object, e As EventArgs) Handles btOpenPDF.Click

        ' Opens the PDF that btPreview writes; the button is enabled only after a preview has been
        ' made.
        Process.Start(String.Format("{0}invoice.pdf", TempFolder))
    End Sub

    Private Sub btOpenSync_Click(sender As Object, e As EventArgs) Handles btOpenSync.Click

        Try
            Process.Start("explorer.exe", Sync_NetRoot.Text)
        Catch ex As Exception
            Msg.Show(ex.Message, "Error opening sync folder", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Try
    End Sub

    Private Sub btOpenUpload_Click(sender As Object, e As EventArgs) Handles btOpenUpload.Click

        Process.Start("explorer.exe", StockFolder)
    End Sub

    Private Sub btPlay_Click(sender As Object, e As EventArgs) Handles btPlay.Click

        PlayNotifySound(System_NotifySound.Text)
    End Sub

    Private Sub btPostal_Click(sender As Object, e As EventArgs) Handles btPostal.Click

        Dim FileName = ""

        If ShowImageDlg(FileName) Then
            pbPostal.Image.Load(FileName)
            ' The chosen image is also saved to ResourceFolder as postal.png, the same file
            ' LoadOptionValues loads when the dialog opens.
            pbPostal.Image.Save(ResourceFolder & "postal.png",
                Imaging.ImageFormat.Png)
        End If
    End Sub

    Private Sub btPreview_Click(Sender As Object, e As EventArgs) Handles btPreview.Click

        Cursor.Current = Cursors.WaitCursor

        ' The four invoice fields are written to the settings before CreatePDFInvoice runs, so the
        ' preview is built from what is on screen.
        WriteSetting(Invoice_Info)
        WriteSetting(Invoice_Title)
        WriteSetting(Invoice_Footer)
        WriteSetting(Invoice_VATNo)

        Dim FileName = String.Format("{0}invoice.pdf", TempFolder)

        ' DummyRecord supplies the record data for the preview, and the first page of the result
        ' is shown in pbPreview.
        CreatePDFInvoice(DummyRecord, FileName)
        pbPreview.Image = PDFImage(FileName, Nothing)
        btOpenPDF.Enabled = True

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btTestToken_Click(sender As Object, e As EventArgs) Handles btTestToken.Click

        ' The token is stored in Ini first because CheckCredentials runs after it, so the typed
        ' token is what gets tested.
        Ini.Str("TrueSKU", "APIToken", "") = TrueSKU_APIToken.Text
        CheckCredentials()
    End Sub

    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click

        ' An index of -1 (nothing selected) or 0 (already at the top) cannot move up.
        If Collect_Priority.SelectedIndex <= 0 Then Exit Sub

        Dim Selected = CStr(Collect_Priority.SelectedItem)
        Dim Index = Collect_Priority.SelectedIndex

        ' Moving up is remove then insert: with items A,B,C and B selected at index 1, B is
        ' removed and put back at index 0, giving B,A,C. Reselecting it updates btUp and btDown.
        Collect_Priority.Items.Remove(Selected)
        Collect_Priority.Items.Insert(Index - 1, Selected)
        Collect_Priority.SelectedItem = Selected
    End Sub

    Private Sub btViewLogs_Click(sender As Object, e As EventArgs) Handles btViewLogs.Click

        ShowProgramLogViewer()
    End Sub

    Private Sub btViewTraffic_Click(sender As Object, e As EventArgs) Handles btViewTraffic.Click

        ShowNetworkMonitor()
    End Sub

    Private Sub Client_Packing_CheckedChanged(sender As Object, e As EventArgs) Handles Client_Packing.CheckedChanged

        BtnSendPacking.Enabled = Client_Packing.Checked
    End Sub

    Private Sub Client_Picking_CheckedChanged(sender As Object, e As EventArgs) Handles Client_Picking.CheckedChanged

        BtnSendPicking.Enabled = Client_Picking.Checked
    End Sub

    Private Sub Collect_Combine_I_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Combine_I.SelectedIndexChanged

        ' Grouping is only offered while the first combine option is selected.
        Collect_Group.Enabled = (Collect_Combine_I.SelectedIndex = 0)
    End Sub

    Private Sub Collect_Group_CheckedChanged(sender As Object, e As EventArgs) Handles Collect_Group.CheckedChanged

        Dim Enabled = (Not Collect_Group.Checked)

        Collect_Combine_I.Enabled = Enabled
        ' Resetting to index 0 fires Collect_Combine_I_SelectedIndexChanged, which keeps
        ' Collect_Group enabled so it can be unchecked again.
        Collect_Combine_I.SelectedIndex = 0
        Collect_Priority.Enabled = Enabled
        tbCollect.Invalidate()
    End Sub

    Private Sub Collect_Priority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Priority.SelectedIndexChanged

        btUp.Enabled = (Collect_Priority.SelectedIndex > 0)
        ' With three items, index 0 disables btUp only and index 2 disables btDown only.
        btDown.Enabled = (Collect_Priority.SelectedIndex < Collect_Priority.Items.Count - 1)
    End Sub

    Private Function ConfirmClear(Name As String) As Boolean

        ' Returns True only when the first button, Yes, is pressed.
        Return (Msg.Show($"Clear {Name}?\nThis operation cannot be undone.", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1)
    End Function

    Private Sub EditSettingsIni()

        Using Dlg As New MarkupEditDlg

            ' Every pending setting is stored first, so the text shown in the editor matches the
            ' current state of the controls.
            Ini.StoreSettings()
            Setts.StoreSettings()
            SaveVATRates()
            SaveSettings()

            Dlg.Text = "Edit Settings.ini"

            Dlg.BtnApply.Visible = False
            Dlg.btFormat.Visible = False
            Dlg.btWrap.Visible = False

            Dlg.SciEdit.Text(Lexer.Properties) = Ini.ToString()

            If Dlg.ShowDialog() = DialogResult.OK Then
                ' On OK the edited text is parsed back into Ini sections; on cancel Ini is
                ' reverted. In both cases ReloadAllSettings then refreshes the controls from Ini.
                Ini.LoadSections(Dlg.SciEdit.Text(Lexer.Null))
            Else
                Ini.RevertSettings()
            End If
            ReloadAllSettings()
        End Using
    End Sub

    Private Sub ExtractMetrics_Click(sender As Object, e As EventArgs) Handles ExtractMetrics.Click

        Gbl.MatchSKU = Records_MatchSKU.Checked
        QueryExtractStoredMetrics()
    End Sub

    Public Function GetControl(Ctl As Control) As String

        ' Builds one string from the values of every leaf control by recursing through containers;
        ' the controls named in the literal are left out.
        GetControl = ""
        If IsContainer(Ctl) Then
            For Each Obj In Ctl.Controls
                GetControl += GetControl(Obj)
            Next
        Else
            ' The check is a substring test on one joined string of control names, not a
            ' comparison against a list.
            If "cbRepaircbCredschHostscbCliCreds".Contains(Ctl.Name) = False Then
                GetControl = GetOption(Ctl)
            End If
        End If
    End Function

    Public Function GetOption(Ctl As Object) As String

        ' Each value is turned into text: a CheckBox gives "True" or "False", a ComboBox gives its
        ' index, and list items are joined with no separator. Any other control type gives "".
        GetOption = ""
        If TypeOf Ctl Is TextBox Then
            GetOption = Ctl.Text
        ElseIf TypeOf Ctl Is CheckBox Then
            GetOption = Ctl.Checked
        ElseIf TypeOf Ctl Is ComboBox Then
            GetOption = Ctl.SelectedIndex
        ElseIf TypeOf Ctl Is NumericUpDown Then
            GetOption = Ctl.value
        ElseIf TypeOf Ctl Is ScintillaEdit Then
            GetOption = Ctl.Text
        ElseIf TypeOf Ctl Is ListBox AndAlso Not TypeOf Ctl Is CheckedListBox Then
            For Each Item In Ctl.items
                GetOption &= Item
            Next
        ElseIf TypeOf Ctl Is CheckedListBox Then
            For Each Item In DirectCast(Ctl, CheckedListBox).CheckedItems
                GetOption &= Item
            Next
        End If
    End Function

    Public Sub InsertClientCredentials()

        ' The combo text has the "name - account" form built by LoadClientCredentials; it is split
        ' at the first " - " into at most two parts.
        Dim Parts = SplitStr(cbCliCreds.Text, " - ", 2, CompareMethod.Binary)

        For Each KV In Credentials.CredentialNames()
            If KV.Value = Parts.First Then
                For Each Section In Credentials.SectionNames(KV.Key)
                    ' The double negative means the section's Account value must equal the account
                    ' part exactly.
                    If Not Ini.Str(Section, "Account", "") <> Parts.Last Then
                        Dim Data = $"{Ini.Section(Section).ToString()}{vbLf}{vbLf}"

                        ' Each matching section is inserted at the top of the client editor,
                        ' followed by a blank line, so a later match ends up above an earlier one.
                        SciClient.Edit.InsertText(0, Data)
                        SciClient.Edit.ScrollIntoView(0)
                    End If
                Next
            End If
        Next
    End Sub

    Public Function IsClientCarrier(Name As String) As Boolean

        ' Names ending in "API" count only when they start with "Amazon"; every other name counts.
        ' So "XAPI" gives False and "X" gives True.
        If Name.EndsWith("API") Then
            Return Name.StartsWith("Amazon")
        End If
        Return True
    End Function

    Private Function IsContainer(Ctl As Windows.Forms.Control) As Boolean

        ' A NumericUpDown has child controls of its own but is treated as one leaf, so its value
        ' is read and not its parts.
        Return Ctl.Controls.Count > 0 And Not TypeOf Ctl Is NumericUpDown
    End Function

    Private Sub ListEmailTemplates()

        Dim Template As String

        EmailList.Items.Clear()
        For Each FileName In GetFileNames(MailFolder, "*.eml", "")
            ' Only the file root is listed, so BtnOpen_Click adds ".eml" back when it opens a
            ' template.
            Template = FileRoot(FileName)
            EmailList.Items.Add(Template)
        Next
    End Sub

    Public Sub LoadClientCredentials()

        cbCliCreds.Items.Clear()
        For Each KV In Credentials.CredentialNames()
            If IsClientCarrier(KV.Value) Then
                For Each Section In Credentials.SectionNames(KV.Key)
                    cbCliCreds.Items.Add($"{KV.Value} - {Ini.Str(Section, "Account", "")}")
                Next
            End If
        Next
    End Sub

    Private Sub LoadClientSettings(Sci As ScintillaEdit,
                                   File As String)

        If FileExists(File) Then
            Sci.Text(Lexer.Properties) = ReadText(File)
            Exit Sub
        End If
        ' A missing file clears the editor, so text from an earlier load does not remain.
        Sci.Text(Lexer.Properties) = ""
    End Sub

    Public Sub LoadControl(Control As Control)

        ' Containers are walked depth first and only leaf controls are passed to ReadSetting, in
        ' the same way GetControl walks them.
        If IsContainer(Control) Then
            For Each Child As Control In Control.Controls
                LoadControl(Child)
            Next
            Exit Sub
        End If
        ReadSetting(Control)
    End Sub


    Private Sub LoadControlSettings()

        For Each Tab As TabPage In tbOptions.TabPages
            LoadControl(Tab)
        Next
    End Sub

    Public Sub LoadExpressCredentials()

        cbExCreds.Items.Clear()
        For Each Creds In Credentials.SharedCreds
            ' Entries with an empty channel are skipped, and the first remaining entry is selected
            ' when there is at least one.
            If Creds.Channel() > "" Then
                cbExCreds.Items.Add($"{Creds.Channel()} - {Creds.Account()}")
            End If
        Next
        If cbExCreds.Items.Count Then cbExCreds.SelectedIndex = 0
    End Sub

    Private Sub LoadOptionValues()

        ' Each image is loaded only if its file exists, so a missing file leaves the default
        ' image.
        If FileExists($"{ResourceFolder}postal.png") Then pbPostal.Image.Load($"{ResourceFolder}postal.png")
        If FileExists($"{ResourceFolder}invoice.png") Then pbLogo.Image.Load($"{ResourceFolder}invoice.png")

        LoadClientSettings(SciClient.Edit, ClientLocalFile)
        LoadClientSettings(SciMobile.Edit, MobileLocalFile)

        LoadControlSettings()
    End Sub

    Private Sub LoadSortOptions()

        Records_SortName1.Items.Clear()
        Records_SortName2.Items.Clear()

        ' Both sort combos get the same list, and the stored setting is read only after the items
        ' exist, so the saved selection can be applied.
        For Each Name As String In Records_AddSortMenu(RecordMod.SortNames.ToList)
            Records_SortName1.Items.Add(Name)
            Records_SortName2.Items.Add(Name)
        Next
        LoadControl(Records_SortName1)
        LoadControl(Records_SortName2)
    End Sub

    Private Sub LstVATNos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstVATNos.SelectedIndexChanged

        ' Changes made by code while the list does not have focus, such as the one in
        ' BtnVATNos_Click, leave the text box alone.
        If LstVATNos.Focused = False Then Exit Sub

        ' Entries have the form "label: number", and the second field, trimmed, becomes the
        ' editable VAT number.
        TxtVATNo.Text = LstVATNos.Text.Split({":"c})(1).Trim
        TxtVATNo.Enabled = True
    End Sub

    Private Sub mnShowOptions_Click(sender As Object, e As EventArgs) Handles mnShowOptions.Click

        If tbOptions.SelectedTab Is tpSystem Then
            tbSysOptions.Visible = Not tbSysOptions.Visible
        End If
    End Sub

    Private Sub Options_EnhanceQuantity_CheckedChanged(sender As Object, e As EventArgs) Handles Options_EnhanceQuantity.CheckedChanged

        Options_EnhancePercent.Enabled = Options_EnhanceQuantity.Checked
    End Sub

    Private Sub Options_UseHover_CheckedChanged(sender As Object, e As EventArgs) Handles Options_UseHover.CheckedChanged

        Render.UseHover = Options_UseHover.Checked
    End Sub

    Private Sub QuerySaveSettings()

        ' When anything has changed, Yes saves everything and No reloads the stored values into
        ' the controls, discarding the edits.
        If SettingsChanged Or Setts.Changed Then
            If Msg.Show("Settings have changed, do you want to save them?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                SaveAllSettings()
            Else
                ReloadAllSettings()
            End If
        End If
    End Sub

End Class
