Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' The program's folders and files, and the file helpers the program reads and writes them with.
''' Every folder but AppFolder ends with a separator, so names are appended directly. The folders
''' are built with the system's separator, which native code (GDI+) needs; the "\" that callers
''' add for sub-folders is mapped by the runtime's IO layer.
''' </summary>
Public Module FileMod

  Private ReadOnly Sep As String = Path.DirectorySeparatorChar

#Region " Folders "
  ''' <summary>
  ''' The Packing Partner data folder in the user's application data, named like the program's
  ''' registry key.
  ''' </summary>
  Public ReadOnly Property AppFolder As String
    Get
      Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GarteFen Software", "Packing Partner")
    End Get
  End Property

  Public ReadOnly Property DataFolder As String
    Get
      Return AppFolder & Sep
    End Get
  End Property

  Public ReadOnly Property LocalFolder As String
    Get
      Return AppFolder
    End Get
  End Property

  Public Function ArchiveFolder() As String
    Return DataFolder & "Archive" & Sep
  End Function

  Public Function CacheFolder() As String
    Return DataFolder & "Cache" & Sep
  End Function

  Public Function CarrierFolder() As String
    Return DataFolder & "Carrier" & Sep
  End Function

  Public Function CustomFolder() As String
    Return DataFolder & "Custom" & Sep
  End Function

  Public Function ExportFolder() As String
    Return DataFolder & "Export" & Sep
  End Function

  Public Function ExpressFolder() As String
    Return DataFolder & "Express" & Sep
  End Function

  Public Function HistoryFolder() As String
    Return DataFolder & "History" & Sep
  End Function

  Public Function LayoutFolder() As String
    Return DataFolder & "Layouts" & Sep
  End Function

  Public Function MailFolder() As String
    Return DataFolder & "Emails" & Sep
  End Function

  Public Function OrdersFolder() As String
    Return DataFolder & "Orders" & Sep
  End Function

  Public Function PackingFolder() As String
    Return DataFolder & "Packing" & Sep
  End Function

  Public Function PrintFolder() As String
    Return DataFolder & "Print" & Sep
  End Function

  Public Function ProductFolder() As String
    Return DataFolder & "Products" & Sep
  End Function

  Public Function ResourceFolder() As String
    Return DataFolder & "_resource" & Sep
  End Function

  Public Function ScriptFolder() As String
    Return DataFolder & "Scripts" & Sep
  End Function

  Public Function ScriptHistoryFolder() As String
    Return ScriptFolder() & "History" & Sep
  End Function

  Public Function StockFolder() As String
    Return DataFolder & "Stock" & Sep
  End Function

  ''' <summary>
  ''' The local side of syncing; SyncFolder("archive\") gives its archive folder.
  ''' </summary>
  Public Function SyncFolder(Optional SubFolder As String = "") As String
    Return CheckFolder(DataFolder & "Sync" & Sep & SubFolder)
  End Function

  Public Function TemplateFolder() As String
    Return DataFolder & "Templates" & Sep
  End Function

  Public Function TempFolder() As String
    Return DataFolder & "Temp" & Sep
  End Function

  Public Function UpdateFolder() As String
    Return DataFolder & "Updates" & Sep
  End Function

  Public Function UploadFolder() As String
    Return DataFolder & "Upload" & Sep
  End Function

  ''' <summary>
  ''' Creates every folder the program writes to. The sync folders are made by SyncFolder.
  ''' </summary>
  Public Sub CreateAppFolders()
    For Each Folder In {DataFolder, ArchiveFolder(), CacheFolder(), CarrierFolder(), CustomFolder(), ExportFolder(),
                        ExpressFolder(), HistoryFolder(), LayoutFolder(), MailFolder(), OrdersFolder(), PackingFolder(),
                        PrintFolder(), ProductFolder(), ResourceFolder(), ScriptFolder(), ScriptFolder() & "include" & Sep,
                        ScriptHistoryFolder(), StockFolder(), TemplateFolder(), TempFolder(), UpdateFolder(), UploadFolder(),
                        MailFolder() & "queue" & Sep, MailFolder() & "sent" & Sep, MailFolder() & "failed" & Sep}
      CreateFolder(Folder)
    Next
  End Sub
#End Region

#Region " Files "
  Public ReadOnly Property ArchFile As String
    Get
      Return DataFolder & "archive.records"
    End Get
  End Property

  Public ReadOnly Property CurrFile As String
    Get
      Return DataFolder & "current.records"
    End Get
  End Property

  Public ReadOnly Property PrevFile As String
    Get
      Return DataFolder & "previous.records"
    End Get
  End Property

  Public ReadOnly Property StorFile As String
    Get
      Return DataFolder & "stored.records"
    End Get
  End Property

  Public ReadOnly Property TransFile As String
    Get
      Return DataFolder & "transfer.records"
    End Get
  End Property

  ''' <summary>
  ''' The print template the browser prints and previews layouts through.
  ''' </summary>
  Public Function TemplateFile() As String
    Return ResourceFolder() & "template.html"
  End Function

  ''' <summary>
  ''' PrintFolder as a file URL ending in "/", for the images of printed pages.
  ''' </summary>
  Public Function PrintUrl() As String
    Return PrintFolder().ToUrl & "/"
  End Function

  ''' <summary>
  ''' A new, unused file name in the temp folder.
  ''' </summary>
  Public Function TempFile() As String
    Return $"{CheckFolder(TempFolder())}{Guid.NewGuid:N}.tmp"
  End Function

  ''' <summary>
  ''' The file a safe write goes to before CopySafeWrite puts it in place.
  ''' </summary>
  Public Function Tmp(FilePath As String) As String
    Return FilePath & ".tmp"
  End Function

  Private Function Safe(FilePath As String) As String
    Return FilePath & ".safe"
  End Function
#End Region

#Region " Names "
  ''' <summary>
  ''' File name with extension: "c:\a\b.txt" gives "b.txt".
  ''' </summary>
  Public Function FilePart(FilePath As String) As String
    If FilePath Is Nothing Then Return ""
    Return FilePath.Substring(FilePath.LastIndexOfAny({"\"c, "/"c}) + 1)
  End Function

  ''' <summary>
  ''' File name without folder or extension: "c:\a\b.txt" gives "b".
  ''' </summary>
  <Extension>
  Public Function FileTitle(FilePath As String) As String
    Dim FileName As String = FilePart(FilePath)
    Dim Dot = FileName.LastIndexOf("."c)
    Return If(Dot > 0, FileName.Substring(0, Dot), FileName)
  End Function

  ''' <summary>
  ''' The same as FileTitle: "c:\a\b.txt" gives "b".
  ''' </summary>
  Public Function FileRoot(FilePath As String) As String
    Return FileTitle(FilePath)
  End Function

  ''' <summary>
  ''' Extension without the dot, lower case: "b.TXT" gives "txt"; none gives "".
  ''' </summary>
  Public Function ExtensionPart(FilePath As String) As String
    Dim FileName As String = FilePart(FilePath)
    Dim Dot = FileName.LastIndexOf("."c)
    Return If(Dot >= 0, FileName.Substring(Dot + 1).ToLower, "")
  End Function

  ''' <summary>
  ''' The folder of a path, with the final separator when EndSlash is set.
  ''' </summary>
  <Extension>
  Public Function FolderPart(FilePath As String, Optional EndSlash As Boolean = False) As String
    If FilePath Is Nothing Then Return ""
    Dim Pos = FilePath.LastIndexOfAny({"\"c, "/"c})
    If Pos < 0 Then Return ""
    Return FilePath.Substring(0, If(EndSlash, Pos + 1, Pos))
  End Function

  ''' <summary>
  ''' Creates the folder when needed and returns it.
  ''' </summary>
  Public Function CheckFolder(Folder As String) As String
    CreateFolder(Folder)
    Return Folder
  End Function
#End Region

#Region " Files and folders "
  Public Function FileExists(FilePath As String) As Boolean
    Return FilePath > "" AndAlso File.Exists(FilePath)
  End Function

  Public Function FolderExists(Folder As String) As Boolean
    Return Folder > "" AndAlso Directory.Exists(Folder)
  End Function

  ''' <summary>
  ''' True when the folder holds no files (or does not exist yet).
  ''' </summary>
  Public Function FolderClear(Folder As String) As Boolean
    Return Not FolderExists(Folder) OrElse Not Directory.EnumerateFiles(Folder).Any
  End Function

  Public Function CreateFolder(Folder As String) As Boolean
    Try
      Directory.CreateDirectory(Folder)
      Return True
    Catch ex As Exception
      WriteCatch(ex, Folder)
      Return False
    End Try
  End Function

  Public Function DeleteFolder(Folder As String) As Boolean
    Try
      If FolderExists(Folder) Then Directory.Delete(Folder, True)
      Return True
    Catch ex As Exception
      WriteCatch(ex, Folder)
      Return False
    End Try
  End Function

  Public Sub CopyFolder(Source As String, Dest As String)
    Try
      My.Computer.FileSystem.CopyDirectory(Source, Dest, True)
    Catch ex As Exception
      WriteCatch(ex, Source)
    End Try
  End Sub

  Public Function FolderSize(Folder As String) As Long
    If Not FolderExists(Folder) Then Return 0
    Return New DirectoryInfo(Folder).EnumerateFiles("*", IO.SearchOption.AllDirectories).Sum(Function(f) f.Length)
  End Function

  Public Function DeleteFile(FilePath As String) As Boolean
    Try
      If FileExists(FilePath) Then File.Delete(FilePath)
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Deletes the files of a folder that match Include and not Exclude.
  ''' </summary>
  Public Sub DeleteFiles(Folder As String, Optional Include As String = "*", Optional Exclude As String = "")
    For Each Found As String In GetFileNames(Folder, Include, Exclude)
      DeleteFile(Folder & Found)
    Next
  End Sub

  ''' <summary>
  ''' Copies a file, making the destination folder when needed.
  ''' </summary>
  Public Function CopyFile(Source As String, Dest As String, Optional Overwrite As Boolean = True) As Boolean
    Try
      CreateFolder(FolderPart(Dest, True))
      File.Copy(Source, Dest, Overwrite)
      Return True
    Catch ex As Exception
      WriteCatch(ex, Source)
      Return False
    End Try
  End Function

  Public Function CopyFileOverwrite(Source As String, Dest As String) As Boolean
    Return CopyFile(Source, Dest, True)
  End Function

  ''' <summary>
  ''' Moves a file, replacing any file of that name.
  ''' </summary>
  Public Function MoveFile(Source As String, Dest As String) As Boolean
    Try
      CreateFolder(FolderPart(Dest, True))
      If File.Exists(Dest) Then File.Delete(Dest)
      File.Move(Source, Dest)
      Return True
    Catch ex As Exception
      WriteCatch(ex, Source)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Renames a file within its folder; NewName is a bare file name.
  ''' </summary>
  Public Function RenameFile(FilePath As String, NewName As String) As Boolean
    Return MoveFile(FilePath, FolderPart(FilePath, True) & NewName)
  End Function

  ''' <summary>
  ''' Keeps a copy of a file as it is now, before it is written over: FilePath.old, or with Dated a
  ''' copy named by the time so earlier copies stay.
  ''' </summary>
  Public Function CreateOldFile(FilePath As String, Optional Dated As Boolean = True) As Boolean
    If Not FileExists(FilePath) Then Return False
    Return CopyFile(FilePath, If(Dated, $"{FilePath}.{Now:yyyyMMddHHmmss}.old", FilePath & ".old"))
  End Function

  ''' <summary>
  ''' Puts a file written to Tmp(FilePath) in place. The file it replaces is kept as the safe copy
  ''' that RecoverSafeFile falls back on.
  ''' </summary>
  Public Function CopySafeWrite(FilePath As String) As Boolean
    Try
      Dim Temp As New FileInfo(Tmp(FilePath))
      If Not Temp.Exists OrElse Temp.Length = 0 Then Return False
      If File.Exists(FilePath) Then File.Copy(FilePath, Safe(FilePath), True)
      File.Copy(Temp.FullName, FilePath, True)
      Temp.Delete()
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Brings back the safe copy when a file is missing or empty. True when the file is usable.
  ''' </summary>
  Public Function RecoverSafeFile(FilePath As String) As Boolean
    Dim Info As New FileInfo(FilePath)
    If Info.Exists AndAlso Info.Length > 0 Then Return True
    If FileExists(Safe(FilePath)) Then Return CopyFile(Safe(FilePath), FilePath)
    Return False
  End Function

  ''' <summary>
  ''' Names (not paths) of the files of a folder that match Include (wildcards, "|" between
  ''' patterns) and not Exclude, in name order.
  ''' </summary>
  Public Function GetFileNames(Folder As String, Include As String, Optional Exclude As String = "") As String()
    Return GetFilePaths(Folder, Include, Exclude, True).Select(Function(f) FilePart(f)).ToArray
  End Function

  ''' <summary>
  ''' Full paths of the files of a folder that match Include and not Exclude.
  ''' </summary>
  Public Function GetFilePaths(Folder As String, Include As String, Optional Exclude As String = "", Optional Sorted As Boolean = False) As String()
    If Not FolderExists(Folder) Then Return {}
    Dim Result As New List(Of String)
    For Each Pattern In Include.Split("|"c)
      ' A pattern may name a sub-path ("*\abacus*"); only its last part matches names.
      Pattern = FilePart(Pattern)
      For Each Found In Directory.GetFiles(Folder, If(Pattern > "", Pattern, "*"))
        If Not Result.Contains(Found) AndAlso Not Matches(FilePart(Found), Exclude) Then Result.Add(Found)
      Next
    Next
    If Sorted Then Result.Sort(StringComparer.OrdinalIgnoreCase)
    Return Result.ToArray
  End Function

  Public Function GetFolderNames(Folder As String) As String()
    If Not FolderExists(Folder) Then Return {}
    Return Directory.GetDirectories(Folder).Select(Function(d) FilePart(d)).ToArray
  End Function

  Private Function Matches(Name As String, Patterns As String) As Boolean
    If Patterns = "" Then Return False
    For Each Pattern In Patterns.Split("|"c)
      If Pattern > "" AndAlso LCase(Name) Like LCase(FilePart(Pattern)) Then Return True
    Next
    Return False
  End Function

  Private Sub DeleteOlder(Folder As String, Days As Integer)
    For Each Found In GetFilePaths(Folder, "*")
      Try
        If File.GetLastWriteTime(Found) < Today.AddDays(-Days) Then File.Delete(Found)
      Catch
        ' A file still in use is left for the next start.
      End Try
    Next
  End Sub

  ''' <summary>
  ''' Clears temp files older than a day, in the background.
  ''' </summary>
  Public Sub BGDeleteTempFiles()
    Task.Run(Sub() DeleteOlder(TempFolder(), 1))
  End Sub
#End Region

#Region " Pickers "
  ''' <summary>
  ''' Lets the user pick a folder, starting at Folder. True when one was picked; it comes back in
  ''' Folder, ending with a separator.
  ''' </summary>
  Public Function BrowseForFolder(Title As String, ByRef Folder As String) As Boolean
    Using Dlg As New FolderBrowserDialog
      Dlg.Description = Title
      Dlg.SelectedPath = Folder
      If Dlg.ShowDialog(Form.ActiveForm) = DialogResult.OK Then
        Folder = PathEnd(Dlg.SelectedPath)
        Return True
      End If
    End Using
    Return False
  End Function

  ''' <summary>
  ''' Lets the user pick a file matching Pattern in Folder. True when one was picked; its path
  ''' comes back in FilePath.
  ''' </summary>
  Public Function BrowseForFile(Title As String, Folder As String, Pattern As String, ByRef FilePath As String) As Boolean
    Using Dlg As New OpenFileDialog
      Dlg.Title = Title
      Dlg.InitialDirectory = Folder
      Dlg.Filter = $"{Pattern}|{Pattern}|All Files|*.*"
      If Dlg.ShowDialog(Form.ActiveForm) = DialogResult.OK Then
        FilePath = Dlg.FileName
        Return True
      End If
    End Using
    Return False
  End Function
#End Region

#Region " Text "
  ''' <summary>
  ''' The text of a file; "" when it is missing or unreadable.
  ''' </summary>
  Public Function ReadText(FilePath As String) As String
    If Not FileExists(FilePath) Then Return ""
    Try
      Return File.ReadAllText(FilePath)
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' The lines of a text file; blank lines are dropped unless NoBlanks is False.
  ''' </summary>
  Public Function ReadLines(FilePath As String, Optional NoBlanks As Boolean = True) As String()
    If Not FileExists(FilePath) Then Return {}
    Dim Lines = ReadText(FilePath).SplitLines
    If NoBlanks Then Lines = Lines.Where(Function(l) l.Trim > "").ToArray
    Return Lines
  End Function

  Public Function WriteText(FilePath As String, Text As String) As Boolean
    Try
      CreateFolder(FolderPart(FilePath, True))
      File.WriteAllText(FilePath, Text)
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  Public Function AppendText(FilePath As String, Text As String) As Boolean
    Try
      CreateFolder(FolderPart(FilePath, True))
      File.AppendAllText(FilePath, Text)
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public Function AppendLines(FilePath As String, Lines As IEnumerable(Of String)) As Boolean
    Return AppendText(FilePath, String.Join(vbCrLf, Lines) & vbCrLf)
  End Function

  ''' <summary>
  ''' Writes a text file for use outside the program; Unicode adds the UTF-8 byte order mark.
  ''' </summary>
  Public Function ExportText(FilePath As String, Text As String, Optional Unicode As Boolean = False) As Boolean
    Try
      File.WriteAllText(FilePath, Text, New System.Text.UTF8Encoding(Unicode))
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Reads a delimited file into lines of columns. FileType "CSV" splits on commas, "TAB" (or
  ''' "TSV", "TXT") on tabs; "Type" takes the delimiter from the file's extension. An .xls or .xlsx
  ''' file is read as a workbook whatever the FileType.
  ''' </summary>
  Friend Function ParseFile(FilePath As String, FileType As String) As InputStruct()
    If "xls xlsx".Split.Contains(ExtensionPart(FilePath)) Then Return ParseExcel(FilePath)
    Dim Result As New List(Of InputStruct)
    If FileType.Equals("Type", StringComparison.OrdinalIgnoreCase) Then FileType = ExtensionPart(FilePath)
    Dim Delimiter = If("tab tsv txt".Contains(FileType.ToLower) And FileType > "", vbTab, ",")
    Try
      Using Parser As New TextFieldParser(FilePath)
        Parser.SetDelimiters(Delimiter)
        Parser.HasFieldsEnclosedInQuotes = True
        Do Until Parser.EndOfData
          Dim Line As New InputStruct With {.LineNo = CInt(Parser.LineNumber)}
          Line.Cols = Parser.ReadFields
          If Line.Cols Is Nothing Then Line.Cols = {}
          Line.Blank = Line.Cols.All(Function(c) c.Trim = "")
          Result.Add(Line)
        Loop
      End Using
    Catch ex As Exception
      WriteCatch(ex, FilePath)
    End Try
    Return Result.ToArray
  End Function

  ''' <summary>
  ''' The first sheet of an Excel workbook, a line a row, each cell as text: empty cells "",
  ''' numbers in the invariant form the import reads, dates in ISO 8601.
  ''' </summary>
  Private Function ParseExcel(FilePath As String) As InputStruct()
    Dim Result As New List(Of InputStruct)
    Try
      Using Stream = File.OpenRead(FilePath), Reader = ExcelDataReader.ExcelReaderFactory.CreateReader(Stream)
        Do While Reader.Read
          Dim Line As New InputStruct With {.LineNo = Result.Count + 1, .Cols = New String(Reader.FieldCount - 1) {}}
          For i = 0 To Reader.FieldCount - 1
            Dim Value = Reader.GetValue(i)
            Line.Cols(i) = If(TypeOf Value Is Date, CDate(Value).ToISO8601(False), System.Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
          Next
          Line.Blank = Line.Cols.All(Function(c) c.Trim = "")
          Result.Add(Line)
        Loop
      End Using
    Catch ex As Exception
      WriteCatch(ex, FilePath)
    End Try
    Return Result.ToArray
  End Function
#End Region

#Region " Bytes "
  <Extension>
  Public Function ReadBytes(FilePath As String) As Byte()
    Try
      Return File.ReadAllBytes(FilePath)
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return {}
    End Try
  End Function

  Public Function WriteBytes(FilePath As String, Data As Byte()) As Boolean
    Try
      CreateFolder(FolderPart(FilePath, True))
      File.WriteAllBytes(FilePath, Data)
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  Public Function ReadBase64(FilePath As String) As String
    Return System.Convert.ToBase64String(ReadBytes(FilePath))
  End Function

  Public Function WriteBase64(FilePath As String, Base64 As String) As Boolean
    Try
      Return WriteBytes(FilePath, System.Convert.FromBase64String(Base64))
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function
#End Region

#Region " Serial "
  ''' <summary>
  ''' Reads an object saved with WriteSerial; Nothing when the file is missing or unreadable.
  ''' </summary>
  <Extension>
  Public Function ReadSerial(FilePath As String) As Object
    If Not FileExists(FilePath) Then Return Nothing
    Try
      Using Stream As New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read)
        Return New BinaryFormatter().Deserialize(Stream)
      End Using
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Saves an object with BinaryFormatter through a temp file, so a failed write leaves the last
  ''' good file in place.
  ''' </summary>
  <Extension>
  Public Function WriteSerial(FilePath As String, Data As Object) As Boolean
    Return WriteDirect(Tmp(FilePath), Data) AndAlso CopySafeWrite(FilePath)
  End Function

  ''' <summary>
  ''' Saves an object with BinaryFormatter straight to the file.
  ''' </summary>
  Public Function WriteDirect(FilePath As String, Data As Object) As Boolean
    Try
      CreateFolder(FolderPart(FilePath, True))
      Using Stream As New FileStream(FilePath, FileMode.Create, FileAccess.Write, FileShare.None)
        Call New BinaryFormatter().Serialize(Stream, Data)
      End Using
      Return True
    Catch ex As Exception
      WriteCatch(ex, FilePath)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' WriteSerial on a worker thread. Writes to one file are done in the order they were asked.
  ''' </summary>
  Public Sub WriteSerialAsync(FilePath As String, Data As Object)
    SyncLock SerialQueue
      Dim Last As Task = Nothing
      SerialQueue.TryGetValue(FilePath, Last)
      Dim Write = Sub() WriteSerial(FilePath, Data)
      SerialQueue(FilePath) = If(Last Is Nothing, Task.Run(Write), Last.ContinueWith(Sub(t) Write()))
    End SyncLock
  End Sub

  Private ReadOnly SerialQueue As New Dictionary(Of String, Task)(StringComparer.OrdinalIgnoreCase)
#End Region

End Module
