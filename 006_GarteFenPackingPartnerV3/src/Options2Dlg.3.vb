' Handles the buttons and control events of the options dialog. These cover reordering the
' collection priority list, managing email templates and send schedules, clearing caches and
' browser cookies, adding Express accounts, previewing the invoice PDF and running repair actions.
' Settings move between controls and storage by walking each tab's control tree recursively:
' LoadControl hands each leaf to ReadOption, and GetControl joins the GetOption strings of the
' leaves into one value. When the user closes the form it is hidden rather than destroyed. The
' signature image is then saved, and settings are either saved (OK) or queried (any other result),
' before folder sync and mail are re-enabled.
Imports GarteFen.Extensions.ExtMsgBox

Partial Friend Class Options2Dlg
    Inherits HForm

    Private ReadOnly Property OptionsChanged As Boolean
        Get
            ' Plain string inequality, so any difference between the two stored values counts as a
            ' change, including a change only in order.
            Return (LoadedValues <> OptionValues)
        End Get
    End Property

    Private Sub btAmendFirst_Click(sender As Object, e As EventArgs) Handles btAmendFirst.Click
        Using cDlg As New FirstRunDlg
            cDlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        BrowseForFolder("Select Sync Folder", Sync_NetRoot.Text)
    End Sub

    Private Sub btDataFolder_Click(sender As Object, e As EventArgs) Handles btDataFolder.Click
        Process.Start("explorer.exe", AppFolder)
    End Sub

    Private Sub btDown_Click(sender As Object, e As EventArgs) Handles btDown.Click
        Dim iName As String

        ' Nothing selected (-1) or the last item selected means there is no lower slot; e.g. with
        ' 3 items, index 2 exits here.
        If Collect_Priority.SelectedIndex < 0 OrElse Collect_Priority.SelectedIndex >= Collect_Priority.Items.Count - 1 Then Exit Sub

        iName = CType(Collect_Priority.SelectedItem, String)
        Dim iPos As Integer = Collect_Priority.SelectedIndex
        Collect_Priority.Items.Remove(iName)
        ' After the removal the list is one shorter, so iPos + 1 puts the item one place lower:
        ' A,B,C with B at 1 becomes A,C and then A,C,B.
        Collect_Priority.Items.Insert(iPos + 1, iName)
        ' Reselecting the moved item raises SelectedIndexChanged, which refreshes the enabled
        ' state of the up and down buttons.
        Collect_Priority.SelectedItem = iName
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        EditSyncNames()
    End Sub

    Private Sub btExAdd_Click(sender As Object, e As EventArgs) Handles btExAdd.Click
        ' The account limit comes from the Express subscription status; when it is reached nothing
        ' is added and the list is not refreshed.
        If Express.ExpressAccounts.Count >= ExpressTab.Status.MaxAccounts Then Msg.Show("You are using all of your subscribed accounts\nEither remove an account, or increase your subscription") : Exit Sub

        For Each iSection In Credentials.SharedCreds
            ' Only the part of Channel before the first '#' is used, built in the same "site -
            ' seller" form that ListExpressCredentials puts in cbCreds, so the combo text
            ' identifies the credential.
            Dim iSite As String = iSection.Value("Channel").Split(CType("#", Char)).First
            Dim iSeller As String = iSection.Value("Account")
            If cbCreds.Text = $"{iSite} - {iSeller}" Then
                Dim iAccount As New Express.ExpressAccountStruct
                iAccount.Account = iSeller
                iAccount.Channel = iSite
                iAccount.Enabled = True
                iAccount.Download = True
                Express.ExpressAccounts.Add(iAccount)
                ' Only the first matching credential is added as an enabled account that
                ' downloads.
                Exit For
            End If
        Next
        ' Runs even when no credential matched the combo text.
        UpdateExpressAccounts()
    End Sub

    Private Sub btExUpdate_Click(sender As Object, e As EventArgs) Handles btExUpdate.Click
        UpdateExpressAccounts()
    End Sub

    Private Sub btLogo_Click(sender As Object, e As EventArgs) Handles btLogo.Click
        Dim iFile As String = ""

        If ShowImageDlg(iFile) Then
            pbLogo.Image.Load(iFile)
            ' Saved as JPEG under the fixed name invoice.jpg, which LoadOptionValues reads back
            ' when the feature is enabled.
            pbLogo.Image.Save(ResourceFolder & "invoice.jpg", Drawing.Imaging.ImageFormat.Jpeg)
        End If
    End Sub

    Private Sub BtnAddQueue_Click(sender As Object, e As EventArgs) Handles BtnAddQueue.Click
        ' Errors from the schedule dialog or the add are swallowed and execution carries on.
        On Error Resume Next

        Using qDlg As New ScheduleDlg
            If qDlg.ShowDialog = DialogResult.OK Then
                Email_Schedule.Items.Add(qDlg.Schedule)
            End If
        End Using
    End Sub

    Private Sub BtnBackup_Click(sender As Object, e As EventArgs) Handles BtnBackup.Click
        BrowseForFolder("Select Backup Folder", Backup_Folder.Text)
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' FormClosing reads DialogResult, so Cancel sends closing to QuerySaveSettings rather than
        ' SaveAllSettings.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnClearCookies_Click(sender As Object, e As EventArgs) Handles BtnClearCookies.Click
        For Each iItem In TblDomains.CheckedItems
            CSBrowser.Utilities.ClearCookies(iItem.Html, "")
        Next
        TxtHostFilter.Text = ""
        ' The domain list is rebuilt from the cookie domains that still exist, so cleared domains
        ' drop out.
        FilterCookieDomains()
    End Sub

    Private Sub BtnClearCustom_Click(sender As Object, e As EventArgs) Handles BtnClearCustom.Click
        DeleteFolder(CustomFolder)
    End Sub

    Private Sub BtnClearDetails_Click(sender As Object, e As EventArgs) Handles BtnClearDetails.Click
        'Clear details cache
        DeleteFiles(CacheFolder, "*.cache", "")
    End Sub

    Private Sub BtnClearImages_Click(sender As Object, e As EventArgs) Handles BtnClearImages.Click
        'Clear image cache
        DeleteFiles(CacheFolder, "*#*#*#*#*", "")
        DeleteFile(CacheFolder & "image.sizes")
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        On Error Resume Next

        If Msg.Show($"Are you sure you want to permanently delete {EmailList.Text}?", "", "", MsgButtons.YesNo) = MsgResult.Yes Then
            ' Template paths are the listed name plus ".eml" in MailFolder, matching how
            ' ListEmailTemplates fills the list.
            DeleteFile(MailFolder() & EmailList.Text & ".eml")
            ListEmailTemplates()
        End If
    End Sub

    Private Sub BtnDeleteQueue_Click(sender As Object, e As EventArgs) Handles BtnDeleteQueue.Click
        Email_Schedule.Items.Remove(Email_Schedule.SelectedItem)
    End Sub

    Private Sub BtnEditAuto_Click(sender As Object, e As EventArgs) Handles BtnEditAuto.Click
        Using aDlg As New EditAutofillDlg
            aDlg.ShowDialog()
        End Using
    End Sub

    Private Sub BtnEditQueue_Click(sender As Object, e As EventArgs) Handles BtnEditQueue.Click, Email_Schedule.DoubleClick
        On Error Resume Next

        ' Also runs on double-click, where there may be no selection.
        If Email_Schedule.SelectedIndex < 0 Then Exit Sub

        Using qDlg As New ScheduleDlg
            qDlg.Schedule = CType(Email_Schedule.SelectedItem, String)

            If qDlg.ShowDialog = DialogResult.OK Then
                ' Replaces the schedule in place so its position in the list is kept.
                Email_Schedule.Items(Email_Schedule.SelectedIndex) = qDlg.Schedule
            End If
        End Using
    End Sub

    Private Sub BtnExCredentials_Click(sender As Object, e As EventArgs) Handles BtnExCredentials.Click
        ShowCredentials()
    End Sub

    Private Sub BtnExSubscribe_Click(sender As Object, e As EventArgs) Handles BtnExSubscribe.Click
        PayExpress.Subscribe()
    End Sub

    Private Sub BtnHostClear_Click(sender As Object, e As EventArgs) Handles BtnHostClear.Click
        TblDomains.CheckAllItems(False)
    End Sub

    Private Sub BtnHostSelect_Click(sender As Object, e As EventArgs) Handles BtnHostSelect.Click
        TblDomains.CheckAllItems(True)
    End Sub

    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        On Error Resume Next

        Using cDlg As New OpenFileDialog
            cDlg.Filter = "EML files|*.eml"
            If ShowCentre(cDlg) = DialogResult.OK Then
                ' Keeps the source file name, so a template of the same name is overwritten.
                CopyFileOverwrite(cDlg.FileName, MailFolder() & FilePart(cDlg.FileName))
                ListEmailTemplates()
            End If
        End Using
    End Sub

    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click
        Dim iTemplate As String

        If Inp.ShowDialog("Email template name", "", False, False) Then
            iTemplate = MailFolder() & Inp.Result & ".eml"

            ' The file is written with a placeholder subject and the resource body before the
            ' editor opens, because the editor loads from an existing file.
            With New Chilkat.Email
                .Subject = "Email Subject"
                .Body = My.Resources.EmailTemplate
                .SaveEml(iTemplate)
            End With

            Using eDlg As New EditEmailDlg
                eDlg.LoadEmail(iTemplate)
                eDlg.ShowDialog()
                ' Refreshing after the editor closes makes the new name appear in the list.
                ListEmailTemplates()
            End Using
        End If
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click, EmailList.DoubleClick
        On Error Resume Next

        ' EmailList.Text supplies the template name, so an empty list has nothing to open.
        If EmailList.Items.Count = 0 Then Exit Sub

        Using eDlg As New EditEmailDlg
            eDlg.LoadEmail(MailFolder() & EmailList.Text & ".eml")
            eDlg.ShowDialog()
        End Using
    End Sub

    Private Sub BtnOpenBackup_Click(sender As Object, e As EventArgs) Handles BtnOpenBackup.Click
        Try
            Process.Start("explorer.exe", Backup_Folder.Text)
        Catch ex As Exception
            Msg.Show(ex.Message, "Error opening backup folder")
        End Try
    End Sub

    Private Sub BtnRepair_Click(sender As Object, e As EventArgs) Handles BtnRepair.Click
        ' Dispatch is on the exact combo text; text matching no case does nothing.
        Select Case cbRepair.Text

            Case "Apply script to records" : ApplyScriptToRecords()
            Case "Edit settings.ini" : EditSettingsIni()
            Case "Recover records" : ShowRecoverRecords()
            Case "Create channel update" : RecreateChannelUpdate(RecordTab.SelectedRecords)
            Case "Create Express despatch" : CreateExpressUpdate(RecordTab.SelectedRecords)
            Case "Create Amazon despatch file" : CreateAmazonUpdate(RecordTab.SelectedRecords)
            Case "Migrate Click & Drop to API" : MigrateCnDToAPI()
            Case "Remove corrupt in archive" : RemoveCorruptRecords()
            Case "Remove duplicates in archive" : RemoveDuplicatesInArchive()

        End Select

        ' Hidden after every attempt, including when no action matched.
        OptSystem.Hide()
    End Sub

    Private Sub BtnRestoreBackup_Click(sender As Object, e As EventArgs) Handles BtnRestoreBackup.Click
        Using rDlg As New RecoverBackupDlg
            rDlg.ShowDialog()
        End Using
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnSigBrowse_Click(sender As Object, e As EventArgs) Handles BtnSigBrowse.Click
        On Error Resume Next
        Dim iFile As String = ""

        If ShowImageDlg(iFile) Then
            FileTitle(iFile)
            pnImage.BackgroundImage.Load(iFile)
        End If
    End Sub

    Private Sub BtnSigClear_Click(sender As Object, e As EventArgs) Handles BtnSigClear.Click
        pnImage.BackgroundImage = Nothing
    End Sub

    '+++ Scroll to vat nos list
    Private Sub BtnVATNos_Click(sender As Object, e As EventArgs) Handles BtnVATNos.Click
        CollectBtn.PerformClick()
        ' Scrolling to the maximum brings the bottom of the collect page, where the VAT number
        ' list sits, into view.
        tpCollect.VerticalScroll.Value = tpCollect.VerticalScroll.Maximum
        If LstVATNos.SelectedIndex = -1 AndAlso LstVATNos.Items.Count > 0 Then
            ' Setting the index here does not fill TxtVATNo, because
            ' LstVATNos_SelectedIndexChanged ignores changes while the list is not focused.
            LstVATNos.SelectedIndex = 0
        End If
        TxtVATNo.Focus()
    End Sub

    Private Sub btOpenPDF_Click(sender As Object, e As EventArgs) Handles btOpenPDF.Click
        Process.Start($"{TempFolder}invoice.pdf")
    End Sub

    Private Sub btPostal_Click(sender As Object, e As EventArgs) Handles btPostal.Click
        On Error Resume Next
        Dim iFile As String = ""

        If ShowImageDlg(iFile) Then
            pbPostal.Image.Load(iFile)
            pbPostal.Image.Save(ResourceFolder & "postal.png", Drawing.Imaging.ImageFormat.Png)
        End If
    End Sub

    Private Sub btPreview_Click(Sender As Object, e As EventArgs) Handles btPreview.Click
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        ' The invoice options are written first so the PDF is built from the text currently in the
        ' dialog.
        WriteOption(Invoice_Info)
        WriteOption(Invoice_Title)
        WriteOption(Invoice_Footer)
        WriteOption(Invoice_VATNo)
        Dim iFile As String = $"{TempFolder}invoice.pdf"
        CreatePDFInvoice(DummyRecord(), iFile)
        pbPreview.Image = PDFImage(iFile)
        ' Under Resume Next, Err.Number stays non-zero after any failed step, so the open button
        ' is enabled only when every preceding step succeeded.
        btOpenPDF.Enabled = (Err.Number = 0)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btRefresh_Click(sender As Object, e As EventArgs) Handles btRefresh.Click
        ExpressTab.GetAccountStatus()
        ShowExpressStatus()
    End Sub

    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click
        Dim iName As String
        ' Index 0 has no higher slot and -1 means no selection.
        If Collect_Priority.SelectedIndex <= 0 Then Exit Sub

        iName = CType(Collect_Priority.SelectedItem, String)
        Dim iPos As Integer = Collect_Priority.SelectedIndex
        Collect_Priority.Items.Remove(iName)
        ' E.g. A,B,C with C at 2: after removal A,B, inserting at 1 gives A,C,B.
        Collect_Priority.Items.Insert(iPos - 1, iName)
        Collect_Priority.SelectedItem = iName
    End Sub

    Private Sub btViewLogs_Click(sender As Object, e As EventArgs) Handles btViewLogs.Click
        ShowProgramLogViewer()
    End Sub

    Private Sub Collect_Combine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Combine_I.SelectedIndexChanged
        ' Grouping can only be switched on while the first combine option is chosen.
        Collect_Group.Enabled = (Collect_Combine_I.SelectedIndex = 0)
    End Sub

    Private Sub Collect_Group_CheckedChanged(sender As Object, e As EventArgs) Handles Collect_Group.CheckedChanged
        Dim iEnable As Boolean = Not Collect_Group.Checked
        Collect_Combine_I.Enabled = iEnable
        ' Resetting to index 0 fires Collect_Combine_SelectedIndexChanged, which keeps
        ' Collect_Group enabled while it is checked.
        Collect_Combine_I.SelectedIndex = 0
        Collect_Priority.Enabled = iEnable
        ' Invalidating the control forces it to repaint with the new enabled states.
        tbCollect.Invalidate()
    End Sub

    Private Sub Collect_Priority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Collect_Priority.SelectedIndexChanged
        btUp.Enabled = (Collect_Priority.SelectedIndex > 0)
        ' With no selection (-1) Down stays enabled whenever the list has items; btDown_Click
        ' itself rejects -1.
        btDown.Enabled = (Collect_Priority.SelectedIndex < Collect_Priority.Items.Count - 1)
    End Sub

    Private Sub EditSettingsIni()
        On Error Resume Next

        Using eDlg As New MarkupEditDlg

            'Write all selections to file so it can edited here
            SaveAllSettings()
            ' The current dialog state is saved and written to the file first, so the editor shows
            ' current values and not stale ones.
            Ini.SaveSettings()

            eDlg.Text = "Edit Settings.ini"
            eDlg.BtnApply.Visible = False
            eDlg.btFormat.Visible = False
            eDlg.btWrap.Visible = False
            ' Loaded with the properties lexer for highlighting; the text is read back with the
            ' null lexer when saving.
            eDlg.SciEdit.Text(ScintillaNET.Lexer.Properties) = ReadText(Ini.RegFile)

            If eDlg.ShowDialog = DialogResult.OK Then
                WriteText(Ini.RegFile, eDlg.SciEdit.Text(ScintillaNET.Lexer.Null))
                ' Importing must come before LoadAllSettings so the controls show the edited file;
                ' the sync user and cached globals are refreshed afterwards.
                Ini.ImportSettings()
                LoadAllSettings()
                SaveSyncUser()
                CacheGlobals()
            End If
        End Using
    End Sub

    Private Sub EnableFeatures()
        ' Each section is enabled only when its feature is valid for this installation.
        OptSync.Enabled = ValidFeature("Sync Records")
        OptPrint.Enabled = ValidFeature("Print Lists")
        OptEmails.Enabled = ValidFeature("Emailing")
    End Sub

    Private Sub FilterCookieDomains()
        TblDomains.Items.Clear()
        TblDomains.BeginUpdate()
        For Each iDomain In CSBrowser.Utilities.GetAllCookieDomains
            ' Each domain is added with empty sub-texts and no tag.
            TblDomains.AddItem(iDomain, "", "", Nothing)
        Next
        TblDomains.EndUpdate()
    End Sub

    Public Function GetControl(Ctl As Control) As String
        'Pass a container control to scan all controls on it. 
        'If the control is a container, the routine will be called recursively

        Dim iResult As String = ""

        If IsContainer(Ctl) Then
            For Each iCtl As Control In Ctl.Controls
                iResult &= GetControl(iCtl)
            Next
        ElseIf Not "cbRepaircbCredschHosts".Contains(Ctl.Name) Then
            ' Leaf values are joined in Controls order with no separator.
            iResult &= GetOption(Ctl)
        End If
        Return iResult
    End Function

    Public Function GetOption(Ctl As Object) As String
        On Error Resume Next

        Dim iResult As String = ""

        ' Members are reached late-bound through Object, so one routine serves every control type;
        ' types not listed give an empty string.
        If TypeOf Ctl Is TextBox Then
            iResult = Ctl.Text
        ElseIf TypeOf Ctl Is CheckBox Then
            ' Boolean converts to "True" or "False"; the combo's index and the numeric value are
            ' likewise converted to text.
            iResult = Ctl.Checked
        ElseIf TypeOf Ctl Is ComboBox Then
            iResult = Ctl.SelectedIndex
        ElseIf TypeOf Ctl Is NumericUpDown Then
            iResult = Ctl.value
        ElseIf TypeOf Ctl Is CheckedListBox Then
            For Each iItem In CType(Ctl, CheckedListBox).CheckedItems
                iResult &= iItem
            Next
        ElseIf TypeOf Ctl Is ListBox Then
            For Each iItem In Ctl.items
                iResult &= iItem
            Next
        End If

        Return iResult
    End Function

    Private Function IsContainer(Ctl As Control) As Boolean
        ' NumericUpDown has child controls of its own but holds a single value, so it is treated
        ' as a leaf; a container with no children is also a leaf.
        Return ((Ctl.Controls.Count <> 0) AndAlso Not (TypeOf Ctl Is NumericUpDown))
    End Function

    Private Sub ListEmailTemplates()
        Dim iName As String

        EmailList.Items.Clear()

        For Each iFile In GetFileNames(MailFolder(), "*.eml", "")
            ' Only the name root is listed; BtnOpen and BtnDelete rebuild the path by appending
            ' ".eml".
            iName = FileRoot(iFile)
            EmailList.Items.Add(iName)
        Next
    End Sub

    Friend Sub ListExpressCredentials()
        cbCreds.Items.Clear()
        For Each iSite In Credentials.SharedCreds
            ' Only credentials with a non-empty Channel are offered.
            If iSite.Value("Channel") > "" Then
                cbCreds.Items.Add($"{iSite.Value("Channel").Split(CType("#", Char))(0)} - {iSite.Value("Account")}")
            End If
        Next
        ' Count is used as a Boolean, so any non-zero count selects the first entry.
        If cbCreds.Items.Count Then cbCreds.SelectedIndex = 0
    End Sub

    Private Sub LoadAllSettings()
        LoadOptionValues()
        LoadSettingValues()
    End Sub

    Public Sub LoadControl(Control As Control)
        'Pass a container control to scan all controls on it. 
        'If the control is a container, the routine will be called recursively

        If IsContainer(Control) Then
            'Scan all controls in the container
            For Each iCtl As Control In Control.Controls
                LoadControl(iCtl)
            Next
        Else
            'If the control is not a container, read from settings
            ReadOption(Control)
        End If
    End Sub

    Private Sub LoadOptionValues()
        On Error Resume Next

        ' Images are loaded only for enabled features, and a missing file is ignored under Resume
        ' Next.
        If ValidFeature("Print Lists") Then pbPostal.Image.Load(ResourceFolder & "postal.png")
        If ValidFeature("Amazon Invoice") Then pbLogo.Image.Load(ResourceFolder & "invoice.jpg")

        ' Every tab page is walked, so each leaf control on every tab is read.
        For Each iTab As TabPage In tbOptions.TabPages
            LoadControl(iTab)
        Next
    End Sub

    Private Sub LoadSettingValues()
        LoadSettingsList()
        Setts.LoadSettings(SettingList.ToArray, 70)
        ' The filter is reapplied so the reloaded list matches the current filter text.
        Setts.FilterSettings(txFilter.Text, False)
    End Sub

    Private Sub LstVATNos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstVATNos.SelectedIndexChanged
        ' Only a selection made by the user in the list updates the text box.
        If Not LstVATNos.Focused Then Exit Sub

        ' Each entry is expected to hold a colon; the trimmed text after the first colon is taken,
        ' e.g. "GB: 123" gives "123".
        TxtVATNo.Text = LstVATNos.Text.Split(CType(":", Char))(1).Trim
        TxtVATNo.Enabled = True
    End Sub

    Private Sub Options2Dlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        'Prevent form being destroyed
        If e.CloseReason = CloseReason.UserClosing Then
            ' Cancelling the close and hiding the form keeps this instance and its control state
            ' for reuse, and focus goes back to the owner.
            e.Cancel = True
            Me.Hide()
            Owner.Focus()
        End If

        'Save signature image
        If pnImage.BackgroundImage Is Nothing Then
            DeleteFile(PrintMod.SignatureImage)
        Else
            pnImage.BackgroundImage.Save(PrintMod.SignatureImage, Drawing.Imaging.ImageFormat.Png)
        End If

        If DialogResult = DialogResult.OK Then
            ' Only an OK result saves directly; any other result goes through QuerySaveSettings.
            SaveAllSettings()
        Else
            QuerySaveSettings()
        End If

        FolderSync.EnableFolderSync()
        EnableMail()

        ' The system section and Express key fields start hidden or disabled the next time the
        ' form is shown.
        OptSystem.Visible = False
        Express_Serial.Enabled = False
        Express_Key.Enabled = False
    End Sub


End Class
