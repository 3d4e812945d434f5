' Moves packing records between this PC, a shared folder and an account API. QueuePackingRecords
' writes records picked by the user into PackingFolder as picking JSON batch files and, when
' packing is on, as packing.records plus a serialized labels file. UploadPickingOrders later sends
' those batch files one per call, and CopyPackingFiles moves the packing files to ClientSharedPath
' under this machine's name. GetRecordPackingStatus polls the API for changes since the stored
' FromTime, merges each change through UpdatePackingStatus, then moves FromTime forward. The
' FromTime string, read and written through Ini.Str under "Client", is the state these calls
' share.
Imports System.IO

Module ClientSharing

   ''' <summary>
   ''' Set by UpdatePackingStatus when a poll brings a client note unlike the last one received;
   ''' nothing in this module clears it.
   ''' </summary>
   Friend Property NewClientNote As Boolean

   Public ReadOnly Property PCMachine As String
      Get
         Return Environment.MachineName
      End Get
   End Property

   Public ReadOnly Property PCUser As String
      Get
         Return Environment.UserName
      End Get
   End Property

   ''' <summary>
   ''' Lets the user edit the next poll start time; if nothing is stored, BlankDate in API format is
   ''' shown, and cancelling leaves the stored value as it was.
   ''' </summary>
   Public Sub ChangeNextFromTime()
      Dim FromTime As String = Ini.Str("Client", "FromTime", CommonMod.BlankDate.ToAPIDate)
      If Inp.ShowDialog("Next Packing Status Time (UTC)", FromTime) Then
         Ini.Str("Client", "FromTime") = FromTime
      End If
   End Sub

   ''' <summary>
   ''' Moves the file instead of copying it, so each PC leaves its own file in the shared folder; on
   ''' a PC named PACK1, packing.labels becomes PACK1_printed.labels. Returns False when the file is
   ''' absent, and also when the move fails, after setting MainFrm.StatusGlobal.
   ''' </summary>
   Private Function CopyPackingFile(Type As String) As Boolean
      Dim PackingFile As String = $"{PackingFolder}packing.{Type}"
      If Not FileExists(PackingFile) Then
         Return False
      End If
      If MoveFile(PackingFile, $"{ClientSharedPath}{PCMachine}_printed.{Type}") Then
         Return True
      End If
      MainFrm.StatusGlobal = $"Error copying {Type} to shared"
      Return False
   End Function

   Public Function CopyPackingFiles() As Boolean
      ' Or, not OrElse, so the labels file is moved even when the records file already was;
      ' SaveStoredToShared runs if at least one file moved.
      If CopyPackingFile("records") Or CopyPackingFile("labels") Then
         SaveStoredToShared()
         Return True
      End If
      Return False
   End Function

   ''' <summary>
   ''' The packing file lists the given records first, then each printed record already in a picking
   ''' or packing state that is not among them.
   ''' </summary>
   Private Sub CreatePackingQueue(Records() As RecordMod.RecordStruct)
      Dim PackQueue As New List(Of RecordMod.RecordStruct)(Records)
      Dim PickIndex = MatchIndex(Records)

      For Each PackRec In RecordTab.CurrentRecords(RecordMod.ViewModeEnum.Printed)
         If PackRec.Status.Packing.Status = RecordMod.PackingStateEnum.None Then
            Continue For
         End If
         ' Matching is by MatchID, so a record passed in is never written twice.
         If PickIndex.ContainsKey(PackRec.MatchID) Then
            Continue For
         End If
         ' Added records are numbered by their queue position; the records passed in keep the
         ' Index they came with.
         PackRec.Index = PackQueue.Count
         PackQueue.Add(PackRec)
      Next

      RecordMod.WriteRecords($"{PackingFolder}packing.records", PackQueue.ToArray)
      CreateSharedLabels(PackQueue)
   End Sub

   Private Sub CreatePickingQueue(Records() As RecordMod.RecordStruct)
      ' The file time names the first batch, and adding 1 per batch keeps names distinct within
      ' one call.
      Dim Filename = Now.ToFileTime

      For Each RecBatch In Batches(Records, AccountAPI.APIMax)
         Dim Json As New JSONBuilder
         For Each Rec In RecBatch
            Json.OpenBrace()
            Json.AddPair("record_id", Rec.MatchID)
            Json.AddPair("sale_id", Rec.SaleID.Initial)
            Json.AddPair("status", Rec.Status.Packing.Status.ToString.ToLower)
            Json.AddPair("user", Rec.Status.Packing.Picker.ToStr(""))
            Json.AddPair("note", Rec.Status.Packing.SendNote.ToStr(""))
            Json.AddPair("search", SearchText(Rec))
            Json.AddPair("sort", SortText(Rec))
            ' PIIAddress returns a street line and a "country postcode" line joined by Lf; if
            ' there is no Lf, address and postcode both get the whole string.
            Dim Postcode = PIIAddress(Rec.Delivery.Address).Split(ControlChars.Lf)
            Json.AddPair("address", Postcode.First)
            Json.AddPair("postcode", Postcode.Last)
            Json.OpenBrace("pick_info")
            Json.OpenArray("items")
            For Each Item In Rec.Invoice.Items
               Json.OpenBrace()
               ' Every item starts unpicked.
               Json.AddPair("picked", False)
               Json.AddPair("index", Item.Index)
               Json.AddPair("title", Item.Title)
               Json.AddPair("loc", Item.Location.ToStr(""))
               Json.AddPair("sku", Item.SKU.ToStr(""))
               Json.AddPair("code", Item.Code.ToStr(""))
               Json.AddPair("qty", Item.Quantity)
               Json.AddPair("img", Item.Image)
               Json.CloseBrace()
            Next
            Json.CloseArray()
            Json.CloseBrace()
            Json.CloseBrace()
         Next
         ' The file holds only the "orders" member; UploadPickingOrders later appends it to the
         ' request body.
         WriteText($"{PackingFolder}{Filename}.picking.json", $"""orders"":[{Json.ToString(True).TrimList}]")
         Filename += 1
      Next
   End Sub

   Private Sub CreateSharedLabels(Records As List(Of RecordMod.RecordStruct))
      Dim Labels As New List(Of RecordMod.LabelStruct)
      For Each Rec In Records
         With Rec.Carrier
            ' Label is read from 1 to LabelCount, and each file's name and bytes go into
            ' packing.labels, so the labels travel inside that one file.
            For i = 1 To .LabelCount
               Dim Label As New RecordMod.LabelStruct
               Label.Name = Path.GetFileName(.Label(i))
               Label.Image = ReadBytes(.Label(i))
               Labels.Add(Label)
            Next
         End With
      Next
      WriteSerial($"{PackingFolder}packing.labels", Labels.ToArray)
   End Sub

   Public Function GetFromTime() As String
      Return Ini.Str("Client", "FromTime", CommonMod.BlankDate.ToAPIDate)
   End Function

   ''' <summary>
   ''' On success, Records is replaced by only the records whose packing data changed, renumbered
   ''' from 0; on failure it is left untouched.
   ''' </summary>
   Public Function GetRecordPackingStatus(ByRef Records() As RecordMod.RecordStruct) As Boolean
      Dim Response = ""
      Dim Request = AccountAPI.APIJson("GetPackingStatus", True)
      ' "}}" closes the object that APIJson opens, after the "from" pair.
      Request &= JsonPair("from", GetFromTime, False) & "}}"
      If Not AccountAPI.GetResponse(Request, Response) Then
         Return False
      End If
      Try
         Dim PackRecs As New List(Of RecordMod.RecordStruct)
         Dim Orders = FromJson(Response)("orders")
         Dim Index = MatchIndex(Records)
         For Each Order In Orders
            Dim OrderID = Order("record_id")
            If Index.ContainsKey(OrderID) Then
               Dim Rec = Records(Index(OrderID))
               If UpdatePackingStatus(Rec, Order) Then
                  Rec.Index = PackRecs.Count
                  PackRecs.Add(Rec)
               End If
            End If
         Next
         ' Reached only after the whole response parsed, so a failed poll is retried from the same
         ' FromTime.
         SetNextFromTime()
         Records = PackRecs.ToArray
         Return PackRecs.Count <> 0
      Catch ex As Exception
         ' Records is assigned only after the loop, so an exception leaves the caller's array as
         ' it was.
         WriteCatch(ex, "")
         Return False
      End Try
   End Function

   Public Sub MoveLabelsFromShared()
      Dim LabelFolder = $"{ClientSharedPath}Labels\"
      If FolderExists(LabelFolder) Then
         For Each Filepath In GetFilePaths(LabelFolder, "*", "", True)
            ' Each file keeps its name in PrintFolder; a file that fails to move stays in the
            ' shared folder.
            MoveFile(Filepath, $"{PrintFolder}{FilePart(Filepath)}")
         Next
      End If
   End Sub

   Private Function NextUploadFile() As String
      Try
         ' First throws when nothing matches, and a missing folder also throws; both cases give
         ' "", which the caller reads as nothing to send.
         Return Directory.GetFiles(PackingFolder, "*.picking.json").First
      Catch ex As Exception
         Return ""
      End Try
   End Function

   ''' <summary>
   ''' SendNote "Fragile" and FromNote "Done" give "To: Fragile From:Done"; with only a FromNote,
   ''' the result starts with a space.
   ''' </summary>
   Public Function PackingNotes(Packing As RecordMod.PackingStruct) As String
      Dim Notes = ""
      If Packing.SendNote > "" Then
         Notes = $"To: {Packing.SendNote}"
      End If
      If Packing.FromNote > "" Then
         Notes &= $" From:{Packing.FromNote}"
      End If
      Return Notes
   End Function

   ''' <summary>
   ''' The API's names are mapped onto the local states; "claimed" counts as Picking and "picked" as
   ''' Packing. An unknown name matches no Case and returns the enum's zero value.
   ''' </summary>
   Public Function PackStatus(Name As String) As RecordMod.PackingStateEnum
      Select Case Name.ToLower
         Case "none"
            Return RecordMod.PackingStateEnum.None
         Case "claimed", "picking"
            Return RecordMod.PackingStateEnum.Picking
         Case "picked", "packing"
            Return RecordMod.PackingStateEnum.Packing
         Case "packed"
            Return RecordMod.PackingStateEnum.Packed
         Case "failed"
            Return RecordMod.PackingStateEnum.Failed
      End Select
   End Function

   Private Function PIIAddress(Address As String) As String
      Dim Lines = Split(Address, vbCrLf)
      Dim Last = Lines.Length - 1
      If Last = 0 Then
         Return Address
      End If
      Return $"{Lines(1)}{ControlChars.Lf}{Fmt.ISOCountry(Lines(Last), 2)} {Lines(Last - 1)}"
   End Function

   Friend Sub QueuePackingRecords(ByVal Records() As RecordMod.RecordStruct)
      If Records.Count = 0 Then
         RecordTab.ShowUserMessage("No records queued for picking or packing")
         Exit Sub
      End If

      ' Packers need the picking queue too, so the picking file is written when either mode is on.
      If Gbl.Picking Or Gbl.Packing Then
         CreatePickingQueue(Records)
      End If

      If Gbl.Packing Then
         CreatePackingQueue(Records)
      End If

      Dim Actions = ""
      If Gbl.Picking And Gbl.Packing Then
         Actions = "picking & packing"
      ElseIf Gbl.Picking Then
         Actions = "picking"
      ElseIf Gbl.Packing Then
         Actions = "packing"
      End If
      RecordTab.ShowUserMessage($"{Records.Count} records queued for {Actions}")
   End Sub

   Private Function SearchText(Record As RecordMod.RecordStruct) As String
      Return Record.MatchID
   End Function

   Public Sub SetNextFromTime()
      ' Three minutes are taken off, so the next poll overlaps this one; a change seen twice is
      ' dropped by the HasChanged test in UpdatePackingStatus.
      Ini.Str("Client", "FromTime") = (Now.AddMinutes(-3)).ToUniversalTime.ToAPIDate
   End Sub

   Private Function SortText(Record As RecordMod.RecordStruct) As String
      ' Orders are sorted by the first invoice item's location.
      Return Record.Invoice.Items.First.Location
   End Function

   Public Function UpdatePackingStatus(ByRef Rec As RecordMod.RecordStruct, Item As Dictionary(Of String, Object)) As Boolean
      ' Changes are made on UpdatedPacking and stored only when HasChanged reports a difference
      ' from Rec.Status.Packing.
      Dim UpdatedPacking As RecordMod.PackingStruct = Rec.Status.Packing
      With UpdatedPacking
         .Status = PackStatus(Item("status"))
         .PickTime = APIDate(Item("picked_time")).ToLocalTime
         .PackTime = APIDate(Item("packed_time")).ToLocalTime
         ' Picked at 10:00 and packed at 10:05 names the user as packer; picked at 10:00 with a
         ' blank pack time names them as picker; with both times blank, neither is set.
         If .PackTime > .PickTime Then
            .Packer = Item("user")
         ElseIf .PickTime > CommonMod.BlankDate Then
            .Picker = Item("user")
         End If
         ' A note that differs from the one sent came from the client. NewClientNote is set only
         ' when it also differs from the last client note, and is left as it was otherwise.
         If Item("note") <> .SendNote Then
            If Item("note") <> .FromNote Then NewClientNote = True
            .FromNote = Item("note")
            .NoteTime = APIDate(Item("note_time"))
         End If
         ' Carrier details are written straight into Rec.Carrier, apart from the HasChanged test
         ' further down.
         If .Status = RecordMod.PackingStateEnum.Packed Then
            With Rec.Carrier
               .Export = Item("pack_info")("Export")
               .Account = Item("pack_info")("Account")
               .Service = Item("pack_info")("Service")
               .TrackNo = Item("pack_info")("TrackNo")
               .Label = Item("pack_info")("Label")
            End With
         End If
      End With
      If UpdatedPacking.HasChanged(Rec.Status.Packing) Then
         Rec.Status.Packing = UpdatedPacking
         ' With Gbl.OnPacked, a packed record is marked shipped at its pack time, its packing
         ' state goes back to None, and its carrier data is refreshed through
         ' CarrierAPI.UpdateCarrier.
         If Rec.Status.Packing.Status = RecordMod.PackingStateEnum.Packed And Gbl.OnPacked Then
            Rec.Status.Packing.Status = RecordMod.PackingStateEnum.None
            Rec.Status.TrailState = TrailMod.TrailStateEnum.Shipped
            Rec.Status.ShipDate = Rec.Status.Packing.PackTime
            Rec.Carrier = CarrierAPI.UpdateCarrier(Rec.Carrier)
         End If
         Return True
      End If
      Return False
   End Function

   Public Function UploadPickingOrders() As Boolean
      Dim NextFile = NextUploadFile()
      If NextFile <= "" Then
         Return False
      End If
      Dim Response = ""
      Dim Request = AccountAPI.APIJson("UploadPickingOrders", True)
      Request &= ReadText(NextFile) & "}}"
      ' The file is deleted only after the API accepts it, so a failed upload is sent again on the
      ' next call.
      If AccountAPI.GetResponse(Request, Response) Then
         DeleteFile(NextFile)
         Return True
      End If
      Return False
   End Function

End Module
