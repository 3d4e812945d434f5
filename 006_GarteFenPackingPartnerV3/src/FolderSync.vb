Imports GarteFen.Extensions
Imports GarteFen.Pdf

Module FolderSync

    ''' <summary>
    ''' Filled by ReadSyncUsers from the *.user files in Gbl.LocalSystem and kept sorted by name;
    ''' CheckSyncValid refreshes it, and ListSyncUsers, EditSyncNames and ShowLastSync read whatever
    ''' it last held.
    ''' </summary>
    Private UserList As New List(Of UserStruct)
    ''' <summary>
    ''' Set only by WaitAbort while a run is in progress; every sync loop checks it between files
    ''' and returns early, so a paused run stops after the file it is handling.
    ''' </summary>
    Private AbortSync As Boolean
    ''' <summary>
    ''' Its Waiting flag marks a background run in progress; BGStartFolderSync will not start
    ''' another while it is set, and WaitAbort waits on it.
    ''' </summary>
    Private Running As New WaitingCls
    ''' <summary>
    ''' Cleared at the start of each SyncFolders run and set when an imported archive, update,
    ''' remove or invoice file has been merged, so these flags describe only the latest run.
    ''' </summary>
    Friend SyncTrailChanged As Boolean
    Friend SyncArchiveChanged As Boolean
    Friend SyncOrdersChanged As Boolean
    ''' <summary>
    ''' Connection to the shared sync folder; each stage calls Connect with its own subfolder name
    ''' ("archive", "update", "remove", "invoice", "transfer", "system") before listing or copying
    ''' files there.
    ''' </summary>
    Private Sync As New SyncDriveCls
    ''' <summary>
    ''' Set by TransferPath and read by TransferAssetsOut, so the records file name must be built
    ''' before any assets are copied or moved; it holds the local transfer folder, this PC's sync
    ''' name, an underscore and the recipient.
    ''' </summary>
    Private TransferRoot As String

    ''' <summary>
    ''' Byte size of the sync folder and time of the last finished run, both set in EndFolderSync
    ''' and appended to the sync button text.
    ''' </summary>
    Friend SyncSize As Long
    Friend SyncTime As Date

    '====================================================

    Private WithEvents tSync As New Timer

    ''' <summary>
    ''' Fires every 30 seconds once EndFolderSync has set the interval and enabled the timer; each
    ''' tick asks for a full sync.
    ''' </summary>
    Private Sub tSync_Tick(sender As Object, e As EventArgs) Handles tSync.Tick

        StartFolderSync()

    End Sub

    ''' <summary>
    ''' Running.Waiting is set before the task is queued, so a second call arriving before
    ''' SyncFolders starts does not launch a parallel run. When validation fails, EndFolderSync
    ''' still runs so the timer and button are reset and the next tick tries again.
    ''' </summary>
    Public Sub BGStartFolderSync()

        If Not Running.Waiting Then
            If CheckSyncValid() Then
                Running.Waiting = True
                Task.Run(Sub() SyncFolders())
            Else
                EndFolderSync()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refuses a remote root that contains the program's own data folder, then refreshes the PC
    ''' list and rejects it if two PCs report the same identifier; each failure shows a message box.
    ''' </summary>
    Public Function CheckSyncValid() As Boolean
        ' check there are not two identical system id's

        If Gbl.RemoteRoot.Contains(FileMod.AppFolder) Then
            Msg.Show("You cannot use the Packing Partner data folder for syncing", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If

        ' SyncUsers must run first: it publishes this PC's user file and pulls the other PCs'
        ' files, so ReadSyncUsers parses the current set.
        SyncUsers()
        ReadSyncUsers()

        ' make sure system ids are different

        Dim CheckList As New List(Of String)
        ' For example, user files for PCs named A and B that both carry identifier X make the
        ' second one reached fail the check, whatever their names.
        For Each User In UserList
            If CheckList.Contains(User.Id) Then
                PublicMod.Msg.Show($"Two or more PCs have the same PC identifier - {User.Id}\nIt is vital that synced PCs have a unique identifier", "Packing Partner Syncing", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Return False
            End If
            CheckList.Add(User.Id)
        Next

        Return True

    End Function

    ''' <summary>
    ''' Each BG writer drops a new file whose name starts with the current UTC file time and ends
    ''' with this PC's sync name, so files from different PCs and moments get distinct names, and
    ''' the leading number later decides month filing through FileTimeUtc.
    ''' </summary>
    Public Sub BGWriteSyncArchive(Records() As RecordMod.RecordStruct)

        FileMod.WriteSerialAsync(SyncArchiveFile, Records)

    End Sub

    ''' <summary>
    ''' Several ids are joined with "||" into one string per field; MergeRemoveFile on the receiving
    ''' PC passes each field through SplitBar before removing them.
    ''' </summary>
    Friend Sub BGWriteSyncRemove(Luids() As String, Trails() As String, Origin As DeleteEnum)

        Dim Delete As New DeleteStruct
        Delete.Luid = Join(Luids, "||")
        Delete.TrailID = Join(Trails, "||")
        Delete.Origin = Origin

        ' Origin is a bit set: for Current Or Archive (3), 3 And 2 gives 2, so the file gets the
        ' .remove extension that SyncRemoveFiles exchanges; without the Archive bit it gets
        ' .local, which that "*.remove" match does not pick up, so the delete stays on this PC.
        If (Origin And DeleteEnum.Archive) Then
            FileMod.WriteSerialAsync(String.Format("{0}{1}.remove", Gbl.LocalRemove, Now.ToFileTimeUtc), Delete)
        Else
            FileMod.WriteSerialAsync(String.Format("{0}{1}.local", Gbl.LocalRemove, Now.ToFileTimeUtc), Delete)
        End If

    End Sub

    ''' <summary>
    ''' Values are powers of two so they can be combined with Or and tested with And.
    ''' </summary>
    Public Enum DeleteEnum
        None = 0
        Current = 1
        Archive = 2
        Express = 4
        ''' <summary>
        ''' Recovery's name for Current: a delete of the synced current records.
        ''' </summary>
        Sync = Current
    End Enum

    <Serializable>
    Public Structure DeleteStruct
        Dim Luid As String
        Dim TrailID As String
        Dim Origin As DeleteEnum
    End Structure

    Public Sub BGWriteSyncSplits(Records() As RecordMod.RecordStruct)

        FileMod.WriteSerialAsync(SyncSplitsFile, Records)

    End Sub

    Public Sub BGWriteSyncUpdate(Updates() As DespatchMod.UpdateStruct)

        FileMod.WriteSerialAsync(SyncUpdateFile, Updates)

    End Sub

    ''' <summary>
    ''' Shows the number of pending incoming records on the menu and posts a notification whose link
    ''' has id "transfer", which NotifyTransferIn turns into ConfirmTransferIn. With no pending
    ''' records it returns without touching the menu.
    ''' </summary>
    Public Sub CheckTransferIn()

        Dim Records = RecordMod.ReadRecords(FileMod.TransFile)
        If Records.Count = 0 Then Exit Sub

        RecordTab.mnTransIn.ShortcutKeyDisplayString = "(" & Records.Length & ")"
        RecordTab.mnTransIn.Enabled = (Records.Length <> 0)

        NotificationMod.AddNotifyItem("TransferIn", "Transfer in " & Records.Length & " records",
                                      "There are records to transfer in, <a id=transfer href=''>click here to transfer them</a>",
                                      NotificationMod.NotifyStatusEnum.Yellow, AddressOf NotifyTransferIn)

    End Sub

    Public Sub ConfirmTransferIn()
        ' Any error is logged by WriteError and execution resumes at the next statement, so a
        ' failing step does not skip the FinishAction call below.
        On Error GoTo Err_

        Dim Records(-1) As RecordMod.RecordStruct
        RecordMod.ReadRecords(FileMod.TransFile, Records)
        If Records.Length = 0 Then
            Msg.Show("There are no records selected to transfer in", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If

        ' StartAction and FinishAction bracket the dialog; every path after a successful
        ' StartAction reaches SkipConfirm so FinishAction runs, and leaving the Using block by
        ' GoTo still disposes the dialog.
        If RecordTab.StartAction() Then

            Using DlgConfirm As New ConfirmDlg

                RecordMod.CreateRecordGuids(Records)
                ConfirmLists.GetConfirmList(Records, DlgConfirm.InnerHtml)

                DlgConfirm.Text = "Confirm transfer records"
                DlgConfirm.Caption = "Confirm transfer in {0} records"

                ' display dialogue

                If DlgConfirm.ShowDialog() <> DialogResult.OK Then GoTo SkipConfirm

                ' get confirmed records

                Dim NotConfirmed(-1) As RecordMod.RecordStruct
                ' GetConfirmed leaves the ticked records in Records and puts the rest in
                ' NotConfirmed.
                DlgConfirm.GetConfirmed(Records, NotConfirmed, Nothing)

                ' transfer selected records in

                If Records.Length <> 0 Then
                    Dim Collect As New CollectCls
                    Collect.Channel = "Transfer"
                    Collect.Records = Records
                    CollectMod.TransferToCollected(Collect)
                    NotificationMod.RemoveNotifyItem("TransferIn")
                Else
                    Msg.Show("No records were transferred in", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                End If

                ' Records the user did not confirm are written back to the transfer file so they
                ' stay pending, with their count on the menu; when none remain the file is deleted
                ' and the menu item disabled.
                If NotConfirmed.Length <> 0 Then
                    RecordMod.WriteRecords(FileMod.TransFile, NotConfirmed)
                    RecordTab.mnTransIn.ShortcutKeyDisplayString = "(" & NotConfirmed.Length & ")"
                    RecordTab.mnTransIn.Enabled = True
                Else
                    FileMod.DeleteFile(FileMod.TransFile)
                    RecordTab.mnTransIn.ShortcutKeyDisplayString = ""
                    RecordTab.mnTransIn.Enabled = False
                End If

            End Using

SkipConfirm:

            RecordTab.FinishAction()

        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' The user picks a recipient from the other synced PCs; on OK the confirmed records are
    ''' written to a transfer file that the next SyncTransferFiles run uploads.
    ''' </summary>
    Public Sub ConfirmTransferOut(Records() As RecordMod.RecordStruct)
        On Error GoTo Err_

        If RecordTab.StartAction() Then
            Using DlgConfirm As New ConfirmDlg

                DlgConfirm.Text = "Confirm transfer sales"
                DlgConfirm.Caption = "Confirm transfer {0} sales to {3}"
                DlgConfirm.HelpTopic = "Options_Sync.html#Transferring records"

                ' ListSyncUsers re-runs CheckSyncValid, so a duplicate identifier or finding no
                ' other PC cancels here.
                If ListSyncUsers(DlgConfirm.BoxSend) = False Then GoTo SkipConfirm

                If ConfirmLists.GetConfirmList(Records, DlgConfirm.InnerHtml) = False Then
                    Msg.Show("No records were selected to be transferred", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    GoTo SkipConfirm
                End If

                If DlgConfirm.BoxSend.SelectedIndex < 0 Then DlgConfirm.BoxSend.SelectedIndex = 0
                DlgConfirm.BoxSend.Visible = True
                DlgConfirm.lbSend.Visible = True
                ' The recipient used last time, saved by TransferRecordsOut, is preselected.
                DlgConfirm.BoxSend.Text = Ini.Str("Transfer Records", "Recipient", "")

                If DlgConfirm.ShowDialog() <> DialogResult.OK Then GoTo SkipConfirm

                ' Passing Nothing drops the unticked records, leaving only confirmed ones in
                ' Records.
                DlgConfirm.GetConfirmed(Records, Nothing, Nothing)
                TransferRecordsOut(Records, DlgConfirm.BoxSend.Text)
                Msg.Show(Records.Length & " sales queued to transfer to " & DlgConfirm.BoxSend.Text, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

            End Using

SkipConfirm:

            RecordTab.FinishAction()
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' State is whether the user has sync enabled; when enabled, the icon shows an error while the
    ''' sync drive reports no connection.
    ''' </summary>
    Private Sub ShowFolderSyncStatus(State As Boolean)

        With MainFrm
            If State Then
                If FolderSyncError Then
                    .btSync.Image = My.Resources.sync_error
                    .btSync.Text = "Network folder error"
                Else
                    .btSync.Image = My.Resources.sync_OK
                    .btSync.Text = "Sync active"
                End If
            Else
                .btSync.Image = My.Resources.sync_off
                .btSync.Text = "Sync not enabled"
            End If
            ' Bytes are divided by 1024 twice: 5,242,880 bytes shows as " 5.0Mb".
            If SyncSize <> 0 Then .btSync.Text &= String.Format(" {0:0.0}Mb", SyncSize / 1024 / 1024)
            If SyncTime.Day Then .btSync.Text &= String.Format(" {0}", SyncTime.ToShortTimeString)
        End With

    End Sub

    ''' <summary>
    ''' Stops the timer and sets SyncMode to None; with Wait, WaitAbort signals the running task to
    ''' stop and waits for it before the status is redrawn.
    ''' </summary>
    Public Sub DisableFolderSync(Wait As Boolean)

        MainFrm.StatusGlobal = "Pausing folder sync..."
        MainFrm.btSync.Enabled = False
        tSync.Enabled = False
        SyncMode = SyncModeEnum.None
        If Wait Then WaitAbort()
        ShowFolderSyncStatus(UserEnabled)
        MainFrm.StatusGlobal = ""

    End Sub

    ''' <summary>
    ''' Starts a background run only when the account allows syncing, the user setting is on and
    ''' SyncMode is not None; True becomes -1 in the And, so the test is nonzero exactly when both
    ''' hold. Otherwise EndFolderSync just resets the timer and button.
    ''' </summary>
    Public Sub EnableFolderSync()

        If MngAccount.CheckFeatureValid("Syncing") Then
            If UserEnabled And SyncMode Then
                BGStartFolderSync()
            Else
                EndFolderSync()
            End If
        Else
            ShowSyncInvalid()
        End If
        MainFrm.btSync.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs on the sync task at the end of SyncFolders, or on the caller's thread when a run is
    ''' skipped; the folder size is measured on that thread and the screen updates go through
    ''' MainFrm.TryInvoke.
    ''' </summary>
    Public Sub EndFolderSync()

        SyncSize = FileMod.FolderSize(FileMod.SyncFolder(""))

        SyncTime = Now

        MainFrm.TryInvoke(Sub()

                              ArchiveMod.ArchiveSyncEnd()

                              TrailMod.TrailSyncEnd()

                              FolderSync.TransferSyncEnd()

                              Prg.Caption = ""
                              ' 30000 ms gives the 30-second gap between runs; the timer is
                              ' re-enabled only while the user setting is on.
                              tSync.Interval = 30000
                              tSync.Enabled = UserEnabled
                              ShowFolderSyncStatus(UserEnabled)
                              SyncStatus = ""

                          End Sub)

    End Sub

    ''' <summary>
    ''' Converts the first 18 characters of a name, the width of the UTC file time these files start
    ''' with, into a date. A name that does not start with digits fails conversion and gets
    ''' tomorrow, which is never before the 28-day cutoff, so such files are never moved.
    ''' </summary>
    Private Function FileTimeUtc(File As String) As Date

        Try
            FileTimeUtc = Date.FromFileTimeUtc(File.Substring(0, Math.Min(18, File.Length)))
        Catch ex As Exception
            FileTimeUtc = Today.AddDays(1)
        End Try

    End Function

    ''' <summary>
    ''' Reports the opposite of the sync drive's Connected flag.
    ''' </summary>
    Public ReadOnly Property FolderSyncError As Boolean
        Get
            Return Not Sync.Connected
        End Get
    End Property

    ''' <summary>
    ''' Only a Nothing remote list counts as failure; callers then report "List Error" and transfer
    ''' nothing in either direction.
    ''' </summary>
    Private Function GetFileList(ByRef Local As String(), ByRef Remote As String(),
                                 Folder As String, Match As String) As Boolean

        Local = FileMod.GetFileNames(Folder, Match, "")
        Remote = Sync.GetFiles(Match, "* (*).*")
        GetFileList = (Remote IsNot Nothing)

    End Function

    Private Structure FileStruct
        Dim Name As String
        Dim DateTime As DateTime
    End Structure

    ''' <summary>
    ''' Adds every other PC's name, skipping this PC's own sync name; returns False, the function's
    ''' default, when validation fails or no other PC is found.
    ''' </summary>
    Public Function ListSyncUsers(Combo As TSComboBox) As Boolean

        If CheckSyncValid() = False Then Exit Function

        For Each User In UserList
            If User.Name <> Gbl.SyncUser Then Combo.Items.Add(User.Name)
        Next

        If Combo.Items.Count Then
            Return True
        Else
            Msg.Show("Cannot find any other PCs to transfer records out", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Function

    ''' <summary>
    ''' Reads a DeleteStruct written by BGWriteSyncRemove on another PC and removes its listed
    ''' archive records and trail entries here.
    ''' </summary>
    Public Sub MergeRemoveFile(File As String)

        Dim Remove = ReadSerial(File)
        Dim Delete As DeleteStruct
        If Remove Is Nothing Then
            Delete = Nothing
        Else
            Delete = CType(Remove, DeleteStruct)
        End If
        RemoveFromArchive(Delete.Luid.SplitBar)
        RemoveFromTrail(Delete.TrailID.SplitBar)

    End Sub

    ''' <summary>
    ''' Moves local files stamped more than 28 days before today into a year-month subfolder of
    ''' Root: a file stamped 40 days ago moves, one stamped 10 days ago stays. LastFolder avoids
    ''' creating the same folder again for consecutive files of one month.
    ''' </summary>
    Private Sub MoveLocalFiles(ByRef Files() As String, Root As String)
        On Error GoTo Err_

        Dim Cutoff = Today.AddDays(-28)
        Dim FileTime As Date
        Dim Folder As String
        Dim LastFolder As String = ""
        Dim FromFile As String
        Dim ToFile As String

        SyncStatus = "Moving local files..."

        For Each File In Files
            If AbortSync Then Exit Sub

            FileTime = FileTimeUtc(File)
            If FileTime < Cutoff Then
                Folder = Root & YearMonthName(FileTime)

                If Folder <> LastFolder Then
                    LastFolder = Folder
                    FileMod.CreateFolder(LastFolder)
                End If

                FromFile = Root & File
                ToFile = LastFolder & "\" & File

                If FileMod.MoveFile(FromFile, ToFile) = False Then
                    SyncStatus = "Local Move Error"
                End If
            End If
        Next
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' Same filing on the sync drive; an empty month name is logged with WriteFail instead of
    ''' moving the file to a path starting with a backslash.
    ''' </summary>
    Private Sub MoveRemoteFiles(Files() As String)
        On Error GoTo Err_

        Dim Cutoff = Today.AddDays(-28)
        Dim FileTime As Date
        Dim Folder As String
        Dim LastFolder As String = ""
        Dim ToFile As String

        SyncStatus = "Moving remote files..."

        For Each File In Files
            If AbortSync Then Exit Sub

            FileTime = FileTimeUtc(File)
            If FileTime < Cutoff Then
                Folder = YearMonthName(FileTime)
                If Folder <> LastFolder Then
                    LastFolder = Folder
                    Sync.CreateDir(LastFolder)
                End If
                If LastFolder > "" Then
                    ToFile = LastFolder & "\" & File
                    Sync.Move(File, ToFile)
                Else
                    SyncStatus = "Move Error"
                    WriteFail(File)
                End If
            End If
        Next
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' Pulls incoming items out of the local transfer folder: record files are appended to the
    ''' pending transfer file and deleted, label images go to the print folder, and anything else is
    ''' treated as a custom file for an invoice item key.
    ''' </summary>
    Private Sub MoveTransferFiles()
        On Error GoTo Err_

        ' Outgoing names start with the sender's sync name, so "*_name_*" with this PC's name
        ' matches items addressed here.
        Dim Files() = FileMod.GetFileNames(Gbl.LocalTransfer, "*_" & Gbl.SyncUser & "_*", "")
        If Files.Count = 0 Then Exit Sub

        Dim Records = RecordMod.ReadRecords(FileMod.TransFile)
        For Each File In Files

            Dim FilePath = Gbl.LocalTransfer & File

            If CompareMod.Like(File, "*.records") Then
                Records.Append(RecordMod.ReadRecords(FilePath))
                FileMod.DeleteFile(FilePath)

            ElseIf CompareMod.Like(File, "*_###.png") Then
                ' Labels are sent as sender_recipient_file, so a limit of three parts keeps the
                ' whole file name, underscores included, as the last part.
                FileMod.MoveFile(FilePath, FileMod.PrintFolder & SplitStr(File, "_", 3, CompareMethod.Binary).Last)

            Else
                ' Custom files are sent as sender_recipient_key_file, so part 2 is the item key
                ' and the last part the file name.
                Dim Bits = SplitStr(File, "_", 4, CompareMethod.Binary)
                Dim CustomFolder = FileMod.CustomFolder & Bits(2)
                Dim CustomPath = CustomFolder & "\" & Bits.Last
                ' A key or name that resolves outside the custom folder, such as one containing
                ' "..\", is skipped and left in the transfer folder.
                Dim Inside = IsInsideFolder(FileMod.CustomFolder, CustomPath)
                If Not Inside Then Continue For
                FileMod.CreateFolder(CustomFolder)
                FileMod.MoveFile(FilePath, CustomPath)
            End If

        Next

        ' The combined list, earlier pending records plus new ones, replaces the transfer file
        ' that CheckTransferIn reads next.
        RecordMod.WriteRecords(FileMod.TransFile, Records)
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' The base gets exactly one trailing backslash so that "C:\Custom2\a" does not count as inside
    ''' "C:\Custom"; case is ignored, and any path GetFullPath rejects counts as outside.
    ''' </summary>
    Private Function IsInsideFolder(Folder As String, Path As String) As Boolean

        Try
            Dim Base = System.IO.Path.GetFullPath(Folder).TrimEnd("\"c) & "\"
            Dim Full = System.IO.Path.GetFullPath(Path)
            Return Full.StartsWith(Base, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The link id "transfer" comes from the notification HTML built in CheckTransferIn; any other
    ''' click just clears the flash and closes the bar.
    ''' </summary>
    Public Sub NotifyTransferIn(ByVal Sender As Object, e As NotifyEventArgs)

        If e.Id = "transfer" Then
            ConfirmTransferIn()
            Exit Sub
        End If

        e.ClearFlash = True
        e.CloseBar = True

    End Sub

    ''' <summary>
    ''' Each user file holds "name:id:filetime" and is named by that PC's serial; files with fewer
    ''' than two fields are skipped, and a missing third field leaves Last at its default date. The
    ''' list is then sorted by name through UserStruct.CompareTo.
    ''' </summary>
    Private Sub ReadSyncUsers()

        UserList.Clear()
        Dim UserPaths = FileMod.GetFilePaths(Gbl.LocalSystem, "*.user", "", True)
        For Each UserPath In UserPaths
            Dim Bits = FileMod.ReadText(UserPath).Split(":")
            If Bits.Count > 1 Then
                Dim User As UserStruct
                User.Serial = System.IO.Path.GetFileNameWithoutExtension(UserPath)
                User.Name = Bits(0)
                User.Id = Bits(1)
                ' The third field is written with ToFileTime by SaveSyncUser and EditSyncNames, so
                ' FromFileTime reads it back in local time.
                If Bits.Count > 2 Then User.Last = DateTime.FromFileTime(Bits(2))
                UserList.Add(User)
            End If
        Next
        UserList.Sort()

    End Sub

    ''' <summary>
    ''' Ordered by Name alone, using String.CompareTo, which is culture-sensitive.
    ''' </summary>
    Private Structure UserStruct
        Implements IComparable(Of UserStruct)
        Dim Serial As String
        Dim Name As String
        Dim Id As String
        Dim Last As Date

        Public Function CompareTo(other As UserStruct) As Integer Implements IComparable(Of UserStruct).CompareTo
            Return Name.CompareTo(other.Name)
        End Function
    End Structure

    ''' <summary>
    ''' The file is named by the registration serial through SyncUserPath and stamped with the
    ''' current time, which ShowLastSync on each PC shows as this PC's last sync.
    ''' </summary>
    Friend Sub SaveSyncUser()

        Dim Name = Ini.Str("Sync", "Name", "")
        Dim Id As String = Ini.Str("System", "Ident", "")
        FileMod.WriteText(SyncUserPath, $"{Name}:{Id}:{Now.ToFileTime}")

    End Sub

    ''' <summary>
    ''' Edits the PC names of the synced PCs (the older options' "Edit PC names"): one
    ''' "identifier=name" line for each PC's user file. A changed name is written to its user file
    ''' and sent to the sync folder; this PC's own also becomes its sync name.
    ''' </summary>
    Friend Sub EditSyncNames()

        ' Refreshing first makes the dialog list every PC currently on the sync drive.
        SyncUsers()
        ReadSyncUsers()
        Using Dlg As New SyntaxEditDlg
            Dlg.Text = "Edit PC names"
            Dlg.SHEdit.Language = SHEditor.shLanguage.shIniFile
            Dlg.SHEdit.Text = String.Join(vbCrLf, UserList.Select(Function(User) $"{User.Id}={User.Name}"))
            If Dlg.ShowDialog <> DialogResult.OK Then Exit Sub
            ' Only lines with exactly one "=" are used, and only PCs whose identifier matches and
            ' whose name differs are rewritten, keeping their serial, identifier and last time.
            For Each Line In Dlg.SHEdit.Text.SplitLines
                Dim Part = Line.Split("="c)
                For Each User In UserList.Where(Function(U) Part.Length = 2 AndAlso U.Id = Part(0) AndAlso U.Name <> Part(1))
                    Dim UserPath = $"{Gbl.LocalSystem}{User.Serial}.user"
                    FileMod.WriteText(UserPath, $"{Part(1)}:{User.Id}:{User.Last.ToFileTime}")
                    ' Renaming this PC also changes Gbl.SyncUser, which goes into the names of
                    ' every file it writes afterwards and into the transfer name patterns.
                    If UserPath = SyncUserPath Then
                        Ini.Str("Sync", "Name") = Part(1)
                        Gbl.SyncUser = Part(1)
                    End If
                    If Sync.Connect("system") Then Sync.ToDrive(UserPath, FileMod.FilePart(UserPath))
                Next
            Next
        End Using

    End Sub

    ''' <summary>
    ''' Lists each known PC with its last recorded sync time, from UserList as last read.
    ''' </summary>
    Public Sub ShowLastSync()
        Dim Rows As String = ""
        For Each User In UserList
            Rows &= String.Format("{0}: {1}<br>", User.Name, User.Last.ToNamedDays)
        Next
        NotificationMod.AddNotifyItem("syncing", "!Last Folder Sync", Rows, NotificationMod.NotifyStatusEnum.Green, Nothing)
    End Sub

    ''' <summary>
    ''' Marshalled to the UI thread; stops the timer and disables the sync menu when the account
    ''' lacks the syncing feature.
    ''' </summary>
    Public Sub ShowSyncInvalid()

        MainFrm.TryInvoke(Sub()
                              tSync.Enabled = False
                              MainFrm.btSync.DropDown.Enabled = False
                              MainFrm.btSync.Image = My.Resources.sync_off
                              MainFrm.btSync.Text = ("Silver or Gold subscription is required for syncing")
                          End Sub)

    End Sub

    ''' <summary>
    ''' Called by each timer tick; always asks for every kind of sync.
    ''' </summary>
    Public Sub StartFolderSync()
        SyncMode = SyncModeEnum.All
        EnableFolderSync()
    End Sub

    ''' <summary>
    ''' Each Start routine checks for an abort, names the stage in the status bar and connects to
    ''' its own subfolder before exchanging files; a failed connection only sets the status, so
    ''' SyncFolders still runs the remaining stages.
    ''' </summary>
    Public Sub StartSyncInvoice()

        If AbortSync Then Exit Sub
        SyncStatus = "Checking invoices..."
        If Sync.Connect("invoice") Then
            SyncInvoiceFiles()
        Else
            SyncStatus = ("Connect Error")
        End If

    End Sub

    Public Sub StartSyncRemove()

        If AbortSync Then Exit Sub
        SyncStatus = "Checking removed..."
        If Sync.Connect("remove") Then
            SyncRemoveFiles()
        Else
            SyncStatus = ("Connect Error")
        End If

    End Sub

    Public Sub StartSyncTransfer()

        If AbortSync Then Exit Sub
        SyncStatus = "Checking transfer..."
        If Sync.Connect("transfer") Then
            SyncTransferFiles()
        Else
            SyncStatus = ("Connect Error")
        End If

    End Sub

    Public Sub StartSyncUpdate()

        If AbortSync Then Exit Sub

        SyncStatus = "Checking updates..."
        If Sync.Connect("update") Then SyncUpdateFiles()

    End Sub

    Public Sub SyncArchive()

        If AbortSync Then Exit Sub

        SyncStatus = "Checking archive..."
        If Sync.Connect("archive") Then SyncArchiveFiles()

    End Sub

    Private ReadOnly Property SyncArchiveFile As String
        Get
            Return Gbl.LocalArchive & Now.ToFileTimeUtc & "_" & Gbl.SyncUser & ".records"
        End Get
    End Property

    ''' <summary>
    ''' Two-way exchange by file name: names only on this PC are uploaded, names only on the drive
    ''' are downloaded into the same local folder and merged. The downloaded copy keeps its name, so
    ''' the next run finds it on both sides and neither sends nor merges it again. Files older than
    ''' 28 days are then filed into month folders on both sides.
    ''' </summary>
    Private Sub SyncArchiveFiles()
        On Error GoTo Err_

        Dim LocalFiles(-1) As String
        Dim RemoteFiles(-1) As String
        Dim SyncFiles(-1) As String

        If AbortSync Then Exit Sub

        ' get lists of files on drive and computer

        If GetFileList(LocalFiles, RemoteFiles, Gbl.LocalArchive, "*.records") Then

            ' get files to send to sync drive

            SyncFiles = SyncList(LocalFiles, RemoteFiles)
            Sync.Start(SyncFiles.Length, "Export archive")

            ' copy files to sync drive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToDrive(Gbl.LocalArchive & File, File)
            Next

            If AbortSync Then Exit Sub

            ' get files to retrieve from drive

            SyncFiles = SyncList(RemoteFiles, LocalFiles)
            Sync.Start(SyncFiles.Length, "Import archive")

            ' copy file from sync drive and merge into archive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToLocal(File, Gbl.LocalArchive & File)
                MergeArchiveRecords(Gbl.LocalArchive & File)
                ' Both flags are set per merged file, so they stay False when nothing new arrived.
                SyncTrailChanged = True
                SyncArchiveChanged = True
            Next

            ' move older update files from sync drive

            SyncMoveFiles(Gbl.LocalArchive, "*.records")

        Else
            SyncStatus = ("List Error")
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    Private ReadOnly Property SyncExpressFile As String
        Get
            Return Gbl.LocalExpress & Now.ToFileTimeUtc & "_" & Gbl.SyncUser & ".express"
        End Get
    End Property

    ''' <summary>
    ''' Runs on a background task in a fixed order: archive records, updates, then removes, invoices
    ''' and transfers; EndFolderSync runs last even after an abort, and Running is then cleared so
    ''' BGStartFolderSync can start the next run.
    ''' </summary>
    Private Sub SyncFolders()
        On Error GoTo Err_

        Running.Waiting = True
        SyncTrailChanged = False
        SyncArchiveChanged = False
        SyncOrdersChanged = False

        MainFrm.TryInvoke(Sub()
                              tSync.Enabled = False
                              MainFrm.btSync.Image = My.Resources.sync_busy
                          End Sub)

        ' SyncMode is a bit set: with Records (1), 1 And 1 runs the archive stage, 1 And 2 skips
        ' updates, and 1 And 3 is nonzero so removes, invoices and transfers still run; those are
        ' skipped only when SyncMode is None.
        If SyncMode And SyncModeEnum.Records Then
            SyncArchive()
        End If

        If SyncMode And SyncModeEnum.Updates Then
            StartSyncUpdate()
        End If

        If SyncMode And SyncModeEnum.All Then
            StartSyncRemove()
            StartSyncInvoice()
            StartSyncTransfer()
        End If

        EndFolderSync()

        Running.Waiting = False

        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' Set to All by StartFolderSync and to None by DisableFolderSync; All equals Records Or
    ''' Updates.
    ''' </summary>
    Friend SyncMode As SyncModeEnum

    Public Enum SyncModeEnum
        None = 0
        Records = 1
        Updates = 2
        All = 3
    End Enum

    ''' <summary>
    ''' Same exchange as archive files, with each imported invoice merged into orders.
    ''' </summary>
    Private Sub SyncInvoiceFiles()
        On Error GoTo Err_

        Dim LocalFiles(-1) As String
        Dim RemoteFiles(-1) As String
        Dim SyncFiles() As String

        If GetFileList(LocalFiles, RemoteFiles, Gbl.LocalInvoice, "*.invoice") Then

            ' get files to send to sync drive

            SyncFiles = SyncList(LocalFiles, RemoteFiles)
            Sync.Start(SyncFiles.Length, "Export invoice")

            ' copy files to sync drive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToDrive(Gbl.LocalInvoice & File, File)
            Next

            If AbortSync Then Exit Sub

            ' get files to retrieve from drive

            SyncFiles = SyncList(RemoteFiles, LocalFiles)
            Sync.Start(SyncFiles.Length, "Import invoice")

            ' copy file from sync drive and merge into orders

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToLocal(File, Gbl.LocalInvoice & File)
                OrdersTab.MergeOrderUpdate(Gbl.LocalInvoice & File)
                SyncOrdersChanged = True
            Next

            ' move older invoice files from sync drive

            SyncMoveFiles(Gbl.LocalInvoice, "*.invoice")

        Else
            SyncStatus = ("List Error")
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' Returns names in FromList that are missing from ToList, compared exactly and
    ''' case-sensitively. Example: local {a, b} and remote {b, c} give {a} to upload and, with the
    ''' lists swapped, {c} to download.
    ''' </summary>
    Private Function SyncList(FromList() As String, ToList() As String) As String()

        Dim List As New List(Of String)
        For Each File In FromList
            If ToList.Contains(File) = False Then List.Add(File)
        Next
        Return List.ToArray

    End Function

    ''' <summary>
    ''' Drive files are filed first, then local ones, with an abort check between each step.
    ''' </summary>
    Private Sub SyncMoveFiles(Folder As String, Match As String)

        If AbortSync Then Exit Sub

        Dim RemoteFiles() = Sync.GetFiles(Match, "")
        If AbortSync Then Exit Sub

        MoveRemoteFiles(RemoteFiles)
        If AbortSync Then Exit Sub

        Dim LocalFiles() = FileMod.GetFileNames(Folder, Match, "")
        If AbortSync Then Exit Sub

        MoveLocalFiles(LocalFiles, Folder)

    End Sub

    ''' <summary>
    ''' Same exchange for delete files; each imported one removes the listed records from this PC's
    ''' archive and trail.
    ''' </summary>
    Private Sub SyncRemoveFiles()
        On Error GoTo Err_

        Dim LocalFiles(-1) As String
        Dim RemoteFiles(-1) As String
        Dim SyncFiles() As String

        If GetFileList(LocalFiles, RemoteFiles, Gbl.LocalRemove, "*.remove") Then

            ' get files to send to sync drive

            SyncFiles = SyncList(LocalFiles, RemoteFiles)
            Sync.Start(SyncFiles.Length, "Export remove")

            ' copy files to sync drive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToDrive(Gbl.LocalRemove & File, File)
            Next

            If AbortSync Then Exit Sub

            ' get files to retrieve from drive

            SyncFiles = SyncList(RemoteFiles, LocalFiles)
            Sync.Start(SyncFiles.Length, "Import remove")

            ' copy file from sync drive and remove the records

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToLocal(File, Gbl.LocalRemove & File)
                MergeRemoveFile(Gbl.LocalRemove & File)
                SyncTrailChanged = True
                SyncArchiveChanged = True
            Next

            ' move older remove files from sync drive

            SyncMoveFiles(Gbl.LocalRemove, "*.remove")

        Else
            SyncStatus = ("List Error")
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    Private ReadOnly Property SyncSplitsFile As String
        Get
            Return Gbl.LocalSplit & Now.ToFileTimeUtc & "_" & Gbl.SyncUser & ".split"
        End Get
    End Property

    ''' <summary>
    ''' Write-only; forwards stage names and errors to the main form's status text.
    ''' </summary>
    Private WriteOnly Property SyncStatus As String
        Set(value As String)
            MainFrm.StatusGlobal = value
        End Set
    End Property

    ''' <summary>
    ''' Transfers hand off by renaming rather than by comparing lists. Files this PC sends start
    ''' with its own name; after a successful upload the local copy gets ".success" so it is not
    ''' sent again. Files addressed here are downloaded and renamed to ".success" on the drive,
    ''' telling the sender they arrived; the sender's next run then deletes those drive files and
    ''' its own matching local copies.
    ''' </summary>
    Private Sub SyncTransferFiles()
        On Error GoTo Err_

        Dim LocalFiles() = FileMod.GetFileNames(Gbl.LocalTransfer, String.Format("{0}_*", Gbl.SyncUser), "*.success")

        Sync.Start(LocalFiles.Length, "Export transfer")
        For Each File In LocalFiles
            If AbortSync Then Exit Sub
            If Sync.ToDrive(Gbl.LocalTransfer & File, File) Then
                FileMod.RenameFile(Gbl.LocalTransfer & File, File & ".success")
            End If
        Next

        ' LocalFiles is reused here to hold the drive listing.
        LocalFiles = Sync.GetFiles(String.Format("*_{0}_*", Gbl.SyncUser), "*.success")

        Sync.Start(LocalFiles.Length, "Import transfer")
        For Each File In LocalFiles
            If AbortSync Then Exit Sub
            If Sync.ToLocal(File, Gbl.LocalTransfer & File) Then
                Sync.Rename(File, File & ".success")
            End If
        Next

        ' Both copies now share the name original plus ".success", so one name deletes both.
        LocalFiles = Sync.GetFiles(String.Format("{0}_*.success", Gbl.SyncUser), "")
        For Each File In LocalFiles
            If AbortSync Then Exit Sub
            Sync.Delete(File)
            FileMod.DeleteFile(Gbl.LocalTransfer & File)
        Next
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    Private ReadOnly Property SyncUpdateFile As String
        Get
            Return Gbl.LocalUpdate & Now.ToFileTimeUtc & "_" & Gbl.SyncUser & ".update"
        End Get
    End Property

    ''' <summary>
    ''' Same exchange for update files, each merged into the archive.
    ''' </summary>
    Private Sub SyncUpdateFiles()
        On Error GoTo Err_

        Dim LocalFiles(-1) As String
        Dim RemoteFiles(-1) As String
        Dim SyncFiles(-1) As String

        If AbortSync Then Exit Sub

        ' get lists of files on drive and computer

        If GetFileList(LocalFiles, RemoteFiles, Gbl.LocalUpdate, "*.update") Then

            ' get files to send to sync drive

            SyncFiles = SyncList(LocalFiles, RemoteFiles)
            Sync.Start(SyncFiles.Length, "Export update")

            ' copy files to sync drive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToDrive(Gbl.LocalUpdate & File, File)
            Next

            If AbortSync Then Exit Sub

            ' get files to retrieve from drive

            SyncFiles = SyncList(RemoteFiles, LocalFiles)
            Sync.Start(SyncFiles.Length, "Import update")

            ' copy file from sync drive and merge into archive

            For Each File In SyncFiles
                If AbortSync Then Exit Sub
                Sync.ToLocal(File, Gbl.LocalUpdate & File)
                MergeArchiveUpdate(Gbl.LocalUpdate & File)
                SyncTrailChanged = True
                SyncArchiveChanged = True
            Next

            ' move older update files from sync drive

            SyncMoveFiles(Gbl.LocalUpdate, "*.update")

        Else
            SyncStatus = "List Error"
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    Private ReadOnly Property SyncUserPath As String
        Get
            Return String.Format("{0}{1}.user", Gbl.LocalSystem, MngAccount.RegStatus.Serial)
        End Get
    End Property

    ''' <summary>
    ''' Writes and uploads this PC's user file, then downloads every user file on the drive; if the
    ''' connection fails, only the local file is refreshed.
    ''' </summary>
    Public Sub SyncUsers()

        SaveSyncUser()
        If Sync.Connect("system") Then
            Sync.ToDrive(SyncUserPath, FileMod.FilePart(SyncUserPath))
            For Each File In Sync.GetFiles("*.user", "")
                Sync.ToLocal(File, Gbl.LocalSystem & File)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies or moves each record's labels, documents and custom item files into the transfer
    ''' folder, prefixed with TransferRoot and an underscore so MoveTransferFiles on the recipient
    ''' can split the name apart; custom files also carry the item key. Labels and documents are
    ''' numbered from 1.
    ''' </summary>
    Private Sub TransferAssetsOut(Records() As RecordMod.RecordStruct, Copy As Boolean)
        On Error GoTo Err_

        For Each Record In Records

            For i = 1 To Record.Carrier.LabelCount

                Dim LabelPath = Record.Carrier.Label(i)
                Dim LabelFile = System.IO.Path.GetFileName(LabelPath)

                If Copy Then
                    FileMod.CopyFile(LabelPath, TransferRoot & "_" & LabelFile)
                Else
                    FileMod.MoveFile(LabelPath, TransferRoot & "_" & LabelFile)
                End If

            Next

            For i = 1 To Record.Carrier.DocumentCount

                Dim DocPath = Record.Carrier.DocumentPath(i)
                Dim DocFile = System.IO.Path.GetFileName(DocPath)

                If Copy Then
                    FileMod.CopyFile(DocPath, TransferRoot & "_" & DocFile)
                Else
                    FileMod.MoveFile(DocPath, TransferRoot & "_" & DocFile)
                End If

            Next

            For Each Item In Record.Invoice.Items

                Dim Folder = FileMod.CustomFolder & Item.Key & "\"
                If FileMod.FolderExists(Folder) Then

                    For Each Custom In FileMod.GetFileNames(Folder, "*", "")

                        If Copy Then
                            FileMod.CopyFile(Folder & Custom, TransferRoot & "_" & Item.Key & "_" & Custom)
                        Else
                            FileMod.MoveFile(Folder & Custom, TransferRoot & "_" & Item.Key & "_" & Custom)
                        End If

                    Next

                End If

            Next

        Next
        Exit Sub

Err_:
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' Sets TransferRoot as a side effect; the returned name adds the current UTC file time, giving
    ''' sender_recipient_time.records in the local transfer folder.
    ''' </summary>
    Private Function TransferPath(SendTo As String) As String

        TransferRoot = String.Format("{0}{1}_{2}", Gbl.LocalTransfer, Gbl.SyncUser, SendTo)
        Return String.Format("{0}_{1}.records", TransferRoot, Now.ToFileTimeUtc)

    End Function

    ''' <summary>
    ''' TransferPath runs inside the WriteRecords call, so TransferRoot is set before
    ''' TransferAssetsOut uses it. With the "Remove" setting on, its default, records leave the
    ''' current list and their files are moved; otherwise they stay and the files are copied.
    ''' </summary>
    Public Sub TransferRecordsOut(Records() As RecordMod.RecordStruct, SendTo As String)

        RecordMod.WriteRecords(TransferPath(SendTo), Records)
        Ini.Str("Transfer Records", "Recipient", "") = SendTo

        If Ini.Bool("Transfer Records", "Remove", True) Then
            RecordTab.RemoveFromCurrent(Records)
            TransferAssetsOut(Records, False)
        Else
            TransferAssetsOut(Records, True)
        End If

    End Sub

    ''' <summary>
    ''' Called from inside EndFolderSync's TryInvoke block after the transfer stage has downloaded
    ''' its files.
    ''' </summary>
    Public Sub TransferSyncEnd()
        MoveTransferFiles()
        CheckTransferIn()
        ShowLastSync()
    End Sub

    Private ReadOnly Property UserEnabled As Boolean
        Get
            Return Ini.Bool("Sync", "Enabled", False)
        End Get
    End Property

    ''' <summary>
    ''' Signals the running task through AbortSync and waits with WaitFinish(10), then clears the
    ''' flag so the next run is not stopped at once.
    ''' </summary>
    Private Sub WaitAbort()

        Cursor.Current = Cursors.WaitCursor
        If Running.Waiting Then
            MainFrm.btSync.ToolTipText = "Pausing sync..."
            AbortSync = True
            Running.WaitFinish(10)
            AbortSync = False
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes synchronously, unlike the BG writers, which use WriteSerialAsync.
    ''' </summary>
    Public Sub WriteSyncExpress(Records() As RecordMod.RecordStruct)

        FileMod.WriteSerial(SyncExpressFile, Records)

    End Sub

End Module
