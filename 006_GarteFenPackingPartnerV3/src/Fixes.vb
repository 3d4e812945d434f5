' Applies one-off data and settings fixes at startup, each only once. FixIssues loads the names of
' fixes already done from fixed.txt; NeedFix both tests a name and records it, and the updated
' list is written back after all fixes have run. Option Compare Text makes the module's = string
' comparisons, such as the eBay channel checks, ignore case. The eBay fix rewrites guids across
' the last year's archives and the current files, then rebuilds the trail file from the records it
' read.
Option Compare Text

Friend Module Fixes
  ''' <summary>
  ''' Trail entries gathered by the eBay fix, keyed by trail ID; the first record seen for an ID
  ''' wins.
  ''' </summary>
  Private TD As Dictionary(Of String, TrailStruct) = New Dictionary(Of String, TrailStruct)
  Private FixedText As String = ""
  ''' <summary>
  ''' Lists the applied fixes, one name per line.
  ''' </summary>
  Private FixedFile = HistoryFolder & "fixed.txt"

  ''' <summary>
  ''' Moves day-named backup folders from beside the backup folder into it; seven consecutive days
  ''' cover every weekday name. For example, with BackupFolder "C:\B\", the folder "C:\BMon" is
  ''' copied to "C:\B\Mon" and then deleted.
  ''' </summary>
  Friend Sub CopyDeleteBackupFolders()
    Dim Root As String = BackupFolder

    For Index As Integer = 0 To 6
      Dim Src As String = Root.TrimEnd("\"c) & Today.AddDays(Index).ToString("ddd")
      Dim Dst As String

      If FolderExists(Src) Then
        Dst = Root & Today.AddDays(Index).ToString("ddd")
        CopyFolder(Src, Dst)
        DeleteFolder(Src)
      End If
    Next
  End Sub


  Private Sub CreateNewTrail(Records() As RecordStruct)
    For Each Rec In Records
      Dim Trail As TrailStruct

      With Trail
        .TrailID = Rec.TrailID
        .Status = Rec.Status.TrailState
        .Flags = Rec.Status.TrailFlags
        .ColDate = Rec.Status.TrailDate
        .User = Rec.Status.SyncUser
      End With
      If Not TD.ContainsKey(Rec.TrailID) Then
        TD.Add(Rec.TrailID, Trail)
      End If
    Next
  End Sub

  ''' <summary>
  ''' TD is cleared first, so the trail file written at the end holds only records from this pass:
  ''' the last year's archives, then the current, express and stored files.
  ''' </summary>
  Private Sub FixEbayGuids()
    TD.Clear()
    Dim FS = ArchiveFiles(Today.AddYears(-1), Today, False)
    SplashFixStart(FS.Count, "Fixing eBay issue in archive...")
    For Each Fil In FS
      UpdateEbayGuids(Fil)
      SplashFixIncrement()
    Next

    UpdateEbayGuids(CurrFile)
    UpdateEbayGuids(Express.ExprFile)
    UpdateEbayGuids(StorFile)
    WriteSerial(TrailFile, TD.Values.ToArray)
    SplashFixFinish()
  End Sub

  Public Sub FixIssues()
    SplashState = "Checking issues..."
    ' This archive file is deleted on every start, not just once.
    DeleteFile(ArchiveFolder & "100.records")
    If FileExists(FixedFile) Then
      FixedText = ReadText(FixedFile)
    Else
      FixedText = ""
    End If
    If NeedFix("Initial 4.0") Then
      ' The sender country is copied from the old option only while the Sender section's value is
      ' still empty.
      If Ini.Dec("VAT", "Rate", 0D) > 0 Then Ini.Str("VAT", "Countries", "") = "United Kingdom"
      If Ini.Str("Sender", "Country", "") = "" Then
        Ini.Str("Sender", "Country", "") = Ini.Str("Options", "SenderCountry", "")
      End If
    End If
    If NeedFix("Backup Folder 239") Then
      CopyDeleteBackupFolders()
    End If
    If NeedFix("Script History 249") Then
      RenameScriptHistoryFiles()
    End If
    If NeedFix("eBay Guid 2") Then
      FixEbayGuids()
    End If
    If NeedFix("PS Settings") Then
      FixPackingSettings()
    End If
    If NeedFix("Packing Collected") Then
      RemovePackedCollected()
    End If
    If NeedFix("Lookup Spaces") Then
      TrimLookupSpaces()
    End If
    WriteText(FixedFile, FixedText)
  End Sub

  ''' <summary>
  ''' Only for packing clients: appends a [Records] section with the MatchSKU and UseStored values
  ''' to the client's local ini text, then sends it as the "packing" setting through the account
  ''' API.
  ''' </summary>
  Public Sub FixPackingSettings()
    If Ini("Client", "Packing", False) Then
      Dim TxtIni As String = ReadText(ClientApps.ClientLocalFile)

      TxtIni &= String.Format("{0}[Records]", vbNewLine)
      TxtIni &= String.Format("{0}MatchSKU={1}", vbNewLine, Ini("Records", "MatchSKU", False))
      TxtIni &= String.Format("{0}UseStored={1}", vbNewLine, Ini("Records", "UseStored", False))

      Dim S As String = AccountAPI.APIJson("SetSetting", True)
      Dim R As String = ""

      S &= JSONMod.JsonPair("setting_key", "packing", True)
      S &= JSONMod.JsonPair("setting_value", TxtIni, False) & "}}"
      AccountAPI.GetResponse(S, R)
    End If
  End Sub

  ''' <summary>
  ''' Returns True the first time a name is seen and adds it to FixedText, so the fix counts as done
  ''' from the moment it is checked.
  ''' </summary>
  Private Function NeedFix(Name As String) As Boolean
    If FixedText.Contains(Name) Then
      Return False
    Else
      FixedText &= Name & vbNewLine
      Return True
    End If
  End Function

  ''' <summary>
  ''' Drops from the current records file every record at Collected whose packing status is above
  ''' zero, then renumbers the rest.
  ''' </summary>
  Private Sub RemovePackedCollected()
    Dim Records() As RecordStruct = ReadRecords(CurrFile)
    Dim Lines As List(Of RecordStruct) = New List(Of RecordStruct)

    For Each Rec In Records
      If Not (Rec.Status.TrailState = TrailMod.TrailStateEnum.Collected And Rec.Status.Packing.Status > 0) Then
        Rec.Index = Lines.Count
        Lines.Add(Rec)
      End If
    Next
    WriteRecords(CurrFile, Lines.ToArray)
  End Sub

  ''' <summary>
  ''' Renames each .ps3 file in the script history folder to .vb, passing only the new file name to
  ''' RenameFile.
  ''' </summary>
  Private Sub RenameScriptHistoryFiles()
    Dim Paths = GetFilePaths(ScriptHistoryFolder, "*.ps3", "", True)

    For Each Path In Paths
      Dim Dest = Path.Replace(".ps3", ".vb")

      RenameFile(Path, FilePart(Dest))
    Next
  End Sub

  Friend Function SortName(Name As String) As String
    If IsNumeric(Name) Then
      Return SortNames(Val(Name))
    Else
      Return Name
    End If
  End Function


  Public Sub StopHere()

  End Sub

  ''' <summary>
  ''' Rewrites the lookup file with each Title, SKU and Code passed through ToStr with an empty
  ''' default.
  ''' </summary>
  Public Sub TrimLookupSpaces()
    If FileExists(LookupFile) Then
      Dim LU() As LookupStruct = ReadSerial(LookupFile)
      If LU Is Nothing Then
        LU.Clear()
      End If
      For Index As Integer = 0 To UBound(LU)
        LU(Index).Title = LU(Index).Title.ToStr("")
        LU(Index).SKU = LU(Index).SKU.ToStr("")
        LU(Index).Code = LU(Index).Code.ToStr("")
      Next
      WriteSerial(LookupFile, LU)
    End If
  End Sub

  ''' <summary>
  ''' For each combined sale on the channel "eBay English", the guid becomes the MD5Uni hash of its
  ''' alternate sale reference joined with the sale date. The guids are then joined with "||".
  ''' </summary>
  Private Sub UpdateEbayGuid(ByRef Record As RecordStruct)
    Dim Ch() As String = Record.Channel.SplitBar
    Dim Ref() As String = Record.SaleAlts
    Dim Gid() As String = Record.Guids

    For Index As Integer = 0 To UBound(Ch)
      If Ch(Index) = "eBay English" Then
        Gid(Index) = MD5Uni(Ref(Index) & Record.SaleDate.Date)
      End If
    Next
    Record.Guid = Join(Gid, "||")
  End Sub

  ''' <summary>
  ''' Only records whose whole Channel equals "eBay English" are rewritten. Every record in the
  ''' file, changed or not, then feeds the trail dictionary.
  ''' </summary>
  Private Sub UpdateEbayGuids(File As String)
    Dim Records = ReadRecords(File)

    For Index = 0 To UBound(Records)
      If Records(Index).Channel = "eBay English" Then
        UpdateEbayGuid(Records(Index))
      End If
    Next
    WriteRecords(File, Records)
    CreateNewTrail(Records)
  End Sub

#Region " Structures "
  Public Structure ItemTest
    Dim Index As Integer
    Dim Name As String
    Dim Weight As Decimal
    Dim Count As Integer
  End Structure

  Public Structure ParcelTest
    Dim Weight As Decimal
    Dim Items() As Decimal
  End Structure
#End Region

End Module
