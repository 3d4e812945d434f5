Imports System.Runtime.CompilerServices

''' <summary>
''' Working with arrays of records: indexes, the records of a view, selection, removal, sorting
''' and passing a changed status on to the other copies of a record.
''' </summary>
Partial Public Module RecordMod

#Region " Indexes "
    ''' <summary>Sets each record's Index to its position.</summary>
    <Extension>
    Public Sub SetIndex(ByRef Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        For Index As Integer = 0 To Records.Length - 1
            Records(Index).Index = Index
        Next
    End Sub

    <Extension>
    Public Sub SetIndex(ByRef Items() As ItemStruct)
        If Items Is Nothing Then Exit Sub
        For Index As Integer = 0 To Items.Length - 1
            Items(Index).Index = Index
        Next
    End Sub

    <Extension>
    Public Sub SetIndex(ByRef Splits() As SplitStruct)
        If Splits Is Nothing Then Exit Sub
        For Index As Integer = 0 To Splits.Length - 1
            Splits(Index).Index = Index
        Next
    End Sub

    ''' <summary>Sets each record's Index and ViewIndex to its position.</summary>
    <Extension>
    Public Sub SetViewIndex(ByRef Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        For Index As Integer = 0 To Records.Length - 1
            Records(Index).Index = Index
            Records(Index).ViewIndex = Index
        Next
    End Sub

    ''' <summary>Guid to Index; the first record of a Guid wins.</summary>
    Public Function GuidIndex(Records() As RecordStruct) As Dictionary(Of String, Integer)
        Dim Result As New Dictionary(Of String, Integer)
        For Each Rec As RecordStruct In If(Records, {})
            If Rec.Guid IsNot Nothing AndAlso Not Result.ContainsKey(Rec.Guid) Then Result.Add(Rec.Guid, Rec.Index)
        Next
        Return Result
    End Function

    ''' <summary>Luid to Index; the first record of a Luid wins.</summary>
    Public Function LuidIndex(Records() As RecordStruct) As SortedDictionary(Of String, Integer)
        Dim Result As New SortedDictionary(Of String, Integer)
        For Each Rec As RecordStruct In If(Records, {})
            If Rec.Luid IsNot Nothing AndAlso Not Result.ContainsKey(Rec.Luid) Then Result.Add(Rec.Luid, Rec.Index)
        Next
        Return Result
    End Function

    ''' <summary>MatchID to Index; the first record of a MatchID wins.</summary>
    Public Function MatchIndex(Records() As RecordStruct) As Dictionary(Of String, Integer)
        Dim Result As New Dictionary(Of String, Integer)
        For Each Rec As RecordStruct In If(Records, {})
            If Not Result.ContainsKey(Rec.MatchID) Then Result.Add(Rec.MatchID, Rec.Index)
        Next
        Return Result
    End Function
#End Region

#Region " Views and selection "
    ''' <summary>
    ''' The records in the stages below Below (all of them for All, the selected ones for
    ''' Selected), without the held ones unless Holding. Index is renumbered to the position in
    ''' the result; ViewIndex is kept.
    ''' </summary>
    Public Function GetRecords(Records() As RecordStruct, Below As TrailMod.TrailStateEnum, Holding As Boolean) As RecordStruct()
        Return Collect(Records, Function(Rec)
                                    If Not Holding AndAlso Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Holding) Then Return False
                                    Select Case Below
                                        Case TrailMod.TrailStateEnum.Selected : Return Rec.Selected
                                        Case TrailMod.TrailStateEnum.All : Return True
                                        Case Else : Return Rec.Status.TrailState < Below
                                    End Select
                                End Function)
    End Function

    ''' <summary>
    ''' The records a view shows. Picking, Packing, Packed, Notes and Issues are printed records by
    ''' packing state; held records show only in Holding (HoldName, when given, picks one hold
    ''' section). Index is renumbered to the position in the result; ViewIndex is kept.
    ''' </summary>
    Public Function GetRecords(Records() As RecordStruct, ViewMode As ViewModeEnum, Optional HoldName As String = "") As RecordStruct()
        Return Collect(Records, Function(Rec) IsInView(Rec, ViewMode, HoldName))
    End Function

    Public Function IsInView(Rec As RecordStruct, ViewMode As ViewModeEnum, Optional HoldName As String = "") As Boolean
        Dim Held As Boolean = Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Holding)
        Select Case ViewMode
            Case ViewModeEnum.Holding
                Return Held AndAlso (HoldName = "" OrElse HoldName = Rec.Status.HoldName)
            Case ViewModeEnum.All, ViewModeEnum.Search, ViewModeEnum.Archive, ViewModeEnum.None
                Return True
        End Select
        If Held Then Return False
        With Rec.Status
            Select Case ViewMode
                Case ViewModeEnum.Collected : Return .TrailState = TrailMod.TrailStateEnum.Collected
                Case ViewModeEnum.Printed : Return .TrailState = TrailMod.TrailStateEnum.Printed
                Case ViewModeEnum.Picking : Return .TrailState = TrailMod.TrailStateEnum.Printed AndAlso .Packing.Status = PackingStateEnum.Picking
                Case ViewModeEnum.Packing : Return .TrailState = TrailMod.TrailStateEnum.Printed AndAlso .Packing.Status = PackingStateEnum.Packing
                Case ViewModeEnum.Packed : Return .TrailState = TrailMod.TrailStateEnum.Printed AndAlso .Packing.Status = PackingStateEnum.Packed
                Case ViewModeEnum.Issues : Return .TrailState = TrailMod.TrailStateEnum.Printed AndAlso .Packing.Status = PackingStateEnum.Failed
                Case ViewModeEnum.Notes
                    Return .TrailState = TrailMod.TrailStateEnum.Printed AndAlso .Packing.FromNote > "" AndAlso .Packing.Status <> PackingStateEnum.Failed
                Case ViewModeEnum.Shipped : Return .TrailState = TrailMod.TrailStateEnum.Shipped
                Case ViewModeEnum.Completed : Return .TrailState = TrailMod.TrailStateEnum.Complete
                Case ViewModeEnum.Ready : Return .TrailState = TrailMod.TrailStateEnum.Ready
                Case ViewModeEnum.Errors : Return .TrailState = TrailMod.TrailStateEnum.Failed
                Case ViewModeEnum.Processing : Return .TrailState = TrailMod.TrailStateEnum.Collected OrElse .TrailState = TrailMod.TrailStateEnum.Printed
                Case ViewModeEnum.Updating : Return .TrailState = TrailMod.TrailStateEnum.Shipped AndAlso .TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Updating)
                Case ViewModeEnum.Failed : Return .TrailState = TrailMod.TrailStateEnum.Complete AndAlso .TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Failed)
                Case Else : Return True
            End Select
        End With
    End Function

    ''' <summary>
    ''' The ticked records (only those passing the filter when Filtered), Index renumbered.
    ''' </summary>
    Public Function Selected(Records() As RecordStruct, Optional Filtered As Boolean = False) As RecordStruct()
        Return Collect(Records, Function(Rec) Rec.Selected AndAlso (Rec.Filtered OrElse Not Filtered))
    End Function

    Public Sub ClearSelected(Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        For Index As Integer = 0 To Records.Length - 1
            Records(Index).Selected = False
        Next
    End Sub

    Private Function Collect(Records() As RecordStruct, Keep As Func(Of RecordStruct, Boolean)) As RecordStruct()
        Dim Result As New List(Of RecordStruct)
        For Each Rec As RecordStruct In If(Records, {})
            If Keep(Rec) Then
                Rec.Index = Result.Count
                Result.Add(Rec)
            End If
        Next
        Return Result.ToArray
    End Function

    ''' <summary>True when Record may stay among the current records past RemoveDate.</summary>
    Public Function CanKeepShipped(Record As RecordStruct, RemoveDate As Date) As Boolean
        Return Record.CanKeepShipped(RemoveDate)
    End Function

    ''' <summary>Copies of the records that share no arrays with them.</summary>
    <Extension>
    Public Function Cloned(Records() As RecordStruct) As RecordStruct()
        If Records Is Nothing Then Return {}
        Return Records.Select(Function(Rec) Rec.Cloned).ToArray
    End Function

    Public Function ToArray(Record As RecordStruct) As RecordStruct()
        Record.Index = 0
        Return {Record}
    End Function

    ''' <summary>The records in runs of Size (all at once for a Size of 0 or less).</summary>
    <Extension>
    Public Iterator Function Batches(Records() As RecordStruct, Size As Integer) As IEnumerable(Of RecordStruct())
        If Records Is Nothing OrElse Records.Length = 0 Then Return
        If Size <= 0 Then Size = Records.Length
        For Start As Integer = 0 To Records.Length - 1 Step Size
            Dim Batch(Math.Min(Size, Records.Length - Start) - 1) As RecordStruct
            Array.Copy(Records, Start, Batch, 0, Batch.Length)
            Yield Batch
        Next
    End Function

    ''' <summary>The number of units of the lines.</summary>
    Public Function ItemCount(Items() As ItemStruct) As Decimal
        Dim Count As Decimal
        For Each Item As ItemStruct In If(Items, {})
            Count += Item.Quantity
        Next
        Return Count
    End Function
#End Region

#Region " Adding and removing "
    ''' <summary>Adds Record at the end, with Index set to its position, which is returned.</summary>
    <Extension>
    Public Function AddRecord(ByRef Records() As RecordStruct, Record As RecordStruct) As Integer
        If Records Is Nothing Then Records = {}
        Record.Index = Records.Length
        ReDim Preserve Records(Record.Index)
        Records(Record.Index) = Record
        Return Record.Index
    End Function

    ''' <summary>
    ''' Removes the records with a Luid in Luids (any part of a combined record's Luid) and
    ''' renumbers Index.
    ''' </summary>
    <Extension>
    Public Sub RemoveByLuid(ByRef Records() As RecordStruct, Luids As IEnumerable(Of String))
        Dim Find As New HashSet(Of String)(Luids)
        Records = Collect(Records, Function(Rec) Not Rec.Luids.Any(Function(Luid) Find.Contains(Luid)))
    End Sub

    ''' <summary>Removes the records with a MatchID in MatchIDs and renumbers Index.</summary>
    <Extension>
    Public Sub RemoveByMatch(ByRef Records() As RecordStruct, MatchIDs As IEnumerable(Of String))
        Dim Find As New HashSet(Of String)(MatchIDs)
        Records = Collect(Records, Function(Rec) Not Find.Contains(Rec.MatchID))
    End Sub

    ''' <summary>
    ''' Removes the records at the positions in Indexes, adding them to Removed when one is given,
    ''' and renumbers Index.
    ''' </summary>
    <Extension>
    Public Sub RemoveByIndex(ByRef Records() As RecordStruct, Indexes As IEnumerable(Of Integer), Optional Removed As List(Of RecordStruct) = Nothing)
        Dim Find As New HashSet(Of Integer)(Indexes)
        Dim Kept As New List(Of RecordStruct)
        For Position As Integer = 0 To If(Records, {}).Length - 1
            If Find.Contains(Position) Then
                If Removed IsNot Nothing Then Removed.Add(Records(Position))
            Else
                Dim Rec = Records(Position)
                Rec.Index = Kept.Count
                Kept.Add(Rec)
            End If
        Next
        Records = Kept.ToArray
    End Sub
#End Region

#Region " Status "
    ''' <summary>
    ''' Puts a record back to Collected for printing again: the packing state, hold and the print
    ''' and ship dates are cleared. A record taken from the search (archive) counts as collected
    ''' now.
    ''' </summary>
    Public Sub ResetStatus(ByRef Status As StatusStruct, Search As Boolean)
        Status.TrailState = TrailMod.TrailStateEnum.Collected
        Status.TrailFlags = TrailMod.TrailFlagsEnum.None
        Status.TrailDate = Now
        Status.PrintDate = Nothing
        Status.ShipDate = Nothing
        Status.UpdateDate = Nothing
        Status.HoldName = ""
        Status.Packing = New PackingStruct
        If Search Then Status.DownDate = Now
    End Sub

    ''' <summary>
    ''' Gives an original order (archive, orders, express) the status and carrier of the despatch
    ''' it went out in.
    ''' </summary>
    Public Sub SetOriginalStatus(ByRef Original As RecordStruct, Status As StatusStruct, Carrier As CarrierStruct)
        Original.Status = Status
        Original.Carrier = Carrier
    End Sub

    ''' <summary>
    ''' Passes the status and carrier of Records to the originals, matched by Luid: each part of a
    ''' combined record's Luid updates its own order.
    ''' </summary>
    Public Sub UpdateOriginalStatus(ByRef Originals() As RecordStruct, Records() As RecordStruct)
        If Originals Is Nothing OrElse Records Is Nothing Then Exit Sub
        Dim Positions As New Dictionary(Of String, Integer)
        For Position As Integer = 0 To Originals.Length - 1
            If Originals(Position).Luid IsNot Nothing AndAlso Not Positions.ContainsKey(Originals(Position).Luid) Then Positions.Add(Originals(Position).Luid, Position)
        Next
        For Each Rec As RecordStruct In Records
            For Each Luid As String In Rec.Luids
                If Positions.ContainsKey(Luid) Then SetOriginalStatus(Originals(Positions(Luid)), Rec.Status, Rec.Carrier)
            Next
        Next
    End Sub

    Public Sub ChangeRecordStatus(ByRef Originals() As RecordStruct, Records() As RecordStruct)
        UpdateOriginalStatus(Originals, Records)
    End Sub

    ''' <summary>
    ''' Passes the status, carrier and flags of changed copies to the current records. A copy
    ''' finds its record by MatchID (each part of a split despatch has its own), else by Luid. A
    ''' copy made from an update (no channel) carries no flags, so it leaves them alone.
    ''' </summary>
    Public Sub UpdateCurrentStatus(ByRef Current() As RecordStruct, Records() As RecordStruct)
        If Current Is Nothing OrElse Records Is Nothing Then Exit Sub
        Dim Matches As New Dictionary(Of String, Integer)
        Dim Luids As New Dictionary(Of String, List(Of Integer))
        For Position As Integer = 0 To Current.Length - 1
            If Not Matches.ContainsKey(Current(Position).MatchID) Then Matches.Add(Current(Position).MatchID, Position)
            For Each Luid As String In Current(Position).Luids
                If Not Luids.ContainsKey(Luid) Then Luids.Add(Luid, New List(Of Integer))
                Luids(Luid).Add(Position)
            Next
        Next
        For Each Rec As RecordStruct In Records
            Dim Positions As New List(Of Integer)
            If Matches.ContainsKey(Rec.MatchID) Then
                Positions.Add(Matches(Rec.MatchID))
            Else
                For Each Luid As String In Rec.Luids
                    If Luids.ContainsKey(Luid) Then Positions.AddRange(Luids(Luid))
                Next
            End If
            For Each Position As Integer In Positions.Distinct
                Current(Position).Status = Rec.Status
                Current(Position).Carrier = Rec.Carrier
                If Rec.Channel IsNot Nothing Then Current(Position).Flags = Rec.Flags
            Next
        Next
    End Sub

    ''' <summary>
    ''' After a combine, split or their undoing, the archived orders take the despatch status.
    ''' </summary>
    Public Sub UpdateDespatchStatus(Records() As RecordStruct)
        If Records IsNot Nothing AndAlso Records.Length > 0 Then ArchiveMod.UpdateArchiveStatus(Records)
    End Sub

    ''' <summary>
    ''' Gives a record with no Guid one made from its sale: the channel and sale ID (for eBay the
    ''' sale reference and sale day). The browser makes the same Guid for a sale on the page, which
    ''' is how the trail finds it.
    ''' </summary>
    Public Sub CreateRecordGuid(ByRef Record As RecordStruct)
        If Record.Guid > "" Then Exit Sub
        If Record.Channel = "eBay English" AndAlso Record.SaleAlt > "" Then
            Record.Guid = MD5Uni(Record.SaleAlt & Record.SaleDate.Date)
        Else
            Record.Guid = MD5Uni(Record.Channel & Record.SaleID)
        End If
    End Sub

    Public Sub CreateRecordGuids(ByRef Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        For Index As Integer = 0 To Records.Length - 1
            CreateRecordGuid(Records(Index))
        Next
    End Sub
#End Region

#Region " Sorting "
    ''' <summary>
    ''' The sort menu names, at the index of their SortOrderEnum value. Title, SKU, Code and
    ''' Location sort the items of each record as well.
    ''' </summary>
    Public ReadOnly SortNames() As String = {"None", "Sale Date", "Paid Date", "Send By", "Channel", "Sale ID", "Buyer",
                                             "Name", "Postcode", "Country", "Ship Method", "Carrier", "Service",
                                             "Weight", "Total", "Items", "Title", "SKU", "Code", "Location"}

    Private Const SortWidth As Integer = 40

    Public Function SortByItem(Name As String) As Boolean
        Select Case Name
            Case "Title", "SKU", "Code", "Location" : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' The sort key of a record for the sort Name, a fixed width so keys can be joined. A second
    ''' key (First False) of an inverted sort is reversed, so it stays in rising order when the
    ''' whole sort is turned round.
    ''' </summary>
    Public Function RecordSortText(Record As RecordStruct, Name As String, First As Boolean, Invert As Boolean) As String
        Dim Key As String
        With Record
            Select Case Name
                Case "Sale Date" : Key = .SaleDate.ToString("yyyyMMddHHmmss")
                Case "Paid Date" : Key = .PaidDate.ToString("yyyyMMddHHmmss")
                Case "Send By" : Key = .SendByDate.ToString("yyyyMMddHHmmss")
                Case "Channel" : Key = .Channel
                Case "Sale ID" : Key = .SaleID
                Case "Buyer" : Key = .BuyerID
                Case "Name" : Key = .Delivery.Name
                Case "Postcode" : Key = .Delivery.PostCode
                Case "Country" : Key = .Delivery.Country
                Case "Ship Method" : Key = .ShipMethod
                Case "Carrier" : Key = .Carrier.Name
                Case "Service" : Key = .Carrier.Service
                Case "Weight" : Key = .Carrier.Weight.ToString("0000000000.000")
                Case "Total" : Key = .Invoice.Total.ToString("0000000000.00")
                Case "Items" : Key = .Invoice.ItemCount.ToString("0000000000.000")
                Case Else
                    If SortByItem(Name) AndAlso .Invoice.Items IsNot Nothing AndAlso .Invoice.Items.Length > 0 Then
                        Return ItemSortText(.Invoice.Items(0), Name, First, Invert)
                    End If
                    Return ""
            End Select
        End With
        Return SortKey(Key, First, Invert)
    End Function

    ''' <summary>The sort key of an item for an item sort Name; "" for the other sorts.</summary>
    Public Function ItemSortText(Item As ItemStruct, Name As String, First As Boolean, Invert As Boolean) As String
        Select Case Name
            Case "Title" : Return SortKey(Item.Local, First, Invert)
            Case "SKU" : Return SortKey(Item.SKU, First, Invert)
            Case "Code" : Return SortKey(Item.Code, First, Invert)
            Case "Location" : Return SortKey(Item.Location, First, Invert)
            Case Else : Return ""
        End Select
    End Function

    Private Function SortKey(Key As String, First As Boolean, Invert As Boolean) As String
        Key = If(Key, "").ToLower
        Key = If(Key.Length > SortWidth, Key.Substring(0, SortWidth), Key.PadRight(SortWidth))
        If Invert AndAlso Not First Then
            Key = New String(Key.Select(Function(c) ChrW(&HFFFF - AscW(c))).ToArray)
        End If
        Return Key
    End Function

    ''' <summary>
    ''' Orders the records by SortText (in place, falling when Invert; records with equal texts
    ''' keep their order) and, when Reindex, renumbers Index.
    ''' </summary>
    Public Sub SortRecords(ByRef Records() As RecordStruct, Optional Reindex As Boolean = True, Optional Invert As Boolean = False)
        If Records Is Nothing Then Exit Sub
        SortInPlace(Records, Function(r) r.SortText, Invert)
        If Reindex Then SetIndex(Records)
    End Sub

    ''' <summary>Orders the items by SortText, in place, and renumbers Index.</summary>
    Public Sub SortItems(ByRef Items() As ItemStruct, Optional Invert As Boolean = False)
        If Items Is Nothing Then Exit Sub
        SortInPlace(Items, Function(i) i.SortText, Invert)
        SetIndex(Items)
    End Sub

    ''' <summary>Orders records by Luid, so those of one archive file come together.</summary>
    Public Sub SortByLuid(ByRef Records() As RecordStruct)
        If Records Is Nothing Then Exit Sub
        SortInPlace(Records, Function(r) r.Luid)
    End Sub

    Public Sub SortByLuid(ByRef Updates() As DespatchMod.UpdateStruct)
        If Updates Is Nothing Then Exit Sub
        SortInPlace(Updates, Function(u) u.Luid)
    End Sub

    ''' <summary>
    ''' Orders Values in place by their Key (ordinal, Nothing as ""; falling when Invert); values
    ''' with equal keys keep their order.
    ''' </summary>
    Private Sub SortInPlace(Of T)(Values() As T, Key As Func(Of T, String), Optional Invert As Boolean = False)
        Dim Sorted = If(Invert,
                        Values.OrderByDescending(Function(v) If(Key(v), ""), StringComparer.Ordinal),
                        Values.OrderBy(Function(v) If(Key(v), ""), StringComparer.Ordinal)).ToArray
        Array.Copy(Sorted, Values, Sorted.Length)
    End Sub
#End Region

#Region " Names and dates "
    ''' <summary>The first word of a name ("Jo" of "Jo Bloggs").</summary>
    Public Function FirstName(Name As String) As String
        Dim Words = If(Name, "").Trim.Split({" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        Return If(Words.Length > 0, Words(0), "")
    End Function

    ''' <summary>The rest of a name after the first word, or the one word of a single-word name.</summary>
    Public Function LastName(Name As String) As String
        Dim Words = If(Name, "").Trim.Split({" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        Return If(Words.Length > 1, Words(1).Trim, If(Words.Length > 0, Words(0), ""))
    End Function

    ''' <summary>A date as shown on records and prints; "" for no date.</summary>
    Public Function FmtDate(Value As Date, Format As DateFormatEnum) As String
        If Value = Date.MinValue Then Return ""
        Select Case Format
            Case DateFormatEnum.Short : Return Value.ToShortDateString
            Case DateFormatEnum.Long : Return Value.ToLongDateString
            Case Else : Return Value.ToString("dd MMM yyyy")
        End Select
    End Function
#End Region

End Module
