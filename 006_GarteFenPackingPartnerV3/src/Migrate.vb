Imports System.IO
Imports System.IO.Packaging
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Moves the application's data folder between PCs as a System.IO.Packaging zip package. Export
''' runs ExportPackage under the progress dialog: it collects AppFolder and every subfolder that
''' passes CanExport, maps each file to a relative part URI through GetList, and writes each file as
''' a compressed part. Import happens in two steps: StartImportPackage copies the chosen file to the
''' fixed ImportPath, and CheckPackageImport, on the next start, extracts every part back under
''' AppFolder. Around that extraction, LocaliseImport(True) must run first so that
''' LocaliseImport(False) can restore this PC's user identity and sync name afterwards.
''' </summary>
Module Migrate

  Private Structure PackageStruct
    Dim Path As String
    Dim Uri As Uri
  End Structure

  ''' <summary>
  ''' Shared with ExportPackage, which runs as a parameterless delegate and so cannot receive the
  ''' chosen file name as an argument.
  ''' </summary>
  Private FileName As String
  ''' <summary>
  ''' Matched as substrings of the full path, case-sensitively, so any path containing "Cache"
  ''' anywhere is skipped, and so are all of its subfolders.
  ''' </summary>
  Private Excluded() As String = {"_carrier", "_cache", "_fonts", "_sync", "_temp", "Cache", "Gecko"}
  ''' <summary>
  ''' The presence of this file at startup is what triggers CheckPackageImport to import.
  ''' </summary>
  Private ImportPath As String = FileMod.AppFolder & "\import.ppz"
  Private Password As String = "password"

  ''' <summary>
  ''' Both paths are expanded first, so ".." segments from a part URI collapse before the prefix
  ''' test. The trailing backslash stops a sibling such as "AppFolderX" from matching. A malformed
  ''' path throws and yields False.
  ''' </summary>
  Private Function IsInsideAppFolder(ByVal FilePath As String) As Boolean
    Try
      Dim Base As String = Path.GetFullPath(AppFolder & "\")
      Return Path.GetFullPath(FilePath).StartsWith(Base, StringComparison.OrdinalIgnoreCase)
    Catch
      Return False
    End Try
  End Function

  Private Function CanExport(ByVal Folder As String) As Boolean

    For Each Dir As String In Excluded
      If Folder.Contains(Dir) Then Return False
    Next

    Return True
  End Function

  ''' <summary>
  ''' The handler logs the error, sets Failed and resumes at the next statement, so one bad part
  ''' does not stop the loop. If anything failed, import.ppz is kept and settings are not localised,
  ''' so the import runs again on the next start.
  ''' </summary>
  Friend Sub CheckPackageImport()
    Dim Failed As Boolean = False
    On Error GoTo Handler

    If FileExists(ImportPath) Then
      Dim Data(-1) As Byte
      Dim FilePath As String

      LocaliseImport(True)

      Using Pkg As Package = Package.Open(ImportPath, FileMode.Open)
        SplashFixStart(Pkg.GetParts.Count, "Importing package...")

        For Each PkgPart As System.IO.Packaging.PackagePart In Pkg.GetParts
          ' Part URIs start with "/", so "/Data/a%20b.txt" becomes AppFolder & "\Data\a b.txt".
          FilePath = AppFolder & Uri.UnescapeDataString(PkgPart.Uri.ToString.Replace("/", "\"))

          If Not IsInsideAppFolder(FilePath) Then
            ' Skipped parts still advance the splash so its count reaches the part total.
            SplashFixIncrement()
            Continue For
          End If

          CreateFolder(Path.GetDirectoryName(FilePath))

          Using PkgStream As Stream = PkgPart.GetStream
            Data.Resize(CInt(PkgStream.Length - 1), False)
            Dim Offset As Integer = 0
            Dim BytesRead As Integer
            ' Stream.Read may return fewer bytes than asked, so reading repeats until the buffer
            ' is full; a zero return ends it early.
            Do While Offset < Data.Length
              BytesRead = PkgStream.Read(Data, Offset, Data.Length - Offset)
              If BytesRead = 0 Then Exit Do
              Offset += BytesRead
            Loop
            File.WriteAllBytes(FilePath, Data)
          End Using

          WriteError("Import Package: " & FilePath)
          SplashFixIncrement()
        Next

        Pkg.Close()
        SplashFixFinish()
      End Using

      If Failed Then Exit Sub

      ' Runs only after every file is written, so the restored values overwrite what the package
      ' brought in.
      LocaliseImport(False)
      DeleteFile(ImportPath)
      Msg.Show("Migration package import complete.\nPlease setup Backup, Sync and Express on this PC", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End If

    Exit Sub

Handler:
    WriteError("")
    Failed = True
    Resume Next
  End Sub

  Friend Sub ExportDataFolders()

    Using SaveFile As New SaveFileDialog
      SaveFile.InitialDirectory = SpecialDirectories.Desktop
      SaveFile.Title = "Save Migration Package File"
      SaveFile.Filter = "Packing Partner Packages|*.ppz|All Files|*.*"
      SaveFile.AddExtension = True
      SaveFile.DefaultExt = "ppz"

      If ShowCentre(SaveFile) = DialogResult.OK Then
        FileName = SaveFile.FileName

        Pdg.Text = "Migrate Packing Partner"
        Pdg.Start("Reading file information...")

        ' Any result other than OK removes the partly written package.
        If Pdg.ShowProgress(AddressOf ExportPackage, True) = DialogResult.OK Then
          Msg.Show("Package created: Copy " & FilePart(FileName) & " to the other PC, then use Tools>Migrate Data>Import", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Else
          DeleteFile(FileName)
        End If
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Progress advances once per folder, while the caption counts files.
  ''' </summary>
  Private Sub ExportPackage()
    Cursor.Current = Cursors.WaitCursor

    Dim Fldrs As New List(Of String)

    ' GetDirectories does not return the root itself, so it is added first.
    Fldrs.Add(AppFolder)

    For Each Fldr As String In Directory.GetDirectories(AppFolder, "*", System.IO.SearchOption.AllDirectories)
      If CanExport(Fldr) Then
        Fldrs.Add(Fldr)
      End If
    Next

    Pdg.Caption = "Creating export package..."
    Pdg.Maximum = Fldrs.Count

    Using Pkg As Package = Package.Open(FileName, FileMode.Create)
      Dim FldrData() As PackageStruct
      Dim Data(-1) As Byte
      Dim Part As PackagePart
      Dim Count As Long = 0

      For Each Fldr As String In Fldrs
        FldrData = GetList(Fldr)

        For Each Item As PackageStruct In FldrData
          If Cancel.Check() Then Exit For

          ' Unreadable files and CreatePart failures, such as a duplicate part URI, are skipped
          ' silently but still counted.
          Try
            Data = File.ReadAllBytes(Item.Path)
            Part = Pkg.CreatePart(Item.Uri, "ppv3/package", CompressionOption.Normal)

            Using PartStream As Stream = Part.GetStream
              PartStream.Write(Data, 0, Data.Length)
            End Using

            Pkg.Flush()
          Catch
          End Try

          Count += 1
          Pdg.Caption = String.Format("Creating export package - {0} files", Count)
        Next

        ' Checked again after the inner loop so that a cancel also leaves the folder loop.
        If Cancel.Check() Then Exit For
        Pdg.Increment("")
      Next

      ' Keeps the root settings.dat out of the package. DeletePart does not throw when the part is
      ' absent.
      Pkg.DeletePart(New Uri("/settings.dat", UriKind.Relative))
      Pkg.Close()
    End Using

    Pdg.Close(DialogResult.OK)
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Lists only this folder's own files, since subfolders have their own entries in the folder
  ''' list. For example, AppFolder &amp; "\Data\Sub" gives Root "/Data/Sub/", and AppFolder itself
  ''' gives "/". A file named "a b.txt" then becomes "/Data/Sub/a%20b.txt".
  ''' </summary>
  Private Function GetList(ByVal Folder As String) As PackageStruct()
    Dim Data As New List(Of PackageStruct)

    Dim FileStruct As PackageStruct
    Dim Root As String = Folder.Replace(AppFolder, "").Replace("\", "/").TrimEnd("/"c) & "/"

    For Each File As String In Directory.GetFiles(Folder)
      FileStruct.Path = File
      FileStruct.Uri = New Uri(Uri.EscapeUriString(Root & Path.GetFileName(File)), UriKind.Relative)
      Data.Add(FileStruct)
    Next

    Return Data.ToArray
  End Function

  Private Sub LocaliseImport(ByVal Store As Boolean)
    ' Static locals keep the stored values between the Store=True and Store=False calls.
    Static CurrUser As Char
    Static SyncName As String

    If Store Then
      CurrUser = UserIdent
      SyncName = Ini.Item("Sync", "Name")
    Else
      Ini.ImportSettings()

      UserIdent = CurrUser
      Ini.Str("Sync", "Name", "") = SyncName

      ' Backup folder, Express and Sync are reset so they must be set up again on this PC, as the
      ' completion message asks.
      Ini.Str("Backup", "Folder", "") = ""

      Ini("Express", "Enabled", False) = False
      Ini("Sync", "Enabled", False) = False

      Ini.SaveSettings()
    End If
  End Sub

  Friend Sub StartImportPackage()

    Using OpenFile As New OpenFileDialog
      OpenFile.InitialDirectory = SpecialDirectories.Desktop
      OpenFile.Title = "Import Packing Partner Package"
      OpenFile.Filter = "Packing Partner Packages|*.ppz|All Files|*.*"
      OpenFile.AddExtension = True
      OpenFile.DefaultExt = "ppz"

      If ShowCentre(OpenFile) = DialogResult.OK Then
        ' The first button copies the package and restarts now, the second copies it for the next
        ' run, and any other result does nothing.
        Select Case Msg.Show("To complete the import, Packing Partner needs to restart, restart now?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
          Case ExtMsgBox.MsgResult.Button1
            FileMod.CopyFile(OpenFile.FileName, ImportPath)
            RestartNow()

          Case ExtMsgBox.MsgResult.Button2
            FileMod.CopyFile(OpenFile.FileName, ImportPath)
            Msg.Show("The package will be imported next time Packing Partner is run", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End Select
      End If
    End Using
  End Sub

End Module
