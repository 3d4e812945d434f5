' Creates, stores, cancels and prints carrier labels for order records, and keeps the label credit
' balances in step with a remote service. A batch starts in StartCreateLabels, which fills InRecs
' and runs CreateDemandLabels under the progress dialog. That worker calls StartDemandCarriers to
' reset CarrierCounts, reload sender and customs settings and start each carrier present, then
' passes each record through CreateSingleLabel, which either restores a stored label or dispatches
' through GetDemandLabel, writes a .store file and tallies the outcome. UpdateLabelCounts then
' reports the tallies and refreshes DemandLabels from the reply. Cancelling follows the same
' InRecs/OutRecs pattern, and direct printing shares PrintCarrier and PrintIndex between the
' PrintDocument events, so these must be set before the work that reads them.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Drawing.Printing

Public Module DemandLabel

#Region "Public - Structures"
    ''' <summary>
    ''' Chooses the creation route in GetDemandLabel: RM2D goes to the Click &amp; Drop creator, API
    ''' dispatches on the account name and Self runs the script creator. None matches no case, so
    ''' GetDemandLabel returns False and CreateSingleLabel records "No creator was found for the
    ''' carrier". DeductSingleLabel charges API labels to the dc count and RM2D labels to the rm
    ''' count.
    ''' </summary>
    Public Enum DemandEnum As Integer
        None
        RM2D
        API
        Self
    End Enum

    ''' <summary>The turn, in degrees, that the "Rotate" shipper setting gives carrier label images.</summary>
    Public Enum VerticalAlignment As Integer
        ''' <summary>
        ''' LabelOrientation returns Default (no turn) for any Rotate setting other than
        ''' "Horizontal" or "Vertical", including a missing setting.
        ''' </summary>
        [Default] = 0
        Horizontal = 90
        Vertical = 270
    End Enum

    ''' <summary>
    ''' Credit balances for the two subscriptions: GetDemandCount fills RoyalMail from the
    ''' "rm_labels" entry and Carriers from "dc_labels", and their Active flags come from
    ''' GetDemandLabelStatus or ActivateDemandLabels. Active here is true when either subscription
    ''' is active.
    ''' </summary>
    Public Structure DemandStruct
        Public RoyalMail As LabelCountStruct
        Public Carriers As LabelCountStruct
        Public ReadOnly Property Active As Boolean
            Get
                Return RoyalMail.Active Or Carriers.Active
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Counts as returned by the label count service; after a failed count request ClearCounts sets
    ''' them to -1, so -1 means the balance is unknown rather than empty.
    ''' </summary>
    Public Structure LabelCountStruct
        Public SubscriptionMax As Integer
        Public SubscriptionCount As Integer
        Public PersistentCount As Integer
        Public TotalCount As Integer
        Public Active As Boolean
        ''' <summary>
        ''' Active is left unchanged, so a subscription can stay active while its counts read -1.
        ''' </summary>
        Friend Sub ClearCounts()
            SubscriptionMax = -1
            SubscriptionCount = -1
            PersistentCount = -1
            TotalCount = -1
        End Sub
    End Structure

    ''' <summary>
    ''' Shipper details read from the "Shipper" settings section; StartDemandCarriers reloads them
    ''' at the start of each run so carrier creators see the current settings.
    ''' </summary>
    Friend Structure APISenderStruct
        Public Company As String
        Public CompanyNo As String
        Public Name As String
        Public Email As String
        Public Phone As String
        Public Address1 As String
        Public Address2 As String
        Public Address3 As String
        Public City As String
        Public County As String
        Public PostCode As String
        Public ISOCountry As String
        Public Orient As Integer
        Public Contents As String
        ''' <summary>
        ''' Derived from Name through RecordMod on each read, so it follows Name after ReadValues
        ''' without being stored separately.
        ''' </summary>
        Public ReadOnly Property FirstName As String
            Get
                Return RecordMod.FirstName(Name)
            End Get
        End Property
        Public ReadOnly Property LastName As String
            Get
                Return RecordMod.LastName(Name)
            End Get
        End Property
        ''' <summary>
        ''' Missing keys read as empty strings. PostCode comes from the "Postcode" key and
        ''' ISOCountry from "ISO", while Orient is the degree value that LabelOrientation derives
        ''' from the Shipper "Rotate" setting.
        ''' </summary>
        Public Sub ReadValues()
            Company = Str("Company")
            Name = Str("Name")
            Email = Str("Email")
            Phone = Str("Phone")
            Address1 = Str("Address1")
            Address2 = Str("Address2")
            Address3 = Str("Address3")
            City = Str("City")
            County = Str("County")
            PostCode = Str("Postcode")
            ISOCountry = Str("ISO")
            CompanyNo = Str("CompanyNo")
            Orient = LabelOrientation()
            Contents = Str("Contents")
        End Sub
        Private Function Str(Name As String) As String
            Return Ini.Str("Shipper", Name, "")
        End Function
    End Structure

    ''' <summary>
    ''' Customs and sender details read from the "Sender" settings section, reloaded together with
    ''' APISender by StartDemandCarriers.
    ''' </summary>
    Friend Structure APICustomsStruct
        Public Address As String
        Public Country As String
        Public EORI As String
        Public Phone As String
        Public Postcode As String
        Public Signee As String
        Public Title As String
        Public VATNo As String
        Public DutyCost As Decimal
        Public Sub ReadValues()
            Address = Str("Address")
            Country = Str("Country")
            EORI = Str("EORI")
            Phone = Str("Phone")
            Postcode = Str("Postcode")
            Signee = Str("Signee")
            Title = Str("Title")
            VATNo = Str("VATNo")
            ' DutyCost is read from the "IOSSTax" key and is 0 when the key is missing.
            DutyCost = Dec("IOSSTax")
        End Sub
        ''' <summary>
        ''' Returns the signature image as base64 text, or with AsUrl as a PNG data URL that can be
        ''' placed wherever a URL is expected.
        ''' </summary>
        Public Function Signature(Optional AsUrl As Boolean = False) As String
            If AsUrl Then
                Return $"data:image/png;base64,{ReadBase64(PrintMod.SignatureImage)}"
            Else
                Return ReadBase64(PrintMod.SignatureImage)
            End If
        End Function
        ''' <summary>
        ''' Returns the number of the first VATRates entry whose ISO equals the given code; when
        ''' none matches, the sender EORI is returned instead, so countries without a configured VAT
        ''' number get the EORI.
        ''' </summary>
        Public Function IntlVAT(ISO As String) As String
            For Each VATRate In CollectMod.VATRates
                If VATRate.ISO = ISO Then Return VATRate.Number
            Next
            Return EORI
        End Function
        Private Function Str(Name As String) As String
            Return Ini.Str("Sender", Name, "")
        End Function
        Private Function Dec(Name As String) As Decimal
            Return Ini.Dec("Sender", Name, 0D)
        End Function
    End Structure

    ''' <summary>
    ''' True when StartDemandCarriers was given more than one record; StartScriptLabels passes its
    ''' inverse to the script.
    ''' </summary>
    Friend BulkLabels As Boolean
    ''' <summary>
    ''' Shared request object for carrier calls. StartDemandCarriers turns off its user agent, and
    ''' GetDemandLabel clears its headers before each API label so that headers set for one carrier
    ''' do not carry into the next call.
    ''' </summary>
    Friend DemandReq As New HTTPReqCls
    Friend DemandLabels As DemandStruct
    ''' <summary>
    ''' Incremented by AddCarrierCount for each label error; nothing in this module resets it,
    ''' unlike CarrierCounts, which is cleared per run.
    ''' </summary>
    Friend FailedLabels As Integer
    Friend Throttle As New WaitingCls
#End Region

#Region "Private - Structures"
    ''' <summary>
    ''' Per-account tally for one run; Type decides whether the account's failures add to rm_count
    ''' or dc_count in UpdateLabelCounts.
    ''' </summary>
    Private Structure CarrierCountStruct
        Public Success As Integer
        Public Failed As Integer
        Public Type As DemandEnum
    End Structure

    ''' <summary>
    ''' Persisted copy of a created label. StoreLabelData writes it to
    ''' &lt;CarrierFolder&gt;&lt;MatchID&gt;.store, and CheckExistingLabel and AttachStoredLabel
    ''' read it back; the Serializable attribute lets WriteSerial and ReadSerial round-trip it.
    ''' </summary>
    <Serializable>
    Private Structure LabelStoreStruct
        Public TrackNo As String
        Public Label As String
        Public Document As String
    End Structure
#End Region

#Region "Private - Constants"
    ''' <summary>
    ''' Outward postcodes from a comma-separated resource. GetCarrierWarnings looks up the part of a
    ''' GB postcode before the first space, and the split keeps any spaces, so entries must match
    ''' exactly with no spaces around the commas.
    ''' </summary>
    Private ReadOnly ExtraCodes As New HashSet(Of String)(My.Resources.EX_ExtraCodes.Split(","c))
    ''' <summary>
    ''' User options file whose lines CourierOptionList appends after the built-in Courier_Options
    ''' resource.
    ''' </summary>
    Private ReadOnly OptionsFile As String = $"{ResourceFolder}Courier.options"
    Private ReadOnly ManifestFile As String = $"{CarrierFolder}manifest.records"

#End Region

#Region "Private - Variables"
    ''' <summary>
    ''' Input records of the current create or cancel batch. StartCreateLabels or StartCancelLabels
    ''' sets them before the progress dialog runs the worker and clears them afterwards.
    ''' </summary>
    Private InRecs() As RecordStruct
    ''' <summary>
    ''' Records produced by the worker; each record's Index is set to its position here.
    ''' </summary>
    Private OutRecs() As RecordStruct
    Private Usedrs As List(Of String)
    ''' <summary>
    ''' Keyed by account name, with every RM2D record pooled under "Click &amp; Drop".
    ''' StartDemandCarriers clears it, AddCarrierCount fills it and UpdateLabelCounts sends it.
    ''' </summary>
    Private CarrierCounts As New Dictionary(Of String, CarrierCountStruct)
#End Region

#Region "Public - Properties"
    Friend APISender As APISenderStruct
    Friend APICustoms As APICustomsStruct
#End Region

#Region "Public - Subroutines"
    ''' <summary>
    ''' Any name other than "rm_labels" sets the carrier subscription flag, so "dc_labels" and
    ''' unknown names alike change DemandLabels.Carriers.
    ''' </summary>
    Friend Sub ActivateDemandLabels(Name As String, Active As Boolean)
        '============================================================
        ' Activated subscriptions
        '============================================================
        If Name = "rm_labels" Then
            DemandLabels.RoyalMail.Active = Active
        Else
            DemandLabels.Carriers.Active = Active
        End If
    End Sub
    ''' <summary>
    ''' Adds one success or one failure to the tally for the record's account. For example, two GFS
    ''' records, one with a label error, leave GFS at Success 1, Failed 1 and raise FailedLabels by
    ''' one.
    ''' </summary>
    Private Sub AddCarrierCount(Carrier As CarrierStruct)
        '============================================================
        ' Adds the carrier 
        '============================================================
        Dim Account As String = If(Carrier.Type = DemandEnum.RM2D, "Click & Drop", Carrier.Account)
        ' CarrierCountStruct is a value type, so the dictionary entry is copied into Count,
        ' changed, and written back at the end; without that final assignment the increments would
        ' be lost.
        Dim Count As CarrierCountStruct
        '------------------------------------------------------------
        ' Get the count for this account
        '------------------------------------------------------------
        If CarrierCounts.ContainsKey(Account) Then
            Count = CarrierCounts(Account)
        Else
            ' A new account starts at zero with the Type of the first record seen for it; later
            ' records for the same account do not change that Type.
            Count.Type = Carrier.Type
            CarrierCounts.Add(Account, Count)
        End If
        '------------------------------------------------------------
        ' Add a label error or not
        '------------------------------------------------------------
        If Carrier.IsLabelError Then
            Count.Failed += 1
            FailedLabels += 1
        Else
            Count.Success += 1
        End If
        CarrierCounts(Account) = Count
    End Sub
    ''' <summary>
    ''' Rebuilds the manifest menu from the subfolders of CarrierFolder. Each folder becomes a
    ''' carrier item whose first entry is "Create New Manifest", followed by its PDF files with the
    ''' newest first. Handlers are detached from the old items before the clear, so a rebuild leaves
    ''' ManifestItemClicked attached just to the new items.
    ''' </summary>
    Friend Sub AddManifestMenu(Menu As ToolStripMenuItem)
        For Each MenuItem As ToolStripMenuItem In Menu.DropDownItems
            RemoveHandler MenuItem.DropDownItemClicked, AddressOf ManifestItemClicked
        Next
        Menu.DropDownItems.Clear()
        '------------------------------------------------------------
        ' Create manifest option from each carrier
        '------------------------------------------------------------
        For Each Folder As DirectoryInfo In New DirectoryInfo(CarrierFolder).GetDirectories
            ' The folder name is the carrier name that ManifestItemClicked later reads from
            ' OwnerItem.Text to pick a manifest creator.
            Dim CarrierItem As ToolStripMenuItem = Menu.DropDownItems.Add(Folder.Name)
            CarrierItem.ShowShortcutKeys = False
            AddHandler CarrierItem.DropDownItemClicked, AddressOf ManifestItemClicked
            '------------------------------------------------------------
            ' Add menu item to create a manifest
            '------------------------------------------------------------
            CarrierItem.DropDownItems.Add("Create New Manifest")
            '------------------------------------------------------------
            ' Add submenu item for any labels that exist
            '------------------------------------------------------------
            For Each PdfFile As FileInfo In Folder.GetFiles("*.pdf").OrderBy(Function(a) a.CreationTime).Reverse
                Dim ManifestItem As ToolStripMenuItem = CarrierItem.DropDownItems.Add(PdfFile.Name)
                ManifestItem.Tag = PdfFile.FullName
                ManifestItem.ShowShortcutKeys = False
            Next
            ' A count above 1 means at least one PDF follows "Create New Manifest". The separator
            ' goes between the create entry and the file list, and it is left out when the folder
            ' has no PDFs.
            If CarrierItem.DropDownItems.Count > 1 Then CarrierItem.DropDownItems.Insert(1, New ToolStripSeparator)
        Next
    End Sub
    ''' <summary>
    ''' Copies the label, document and tracking number from the record's store file onto the record;
    ''' with no store file the record is left unchanged. The record is passed ByRef so the caller
    ''' sees the copied values.
    ''' </summary>
    Private Sub AttachStoredLabel(ByRef Record As RecordStruct)
        '============================================================
        ' Attaches a stored label to a record
        '============================================================
        Dim StorePath As String = LabelStorePath(Record.MatchID)
        '------------------------------------------------------------
        ' If there's a stored label available, use it
        '------------------------------------------------------------
        If FileExists(StorePath) Then
            With CType(ReadSerial(StorePath), LabelStoreStruct)
                Record.Carrier.Label = .Label
                Record.Carrier.Document = .Document
                Record.Carrier.TrackNo = .TrackNo
            End With
        End If
    End Sub
    ''' <summary>
    ''' Worker that StartCancelLabels runs under the progress dialog. StartDemandCarriers prepares
    ''' the carriers first. A record goes into OutRecs when its LabelCount is zero after the cancel
    ''' step, so OutRecs holds the cancelled records that StartCancelLabels compares against InRecs.
    ''' </summary>
    Private Sub CancelDemandLabels()
        '============================================================
        ' Cancels labels through sequential API calls
        '============================================================
        StartDemandCarriers(InRecs)
        For Each Record In InRecs
            Select Case Record.Carrier.Account
                ' GFS is the account with a cancel call here; records of other accounts pass
                ' through this Select unchanged.
                Case "GFS" : GFSAPILabel.CancelGFSLabel(Record)
            End Select
            If Record.Carrier.LabelCount = 0 Then
                ' Extend grows OutRecs by one. Its return value becomes both the record's Index
                ' and the slot written, which keeps Index equal to the record's position in
                ' OutRecs.
                Record.Index = OutRecs.Extend(1)
                OutRecs(Record.Index) = Record
            End If
            '------------------------------------------------------------
            ' Allow the user to cancel the process.
            '------------------------------------------------------------
            If Cancel.Check() Then Exit For
        Next
        '------------------------------------------------------------
        ' Close the progress dialog
        '------------------------------------------------------------
        Pdg.Close(DialogResult.OK)
    End Sub
    ''' <summary>
    ''' Picks records that have a label and whose account is found in the text "GFS|Parcelforce",
    ''' renumbering Index from 0 in list order. The test is a substring match on that text, so an
    ''' account such as "Parcel" or an empty account also passes.
    ''' </summary>
    Private Function CancelList(Records() As RecordStruct) As RecordStruct()
        '============================================================
        ' Creates an array of records from an array of managed records
        '============================================================
        Dim CancelRecs As New List(Of RecordStruct)
        For Each Record In Records
            If Not Record.Carrier.LabelCount = 0 Then
                If "GFS|Parcelforce".Contains(Record.Carrier.Account) Then
                    Record.Index = CancelRecs.Count
                    CancelRecs.Add(Record)
                End If
            End If
        Next
        Return CancelRecs.ToArray
    End Function
    ''' <summary>
    ''' Returns True when a new label should be requested. If an earlier creation left a store file,
    ''' its values are copied back onto the record, the restored label decides the result and the
    ''' carrier is not asked again. Otherwise an existing label is first cleared through
    ''' ClearCarrierLabel, and the result is True once LabelCount is zero.
    ''' </summary>
    Private Function CheckExistingLabel(ByRef Record As RecordStruct) As Boolean
        '============================================================
        ' Clears a carrier label before another is created
        '============================================================
        Dim StorePath As String = LabelStorePath(Record.MatchID)
        If FileExists(StorePath) Then
            With CType(ReadSerial(StorePath), LabelStoreStruct)
                Record.Carrier.Label = .Label
                Record.Carrier.Document = .Document
                Record.Carrier.TrackNo = .TrackNo
            End With
        ElseIf Not Record.Carrier.LabelCount = 0 Then
            ClearCarrierLabel(Record)
        End If
        Return Record.Carrier.LabelCount = 0
    End Function
    ''' <summary>
    ''' Does nothing when the record has no label. The tracking number is kept; of the carrier
    ''' fields, only the label and document are blanked.
    ''' </summary>
    Friend Sub ClearCarrierLabel(ByRef Rec As RecordStruct)
        '============================================================
        ' Clears the carrier label to prepare for a new label
        '============================================================
        If Not Rec.Carrier.LabelCount = 0 Then
            '------------------------------------------------------------
            ' Clear label from mail pile - it can't be printed again
            '------------------------------------------------------------
            Try
                ' Every PNG in PrintFolder named MatchID, "_" and more is deleted: all pages of the
                ' label and documents, but not a split parcel's ("-2_001"). Failures to delete
                ' are ignored, so the label is still cleared from the record.
                For Each PhotoFile As String In Directory.GetFiles(PrintFolder, $"{Rec.MatchID}_*.png")
                    File.Delete(PhotoFile)
                Next
            Catch
            End Try
            Rec.Carrier.Label = ""
            Rec.Carrier.Document = ""
        End If
    End Sub
    ''' <summary>
    ''' Removes one record's store file, so the next CreateSingleLabel for that record asks the
    ''' carrier for a fresh label instead of restoring the stored one.
    ''' </summary>
    Friend Sub ClearStoredLabel(Rec As RecordStruct)
        Dim StorePath As String = LabelStorePath(Rec.MatchID)
        If FileExists(StorePath) Then DeleteFile(StorePath)
    End Sub
    ''' <summary>
    ''' Deletes every .store file in CarrierFolder; PrintLabelDirect calls this in its Finally block
    ''' after each direct print.
    ''' </summary>
    Friend Sub ClearStoredLabels()
        DeleteFiles(CarrierFolder, "*.store", "")
    End Sub
    ''' <summary>
    ''' Reads a courier block from CourierOptionList: a header line containing Name, followed by
    ''' tab-indented "Label=Value" lines, ending at the first line without a leading tab. Returns
    ''' the text left of the first "=", so "Size=Large" gives "Size".
    ''' </summary>
    Public Function CourierOptionLabels(Name As String) As String()
        Dim Labels() As String = {}
        Dim InCourier As Boolean
        For Each Line In CourierOptionList
            If InCourier Then
                If Line.StartsWith(vbTab) Then
                    Add(Labels, Line.TrimStart(vbTab).Split("=").First)
                Else
                    Exit For
                End If
            Else
                ' The first non-tab line that contains Name, found by a substring test, opens the
                ' block; tab lines before it are skipped.
                InCourier = Line.Contains(Name)
            End If
        Next
        ' Pads the result to three entries when fewer options are found, matching the three slots
        ' that CourierOptions returns; for example, one option gains two more slots.
        Extend(Labels, 3 - Labels.Length)
        Return Labels
    End Function
    ''' <summary>
    ''' The built-in resource text comes first and the options file is appended after it. When both
    ''' define a block for the same name, the scanners stop at the end of the built-in block and
    ''' never reach the file's block.
    ''' </summary>
    Private ReadOnly Property CourierOptionList As String()
        Get
            Dim OptionList As String = My.Resources.Courier_Options
            If FileExists(OptionsFile) Then OptionList &= $"{vbCrLf}{ReadText(OptionsFile)}"
            Return SplitLines(OptionList)
        End Get
    End Property
    ''' <summary>
    ''' Runs the same scan as CourierOptionLabels but returns the text after the last "=" in a fixed
    ''' three-slot array: "Size=Large" gives "Large", and "A=B=C" gives "C" where
    ''' CourierOptionLabels gives "A". A block must have at most three option lines, because a
    ''' fourth would index past Labels(2); slots without a line stay Nothing.
    ''' </summary>
    Public Function CourierOptions(Carrier As String) As String()
        Dim Labels(2) As String
        Dim InCourier As Boolean
        Dim Index As Integer
        For Each Line In CourierOptionList
            If InCourier Then
                If Line.StartsWith(vbTab) Then
                    Labels(Index) = Line.TrimStart(vbTab).Split("=").Last
                    Index += 1
                Else
                    Exit For
                End If
            Else
                InCourier = Line.Contains(Carrier)
            End If
        Next
        Return Labels
    End Function
    ''' <summary>
    ''' Single-record path: StartDemandCarriers runs for the one record (so BulkLabels is False),
    ''' one credit is deducted before creation, and UpdateLabelCounts then reports the tally. When
    ''' the deduction request fails, no label is attempted and the error text is set instead.
    ''' Returns True when the record ends with no LabelError.
    ''' </summary>
    Public Function CreateDemandLabel(ByRef Record As RecordStruct) As Boolean
        StartDemandCarriers(Record.ToArray)
        If DeductSingleLabel(Record.Carrier.Type) Then
            CreateSingleLabel(Record)
            UpdateLabelCounts()
        Else
            Record.Carrier.LabelError = "Insufficient label credits to create a label"
        End If
        Return Record.Carrier.LabelError = ""
    End Function
    ''' <summary>
    ''' Worker that StartCreateLabels runs under the progress dialog; StartDemandCarriers runs once
    ''' for the whole batch before any label is created.
    ''' </summary>
    Private Sub CreateDemandLabels()
        '============================================================
        ' Creates a demand label for each record connected via the API
        '============================================================
        StartDemandCarriers(InRecs)
        ' Every record, failed or not, is added to OutRecs, so the confirmation dialog shows
        ' failures with their errors. The cancel check comes after the add, so the record just
        ' processed is kept when the user stops the run.
        For Each Record In InRecs
            '------------------------------------------------------------
            ' Create the next label
            '------------------------------------------------------------
            CreateSingleLabel(Record)
            '------------------------------------------------------------
            ' Add the record to the output array
            '------------------------------------------------------------
            Record.Index = OutRecs.Extend(1)
            OutRecs(Record.Index) = Record
            '------------------------------------------------------------
            ' Allow the user to cancel the process.
            '------------------------------------------------------------
            If Cancel.Check() Then Exit For
            '------------------------------------------------------------
            ' Update the progress dialog
            '------------------------------------------------------------
            Pdg.Increment("")
            ' After the increment, Pdg.Value is the number of records processed so far.
            Pdg.Caption = Plural("{0} record{1} processed", CInt(Pdg.Value), "s")
        Next
        '------------------------------------------------------------
        ' Close the progress dialog
        '------------------------------------------------------------
        Pdg.Close(DialogResult.OK)
    End Sub
    ''' <summary>
    ''' Returns True once the script's Carrier_CreateLabel has replaced the record. When the script
    ''' has no such function, nothing is done and the function falls through to False, which
    ''' GetDemandLabel passes on as "no creator".
    ''' </summary>
    Private Function CreateScriptLabel(ByRef Record As RecordStruct) As Boolean
        If ScriptMod.CanInvoke("Carrier_CreateLabel") Then
            Record = Carrier_CreateLabel(Record)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Creates one label unless CheckExistingLabel restored a stored one, then counts the outcome.
    ''' A restored label is counted too, as a success unless the record carries a label error.
    ''' </summary>
    Private Sub CreateSingleLabel(ByRef Record As RecordStruct)
        If CheckExistingLabel(Record) Then
            ' A past send date is moved to today; today's date or a future date is kept.
            If Record.Carrier.SendDate < Today Then Record.Carrier.SendDate = Today
            ' False here means no creator ran (type None, or a script without
            ' Carrier_CreateLabel); the LabelCount test below catches a creator that ran but
            ' failed.
            If Not GetDemandLabel(Record) Then
                Record.Carrier.LabelError = "No creator was found for the carrier"
            End If
            ' On success the store file is written, so a later run can restore the label instead
            ' of creating another one. A creator that leaves neither a label nor a message gets
            ' the generic error.
            If Not Record.Carrier.LabelCount = 0 Then
                StoreLabelData(Record)
            ElseIf Record.Carrier.LabelError = "" Then
                Record.Carrier.LabelError = "There was an unknown error creating the label"
            End If
        End If
        '------------------------------------------------------------
        ' Add to label count
        '------------------------------------------------------------
        AddCarrierCount(Record.Carrier)
    End Sub
    ''' <summary>
    ''' Sends negative counts to the label count service; for example, (1, 0) asks for rm_count -1
    ''' and dc_count 0. The reply body is not used, and the result is whether GetResponse succeeded.
    ''' The ByRef arguments are not changed here.
    ''' </summary>
    Friend Function DeductLabelCounts(ByRef RMCount As Integer, ByRef DCCount As Integer) As Boolean
        On Error Resume Next
        Dim Response As String = ""
        Dim Json As String = APIJson("UpdateLabelCount", True)
        Json &= JsonPair("rm_count", -RMCount, True)
        Json &= JsonPair("dc_count", -DCCount, False)
        Json &= "}}"
        If GetResponse(Json, Response) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' API labels cost one dc credit and RM2D labels one rm credit; Self and None need no credit
    ''' and report success without a request.
    ''' </summary>
    Private Function DeductSingleLabel(DemandType As DemandEnum) As Boolean
        Select Case DemandType
            Case DemandEnum.API : Return DeductLabelCounts(0, 1)
            Case DemandEnum.RM2D : Return DeductLabelCounts(1, 0)
            Case Else : Return True
        End Select
    End Function
    ''' <summary>
    ''' Section comes in as a prefix and goes out as the chosen section name. With an account, the
    ''' names from Credentials.SectionNames are searched for one whose "Account" key equals it; for
    ''' example, prefix "DPD" with DPD_2 holding that account yields "DPD_2". With an empty account
    ''' the default "&lt;prefix&gt;_1" is used. When no section matches, Section keeps the bare
    ''' prefix, and the result is whether a section of that name exists.
    ''' </summary>
    Friend Function GetAPIAccountSection(APIAccount As String, ByRef Section As String) As Boolean
        '============================================================
        ' Gets the section for an account
        '============================================================
        If APIAccount > "" Then
            '------------------------------------------------------------
            ' Check each section 
            '------------------------------------------------------------
            For Each SectionName As String In Credentials.SectionNames(Section)
                If Ini.Str(SectionName, "Account", "") = APIAccount Then
                    Section = SectionName
                    Exit For
                End If

            Next
        Else
            '------------------------------------------------------------
            ' Just use the first section as default
            '------------------------------------------------------------
            Section = $"{Section}_1"
        End If
        Return Ini.SectionExists(Section)
    End Function
    ''' <summary>
    ''' Returns the record's label error if it has one. Otherwise the warning checks run and the
    ''' last issue text is kept, while their HTML is discarded. A space is prepended in both cases.
    ''' </summary>
    Friend Sub GetCarrierMessages(Record As RecordStruct, ByRef Message As String)
        Dim Html As New StringBuilder
        Message = ""
        If Record.Carrier.LabelError = "" Then
            GetCarrierWarnings(Record, Html, Message, 0)
        Else
            Message = Record.Carrier.LabelError
        End If
        Message = $" {TrimCR(Message)}"
    End Sub
    ''' <summary>
    ''' Appends one div per problem to Html, with class err or wrn and, where the value can be
    ''' edited, an input titled with the field name; Count rises by one per div. Each check
    ''' overwrites Issue, so it ends with the last message. Html and Count are not reset here, which
    ''' lets a caller accumulate them over several records.
    ''' </summary>
    Friend Sub GetCarrierWarnings(Record As RecordStruct, ByRef Html As StringBuilder, ByRef Issue As String, ByRef Count As Integer)
        '============================================================
        ' Gets all output warnings for a record
        '============================================================
        Select Case Record.Carrier.Export
            Case "2D Label", "Royal Mail"
                ' A zero weight takes precedence; the size limit is tested only when the weight is
                ' nonzero.
                If Record.Carrier.Weight = 0 Then
                    Issue = "Weight cannot be zero"
                    Html.AppendFormat("<div class=err>Issue: {0}</div>", Issue)
                    Count += 1
                ElseIf RMTooLarge(Record.Carrier) Then
                    Issue = "Weight or size is too big for the service"
                    Html.AppendFormat("<div class=err>Issue: {0}: <input title='Dimensions'></div>", Issue)
                    Count += 1
                End If
                If Record.Carrier.Service = "" Then
                    Issue = "Service code missing"
                    Html.AppendFormat("<div class=err>Issue: {0}: <input title='Service'></div>", Issue)
                    Count += 1
                End If
                ' Services that Match finds in "DE6|MPR|MTV" get a warning, not an error.
                If Match(Record.Carrier.Service, "DE6|MPR|MTV", False) Then
                    Issue = $"{Record.Carrier.Service} incurs extra RM costs"
                    Html.AppendFormat("<div class=wrn>Warning: {0}</div>", Issue)
                    Count += 1
                End If
                ' For CN22 records going to a country other than the sender's, the first item
                ' missing an HS code, name or origin gives one error and stops the scan; for a
                ' domestic delivery such an item does not stop it. An HS name over 50 characters
                ' gives one warning and stops the scan.
                If Record.IsCN22 Then
                    For Each Item In Record.Invoice.Items
                        If Item.HSCode = "" Or Item.HSName = "" Or Item.Origin = "" Then
                            If Not Record.Delivery.Country = Gbl.SenderCountry Then
                                Issue = "HS details are required for products"
                                Html.AppendFormat("<div class=err>Issue: {0}</div>", Issue)
                                Count += 1
                                Exit For
                            End If
                        ElseIf Item.HSName > "" AndAlso Item.HSName.Length > 50 Then
                            Issue = "HS Description maximum is 50 characters"
                            Html.AppendFormat("<div class=wrn>Issue: {0}</div>", Issue)
                            Count += 1
                            Exit For
                        End If
                    Next
                End If
            ' Account-specific checks, followed by the GB or international checks, which apply to
            ' every account under these two export types.
            Case "API Label", "Other Carrier"
                Select Case Record.Carrier.Account
                    Case "Amazon SFP"
                        If ZeroMetrics(Record.Carrier) Then
                            Issue = "Dimensions and weight may be required"
                            Html.AppendFormat("<div class=err>Issue: {0}</div>", Issue)
                            Count += 1
                        ElseIf RMTooLarge(Record.Carrier) Then
                            Issue = "Weight or size is too big for the service"
                            Html.AppendFormat("<div class=err>Issue: {0}: <input title='Dimensions'></div>", Issue)
                            Count += 1
                        End If
                    Case "DHL", "DGInternational"
                        If ZeroMetrics(Record.Carrier) Then
                            Issue = "Dimensions and weight may be required"
                            Html.AppendFormat("<div class=err>Issue: {0}</div>", Issue)
                            Count += 1
                        End If
                    ' Hermes notes come from BuyerNotes1 through ShipNote. A note over 32
                    ' characters gives an error showing its length and an editable copy,
                    ' HTML-encoded so that quotes and angle brackets in the note cannot break the
                    ' markup.
                    Case "Hermes", "HermesCorporate"
                        Dim Note As String = ShipNote(Record.BuyerNotes1, "")
                        If Note.Length > 32 Then
                            Issue = "Max for message is 32"
                            Html.AppendFormat("<div class=err>Issue: {0} (<span>{1}</span>)<br><input title='Note' value='{2}' style=width:98%></div>", Issue, Note.Length, WebUtility.HtmlEncode(Note))
                            Count += 1
                        End If
                End Select
                If Record.Delivery.ISO2 = "GB" Then
                    '------------------------------------------------------------
                    ' Check for extra rural charges
                    '------------------------------------------------------------
                    Dim Postcode As String = Record.Delivery.PostCode.Split.First
                    ' The outward code is the text before the first whitespace, so "AB1 2CD" gives
                    ' "AB1"; a postcode without a space is looked up whole.
                    If ExtraCodes.Contains(Postcode) Then
                        ' The note is appended with a line feed rather than assigned, so the div
                        ' written here repeats any earlier issue text from this call along with
                        ' the postcode note.
                        Issue &= $"{vbLf}Postcode {Postcode} may incur extra delivery charges"
                        Html.AppendFormat("<div class=wrn>Issue: {0}</div>", Issue)
                        Count += 1
                    End If
                Else
                    '------------------------------------------------------------
                    ' International customers must have phone and email
                    '------------------------------------------------------------
                    If Not Record.Delivery.Mobile.IsPhone Then
                        Issue = "Phone is required for international"
                        Html.AppendFormat("<div class=err>Issue: {0}<br><input title='Mobile' value='{1}' style=width:98%></div>", Issue, WebUtility.HtmlEncode(Record.Delivery.Mobile))
                        Count += 1
                    End If
                    If Not Record.Delivery.Email.IsEmail Then
                        Issue = "Email is required for international"
                        Html.AppendFormat("<div class=err>Issue: {0}<br><input title='Email' value='{1}' style=width:98%></div>", Issue, WebUtility.HtmlEncode(Record.Delivery.Email))
                        Count += 1
                    End If
                End If
        End Select
        '------------------------------------------------------------
        ' Overwrite warning
        '------------------------------------------------------------
        If Record.Carrier.LabelCount Then
            Issue = "Parcel has a label - creating again will overwrite it"
            Html.AppendFormat("<div class=err>Issue: {0}</div>", Issue)
            Count += 1
        End If
    End Sub
    ''' <summary>
    ''' The reply is wrapped as {"counts": ...} so that FromJson can parse it and its entries can be
    ''' iterated. Entries named "dc_labels" update Carriers and "rm_labels" update RoyalMail; other
    ''' names are ignored, and Active and SubscriptionMax are not touched. Under On Error Resume
    ''' Next, a missing field skips that assignment and keeps the earlier value.
    ''' </summary>
    Private Sub GetDemandCount(Json As String)
        '============================================================
        ' Sets the current demand carrier counts
        '============================================================
        On Error Resume Next
        '------------------------------------------------------------
        ' Update count for each carrier
        '------------------------------------------------------------
        For Each Carrier In FromJson("{""counts"":" & Json & "}")("counts")
            Select Case Carrier("sub_name")
                Case "dc_labels"
                    With DemandLabels.Carriers
                        .SubscriptionCount = Carrier("sub_count")
                        .PersistentCount = Carrier("persistent_count")
                        .TotalCount = Carrier("total_count")
                    End With
                Case "rm_labels"
                    With DemandLabels.RoyalMail
                        .SubscriptionCount = Carrier("sub_count")
                        .PersistentCount = Carrier("persistent_count")
                        .TotalCount = Carrier("total_count")
                    End With
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Runs the script's Carrier_BeforeCreateDemand hook on the record first, then calls the
    ''' creator for the record's type. True means a creator ran, not that it produced a label;
    ''' CreateSingleLabel checks LabelCount for that.
    ''' </summary>
    Private Function GetDemandLabel(ByRef Record As RecordStruct) As Boolean
        '============================================================
        ' Sets the correct demand print
        '============================================================
        '------------------------------------------------------------
        ' Allow script to modify the record before creating the label
        '------------------------------------------------------------
        Record = Carrier_BeforeCreateDemand(Record)
        '------------------------------------------------------------
        ' Assign to print the label
        '------------------------------------------------------------
        Select Case Record.Carrier.Type
            Case DemandEnum.RM2D
                ClicknDropAPI.CreateClicknDropLabel(Record)
                Return True
            Case DemandEnum.Self
                Return CreateScriptLabel(Record)
            Case DemandEnum.API
                ' Headers from the previous API call are cleared so each carrier creator sets its
                ' own.
                DemandReq.Headers.Clear()
                Select Case Record.Carrier.Account
                    Case "Amazon SFP" : AmazonSellerLabel.CreateAmazonSellerLabel(Record)
                    Case "Amazon Shipping" : AmazonShipping.CreateAmazonShippingLabel(Record)
                    Case "APC" : APCAPILabel.CreateAPCLabel(Record)
                    Case "Asendia" : AsendiaAPILabel.CreateAsendiaLabel(Record)
                    Case "Boost" : BoostAPILabel.CreateBoostLabel(Record)
                    Case "Caribou" : CaribouAPILabel.CreateCaribouLabel(Record)
                    Case "DGInternational" : ProCarrierAPILabel.CreateProCarrierLabel(Record)
                    Case "DHL", "DHLExpress" : DHLExpressAPILabel.CreateDHLExpressLabel(Record)
                    Case "DHLParcelUK" : DHLParcelAPILabel.CreateDHLParcelLabel(Record)
                    Case "DPD" : DPDAPILabel.CreateDPDLabel(Record)
                    Case "DPDLocal" : DPDLocalAPILabel.CreateDPDLocalLabel(Record)
                    Case "DX" : DXCourierAPI.CreateDXCourierLabel(Record)
                    Case "Evri", "Hermes" : EvriAPILabel.CreateEvriLabel(Record)
                    Case "Fedex" : FedexAPILabel.CreateFedexLabel(Record)
                    Case "GFS" : GFSAPILabel.CreateGFSLabel(Record)
                    Case "HermesCorporate" : HermesAPILabel.CreateHermesLabel(Record)
                    Case "Huxloe" : HuxloeAPILabel.CreateHuxloeLabel(Record)
                    Case "ITD" : ITDNative.CreateITDLabel(Record)
                    Case "Landmark" : Landmark.CreateLandmarkLabel(Record)
                    Case "OneWorld" : OneWorldAPILabel.CreateOneWorldLabel(Record)
                    Case "Parcel2Go" : Parcel2GoAPILabel.CreateParcel2GoLabel(Record)
                    ' Parcelforce accounts go through the Click & Drop creator, and
                    ' DGInternational shares the ProCarrier creator.
                    Case "Parcelforce" : ClicknDropAPI.CreateClicknDropLabel(Record)
                    Case "Parcelhub" : ParcelhubAPI.CreateParcelhubLabel(Record)
                    Case "Passport" : Passport.CreatePassportLabel(Record)
                    Case "PostPackages" : PostPackages.CreatePostPackagesLabel(Record)
                    Case "ProCarrier" : ProCarrierAPILabel.CreateProCarrierLabel(Record)
                    Case "Spring" : SpringGlobal.CreateSpringLabel(Record)
                    Case "Transglobal" : TransGlobalAPILabel.CreateTransGlobalLabel(Record)
                    Case "UKMail" : UKMailAPILabel.CreateUKMailLabel(Record)
                    Case "UPS" : UPSAPILabel.CreateUPSLabel(Record)
                    Case "Wayfair" : WayfairLabel.CreateWayfairAPILabel(Record)
                    Case "Whistl" : WhistlAPILabel.CreateWhistlLabel(Record)
                    Case "WorldOptions" : WorldOptionsAPI.CreateWorldOptionsLabel(Record)
                    Case "Yodel" : YodelAPI.CreateYodelLabel(Record)
                    ' An account without a built-in creator is handed to the script, whose result
                    ' decides the return value.
                    Case Else : Return CreateScriptLabel(Record)
                End Select
                Return True
        End Select
    End Function
    ''' <summary>
    ''' On failure, both balances are set to -1, which marks them as unknown.
    ''' </summary>
    Friend Sub GetDemandLabelCounts()
        '============================================================
        ' Sets the current demand carrier counts
        ' E.G. Total: 9999, Remaining: 999 (99%)
        '============================================================
        Dim Response As String = ""
        Dim Json As String = APIJson("GetLabelCounts", False)
        If GetResponse(Json, Response) Then
            GetDemandCount(Response)
        Else
            DemandLabels.Carriers.ClearCounts()
            DemandLabels.RoyalMail.ClearCounts()
        End If
    End Sub
    ''' <summary>
    ''' The same Json variable serves both requests. A failed request marks that subscription
    ''' inactive rather than keeping its previous state.
    ''' </summary>
    Friend Sub GetDemandLabelStatus()
        '============================================================
        ' Gets the subscription status for the demand labels
        '============================================================
        Dim Json As String = ""
        If GetSubscription("dc_labels", Json) Then
            DemandLabels.Carriers.Active = JsonValue(Json, "sub_active")
        Else
            DemandLabels.Carriers.Active = False
        End If
        If GetSubscription("rm_labels", Json) Then
            DemandLabels.RoyalMail.Active = JsonValue(Json, "sub_active")
        Else
            DemandLabels.RoyalMail.Active = False
        End If
    End Sub
    ''' <summary>
    ''' Scales PrintRectangle from millimetres to the hundredths of an inch used by printer graphics
    ''' (1 mm is about 3.937 hundredths). The 100 × 150 rectangle set by PrintLabelDirect becomes
    ''' about 394 × 591.
    ''' </summary>
    Private Function ImagePos() As Rectangle
        '============================================================
        ' Returns the rectangle dimensions for the label
        '============================================================
        With PrintRectangle
            Return New Rectangle(.Left * 3.937, .Top * 3.937, .Width * 3.937, .Height * 3.937)
        End With
    End Function
    ''' <summary>
    ''' Maps the Shipper "Rotate" setting to a VerticalAlignment degree value: "Horizontal" gives
    ''' 90, "Vertical" gives 270 and anything else gives 0.
    ''' </summary>
    Friend Function LabelOrientation() As Integer
        '============================================================
        ' Returns customised orientation for label printing
        '============================================================
        Select Case Ini.Str("Shipper", "Rotate", "")
            Case "Horizontal" : Return VerticalAlignment.Horizontal
            Case "Vertical" : Return VerticalAlignment.Vertical
            Case Else : Return VerticalAlignment.Default
        End Select
    End Function
    ''' <summary>
    ''' CarrierFolder is joined without a separator, so it must end with one; MatchID "1234" gives
    ''' "&lt;CarrierFolder&gt;1234.store".
    ''' </summary>
    Private Function LabelStorePath(Id As String) As String
        Return $"{CarrierFolder}{Id}.store"
    End Function
    ''' <summary>
    ''' Handles clicks inside a carrier submenu, where OwnerItem is the carrier item named after its
    ''' folder. "Create New Manifest" runs the carrier's manifest creator, which exists here for
    ''' GFS; other carriers leave Created False and get the "no new manifests" message. Any other
    ''' entry is a PDF, and Process.Start opens the path held in its Tag.
    ''' </summary>
    Private Sub ManifestItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        '============================================================
        ' Creates a manifest
        '============================================================
        Dim Created As Boolean
        e.ClickedItem.CloseDropDown
        If e.ClickedItem.Text = "Create New Manifest" Then
            Prg.Start($"Creating manifest for {e.ClickedItem.OwnerItem.Text}...")
            Select Case e.ClickedItem.OwnerItem.Text
                Case "GFS" : Created = GFSAPILabel.CreateGFSManifest
            End Select
            Prg.Finish()
            If Created Then
                ' Old manifest PDFs are pruned after a new manifest has been created.
                RemoveOldManifestFiles()
            Else
                Msg.Show($"No new manifests were available for {e.ClickedItem.OwnerItem.Text}", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
        Else
            Process.Start(e.ClickedItem.Tag)
        End If
    End Sub
    ''' <summary>
    ''' Returns the first county in PFCounties found in the address text, or "" when none is found.
    ''' The list is scanned in order, so "Co. Westmeath" returns "Meath", which comes earlier in the
    ''' list and is contained in "Westmeath".
    ''' </summary>
    Friend Function PFAddLine3(Add As String) As String
        For Each County In PFCounties
            If Add.Contains(County, True) Then Return County
        Next
        Return ""
    End Function
    Private ReadOnly PFCounties As String() = {"Carlow", "Cavan", "Clare", "Cork", "Donegal", "Dublin", "Galway", "Kerry", "Kildare", "Kilkenny", "Laois", "Leitrim", "Limerick", "Longford", "Louth", "Mayo", "Meath", "Monaghan", "Offaly", "Roscommon", "Sligo", "Tipperary", "Waterford", "Westmeath", "Wexford", "Wicklow"}
    ''' <summary>
    ''' StandardPrintController prints without the page-progress dialog that PrintDocument shows by
    ''' default in Windows Forms.
    ''' </summary>
    Private WithEvents PrintDoc As PrintDocument = New PrintDocument With {.PrintController = New StandardPrintController}
    ''' <summary>
    ''' 1-based page number of the current direct print; BeginPrint resets it to 0, and it is raised
    ''' before each page is drawn.
    ''' </summary>
    Private PrintIndex As Integer
    ''' <summary>
    ''' Carrier data of the record being printed directly; PrintLabelDirect sets it before calling
    ''' Print, and Print_PrintPage reads it.
    ''' </summary>
    Private PrintCarrier As CarrierStruct
    ''' <summary>
    ''' Label area in millimetres, which ImagePos converts for drawing.
    ''' </summary>
    Private PrintRectangle As Rectangle
    Private Sub Print_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDoc.BeginPrint
        PrintIndex = 0
    End Sub

    ''' <summary>
    ''' Draws the image that PrintCarrier gives for page PrintIndex into ImagePos. With LabelCount
    ''' 3, pages 1, 2 and 3 are printed and HasMorePages turns False after the third. The bitmap is
    ''' disposed after each page is drawn, which releases it.
    ''' </summary>
    Private Sub Print_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        PrintIndex += 1
        Using Img As New Bitmap(PrintCarrier(PrintIndex))
            e.Graphics.DrawImage(Img, ImagePos)
        End Using
        e.HasMorePages = PrintIndex < PrintCarrier.LabelCount
    End Sub
    ''' <summary>
    ''' A nonempty layout name from the script's Packing_LayoutName sends the record to the layout
    ''' printer; otherwise its label images are drawn directly.
    ''' </summary>
    Friend Function PrintClientLabel(Record As RecordStruct) As Boolean
        Dim LayoutName As String = Packing_LayoutName(Record)
        If LayoutName > "" Then
            ClientFrm.LblProgress.Text = "Printing layout..."
            Return PrintLabelLayout(Record, LayoutName)
        Else
            ClientFrm.LblProgress.Text = "Printing label..."
            Return PrintLabelDirect(Record)
        End If
    End Function
    ''' <summary>
    ''' Prints to ClientPrinterName over a 100 × 150 mm area. Errors are logged, shown to the client
    ''' and give False. The Finally block deletes every stored label file, whether or not printing
    ''' succeeded.
    ''' </summary>
    Private Function PrintLabelDirect(Record As RecordStruct) As Boolean
        '============================================================
        ' Prints a label direct to a client
        '============================================================
        Try
            PrintCarrier = Record.Carrier
            PrintRectangle = New Rectangle(0, 0, 100, 150)
            PrintDoc.PrinterSettings.PrinterName = ClientPrinterName
            PrintDoc.Print()
            Return True
        Catch ex As Exception
            WriteCatch(ex, "")
            ShowClientMessage("Print Error", ex.Message, False)
            Return False
        Finally
            ClearStoredLabels()
        End Try
    End Function
    ''' <summary>
    ''' The shared layout printer receives the record as a one-element array.
    ''' </summary>
    Private Function PrintLabelLayout(Record As RecordStruct, LayoutFile As String) As Boolean
        '============================================================
        ' Prints a label plus layout on a client label printer
        '============================================================
        Dim Printer As PrintDlg = LayoutPrinter.Printer
        Printer.Records = Record.ToArray
        Return Printer.PrintClient(LayoutFile, "")
    End Function
    ''' <summary>
    ''' Runs only inside a RecordTab action: StartAction must succeed, and FinishAction is called
    ''' after the dialog closes. CancelList narrows the records first, and when none qualify the
    ''' user is told which carriers support cancelling.
    ''' </summary>
    Friend Function QueryCancelLabels(Records() As RecordStruct) As Boolean
        If RecordTab.StartAction Then
            Using Dlg As New DemandLabelDlg
                Dlg.Records = CancelList(Records)
                If Dlg.Records.Count Then
                    ' The records the dialog holds after confirmation are the ones passed on for
                    ' cancelling.
                    If Dlg.ShowCancelLabel Then StartCancelLabels(Dlg.Records)
                Else
                    Msg.Show("Labels can only be cancelled for GFS and Parcelforce.\nTo cancel other labels, please visit your carrier web site", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                End If
            End Using
            RecordTab.FinishAction()
        End If
    End Function
    ''' <summary>
    ''' For selected records without a label, looks in PrintFolder for page images named
    ''' MatchID_005.png down to MatchID_001.png. The first one found is attached: the tracking
    ''' number is read from the image, and the file name without its extension becomes the label,
    ''' for example "1234_003". UpdateAllStatus saves the records after the user confirms.
    ''' </summary>
    Friend Sub AttachLabelsToSelected()
        '============================================================
        ' Finds orphan labels and connects them to selected records
        '============================================================
        Dim Done As New List(Of RecordStruct)
        For Each Record In RecordTab.SelectedRecords
            If Record.Carrier.LabelCount = 0 Then
                For PageNo = 5 To 1 Step -1
                    ' PageNo:000 pads the page number to three digits, so page 3 becomes "003".
                    Dim PhotoFile As String = $"{Record.MatchID}_{PageNo:000}.png"
                    Dim PhotoPath As String = $"{PrintFolder}{PhotoFile}"
                    If FileExists(PhotoPath) Then
                        Record.Carrier.TrackNo = TrackIdFromImage(PhotoPath)
                        Record.Carrier.Label = PhotoFile.Split(".").First
                        Record.Index = Done.Count
                        Done.Add(Record)
                        Exit For
                    End If
                Next
            End If
        Next
        If Done.Count Then
            If Msg.Show($"{Done.Count} orphan labels found, reattach to records?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                RecordTab.UpdateAllStatus(Done.ToArray, True, True)
            End If
        Else
            Msg.Show("No labels were found to reattach to records", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub
    ''' <summary>
    ''' Deletes PDFs in each carrier folder whose FileDateTime is before midnight at the start of
    ''' the day five days ago, so a file from that day itself is kept.
    ''' </summary>
    Private Sub RemoveOldManifestFiles()
        '============================================================
        ' Removes all manifest files more than 5 days old
        '============================================================
        Dim Deadline As Date = Today.AddDays(-5)
        For Each FolderName As String In GetFolderNames(CarrierFolder)
            For Each ManifestFile As String In GetFilePaths($"{CarrierFolder}{FolderName}", "*.pdf", False, True)
                If FileDateTime(ManifestFile) < Deadline Then DeleteFile(ManifestFile)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Chooses limits by the first substring found in the service name, checked in the order
    ''' Medium, Small, Large or LBT, Letter; "Small Letter" therefore uses the Small limits. Returns
    ''' True when the volume Width × Height × Depth or the weight exceeds those limits, and False
    ''' for a service that matches none of them. Example: a Small service with 30 × 20 × 10 = 6000
    ''' and weight 2.5 is too large on weight alone.
    ''' </summary>
    Private Function RMTooLarge(Carrier As CarrierStruct) As Boolean
        Dim Cubic As Decimal = Carrier.Width * Carrier.Height * Carrier.Depth
        If Carrier.Service.Contains("Medium") Then
            Return Cubic > 129076000 Or Carrier.Weight > 20
        ElseIf Carrier.Service.Contains("Small") Then
            Return Cubic > 25200000 Or Carrier.Weight > 2
        ElseIf Carrier.Service.Contains("Large") Or Carrier.Service.Contains("LBT") Then
            Return Cubic > 2206250 Or Carrier.Weight > 0.75
        ElseIf Carrier.Service.Contains("Letter") Then
            Return Cubic > 198000 Or Carrier.Weight > 0.1
        End If
    End Function
    ''' <summary>
    ''' Shows the raw JSON in the markup viewer with JSON highlighting.
    ''' </summary>
    Friend Sub ShowAmazonServices(Json As String)
        ShowMarkupViewer(Json, "Amazon Services", ScintillaNET.Lexer.Json)
    End Sub
    ''' <summary>
    ''' Runs CancelDemandLabels under the progress dialog, then compares OutRecs with InRecs to
    ''' report all, some or none cancelled; with 5 records sent and 3 cancelled, the message reports
    ''' 2 not cancelled. UpdateAllStatus receives the cancelled records alone, and both arrays are
    ''' cleared before returning.
    ''' </summary>
    Private Sub StartCancelLabels(Records() As RecordStruct)
        '============================================================
        ' Cancels the labels of the given records
        '============================================================
        InRecs = Records
        OutRecs.Clear()
        Pdg.Text = "Cancelling shipments"
        Pdg.Start("Cancelling shipments...")
        Pdg.Maximum = InRecs.Count
        Pdg.ShowProgress(AddressOf CancelDemandLabels, True)
        If OutRecs.Count Then
            If OutRecs.Count = InRecs.Count Then
                Msg.Show("All shipments were successfully cancelled", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                Msg.Show($"{InRecs.Count - OutRecs.Count} shipments were not cancelled, please check with your carrier", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
            RecordTab.UpdateAllStatus(OutRecs, False, True)
        Else
            Msg.Show("No shipments were deleted for the selected records", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
        InRecs.Clear()
        OutRecs.Clear()
    End Sub
    ''' <summary>
    ''' Runs CreateDemandLabels under the progress dialog, then reports the tallies with
    ''' UpdateLabelCounts, even when the user stopped early. Unlike CreateDemandLabel, no credit is
    ''' deducted before creation here. The confirmation dialog receives every processed record, and
    ''' the records it returns go to the Carrier_AfterConfirmLabel script hook before
    ''' UpdateAllStatus saves them.
    ''' </summary>
    Friend Sub StartCreateLabels(Records() As RecordStruct)
        '============================================================
        ' Creates the labels for the given records
        '============================================================
        InRecs = Records
        OutRecs.Clear()
        Pdg.Text = "Creating carrier labels"
        Pdg.Start("Creating carrier labels...")
        Pdg.Maximum = InRecs.Count
        Pdg.ShowProgress(AddressOf CreateDemandLabels, True)
        UpdateLabelCounts()
        If OutRecs.Count Then
            Using Dlg As New DemandLabelDlg
                Dlg.Records = OutRecs
                If Dlg.ShowConfirmLabel Then
                    Carrier_AfterConfirmLabel(Dlg.Records)
                    RecordTab.UpdateAllStatus(Dlg.Records, False, True)
                End If
            End Using
        Else
            Msg.Show("No labels were created for the selected records", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
        InRecs.Clear()
        OutRecs.Clear()
    End Sub
    ''' <summary>
    ''' Prepares a run: sets BulkLabels, clears the tallies, reloads sender and customs settings,
    ''' and calls the start routine of each distinct carrier once, however many records use it. It
    ''' must run before CreateSingleLabel or a cancel call in the same run, because those read the
    ''' reloaded settings and add to the cleared tallies.
    ''' </summary>
    Friend Sub StartDemandCarriers(Records() As RecordStruct)
        If Records.Count > 1 Then BulkLabels = True Else BulkLabels = False
        CarrierCounts.Clear()
        APISender.ReadValues()
        APICustoms.ReadValues()
        Dim Carriers As New List(Of String)
        For Each Record In Records
            Select Case Record.Carrier.Type
                Case DemandEnum.RM2D
                    ' RM2D records share the "Click&Drop" key here. A batch that also has
                    ' Parcelforce accounts calls StartClicknDropLabels twice, once for each key.
                    If Not Carriers.Contains("Click&Drop") Then Carriers.Add("Click&Drop")
                Case DemandEnum.API
                    If Not Carriers.Contains(Record.Carrier.Account) Then Carriers.Add(Record.Carrier.Account)
                Case DemandEnum.Self
                    ' Self records add a single "Script" entry, which runs StartScriptLabels.
                    If Not Carriers.Contains("Script") Then Carriers.Add(("Script"))
            End Select
        Next
        '------------------------------------------------------------
        ' Start processing each carrier
        '------------------------------------------------------------
        DemandReq.UserAgent = False
        For Each Carrier In Carriers
            Select Case Carrier
                Case "Amazon SFP" : AmazonSellerLabel.StartAmazonSellerLabels()
                Case "Amazon Shipping" : AmazonShipping.StartAmazonShippingLabels()
                Case "APC" : APCAPILabel.StartAPCLabels()
                Case "Asendia" : AsendiaAPILabel.StartAsendiaLabels()
                Case "Boost" : BoostAPILabel.StartBoostLabels()
                Case "Caribou" : CaribouAPILabel.StartCaribouLabels()
                Case "Click&Drop" : ClicknDropAPI.StartClicknDropLabels()
                Case "DHL", "DHLExpress" : DHLExpressAPILabel.StartDHLExpressLabels()
                Case "DHLParcelUK" : DHLParcelAPILabel.StartDHLParcelLabels()
                Case "DPD" : DPDAPILabel.StartDPDLabels()
                Case "DPDLocal" : DPDLocalAPILabel.StartDPDLocalLabels()
                Case "DX" : DXCourierAPI.StartDXCourierLabels()
                Case "Evri", "Hermes" : EvriAPILabel.StartEvriLabels()
                Case "Fedex" : FedexAPILabel.StartFedexLabels()
                Case "GFS" : GFSAPILabel.StartGFSLabels()
                Case "HermesCorporate" : HermesAPILabel.StartHermesLabels()
                Case "Huxloe" : HuxloeAPILabel.StartHuxloeLabels()
                Case "ITD" : ITDNative.StartITDLabels()
                Case "Landmark" : Landmark.StartLandmarkLabel()
                Case "OneWorld" : OneWorldAPILabel.StartOneWorldLabels()
                Case "Parcel2Go" : Parcel2GoAPILabel.StartParcel2GoLabels()
                Case "Parcelforce" : ClicknDropAPI.StartClicknDropLabels()
                Case "Parcelhub" : ParcelhubAPI.StartParcelhubLabels()
                Case "Passport" : Passport.StartPassportLabels()
                Case "PostPackages" : PostPackages.StartPostPackagesLabel()
                Case "ProCarrier" : ProCarrierAPILabel.StartProCarrierLabels()
                Case "Spring" : SpringGlobal.StartSpringLabels()
                Case "Transglobal" : TransGlobalAPILabel.StartTransGlobalLabels()
                Case "UKMail" : UKMailAPILabel.StartUkMailLabels()
                Case "UPS" : UPSAPILabel.StartUPSLabels()
                Case "Wayfair" : WayfairLabel.StartWayfairAPILabels()
                Case "Whistl" : WhistlAPILabel.StartWhistlLabels()
                Case "WorldOptions" : WorldOptionsAPI.StartWorldOptionsLabels()
                Case "Yodel" : YodelAPI.StartYodelLabel()
                Case "Script" : StartScriptLabels()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' The script is told whether this is a single label (True) or a batch (False).
    ''' </summary>
    Private Sub StartScriptLabels()
        '============================================================
        ' Starts the script labels function
        '============================================================
        Carrier_InitLabel(Not BulkLabels)
    End Sub
    ''' <summary>
    ''' Saves the tracking number, label and document so CheckExistingLabel can restore them on a
    ''' later run; LabelStorePath names the file from the MatchID.
    ''' </summary>
    Private Sub StoreLabelData(Rec As RecordStruct)
        Dim Store As New LabelStoreStruct
        With Store
            .TrackNo = Rec.Carrier.TrackNo
            .Label = Rec.Carrier.Label
            .Document = Rec.Carrier.Document
            WriteSerial(LabelStorePath(Rec.MatchID), Store)
        End With
    End Sub
    ''' <summary>
    ''' Reports this run's per-account success and failure tallies, plus failure totals by type.
    ''' RM2D failures go to rm_count and API failures to dc_count, as positive numbers where
    ''' DeductLabelCounts sends negatives; Self failures appear in the carrier list but in neither
    ''' total. For Click &amp; Drop 2/1, DPD 3/0 and Script 1/1, the totals are rm_count 1 and
    ''' dc_count 0. A successful reply refreshes DemandLabels through GetDemandCount.
    ''' </summary>
    Private Function UpdateLabelCounts() As Boolean
        Dim RMCount As Integer
        Dim DCCount As Integer
        Dim Response As String = ""
        Dim Json As String = APIJson("UpdateLabelCount", True)
        Json &= """carriers"":{"
        '------------------------------------------------------------
        ' Add information about each carrier
        '------------------------------------------------------------
        For Each Carrier In CarrierCounts
            Select Case Carrier.Value.Type
                Case DemandEnum.RM2D : RMCount += Carrier.Value.Failed
                Case DemandEnum.API : DCCount += Carrier.Value.Failed
            End Select
            Json &= $"""{Carrier.Key}"":{{"
            Json &= JsonPair("success", Carrier.Value.Success, True)
            Json &= JsonPair("failed", Carrier.Value.Failed, False)
            Json &= "},"
        Next
        ' Trim removes the comma left after the last carrier entry before the carriers object is
        ' closed; with no carriers the object is sent empty.
        Json = Json.Trim(",") & "},"
        Json &= JsonPair("rm_count", RMCount, True)
        Json &= JsonPair("dc_count", DCCount, False)
        Json &= "}}"
        If GetResponse(Json, Response) Then
            GetDemandCount(Response)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when any one of height, width, depth or weight is zero.
    ''' </summary>
    Private Function ZeroMetrics(Carrier As CarrierStruct) As Boolean
        Return Carrier.Height = 0 Or Carrier.Width = 0 Or Carrier.Depth = 0 Or Carrier.Weight = 0
    End Function
#End Region

End Module
