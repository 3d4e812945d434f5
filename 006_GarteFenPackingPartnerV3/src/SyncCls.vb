''' <summary>
''' Keeps one current remote folder path and resolves every file operation against it. Connect sets
''' that path from the remote root, a path starting with a backslash, ".." or a name relative to the
''' current folder, then proves the folder is writable. The other methods prepend the stored path,
''' so Connect should run before them.
''' </summary>
Public Class SyncCls

    ' *******************************************************************************
    ' PP-Sync.SyncCls
    ' Manages sync with network folders
    ' *******************************************************************************

    Private NetFolder As String

    Friend ReadOnly Property Connected() As Boolean
        Get
            ' Tests the remote root, not the folder chosen by Connect.
            Return FolderExists(Gbl.RemoteRoot)
        End Get
    End Property

    Friend Function Connect(Optional Folder As String = "") As Boolean
        ' Any exception, including one thrown inside ConnectNet, skips to the next statement, so a
        ' failed write probe makes Connect return False.
        On Error Resume Next

        If Folder = "" Then
            NetFolder = RootFolder
        ElseIf Folder.StartsWith("\") Then
            NetFolder = RootFolder & Folder.Substring(1)
        ElseIf Folder = ".." Then
            NetFolder = UpFolder(NetFolder)
        Else
            ' Relative names are appended directly; the current path already ends with a backslash
            ' from the normalisation below.
            NetFolder &= Folder
        End If

        ' Forward slashes become backslashes and trailing backslashes collapse to one, so "a/b"
        ' and "a\b\\" both become "a\b\".
        NetFolder = NetFolder.Replace("/", "\").TrimEnd("\"c) & "\"

        Return ConnectNet(NetFolder)

    End Function

    Private ReadOnly Property UpFolder(Folder As String) As String
        Get
            Dim Trimmed As String = Folder.TrimEnd("\"c)
            Dim Pos As Integer = Trimmed.LastIndexOf("\"c)
            ' For "\\srv\share\a\" this gives "\\srv\share\"; with no backslash past index 0 the
            ' path stays unchanged.
            If Pos > 0 Then Trimmed = Trimmed.Substring(0, Pos)
            Return Trimmed & "\"
        End Get
    End Property

    Private ReadOnly Property RootFolder() As String
        Get
            Return Gbl.RemoteRoot
        End Get
    End Property

    Private Function ConnectNet(Folder As String) As Boolean
        If Not FolderExists(Folder) Then CreateFolder(Folder)
        ' Writing and deleting an empty file checks write access, not just existence.
        Dim TestFile As String = Folder & "test.txt"
        IO.File.WriteAllText(TestFile, "")
        If IO.File.Exists(TestFile) Then
            IO.File.Delete(TestFile)
            ConnectNet = True
        Else
            WriteFail(Folder)
        End If
    End Function

    Friend Function CreateDir(Name As String) As Boolean
        Return CreateFolder(NetFolder & Name)
    End Function

    Friend Function Move(OldFile As String, NewFile As String) As Boolean
        Return MoveFile(NetFolder & OldFile, NetFolder & NewFile)
    End Function

    Friend Function Upload(Local As String, Remote As String) As Boolean
        Return CopyFile(Local, NetFolder & Remote, True)
    End Function

    ''' <summary>
    ''' Runs the same copy as Upload but discards the result.
    ''' </summary>
    Friend Sub UploadAsync(Local As String, Remote As String)
        CopyFile(Local, NetFolder & Remote, True)
    End Sub

    Friend Function Download(Remote As String, Local As String) As Boolean
        Return CopyFile(NetFolder & Remote, Local, True)
    End Function

    Friend Function Delete(File As String) As Boolean
        Return DeleteFile(NetFolder & File)
    End Function

    Friend Function Rename(OldFile As String, NewFile As String) As Boolean
        ' Only the old name is joined to the current folder; NewFile is passed as given.
        Return RenameFile(NetFolder & OldFile, NewFile)
    End Function

    Friend Function Write(File As String, Text As String) As Boolean
        Return WriteText(NetFolder & File, Text)
    End Function

    Friend Function Read(File As String) As String
        Return ReadText(NetFolder & File)
    End Function

    Friend Function GetFiles(Include As String, Optional Exclude As String = "") As String()
        Return GetFileNames(NetFolder, Include, Exclude)
    End Function

    Friend Function GetFolders() As String()
        Return GetFolderNames(NetFolder)
    End Function

End Class
