' Checks the backup folder setting, suggests OneDrive through notification items, and decides at
' most once per clock hour whether to launch the separate backup program. CheckBackupFolder reads
' the OneDrive path from the registry into OneDriveFolder, which ChangeOneDrive uses later when
' the user clicks a link, so CheckBackupFolder has to run before a Change click can work.
' CheckLastBackup validates the folder, reads the write time of the folder for today's weekday,
' and passes that folder to StartBackup when the time is stale.
Imports System.ComponentModel
Module Backup

  Public ReadOnly Property BackupFolder As String
    Get
      Return Ini.Str("Backup", "Folder").PathEnd
    End Get
  End Property

  Private OneDriveFolder As String

  Private IsBackingUp As Boolean

  ''' <summary>
  ''' Handles link clicks from both OneDrive notices by their anchor id. By default the bar closes
  ''' and the item is removed; only a failed folder creation keeps the item, so the user can try
  ''' again.
  ''' </summary>
  Friend Sub ChangeOneDrive(Sender As Object, e As NotifyEventArgs)
    e.CloseBar = True
    e.RemoveItem = True
    Select Case e.Id
      Case "Launch"
        Process.Start("C:\Program Files\Microsoft OneDrive\OneDrive.exe")
      Case "Remove"
        Ini("Backup", "IgnoreOneDrive") = True
        Ini.SaveSettings()
      Case "Change"
        Dim Folder As String = $"{OneDriveFolder}\Packing Partner V3 Backup"
        If CreateFolder(Folder) Then
          Ini.Str("Backup", "Folder") = Folder
          Ini.SaveSettings()
          Msg.Show($"The new backup folder is: {Folder}")
        Else
          Msg.Show("Error creating the folder, the backup folder has not changed")
          e.RemoveItem = False
        End If
    End Select
  End Sub

  Friend Sub CheckBackupFolder()
    On Error GoTo errorhandler
    ' Once the user has chosen to ignore the notice, the registry is not read again.
    If Ini("Backup", "IgnoreOneDrive") Then Exit Sub
    GetOneDriveFolder()

    If OneDriveFolder > "" Then
      ' A backup folder already under the OneDrive path needs no notice; this match is
      ' case-sensitive.
      If BackupFolder.StartsWith(OneDriveFolder) Then Exit Sub
      AddNotifyItem("OneDrive", "System Backup", "OneDrive is recommended for backup, <a id=Change href=''>change the folder</a>  or <a id=Remove href=''>ignore this message</a>",
        NotificationMod.NotifyStatusEnum.red, AddressOf ChangeOneDrive)
    Else
      AddNotifyItem("OneDrive", "System Backup", "OneDrive is recommended for backup, <a id=Launch href=''>setup free account</a> or <a id=Remove href=''>ignore this message</a>",
        NotificationMod.NotifyStatusEnum.red, AddressOf ChangeOneDrive)
    End If
    Exit Sub
errorhandler:
    WriteError()
    ' Any error is logged and execution resumes at the next statement, so an error never reaches
    ' the caller.
    Resume Next
  End Sub

  Private Function CheckBackupValid(Folder As String) As Boolean
    ' Any path that contains LocalFolder anywhere is rejected, not only paths that start with it.
    ' Both notices use the id Backup and the same handler.
    If Folder.Contains(LocalFolder) Then
      AddNotifyItem("Backup", "System Backup", "System folder cannot be used for backup, <a id=folder href=''>please click to choose a new folder</a>",
       NotificationMod.NotifyStatusEnum.red, AddressOf SetBackupFolder)
      Return False

    ElseIf Not FolderExists(Folder) Then
      AddNotifyItem("Backup", "System Backup", "Backup folder cannot be found, <a id=folder href=''>please click to choose a new folder</a>",
       NotificationMod.NotifyStatusEnum.red, AddressOf SetBackupFolder)
      Return False
    Else
      Return True
    End If
  End Function

  Friend Sub CheckLastBackup()
    ' IsBackingUp blocks a second call while this one runs, and the Finally clears it even when a
    ' step throws.
    If IsBackingUp Then Exit Sub
    IsBackingUp = True
    Try
    Dim folder As String = BackupFolder

    If CheckBackupValid(folder) Then
      ' Appends the abbreviated day name, such as Mon on a Monday, so there is one folder for each
      ' weekday.
      folder &= Today.ToString("ddd")

      ' For a folder that does not exist yet, GetLastWriteTime returns a date in the year 1601,
      ' which fails the check below and starts a backup.
      Dim modified As Date = IO.Directory.GetLastWriteTime(folder)
      ' The date and the hour are compared. A folder last written at 10:15 today counts as current
      ' at 10:40 today, so no backup starts.
      If modified.Date <> Today OrElse modified.Hour <> Now.Hour Then
        StartBackup(folder)
      End If
      ' The time shown is the one read before any backup launched just now.
      ShowLastBackup(modified)
    End If
    Finally
    IsBackingUp = False
    End Try
  End Sub


  Private Sub GetOneDriveFolder()
    OneDriveFolder = ""
    Try
      ' If the key is absent, OpenSubKey returns Nothing and the member call below fails into the
      ' catch, which leaves OneDriveFolder empty.
      Using key As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\OneDrive")
        If key.GetValueNames.Contains("UserFolder") Then
          OneDriveFolder = key.GetValue("UserFolder").ToString
        End If
      End Using
    Catch ex As Exception
      WriteCatch(ex)
    End Try

  End Sub

  Friend Sub SetBackupFolder()
    Dim Folder As String = BackupFolder
    ' Folder starts as the current setting and holds the path that is saved after a confirmed
    ' dialog. Cancelling changes nothing and keeps the notice.
    If BrowseForFolder("Select Backup Folder", Folder) Then
      RemoveNotifyItem("Backup")
      Ini.Str("Backup", "Folder") = Folder.PathEnd
      Ini.SaveSettings()
    End If
  End Sub


  Private Sub ShowLastBackup(Last As Date)
    AddNotifyItem("backup", $"!Last Backup", Last.ToNamedDays, NotificationMod.NotifyStatusEnum.green)
  End Sub

  Private Sub StartBackup(Folder As String)

    ' The name has no .exe, which is how process names are reported, so no second backup program
    ' is launched while one is running.
    If Process.GetProcessesByName("packing partner backup").Count = 0 Then
      With New Process
        With .StartInfo
          .FileName = $"{ExeFolder}packing partner backup.exe"
          ' Quoting keeps a path with spaces together as one argument.
          .Arguments = Folder.QuoteD
          .CreateNoWindow = True
          .UseShellExecute = False
        End With
        .Start()
        WriteState("Backup launched")
      End With
    End If

  End Sub

End Module
