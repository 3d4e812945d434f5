''' <summary>
''' Runs file operations against a sync folder below Gbl.RemoteRoot. Connect sets that folder and
''' must be called first, since every method joins its names onto SyncFolder. Start sets a title and
''' a total, and each ToDrive or ToLocal copy then shows "title index:total" in the main form's
''' status and advances the index.
''' </summary>
Friend Class SyncDriveCls
    Private SyncFolder As String
    Private Count As Integer
    Private Index As Integer
    Private Title As String

    Public Function Connect(Optional ByVal Folder As String = "") As Boolean
        ' SyncFolder is the remote root followed by Folder passed through PathEnd; the result is
        ' whether CreateFolder succeeded for it.
        SyncFolder = String.Format("{0}{1}", Gbl.RemoteRoot, PathEnd(Folder))
        Return CreateFolder(SyncFolder)
    End Function

    Public ReadOnly Property Connected() As Boolean
        Get
            ' Checks only the remote root, not the folder chosen in Connect.
            Return FolderExists(Gbl.RemoteRoot)
        End Get
    End Property

    Public Function CreateDir(ByVal Name As String) As Boolean
        Return FileMod.CreateFolder(SyncFolder & Name)
    End Function

    Public Function Delete(ByVal File As String) As Boolean
        Return DeleteFile(SyncFolder & File)
    End Function

    Public Function GetFiles(ByVal Include As String, Optional ByVal Exclude As String = "") As String()
        Return FileMod.GetFileNames(SyncFolder, Include, Exclude)
    End Function

    Public Function Move(ByVal OldFile As String, ByVal NewFile As String) As Boolean
        Return MoveFile(SyncFolder & OldFile, SyncFolder & NewFile)
    End Function

    Public Function Rename(ByVal OldFile As String, ByVal NewFile As String) As Boolean
        ' Only the old name gets the folder prefix; the new name goes to RenameFile as given.
        Return RenameFile(SyncFolder & OldFile, NewFile)
    End Function

    Public Sub Start(ByVal Max As Integer, ByVal Text As String)
        Title = Text
        Count = Max
        Index = 1
    End Sub

    Public Function ToDrive(ByVal Local As String, ByVal Remote As String) As Boolean
        ToDrive = CopyFile(Local, SyncFolder & Remote)
        ' The status is updated whether or not the copy succeeded: after Start(3, "Upload") the
        ' first copy shows "Upload 1:3".
        MainFrm.StatusGlobal = String.Format("{0} {1}:{2}", Title, Index, Count)
        Index += 1
    End Function

    Public Function ToLocal(ByVal Remote As String, ByVal Local As String) As Boolean
        ToLocal = CopyFile(SyncFolder & Remote, Local)
        ' The counter is shared with ToDrive, so mixed calls after one Start count as one
        ' sequence.
        MainFrm.StatusGlobal = String.Format("{0} {1}:{2}", Title, Index, Count)
        Index += 1
    End Function
End Class
