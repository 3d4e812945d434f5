' Event handlers for the settings dialog's buttons. They pick and check folders, move entries in
' the collection priority list, and add express accounts from the shared credentials. They also
' clear caches, cookies and records after the user confirms, and open the helper dialogs. Handlers
' that do slow work show a wait cursor during the call and restore the default cursor afterwards.
' SettingsChanged tells whether the current control values differ from LoadedValues.
Imports GarteFen.PackingPartnerV3.Extensions
Imports GarteFen.PackingPartnerV3.IniCls

Imports DOMView2
Imports Microsoft.Win32
Imports System.ComponentModel

Imports System.Threading.Thread
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Class SettingsDlg
    Inherits HelpForm

    Private ReadOnly Property SettingsChanged As Boolean
        Get
            ' True when LoadedValues differs from what SettingValues() builds from the controls
            ' right now, so any edit that changes that result counts as a change.
            Return LoadedValues <> SettingValues()
        End Get
    End Property

    Private Sub btAmendFirst_Click(sender As Object, e As EventArgs) Handles btAmendFirst.Click
        Using First As New FirstRunDlg
            First.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        Dim sFolder As String = ""
        If BrowseForFolder("Select Sync Folder", sFolder) Then
            ' The path goes into the text box only if TestFolder accepts it; otherwise the old
            ' value stays.
            If TestFolder(sFolder, "syncing") Then
                Sync_NetRoot.Text = sFolder
            End If
        End If
    End Sub

    Private Sub btDataFolder_Click(sender As Object, e As EventArgs) Handles btDataFolder.Click
        Process.Start("explorer.exe", AppFolder)
    End Sub

    Private Sub btDown_Click(sender As Object, e As EventArgs) Handles btDown.Click
        ' Moves only when an item is selected and it is not already last. With 4 items and index 3
        ' selected, nothing happens.
        If Collect_Priority.SelectedIndex >= 0 AndAlso Collect_Priority.SelectedIndex < Collect_Priority.Items.Count - 1 Then
            Dim sSelection As String = CStr(Collect_Priority.SelectedItem)
            Dim ix As Integer = Collect_Priority.SelectedIndex
            ' Removing the item shifts the later items up, so inserting at ix + 1 puts it one
            ' place lower. For A, B, C with B selected: A, C, then A, C, B.
            Collect_Priority.Items.Remove(sSelection)
            Collect_Priority.Items.Insert(ix + 1, sSelection)
            ' Reselects the moved item so repeated clicks keep moving the same entry down.
            Collect_Priority.SelectedItem = sSelection
        End If
    End Sub

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        Cursor.Current = Cursors.WaitCursor
        ' The button is disabled while the test email is sent so it cannot be clicked again during
        ' the send.
        btEmail.Enabled = False
        SendTestEmail()
        btEmail.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btExAdd_Click(sender As Object, e As EventArgs) Handles btExAdd.Click
        ' New accounts are allowed only while the count is below the subscription's MaxAccounts.
        If ExpressAccounts.Count < ExpressTab.Status.MaxAccounts Then
            For Each Section As IniCls.SectionStruct In Credentials.SharedCreds
                Dim Channel = Section.Channel
                Dim Account = Section.Account
                ' The combo text must match the "Channel - Account" format exactly. Only the first
                ' match is added, enabled and set to download. If nothing matches, no account is
                ' added, but the status is still updated.
                If cbExCreds.Text = String.Format("{0} - {1}", Channel, Account) Then
                    Dim ExStatus = New ExpressAccountStruct
                    ExStatus.Channel = Channel
                    ExStatus.Account = Account
                    ExStatus.Enabled = True
                    ExStatus.Download = True
                    ExpressAccounts.Add(ExStatus)
                    Exit For
                End If
            Next
            UpdateExpressStatus()
        Else
            Msg.Show("You are using all of your subscribed accounts\nEither remove an account, or increase your subscription", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Private Sub btExReload_Click(sender As Object, e As EventArgs) Handles btExReload.Click
        ShowExpressStatus()
    End Sub

    Private Sub btExUpdate_Click(sender As Object, e As EventArgs) Handles btExUpdate.Click
        UpdateExpressStatus()
    End Sub

    Private Sub btHelp_Click(sender As Object, e As EventArgs) Handles btHelp.Click
        ' Raises the form's own HelpRequested handling, using a fixed point of (0, 0) instead of a
        ' mouse position.
        Me.OnHelpRequested(New HelpEventArgs(New Point(0, 0)))
    End Sub

    Private Sub btLogo_Click(sender As Object, e As EventArgs) Handles btLogo.Click
        Dim sFileName As String = ""
        If ShowImageDlg(sFileName) Then
            Try
                ' The chosen file is loaded and then saved as JPEG to PDFInvoice.PDFImageFile. Any
                ' failure is logged through WriteCatch and not shown to the user.
                pbLogo.Image.Load(sFileName)
                pbLogo.Image.Save(PDFInvoice.PDFImageFile, Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                WriteCatch(ex, "")
            End Try
        End If
    End Sub

    Private Sub BtnAddQueue_Click(sender As Object, e As EventArgs) Handles BtnAddQueue.Click
        Using Sched As ScheduleDlg = New ScheduleDlg
            ' If the schedule dialog is cancelled, the schedule list is left unchanged.
            If Sched.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            Email_Schedule.Items.Add(Sched.Schedule)
        End Using
    End Sub

    Private Sub BtnBackup_Click(sender As Object, e As EventArgs) Handles BtnBackup.Click
        Dim sFolder As String = ""
        If BrowseForFolder("Select Backup Folder", sFolder) Then
            If TestFolder(sFolder, "backup") Then
                Backup_Folder.Text = sFolder
            End If
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Closing with Cancel tells the caller not to apply the edited settings.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnClearCache_Click(sender As Object, e As EventArgs) Handles BtnClearCache.Click
        If ConfirmClear("browser cache") Then
            Cursor.Current = Cursors.WaitCursor
            DOMViewInstance.ClearBrowserCache()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnClearCookies_Click(sender As Object, e As EventArgs) Handles BtnClearCookies.Click
        If ConfirmClear("browser cookies") Then
            Cursor.Current = Cursors.WaitCursor
            Using dom As DOMView = New DOMView
                ' A blank page is loaded first, with a timeout argument of 5000, so the new viewer
                ' is ready before its cookies are deleted. The viewer is disposed when the Using
                ' block ends.
                dom.Navigate("about:blank", 5000)
                dom.DeleteAllCookies()
            End Using
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnClearCustom_Click(sender As Object, e As EventArgs) Handles BtnClearCustom.Click
        If ConfirmClear("custom product details") Then
            Cursor.Current = Cursors.WaitCursor
            DeleteFolder(CustomFolder)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnClearDetails_Click(sender As Object, e As EventArgs) Handles BtnClearDetails.Click
        If ConfirmClear("cached product details") Then
            Cursor.Current = Cursors.WaitCursor
            DeleteFiles(CacheFolder, "*.cache", "")
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnClearImages_Click(sender As Object, e As EventArgs) Handles BtnClearImages.Click
        If ConfirmClear("cached product images") Then
            Cursor.Current = Cursors.WaitCursor
            ' This pattern matches cached files whose names contain at least four '#' characters.
            ' It is separate from the *.cache files that the details button removes.
            DeleteFiles(CacheFolder, "*#*#*#*#*", "")
            ' Button1 is the Yes answer. Choosing it queues every product image to be fetched
            ' again.
            If Msg.Show("Queue all product images to be refreshed now?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                RecordTab.QueueProductImages()
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnClearRecent_Click(sender As Object, e As EventArgs) Handles BtnClearRecent.Click
        If ConfirmClear("all current records") Then
            Cursor.Current = Cursors.WaitCursor
            ' After the records file is deleted, the record tab's view is refreshed so it no
            ' longer shows the old records.
            DeleteFile(PrevFile)
            RecordTab.ShowChangeView()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BtnCliAdd_Click(sender As Object, e As EventArgs) Handles BtnCliAdd.Click
        InsertClientCredentials()
    End Sub

    Private Sub BtnCliBrowse_Click(sender As Object, e As EventArgs) Handles BtnCliBrowse.Click
        ' Unlike the sync folder button, this path is not passed through TestFolder.
        BrowseForFolder("Select Sync Folder", Client_NetworkPath_R.Text)
    End Sub

    Private Sub BtnCliCredentials_Click(sender As Object, e As EventArgs) Handles BtnCliCredentials.Click
        ShowCredentials()
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If Msg.Show("Are you sure you want to permanently delete " & EmailList.Text & "?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' The template file name is built from MailFolder, the selected name and ".eml". The
            ' template list is rebuilt afterwards so the deleted entry disappears.
            DeleteFile(MailFolder & EmailList.Text & ".eml")
            ListEmailTemplates()
        End If
    End Sub

    Private Sub BtnDeleteQueue_Click(sender As Object, e As EventArgs) Handles BtnDeleteQueue.Click
        Email_Schedule.Items.Remove(Email_Schedule.SelectedItem)
    End Sub

    Private Sub BtnEditAuto_Click(sender As Object, e As EventArgs) Handles BtnEditAuto.Click
        Using Fill As AutofillDlg = New AutofillDlg
            Fill.ShowDialog()
        End Using
    End Sub
End Class
