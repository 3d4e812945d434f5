Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Dialogs

Module Updates

    Friend Restart As Boolean

    ''' <summary>
    ''' Runs the check on a thread-pool task, so the caller doesn't wait for the download.
    ''' </summary>
    Public Sub BGCheckProgramUpdate()

        Threading.Tasks.Task.Run(Sub() Call CheckForUpdate())

    End Sub

    Public Sub CallRestart()

        Dim strArgs As String = ""

        ' The "restart" argument is passed only after RestartNow has set the flag.
        If Restart Then strArgs = "restart"

        Process.Start($"{ExeFolder}Restart.exe", strArgs)

    End Sub

    Public Sub CheckForUpdate()

        Dim NewVersion As String = UpdateVersion()
        Dim NewVersionLong As Long = VLong(NewVersion)

        ' Downloads only when the advertised version is newer than both the running program and
        ' the last installer fetched, so the same update isn't downloaded twice.
        If VLong(NewVersion) > PPVersionLong And NewVersionLong > DownloadVersion Then

            Dim strFile As String = $"{TempFolder}update.exe"

            If DownloadFile("https://vendor.example/updates/update.exe", strFile) Then

                ' Recorded only after a successful download, so a failed download is tried again
                ' on the next check.
                DownloadVersion = NewVersionLong

            End If

        End If

    End Sub

    Public Sub DownloadPreview()

        Dim strFile As String = $"{TempFolder}preview.exe"

        If DownloadFile("https://vendor.example/updates/preview.exe", strFile) Then

            Msg.Show("Preview downloaded, please close Packing Partner to install", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

        Else

            Msg.Show("Error downloading preview installer", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")

        End If

    End Sub

    ''' <summary>
    ''' Stored in the ini file under System/Update, with 0 when the entry is absent.
    ''' </summary>
    Public Property DownloadVersion As Long
        Get
            Return Ini.Lng("System", "Update", 0L)
        End Get
        Set(value As Long)
            Ini.Lng("System", "Update", 0L) = value
        End Set
    End Property

    Public Function IsLaterVersion(NewVersion As String) As Boolean

        Return VLong(NewVersion) > PPVersionLong

    End Function

    Public Function PreviewVersion() As String

        Dim DLInfo As String = DownloadText("https://vendor.example/updates/preview.txt")

        ' Returns the text between VERSION " and the next quote in the downloaded info.
        Return DLInfo.Mid("VERSION """, """")

    End Function

    Public Sub RestartNow()

        Restart = True

        ' Sets the flag that CallRestart reads, then asks the main window to close.
        CurrentProcess.CloseMainWindow()

    End Sub

    Public Sub ShowUpdateHistory()

        Process.Start("https://vendor.example/forum/viewtopic.php?id=642")

    End Sub

    Public Function UpdateVersion() As String

        Dim DLInfo As String = DownloadText("https://vendor.example/updates/update.txt")

        Return DLInfo.Mid("VERSION """, """")

    End Function

    Public Function VLong(Version As String) As Long

        Dim VSplit As String() = Version.Split(".")

        If VSplit.Length = 4 Then

            Return VSplit(0) * 10000000 + VSplit(1) * 100000 + VSplit(3)

        Else

            Return 0

        End If

    End Function

End Module
