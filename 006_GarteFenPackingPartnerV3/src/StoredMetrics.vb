''' <summary>
''' Remembers weight and dimensions per basket, keyed by an MD5 hash of the sorted "quantity:item"
''' list, so a repeat of the same items can reuse earlier metrics. KeepStoredMetrics records a
''' record's carrier metrics, and AddStoredMetricsToRecord copies stored values back onto a record's
''' carrier. LoadStoredMetrics fills the dictionary from the serialized store, then imports a
''' tab-separated text file from the shared folder once. Machines exchange their stores through the
''' shared folder: SaveStoredToShared writes this machine's copy, and MergeSharedMetrics merges only
''' files whose write time changed. All writes go through UpdateStoredMetrics, so a later entry with
''' the same key replaces an earlier one.
''' </summary>
Module StoredMetrics
  Friend MetricFile As String = DataFolder & "metric.store"

  ''' <summary>
  ''' File name to the last write time already merged, so unchanged shared files are skipped;
  ''' SaveStoredToShared also enters this machine's own file so it is not merged straight back.
  ''' </summary>
  Private MergeFiles As New Dictionary(Of String, Date)
  ''' <summary>
  ''' Serializable because arrays of it are written and read with WriteSerial/ReadSerial; Match
  ''' repeats the dictionary key so a loaded array can be turned back into the dictionary.
  ''' </summary>
  <Serializable()> Structure StoreStruct
    Dim Match As String
    Dim Weight, Height, Width, Depth As Decimal
  End Structure
  Private StoreData As New Dictionary(Of String, StoreStruct)

  ''' <summary>
  ''' Does nothing unless stored metrics are enabled and the record's basket hashes to a known key;
  ''' Record is ByRef so the carrier changes reach the caller.
  ''' </summary>
  Public Sub AddStoredMetricsToRecord(ByRef Record As RecordStruct)
    If Gbl.UseStored Then
      Dim Match As String = ItemMatch(Record.Invoice.Items)
      If StoreData.ContainsKey(Match) Then ReplaceStoredMetrics(StoreData(Match), Record.Carrier)
    End If
  End Sub

  Public Sub BGSaveStoredMetrics()
    WriteSerialAsync(MetricFile, StoreData.Values.ToArray)
  End Sub

  ''' <summary>
  ''' Overwrites only height, width and depth, for known format names in any letter case; weight is
  ''' never touched and unknown names keep the dimensions passed in, e.g. "Large Letter" gives 25,
  ''' 250, 353.
  ''' </summary>
  Private Sub DimensionsFromParcel(Name As String, ByRef Data As StoreStruct)
    Select Case Name.ToLower
      Case "letter"
        Data.Height = 5 : Data.Width = 160 : Data.Depth = 240

      Case "large letter"
        Data.Height = 25 : Data.Width = 250 : Data.Depth = 353

      Case "small parcel"
        Data.Height = 160 : Data.Width = 350 : Data.Depth = 450

      Case "medium parcel", "parcel"
        Data.Height = 460 : Data.Width = 460 : Data.Depth = 610

      Case "large parcel"
        Data.Height = 1500 : Data.Width = 1500 : Data.Depth = 1500

      Case "tube"
        Data.Height = 70 : Data.Width = 70 : Data.Depth = 900

    End Select
  End Sub

  Private Sub ImportStoredItem(Items As String, Weight As Decimal, Height As Decimal, Width As Decimal, Depth As Decimal, Service As String)
    Dim Match As String = ItemMatch(Items)

    ' An empty match means ItemMatch rejected an item, so the line is dropped.
    If Match > "" Then
      Dim Data As New StoreStruct With {
        .Match = Match, .Weight = Weight,
        .Height = Height, .Width = Width, .Depth = Depth}

      DimensionsFromParcel(Service, Data)
      UpdateStoredMetrics(Data)
    End If
  End Sub

  ''' <summary>
  ''' Each line holds items, weight, height, width, depth and service, separated by tabs; a line
  ''' that fails to parse or has too few fields is skipped by the empty Catch. The file is renamed
  ''' afterwards so it is imported only once, then the store is saved.
  ''' </summary>
  Private Sub ImportStoredMetrics()
    Dim MFile As String = ClientApps.ClientSharedPath & "metrics.txt"
    If FileExists(MFile) Then
      For Each Line In ReadLines(MFile, False)
        Try
          ' Items may arrive as tab-separated "~" entries, e.g. "~ABCx2<tab>~DEFx1<tab>1.5..."
          ' becomes "ABCx2~DEFx1<tab>1.5...", so Part(0) holds the whole item list.
          Dim Part = Line.TrimStart("~"c).Replace(vbTab & "~", "~").Split(vbTab)
          ImportStoredItem(Part(0), CDec(Part(1)), CDec(Part(2)), CDec(Part(3)), CDec(Part(4)), Part(5))
        Catch
        End Try
      Next
      RenameFile(MFile, "metrics.imported")
      BGSaveStoredMetrics()
    End If
  End Sub

  ''' <summary>
  ''' Each "~" entry is "name" + "x" + quantity, split at the last "x", so "WIDGETx2" gives
  ''' "2:WIDGET". Names of 16 characters or fewer are accepted only when SKU matching is on; longer
  ''' names are always accepted, and one rejected entry makes the whole result empty.
  ''' </summary>
  Private Function ItemMatch(Items As String) As String
    Dim ItemList As New List(Of String)

    For Each Item In Items.Split("~"c)
      Dim Index As Integer = Item.LastIndexOf("x")
      Dim Part As String = Item.Substring(0, Index)
      Dim Qty As Decimal = Item.Substring(Index + 1).ToDec(3)

      If Gbl.MatchSKU And Part.Length <= 16 Then
        ItemList.Add(String.Format("{0}:{1}", Qty, Part))

      ElseIf Part.Length > 16 Then
        ItemList.Add(String.Format("{0}:{1}", Qty, Part))
      Else
        Return ""
      End If
    Next

    ' Sorting makes the hash independent of item order: "2:A" and "1:B" join as "1:B 2:A" either
    ' way.
    ItemList.Sort()
    Return MD5Uni(Join(ItemList.ToArray, " "))
  End Function

  ''' <summary>
  ''' With SKU matching, every item must have a SKU or no match is produced; otherwise the full
  ''' description is used.
  ''' </summary>
  Private Function ItemMatch(Items As ItemStruct()) As String
    Dim ItemList As New List(Of String)

    For Each Item In Items
      If Gbl.MatchSKU Then
        If Item.SKU > "" Then ItemList.Add(String.Format("{0}:{1}", Item.Quantity, Item.SKU)) Else Return ""
      Else
        ItemList.Add(String.Format("{0}:{1}", Item.Quantity, Item.FullLocal))
      End If
    Next

    ItemList.Sort()
    Return MD5Uni(Join(ItemList.ToArray, " "))
  End Function

  ''' <summary>
  ''' Starts from the carrier's own metrics; for 2D Label and Royal Mail exports the format name
  ''' replaces the dimensions. For Amazon SFP, "Small Parcel" is tested before "Parcel" and "Large
  ''' Letter" before "Letter", because the longer names contain the shorter ones.
  ''' </summary>
  Public Sub KeepStoredMetrics(Record As RecordStruct)
    Dim Data As New StoreStruct, Carrier As CarrierStruct = Record.Carrier

    Data.Match = ItemMatch(Record.Invoice.Items)
    Data.Weight = Carrier.Weight
    Data.Height = Carrier.Height
    Data.Width = Carrier.Width
    Data.Depth = Carrier.Depth

    If Carrier.Export = "2D Label" Or Carrier.Export = "Royal Mail" Then
      DimensionsFromParcel(Carrier.FormatName, Data)
    ElseIf Carrier.Account = "Amazon SFP" Then
      If Carrier.Service.Contains("Small Parcel") Then
        DimensionsFromParcel("Small Parcel", Data)
      ElseIf Carrier.Service.Contains("Parcel") Then
        DimensionsFromParcel("Parcel", Data)
      ElseIf Carrier.Service.Contains("Large Letter") Then
        DimensionsFromParcel("Large Letter", Data)
      ElseIf Carrier.Service.Contains("Lge Ltr") Then
        DimensionsFromParcel("Large Letter", Data)
      ElseIf Carrier.Service.Contains("Letter") Then
        DimensionsFromParcel("Letter", Data)
      End If
    End If

    ' Baskets that cannot be matched are not stored.
    If Data.Match > "" Then UpdateStoredMetrics(Data)
  End Sub

  Public Sub LoadStoredMetrics()
    If FileExists(MetricFile) Then
      Dim MItems = CType(ReadSerial(MetricFile), StoreStruct())

      If MItems Is Nothing Then
        StoreData.Clear()
      Else
        ' Add relies on each Match being unique, as it is when the file was written from
        ' StoreData's own values.
        For Each Item In MItems
          StoreData.Add(Item.Match, Item)
        Next
      End If
    Else
      StoreData.Clear()
    End If

    ' Runs after loading, so imported lines replace loaded entries with the same key.
    ImportStoredMetrics()
  End Sub

  Private Sub MergeMetricsFile(File As String)
    Dim MItems = ReadSerial(File)

    If MItems IsNot Nothing Then
      For Each Item In MItems
        UpdateStoredMetrics(CType(Item, StoreStruct))
      Next
    End If
  End Sub

  ''' <summary>
  ''' A file not seen before, or one whose write time differs from the recorded one, is merged; the
  ''' combined store is saved afterwards in every case.
  ''' </summary>
  Public Sub MergeSharedMetrics()
    For Each MFile In New IO.DirectoryInfo(ClientApps.ClientSharedPath).GetFiles("*_metrics.store")
      If MergeFiles.ContainsKey(MFile.Name) Then
        If MFile.LastWriteTime <> MergeFiles(MFile.Name) Then
          MergeFiles(MFile.Name) = MFile.LastWriteTime
          MergeMetricsFile(MFile.FullName)
        End If
      Else
        MergeFiles.Add(MFile.Name, MFile.LastWriteTime)
        MergeMetricsFile(MFile.FullName)
      End If
    Next

    BGSaveStoredMetrics()
  End Sub

  ''' <summary>
  ''' Rebuilds the store from scratch using archived records from three months ago up to tomorrow,
  ''' so today is included, and takes only records at Printed state or later; the count shown is
  ''' distinct baskets, not records.
  ''' </summary>
  Public Sub QueryExtractStoredMetrics()
    If Msg.Show("Create stored metrics from last three months archive?\nOnly do this if your parcel metrics are correct", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
      StoreData.Clear()
      For Each Record In ArchiveRecords(Today.AddMonths(-3), Today.AddDays(1), "", False)
        If Record.Status.TrailState >= TrailMod.TrailStateEnum.Printed Then KeepStoredMetrics(Record)
      Next
      BGSaveStoredMetrics()
      Msg.Show($"{StoreData.Count} order metrics extracted", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End If
  End Sub

  ''' <summary>
  ''' A zero weight or a zero volume leaves that part of the carrier unchanged. Volume is the
  ''' product divided by 1e9, e.g. 460 × 460 × 610 = 129,076,000 gives 0.129076, and the origin
  ''' flags mark the values as stored.
  ''' </summary>
  Private Sub ReplaceStoredMetrics(Data As StoreStruct, ByRef Carrier As CarrierStruct)
    If CBool(Data.Weight) Then
      Carrier.Weight = Data.Weight
      Carrier.OriginW = OriginEnum.Stored
    End If

    Dim Vol As Decimal = Data.Width * Data.Height * Data.Depth

    If CBool(Vol) Then
      Carrier.Height = Data.Height
      Carrier.Width = Data.Width
      Carrier.Depth = Data.Depth
      Carrier.Volume = Vol / CDec(1000000000)
      Carrier.OriginS = OriginEnum.Stored
    End If
  End Sub

  ''' <summary>
  ''' Writes this machine's copy under its machine name and records its write time so
  ''' MergeSharedMetrics skips it; when stored metrics are off, the shared copy is deleted instead.
  ''' </summary>
  Public Sub SaveStoredToShared()
    Dim FName As String = $"{ClientSharing.PCMachine}_metrics.store"
    Dim FFull As String = ClientApps.ClientSharedPath & FName

    If Gbl.UseStored Then
      If WriteSerial(FFull, StoreData.Values.ToArray) Then
        If MergeFiles.ContainsKey(FName) Then
          MergeFiles(FName) = FileDateTime(FFull)
        Else
          MergeFiles.Add(FName, FileDateTime(FFull))
        End If
      End If
    Else
      DeleteFile(FFull)
    End If
  End Sub

  Public ReadOnly Property StoredNeedsSKU As Boolean
    Get
      Return Gbl.UseStored And Gbl.MatchSKU
    End Get
  End Property

  ''' <summary>
  ''' Insert or replace, so the last entry written for a key wins.
  ''' </summary>
  Private Sub UpdateStoredMetrics(Data As StoreStruct)
    If StoreData.ContainsKey(Data.Match) Then StoreData(Data.Match) = Data Else StoreData.Add(Data.Match, Data)
  End Sub

  Public Sub ViewStoredMetrics()
  End Sub

End Module
