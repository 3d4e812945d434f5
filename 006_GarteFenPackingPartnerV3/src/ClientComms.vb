' Moves packing work between this PC, a shared client folder and the account API.
' QueuePackingRecords writes batched picking JSON files and, when packing is enabled, a
' packing.records file plus a serialised label file. CopyPackingFiles then moves both packing
' files to the shared path under this machine's name. UploadPickingOrders sends one picking file
' per call and deletes it only on success. GetRecordPackingStatus polls for changes since a
' checkpoint stored in the ini file, applies them through UpdatePackingStatus and narrows the
' caller's array to the changed records.
Imports System.Environment
Imports System.IO
Imports GarteFen.Api.Carrier
Imports GarteFen.Api.Client
Imports GarteFen.Api.JSON
Imports GarteFen.App
Imports GarteFen.Carrier
Imports GarteFen.Net.Address
Imports GarteFen.Pictures
Imports GarteFen.Printing
Imports GarteFen.Rating
Imports GarteFen.Shopping.Record
Imports GarteFen.Shopping.Rules
Imports GarteFen.Shopping.Trail
Imports GarteFen.Win32
Imports GarteFen.Win32.Native

Friend Module ClientComms
	''' <summary>
	''' Set by UpdatePackingStatus when an incoming note differs from both the note sent and the
	''' last note received; it is only ORed here, never cleared.
	''' </summary>
	Friend Property NewClientNote As Boolean
	Public ReadOnly Property FromTime As String
		Get
			' Each read consumes the checkpoint. It returns the stored value, or BlankDate if none
			' is stored, and stores now minus two minutes in UTC, so the next poll covers those
			' two minutes again.
			Dim _Ret = Ini.Str("Client", "FromTime", BlankDate.ToAPIDate)
			Ini.Str("Client", "FromTime") = Now.AddMinutes(-2).ToUniversalTime.ToAPIDate
			Return _Ret
		End Get
	End Property
	Public ReadOnly Property PCMachine As String
		Get
			Return MachineName
		End Get
	End Property
	Public ReadOnly Property PCUser As String
		Get
			Return UserName
		End Get
	End Property


	''' <summary>
	''' Returns True only when the move succeeds. A missing file returns the default False, and a
	''' failed move also sets the status message.
	''' </summary>
	Private Function CopyPackingFile(Type As String) As Boolean
		Dim _PackingFile = $"{PackingFolder}packing.{Type}"
		If FileExists(_PackingFile) Then
			If MoveFile(_PackingFile, $"{ClientApps.ClientSharedPath}{PCMachine}_printed.{Type}") Then _
			Return True
			MainFrm.StatusGlobal = $"Error copying {Type} to packers"
		End If
	End Function
	Public Function CopyPackingFiles() As Boolean
		CopyStoredMetrics()
		' And rather than AndAlso means the labels file is still moved when the records file
		' fails; the result is True only if both moved.
		Return CopyPackingFile("records") And CopyPackingFile("labels")
	End Function
	''' <summary>
	''' Copied rather than moved, so the local metric file stays in place.
	''' </summary>
	Private Sub CopyStoredMetrics()
		If FileExists(StoredMetrics.MetricFile) Then _
		CopyFile(StoredMetrics.MetricFile, $"{ClientApps.ClientSharedPath}{PCMachine}_metrics.store")
	End Sub
	''' <summary>
	''' The queue is the new records plus every printed record already in a packing state whose
	''' MatchID is not among them, followed by labels for all of these.
	''' </summary>
	Private Sub CreatePackingQueue(Records As RecordStruct())
		Dim _Records As New List(Of RecordStruct)(Records)
		Dim _ExistingIDs = MatchIndex(Records)
		For Each _R In RecordTab.CurrentRecords(ViewModeEnum.Printed)
			If _R.Status.Packing.Status <> PackingStateEnum.None Then
				If Not _ExistingIDs.ContainsKey(_R.MatchID) Then
					' The index is the position in the combined list; with 3 new records, the
					' first appended record gets index 3.
					_R.Index = _Records.Count
					_Records.Add(_R)
				End If
			End If
		Next
		WriteRecords($"{PackingFolder}packing.records", _Records.ToArray)
		CreateSharedLabels(_Records)
	End Sub
	Private Sub CreatePickingQueue(Records As RecordStruct())
		' The name starts at the current file time and increments per batch, so files from one
		' call do not collide and sort in order.
		Dim _Filename As Long = Now.ToFileTime
		For Each _Sub In Batches(Records, APIMax)
			Dim _Build As New JSONBuilder
			For Each _R In _Sub
				_Build.OpenBrace(Nothing)
				_Build.AddPair("record_id", _R.MatchID)
				_Build.AddPair("sale_id", _R.SaleID.Initial)
				_Build.AddPair("status", _R.Status.Packing.Status.ToString.ToLower)
				_Build.AddPair("user", _R.Status.Packing.Picker.ToStr(""))
				_Build.AddPair("note", _R.Status.Packing.SendNote.ToStr(""))
				_Build.AddPair("search", SearchText(_R))
				_Build.AddPair("sort", SortText(_R))
				' PIIAddress gives two lines, so First is the street line and Last is the country
				' code plus postcode line.
				Dim _Address = PIIAddress(_R.Delivery.Address).Split(LF)
				_Build.AddPair("address", _Address.First)
				_Build.AddPair("postcode", _Address.Last)
				_Build.OpenBrace("pick_info")
				_Build.OpenArray("items")
				For Each _P In _R.Invoice.Items
					_Build.OpenBrace(Nothing)
					_Build.AddPair("picked", False)
					_Build.AddPair("index", _P.Index)
					_Build.AddPair("title", _P.Title)
					_Build.AddPair("loc", _P.Location.ToStr(""))
					_Build.AddPair("sku", _P.SKU.ToStr(""))
					_Build.AddPair("code", _P.Code.ToStr(""))
					_Build.AddPair("qty", _P.Quantity)
					_Build.AddPair("img", _P.Image)
					_Build.CloseBrace()
				Next
				_Build.CloseArray()
				_Build.CloseBrace()
				_Build.CloseBrace()
			Next

			' The file holds only an "orders":[...] fragment with its trailing separator trimmed;
			' UploadPickingOrders wraps it in the request braces.
			ExportText($"{PackingFolder}{_Filename}.picking.json", $"""orders"":[{_Build.ToString(True).TrimList()}]", False)
			_Filename += 1
		Next
	End Sub
	Private Sub CreateSharedLabels(Records As List(Of RecordStruct))
		Dim _Labels As New List(Of LabelStruct)
		For Each _R In Records
			With _R.Carrier
				' Carrier labels are indexed from 1 to LabelCount; each becomes an entry holding
				' its file name and bytes.
				For _L = 1 To .LabelCount
					Dim _Label As New LabelStruct
					_Label.Name = Path.GetFileName(_R.Carrier(_L))
					_Label.Image = ReadBytes(_R.Carrier(_L))
					_Labels.Add(_Label)
				Next
			End With
		Next

		WriteSerial($"{PackingFolder}packing.labels", _Labels.ToArray)
	End Sub
	Public Function GetRecordPackingStatus(ByRef Records As RecordStruct()) As Boolean
		Dim _Response As String = ""
		' Reading FromTime here moves the checkpoint forward; it is put back if the request fails.
		Dim _From = FromTime
		' The body is the APIJson header plus the from pair, closed by "}}".
		If AccountAPI.GetResponse(AccountAPI.APIJson("GetPackingStatus", True) & JsonPair("from", _From, False) & "}}", _Response) Then
			Try
				Dim _Update = New List(Of RecordStruct)
				Dim _Orders = FromJson(_Response)("orders")
				Dim _Index = MatchIndex(Records)
				For Each _Item In _Orders
					Dim _ID = _Item("record_id")
					If _Index.ContainsKey(_ID) Then
						Dim _Rec = Records(_Index(_ID))
						' Only records whose packing state changed are kept, renumbered from 0.
						If UpdatePackingStatus(_Rec, _Item) Then
							_Rec.Index = _Update.Count
							_Update.Add(_Rec)
						End If
					End If
				Next
				Records = _Update.ToArray
				' The caller's array now holds only changed records; the count converts to True
				' when at least one changed.
				Return _Update.Count
			Catch ex As Exception
				LoggingMod.WriteCatch(ex, "")
				' Restoring the checkpoint after a parse failure makes the next poll retry the
				' same window.
				Ini.Str("Client", "FromTime") = _From
				Return False
			End Try
		End If
		' Reached only when the request fails; the checkpoint is restored and the default False is
		' returned.
		Ini.Str("Client", "FromTime") = _From
	End Function
	Public Sub MoveLabelsFromShared()
		Dim _SharedLabelFolder = $"{ClientApps.ClientSharedPath}Labels\"
		If FolderExists(_SharedLabelFolder) Then
			' Each file is moved into the print folder under its file part only.
			For Each _L In GetFilePaths(_SharedLabelFolder, "*", "", True)
				MoveFile(_L, $"{PrintFolder}{FilePart(_L)}")
			Next
		End If
	End Sub
	Private Function NextUploadFile() As String
		Try
			' First throws when no picking file is left, and that is caught to return "", meaning
			' nothing to upload.
			Return Directory.GetFiles(PackingFolder, "*.picking.json").First
		Catch
			Return ""
		End Try
	End Function
	Public Function PackingNotes(Packing As PackingStruct) As String
		Dim _Notes As String = ""
		If Packing.SendNote > "" Then _Notes = $"To: {Packing.SendNote}"
		' A from note with no send note gives a result that begins with a space.
		If Packing.FromNote > "" Then _Notes &= $" From:{Packing.FromNote}"
		Return _Notes
	End Function
	Public Function PackStatus(Name As String) As PackingStateEnum
		' Matched case-insensitively; "claimed" counts as Picking and "picked" as Packing, and
		' unknown names return the enum's default value.
		Select Case Name.ToLower
			Case "none" : Return PackingStateEnum.None
			Case "claimed", "picking" : Return PackingStateEnum.Picking
			Case "picked", "packing" : Return PackingStateEnum.Packing
			Case "packed" : Return PackingStateEnum.Packed
			Case "failed" : Return PackingStateEnum.Failed
		End Select
	End Function
	Private Function PIIAddress(Address As String) As String
		' A single-line address comes back unchanged. For "A\r\nB\r\nC\r\nUK" the result is "B",
		' LF, then the alpha-2 code of UK, a space and "C".
		Dim _Lines = Split(Address, CrLf)
		Dim _LastLine = _Lines.Length - 1
		Select Case _LastLine
			Case 0
				Return Address
			Case Else
				Return $"{_Lines(1)}{LF}{Fmt.ISOCountry(_Lines(_LastLine), GarteFen.Extensions.FormatAdd.IsoTypeEnum.Alpha2)} {_Lines(_LastLine - 1)}"
		End Select
	End Function
	Friend Sub QueuePackingRecords(Records As RecordStruct())
		' Picking files are written when either mode is on; the packing queue only when packing is
		' on.
		If Gbl.Picking Or Gbl.Packing Then CreatePickingQueue(Records)
		If Gbl.Packing Then CreatePackingQueue(Records)
		Dim _What As String = ""
		If Gbl.Picking And Gbl.Packing Then
			_What = "picking & packing"
		ElseIf Gbl.Picking Then
			_What = "picking"
		ElseIf Gbl.Packing Then
			_What = "packing"
		End If
		RecordTab.ShowUserMessage($"{Records.Count} records queued for {_What}")
	End Sub
	Private Function SearchText(Record As RecordStruct) As String
		Return Record.MatchID
	End Function
	Private Function SortText(Record As RecordStruct) As String
		' First requires the record to have at least one invoice item.
		Return Record.Invoice.Items.First.Location
	End Function
	Public Function UpdatePackingStatus(ByRef Rec As RecordStruct, Item As Dictionary(Of String, Object)) As Boolean
		' Fields are staged in _Digest and written back only if HasChanged reports a difference.
		Dim _Digest = Rec.Status.Packing
		_Digest.Status = PackStatus(Item("status"))
		_Digest.PickTime = APIDate(Item("picked_time"))
		_Digest.PackTime = APIDate(Item("packed_time"))
		' The user goes to the packer when pack time is later than pick time, otherwise to the
		' picker if there is a pick time; picked 10:00 and packed 10:05 sets Packer.
		If _Digest.PackTime > _Digest.PickTime Then
			_Digest.Packer = Item("user")
		ElseIf _Digest.PickTime > BlankDate Then
			_Digest.Picker = Item("user")
		End If
		' A note that differs from the one sent is treated as incoming.
		If Item("note") <> _Digest.SendNote Then
			NewClientNote = NewClientNote OrElse Item("note") <> _Digest.FromNote
			_Digest.FromNote = Item("note")
			_Digest.NoteTime = APIDate(Item("note_time"))
		End If
		If _Digest.Status = PackingStateEnum.Packed Then
			' Carrier details are read from pack_info only once the record is Packed.
			With Rec.Carrier
				.Export = Item("pack_info")("Export")
				.Account = Item("pack_info")("Account")
				.Service = Item("pack_info")("Service")
				.TrackNo = Item("pack_info")("TrackNo")
				.Label = Item("pack_info")("Label")
			End With
		End If
		If _Digest.HasChanged(Rec.Status.Packing) Then
			Rec.Status.Packing = _Digest
			' With OnPacked set, a packed record becomes Shipped, dated by its pack time, and its
			' packing state is reset to None.
			If Rec.Status.Packing.Status = PackingStateEnum.Packed And Gbl.OnPacked Then
				Rec.Status.Packing.Status = PackingStateEnum.None
				Rec.Status.TrailState = TrailStateEnum.Shipped
				Rec.Status.ShipDate = Rec.Status.Packing.PackTime
				Rec.Carrier = UpdateCarrier(Rec.Carrier)
			End If
			Return True
		End If
	End Function
	Public Function UploadPickingOrders() As Boolean
		Dim _Filename = NextUploadFile()
		' Only one file is sent per call; it stays on disk if the request fails, so a later call
		' retries it.
		If _Filename > "" Then
			Dim _Response = ""
			If AccountAPI.GetResponse(AccountAPI.APIJson("UploadPickingOrders", True) & ReadText(_Filename) & "}}", _Response) Then
				DeleteFile(_Filename)
				Return True
			End If
		End If
	End Function
End Module
