' Event handlers for an options dialog. Each button or list event does one of three things: opens
' a sub-dialog, edits a list box that holds option values, or runs a maintenance action, with most
' of the work done by helpers elsewhere in the program. Several handlers use On Error Resume Next,
' so a failing step does not raise out of the click. The Express account handlers share state
' across lbExpress, Express_Collect and btExUpdate: adding, removing or deleting enables
' btExUpdate, and its click disables it again before calling UpdateExpressAccounts. OptionsChanged
' spots unsaved edits by comparing LoadedValues with a fresh OptionValues() result.
Imports System.IO
Imports GarteFen.Extensions
Imports Chilkat

Partial Friend Class OptionsDlg
    Inherits HelpViewer.HForm

    ''' <summary>
    ''' True when the values now in the controls differ from LoadedValues; OptionValues() is
    ''' recomputed on every read, so edits made since LoadedValues was captured are seen at once.
    ''' </summary>
    Private ReadOnly Property OptionsChanged As Boolean
        Get
            Return LoadedValues <> OptionValues()
        End Get
    End Property

    Private Sub btBackup_Click(sender As Object, e As EventArgs) Handles btBackup.Click
        BrowseForFolder("Select Backup Folder", Backup_Folder.Text)
    End Sub

    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        BrowseForFolder("Select Sync Folder", Sync_NetRoot.Text)
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        txFilter.Text = ""
    End Sub

    ''' <summary>
    ''' Only the cache kinds whose check boxes are ticked are cleared. The form is disabled with a
    ''' wait cursor during the work, and both are restored at the end.
    ''' </summary>
    Private Sub btClearCache_Click(sender As Object, e As EventArgs) Handles btClearCache.Click
        Cursor.Current = Cursors.WaitCursor
        Enabled = False
        If chProducts.Checked Then DeleteFiles(CacheFolder, "*.cache")
        If chImages.Checked Then
            ' The pattern "*#*#*#*#*" matches file names that contain at least four '#'
            ' characters; these are treated as cached images.
            DeleteFiles(CacheFolder, "*#*#*#*#*")
            ' A return of 1 from Msg.Show is taken as the yes answer, here and in the other
            ' confirmation prompts of this file.
            If Msg.Show("Queue all product images to be refreshed now?") = 1 Then RecordTab.QueueProductImages()
        End If
        If chCustom.Checked Then DeleteFolder(CustomFolder())
        Cursor.Current = Cursors.Default
        Enabled = True
    End Sub

    Private Sub btClearUrls_Click(sender As Object, e As EventArgs) Handles btClearUrls.Click
        ClearBrowserAuto()
    End Sub

    Private Sub btCredentials_Click(sender As Object, e As EventArgs) Handles btCredentials.Click
        ShowCredentials()
    End Sub

    Private Sub btCSVExport_Click(sender As Object, e As EventArgs) Handles btCSVExport.Click
        EditResourceText(ResourceEditEnum.CSVExport)
    End Sub

    Private Sub btData_Click(sender As Object, e As EventArgs) Handles btData.Click
        ' Any failure to start explorer is ignored rather than raised.
        On Error Resume Next
        Process.Start("explorer.exe", AppFolder)
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        On Error Resume Next
        ' The file removed is MailFolder() & selected name & ".eml"; the template list is then
        ' reloaded so the deleted entry disappears.
        If Msg.Show("Are you sure you want to permanently delete " & EmailList.Text & "?") = 1 Then
            DeleteFile(MailFolder() & EmailList.Text & ".eml")
            ListEmailTemplates()
        End If
    End Sub

    Private Sub btDeleteQueue_Click(sender As Object, e As EventArgs) Handles btDeleteQueue.Click
        Email_Schedule.Items.Remove(Email_Schedule.SelectedItem)
    End Sub

    Private Sub btDown_Click(sender As Object, e As EventArgs) Handles btDown.Click
        ' Moves only when an item is selected and is not already last. Example: items A,B,C with B
        ' selected (index 1): B is removed and reinserted at index 2, giving A,C,B, and B stays
        ' selected.
        If Collect_Priority.SelectedIndex >= 0 AndAlso Collect_Priority.SelectedIndex < Collect_Priority.Items.Count - 1 Then
            Dim s As String = Collect_Priority.SelectedItem
            Dim i As Integer = Collect_Priority.SelectedIndex
            Collect_Priority.Items.Remove(s)
            Collect_Priority.Items.Insert(i + 1, s)
            Collect_Priority.SelectedItem = s
        End If
    End Sub

    Private Sub btEdit_Click(sender As Object, e As EventArgs) Handles btEdit.Click
        EditSyncNames()
    End Sub

    ''' <summary>
    ''' Only when the dialog returns OK, AutoFills is rebuilt from the Tag of every ListView row, in
    ''' row order, and then persisted with SaveAutoFills.
    ''' </summary>
    Private Sub btEditAuto_Click(sender As Object, e As EventArgs) Handles btClearPass.Click
        Using dlg As New EditAutoFillDlg
            If dlg.ShowDialog() = DialogResult.OK Then
                Dim l As New List(Of AutoFillStruct)
                For Each item As ListViewItem In dlg.LVAuto.Items
                    l.Add(item.Tag)
                Next
                AutoFills = l.ToArray()
                SaveAutoFills()
            End If
        End Using
    End Sub

    Private Sub btEditFilters_Click(sender As Object, e As EventArgs) Handles btEditFilters.Click
        On Error Resume Next
        RecordTab.ShowEditFilterRules()
    End Sub

    Private Sub btEditQueue_Click(sender As Object, e As EventArgs) Handles btEditQueue.Click, Email_Schedule.DoubleClick
        On Error Resume Next
        ' With nothing selected there is no schedule to edit.
        If Email_Schedule.SelectedIndex < 0 Then Return
        Dim S As String = Email_Schedule.SelectedItem
        Using dlg As New ScheduleDlg
            dlg.Schedule = S
            ' The edited string replaces the selected entry in place, so its position in the queue
            ' is kept.
            If dlg.ShowDialog() = DialogResult.OK Then Email_Schedule.Items(Email_Schedule.SelectedIndex) = dlg.Schedule
        End Using
    End Sub

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        ' The button stays disabled while the test runs. SaveControl(tpEmail) is called before
        ' SendTestEmail, so whatever it records from the email tab is in place when the test is
        ' sent.
        btEmail.Enabled = False
        SaveControl(tpEmail)
        SendTestEmail()
        btEmail.Enabled = True
    End Sub

    Private Sub btExAdd_Click(sender As Object, e As EventArgs) Handles btExAdd.Click
        On Error Resume Next
        ' The count of linked accounts may not exceed ExpressTab.Status.MaxAccounts.
        If lbExpress.Items.Count >= ExpressTab.Status.MaxAccounts Then
            Msg.Show("You are already using all of your subscribed accounts\nYou can either remove an account, or increase your subscription", , , ExtMsgBox.MsgButtons.OK)
            Exit Sub
        End If
        lbExpress.Items.Add(cbCreds.Text)
        ' The new entry is found by its exact text and ticked.
        lbExpress.SetItemChecked(lbExpress.FindStringExact(cbCreds.Text), True)
        ' Collecting to this PC is asked separately and is optional. The add button is then
        ' disabled until cbCreds_SelectedIndexChanged enables it again for a credential not yet
        ' listed.
        If Msg.Show("Download sales from " & cbCreds.Text & ", to this PC?") = 1 Then
            Express_Collect.Items.Add(cbCreds.Text)
        End If
        UpdateExpressAccounts()
        btExAdd.Enabled = False
        btExUpdate.Enabled = True
    End Sub

    Private Sub btExAddPC_Click(sender As Object, e As EventArgs) Handles btExAddPC.Click
        ' Changes are applied only when btExUpdate is clicked, which this enables.
        Express_Collect.Items.Add(lbExpress.Text)
        btExAddPC.Enabled = False : btExUpdate.Enabled = True
    End Sub

    Private Sub btExcluded_Click(sender As Object, e As EventArgs) Handles btExcluded.Click
        EditMailExcluded()
    End Sub

    Private Sub btExDelete_Click(sender As Object, e As EventArgs) Handles btExDelete.Click
        On Error Resume Next
        If Msg.Show("Delete " & lbExpress.Text & " and it's data from Express Collect\nThis cannot be undone, are you sure want to continue?") = 1 Then
            ' The account name is passed to UpdateExpressAccounts, unlike the parameterless calls
            ' elsewhere; the prompt above describes this as deleting the account and its data.
            UpdateExpressAccounts(lbExpress.Text)
            btExUpdate.Enabled = True
        End If
    End Sub

    Private Sub btExExport_Click(sender As Object, e As EventArgs) Handles btExExport.Click
        ' SaveOptions runs before ExportExpress, so the export starts after the dialog's current
        ' values have been saved.
        SaveOptions()
        ExpressTab.ExportExpress()
    End Sub

    Private Sub btExImport_Click(sender As Object, e As EventArgs) Handles btExImport.Click
        On Error Resume Next
        ExpressTab.ImportExpress()
        ' After import, the serial, key and collect-list controls are re-read, and the credential
        ' list and status are refreshed so the dialog shows the imported values.
        ReadOption(Express_Serial) : ReadOption(Express_Key) : ReadOption(Express_Collect)
        ListExpressCredentials() : GetExpressStatus()
    End Sub

    Private Sub btExRemove_Click(sender As Object, e As EventArgs) Handles btExRemove.Click
        On Error Resume Next
        ' This prompt uses a custom OK|Cancel button set, so acceptance is tested as
        ' MsgResult.Button1 instead of 1.
        If Msg.Show("This will stop this account being downloaded to this PC", , "OK|Cancel", ExtMsgBox.MsgButtons.OK) = ExtMsgBox.MsgResult.Button1 Then
            Express_Collect.Items.Remove(Express_Collect.SelectedItem)
            btExUpdate.Enabled = True
        End If
    End Sub

    Private Sub btExSubscribe_Click(sender As Object, e As EventArgs) Handles btExSubscribe.Click
        PayExpress.Subscribe()
    End Sub

    Private Sub btExUpdate_Click(sender As Object, e As EventArgs) Handles btExUpdate.Click
        btExUpdate.Enabled = False
        UpdateExpressAccounts()
    End Sub

    Private Sub btFirst_Click(sender As Object, e As EventArgs) Handles btFirst.Click
        FirstRunDlg.ShowDialog(Me)
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btImport.Click
        On Error Resume Next
        Using dlg As New OpenFileDialog
            ' Cancelling the file dialog exits before anything is copied.
            dlg.Filter = "EML files|*.eml" : If ShowCentre(dlg) <> DialogResult.OK Then Exit Sub
            ' The imported file keeps its own file name inside MailFolder() and overwrites any
            ' template of the same name.
            CopyFileOverwrite(dlg.FileName(), MailFolder() & FilePart(dlg.FileName()))
            ListEmailTemplates()
        End Using
    End Sub

    Private Sub btImportCSV_Click(sender As Object, e As EventArgs) Handles btImportCSV.Click
        EditResourceText(ResourceEditEnum.CSVImport)
    End Sub

    Private Sub btImportXML_Click(sender As Object, e As EventArgs) Handles btImportXML.Click
        EditResourceText(ResourceEditEnum.XMLImport)
    End Sub

    Private Sub btInvert_CheckedChanged(sender As Object, e As EventArgs) Handles btInvert.CheckedChanged
        ' The filter text is re-applied together with the invert flag each time the toggle
        ' changes.
        Setts.FilterSettings(txFilter.Text, btInvert.Checked)
    End Sub

    Private Sub btLogo_Click(sender As Object, e As EventArgs) Handles btLogo.Click
        Dim s As String = ""
        ' s is read after the call as the chosen file's path; nothing happens when the call
        ' returns False.
        If ShowImageDlg(s) Then
            Try
                ' The chosen logo is written to PDFImageFile as JPEG; any error is passed to
                ' WriteCatch instead of reaching the user.
                pbLogo.Image.Load(s) : pbLogo.Image.Save(PDFImageFile, Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                WriteCatch(ex)
            End Try
        End If
    End Sub

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        ' Exits when the name prompt is cancelled.
        If Not Inp.ShowDialog("Email template name", "", False, False) Then Exit Sub
        ' Example: the name "Thanks" gives MailFolder() & "Thanks.eml"; the folder string is
        ' joined directly, with no separator added.
        Dim path As String = MailFolder() & Inp.Result & ".eml"
        Dim m As New Chilkat.Email() With {.Subject = "Email Subject", .Body = My.Resources.EmailTemplate}
        m.SaveEml(path) ' Save blank template
        ' Open it for editing in our email editor
        Using dlg As New EditEmailDlg
            ' The list is refreshed only after the editor closes, so it includes the new template.
            dlg.LoadEmail(path) : dlg.ShowDialog() : ListEmailTemplates()
        End Using
    End Sub

    Private Sub btNewQueue_Click(sender As Object, e As EventArgs) Handles btAddQueue.Click
        On Error Resume Next
        Using dlg As New ScheduleDlg
            ' The schedule is appended only when the dialog returns OK.
            If dlg.ShowDialog() = DialogResult.OK Then Email_Schedule.Items.Add(dlg.Schedule)
        End Using
    End Sub

    Private Sub BtnSigBrowse_Click(sender As Object, e As EventArgs) Handles BtnSigBrowse.Click
        On Error Resume Next
        Dim s As String = ""
        If ShowImageDlg(s) Then
            pnImage.BackgroundImage.Load(s)
        End If
    End Sub

    Private Sub BtnSigClear_Click(sender As Object, e As EventArgs) Handles BtnSigClear.Click
        pnImage.BackgroundImage = Nothing
    End Sub

    Private Sub BtnViewTraffic_Click(sender As Object, e As EventArgs) Handles BtnViewTraffic.Click
        ShowNetworkMonitor()
    End Sub

    Private Sub btOpen_Click(sender As Object, e As EventArgs) Handles btOpen.Click, EmailList.DoubleClick
        On Error Resume Next
        ' With no templates listed there is nothing to open.
        If EmailList.Items.Count = 0 Then Return
        Using dlg As New EditEmailDlg
            dlg.LoadEmail(MailFolder() & EmailList.Text & ".eml") : dlg.ShowDialog()
        End Using
    End Sub

    Private Sub btOpenBackup_Click(sender As Object, e As EventArgs) Handles btOpenBackup.Click
        On Error Resume Next
        Process.Start("explorer.exe", Backup_Folder.Text)
    End Sub

    Private Sub btOpenPDF_Click(sender As Object, e As EventArgs) Handles btOpenPDF.Click
        ' Opens the file written by btPreview_Click, which enables this button only after a
        ' preview succeeds.
        Process.Start(String.Format("{0}invoice.pdf", TempFolder))
    End Sub

    Private Sub btPostal_Click(sender As Object, e As EventArgs) Handles btPostal.Click
        On Error Resume Next
        Dim s As String = ""
        If ShowImageDlg(s) Then
            ' The chosen postal image is stored as postal.png in ResourceFolder.
            pbPostal.Image.Load(s) : pbPostal.Image.Save(ResourceFolder & "postal.png", Imaging.ImageFormat.Png)
        End If
    End Sub

    Private Sub btPreview_Click(Sender As Object, e As EventArgs) Handles btPreview.Click
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ' The invoice fields are written before rendering, so the preview is built with the values
        ' now in the dialog.
        WriteOption(Invoice_Info) : WriteOption(Invoice_Title) : WriteOption(Invoice_Footer) : WriteOption(Invoice_VATNo)
        Dim path As String = String.Format("{0}invoice.pdf", TempFolder)
        ' A dummy record is rendered to the temporary invoice.pdf, which also serves btOpenPDF.
        CreatePDFInvoice(DummyRecord(), path)
        pbPreview.Image = PDFImage(path)
        ' Under On Error Resume Next, Err.Number stays 0 only if no step above raised, so Open PDF
        ' is enabled only when the whole preview succeeded.
        btOpenPDF.Enabled = (Err.Number = 0)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btRecent_Click(sender As Object, e As EventArgs) Handles btRecent.Click
        ' Any answer other than 1 cancels before anything is deleted.
        If Msg.Show("Are you sure you want to clear all recent records?") <> 1 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Enabled = False
        ' PrevFile is removed first, and the record view is refreshed afterwards so it no longer
        ' shows the cleared entries.
        DeleteFile(PrevFile)
        RecordTab.ShowChangeView()
        Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btRefresh_Click(sender As Object, e As EventArgs) Handles btRefresh.Click
        GetExpressStatus()
    End Sub

    Private Sub btRepair_Click(sender As Object, e As EventArgs) Handles btRepair.Click
        ' The action is chosen by the exact text of cbRepair; text that matches no case runs
        ' nothing. The despatch and channel-update actions work on the records currently selected
        ' in RecordTab.
        Select Case cbRepair.Text
            Case "Apply script to records"
                ApplyScriptToRecords()
            Case "Edit settings.ini" : EditSettingsIni()
            Case "Recover archive records" : ShowRecoverRecords()
            Case "Recover current records" : QueryRecoverCurrent()
            Case "Recover express records" : QueryRecoverExpress()
            Case "Create channel update" : RecreateChannelUpdate(RecordTab.SelectedRecords())
            Case "Create Express despatch" : CreateExpressUpdate(RecordTab.SelectedRecords())
            Case "Create Amazon despatch file" : CreateAmazonUpdate(RecordTab.SelectedRecords())
            Case "Migrate Click & Drop to API" : MigrateCnDToAPI()
            Case "Remove duplicates in archive" : RemoveDuplicatesInArchive()
            Case "Remove corrupt in archive" : RemoveCorruptRecords()
            Case "Remove repeats in archive" : RemoveRepeatsInArchive()
            Case "Reattach orphan carrier labels" : AttachLabelsToSelected()
        End Select
        ' opSystem is hidden after any choice, including one that matched no case.
        opSystem.Hide()
    End Sub

    Private Sub btRestore_Click(sender As Object, e As EventArgs) Handles btRestore.Click
        Using recover As New RecoverBackupDlg
            recover.ShowDialog()
        End Using
    End Sub

    Private Sub btRules_Click(sender As Object, e As EventArgs)
        EditShippingRules()
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' Closes the form just as Cancel does; this handler writes nothing itself.
        Close()
    End Sub

    Private Sub btUp_Click(sender As Object, e As EventArgs) Handles btUp.Click
        ' Mirror of btDown: index 0, or no selection (-1), does nothing. Example: A,B,C with C
        ' selected (index 2) becomes A,C,B.
        If Collect_Priority.SelectedIndex > 0 Then
            Dim s As String = Collect_Priority.SelectedItem
            Dim i As Integer = Collect_Priority.SelectedIndex
            Collect_Priority.Items.Remove(s)
            Collect_Priority.Items.Insert(i - 1, s)
            Collect_Priority.SelectedItem = s
        End If
    End Sub

    Private Sub btViewHistory_Click(sender As Object, e As EventArgs) Handles btViewHistory.Click
        ShowProgramLogViewer()
    End Sub

    Private Sub btXMLExport_Click(sender As Object, e As EventArgs) Handles btXMLExport.Click
        EditResourceText(ResourceEditEnum.XMLExport)
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles btCancel.Click
        Close()
    End Sub

    Private Sub cbCreds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCreds.SelectedIndexChanged
        ' Add is enabled only when a credential is selected and its text is not already in
        ' lbExpress, which prevents the same account being linked twice.
        btExAdd.Enabled = cbCreds.SelectedIndex > -1 And lbExpress.Items.Contains(cbCreds.Text) = False
    End Sub

End Class
