''' <summary>
''' Keeps an in-memory dictionary of trail entries keyed by trail ID, each holding a status, flags,
''' a date and a user, and turns them into display text and colour codes. The dictionary is filled
''' from a serialized trail file, dropping entries older than the configured retention, and written
''' back asynchronously as a snapshot array. Status changes arriving as records or updates are
''' stamped with the current time, upserted into the dictionary and forwarded to the order or
''' express tab. The browse, order and express tabs are then told to refresh. Tick elements are
''' styled from the same dictionary, so they show saved history only after loading has run.
''' </summary>
Public Module TrailMod
    Public Enum TrailStateEnum
        Ready
        Queued
        Cancelled
        Failed
        Collected
        Printed
        Shipped
        Complete
        All
        Selected
    End Enum
    Public Enum TrailFlagsEnum
        None = 0
        Holding = 1
        Updating = 2
        Failed = 4
        Mixed = 8
    End Enum
    <Serializable()>
    Friend Structure TrailStruct
        Implements IComparable(Of TrailStruct)
        Dim TrailID As String
        Dim ColDate As Date
        Dim [User] As String
        Dim Status As TrailStateEnum
        Dim Flags As TrailFlagsEnum
        ''' <summary>
        ''' Orders trails by collection date alone, so sorting gives chronological order; equal
        ''' dates compare as 0 whatever the status or user.
        ''' </summary>
        Public Function CompareTo(ByVal other As TrailStruct) As Integer Implements System.IComparable(Of TrailStruct).CompareTo
            Return ColDate.CompareTo(other.ColDate)
        End Function
        Public ReadOnly Property Title As String
            Get
                ' The format string ends in a space so the user name follows the time directly,
                ' e.g. a Printed, Holding trail gives "Packing", the day, month and time, the
                ' user, then "(Holding)" on a new line.
                Return Name & " " & Format(ColDate, "dd MMM HH:mm ") & [User] & If(Flags.IsSet(TrailFlagsEnum.Holding), vbLf & "(Holding)", "")
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Select Case Status
                    Case TrailStateEnum.Ready
                        Return "Ready"
                    Case TrailStateEnum.Failed
                        Return "Failed"
                    Case TrailStateEnum.Cancelled
                        Return "Cancelled"
                    Case TrailStateEnum.Queued
                        Return "Queued"
                    Case TrailStateEnum.Collected
                        Return "Collected"
                    Case TrailStateEnum.Printed
                        Return "Packing"
                    Case TrailStateEnum.Shipped
                        ' A Shipped trail with the Updating flag shows as "Updating"; the other
                        ' flags do not change the name.
                        Return If(Flags.IsSet(TrailFlagsEnum.Updating), "Updating", "Shipped")
                    Case TrailStateEnum.Complete
                        Return "Complete"
                    ' All and Selected, and any value outside the enum, give an empty name.
                    Case Else
                        Return ""
                End Select
            End Get
        End Property
        Public ReadOnly Property Colour As String
            Get
                Return TrailColor(Status, Flags)
            End Get
        End Property
    End Structure
    Public Function TrailColor(ByVal State As TrailStateEnum, Optional ByVal Flags As TrailFlagsEnum = 0) As String
        ' Holding takes precedence over every other flag, so Holding with Updating on a Shipped
        ' trail returns the held Shipped colour and ignores Updating. Ready, Queued, Failed and
        ' Cancelled share one held fallback.
        If Flags.IsSet(TrailFlagsEnum.Holding) Then
            Select Case State
                Case TrailStateEnum.Collected
                    Return "#F0A0B0"
                Case TrailStateEnum.Printed
                    Return "#BA95D3"
                Case TrailStateEnum.Shipped
                    Return "#80B0C8"
                Case TrailStateEnum.Complete
                    Return "#80A080"
                Case Else
                    Return "#808080"
            End Select
        End If
        Select Case State
            Case TrailStateEnum.Ready
                Return "#F8B800"
            Case TrailStateEnum.Queued
                Return "#F4AE00"
            Case TrailStateEnum.Failed
                Return "#684858"
            Case TrailStateEnum.Cancelled
                Return "#C0C0C0"
            Case TrailStateEnum.Collected
                Return "#F84060"
            Case TrailStateEnum.Printed
                Return "#A888E8"
            Case TrailStateEnum.Shipped
                If Flags.IsSet(TrailFlagsEnum.Updating) Then
                    Return "#30A8A8"
                Else
                    Return "#3888E8"
                End If
            Case TrailStateEnum.Complete
                ' Only Complete looks at the Failed flag, giving a second colour for completions
                ' that failed.
                If Flags.IsSet(TrailFlagsEnum.Failed) Then
                    Return "#883D3D"
                Else
                    Return "#3DA83D"
                End If
            Case Else
                Return "#C0C0C0"
        End Select
    End Function
#Region " Load Trail "
    Private TrailData As New Dictionary(Of String, TrailStruct)
    ''' <summary>
    ''' DataFolder is concatenated directly, so it must already end with a path separator.
    ''' </summary>
    Friend TrailFile As String = DataFolder & "current.trail"
    Friend Sub BGLoadTrail()
        ' Runs the load on a thread-pool task and returns at once, so callers cannot assume
        ' TrailData is filled when this sub returns.
        Task.Run(Sub() LoadTrail())
    End Sub
    Friend Sub LoadTrail()
        If FileExists(TrailFile) Then
            ' The cutoff is now minus KeepFor months, with 12 as the default; with 12, an entry
            ' dated exactly twelve months ago fails the strict comparison below and is dropped.
            Dim ColDate As Date = DateAdd(DateInterval.Month, -Ini.Int("Trail", "KeepFor", 12), Now)
            For Each Trail As TrailStruct In ReadTrail()
                If Trail.ColDate > ColDate Then
                    ' The first entry for an ID wins, and entries already added through
                    ' SetTrailStatus before the load finishes are not overwritten by older file
                    ' data.
                    If Not TrailData.ContainsKey(Trail.TrailID) Then
                        TrailData.Add(Trail.TrailID, Trail)
                    End If
                End If
            Next
        End If
    End Sub
    Private Function ReadTrail() As TrailStruct()
        Dim Array As TrailStruct() = ReadSerial(TrailFile)
        If Array Is Nothing Then ExtensionMod.Clear(Array)
        Return Array
    End Function
    Friend Sub RemoveFromTrail(ByVal List As String())
        For Each ID As String In List
            ' Dictionary.Remove ignores IDs that are not present, so unknown IDs pass silently.
            TrailData.Remove(ID)
        Next
        BrowseTab.TrailChanged()
    End Sub
    Friend Sub BGSaveTrail()
        ' Passes an array copy of the current values so the asynchronous write has its own
        ' collection.
        WriteSerialAsync(TrailFile, TrailData.Values.ToArray)
    End Sub
    Friend Sub SetTickColour(ByVal Sale As CollectMod.SaleStruct)
        Try
            ' Walks up from the sale's element to the ancestor matching Sale.Closest; any failure
            ' here or below, such as no match, is logged rather than raised.
            Dim Tick As DOMView2.DVHTMLElement = Sale.Element.closest(Sale.Closest)
            If TrailData.ContainsKey(Sale.Record.TrailID) Then
                With TrailData(Sale.Record.TrailID)
                    Tick.style.setProperty("border-left", $"4px solid {TrailColor(.Status, .Flags)}", "important")
                    Tick.Property("title") = .Title
                    ' Stores the sale ID on the styled element only when a trail exists; the else
                    ' branch leaves any earlier value in place.
                    Tick.Property("status") = Sale.Record.SaleID
                End With
            Else
                Tick.style.setProperty("border-left", "4px solid ghostwhite", "important")
                Tick.Property("title") = ""
            End If
        Catch ex As Exception
            WriteCatch(ex)
        End Try
    End Sub
    Friend Sub SetTrailState(ByVal Records As RecordStruct(), ByVal State As TrailStateEnum, Optional ByVal Flags As TrailFlagsEnum = 0)
        ' One timestamp is taken for the whole batch, so every record updated together gets the
        ' same trail date.
        Dim Now As Date = DateAndTime.Now
        For Each Record As RecordStruct In Records
            With Record.Status
                .TrailDate = Now
                .TrailState = State
                .TrailFlags = Flags
                SetTrailStatus(Record.Status, Record.TrailID)
            End With
        Next
        BrowseTab.TrailChanged()
    End Sub
    Friend Sub SetTrailStatus(ByVal Status As StatusStruct, ByVal TrailID As String)
        ' Builds a fresh entry from the status, so fields not copied here are not kept from any
        ' earlier entry for the same ID.
        Dim Trail As New TrailStruct With {.TrailID = TrailID, .Status = Status.TrailState, .Flags = Status.TrailFlags, .ColDate = Status.TrailDate, .User = Status.SyncUser}
        If TrailData.ContainsKey(TrailID) Then
            TrailData(TrailID) = Trail
        Else
            TrailData.Add(TrailID, Trail)
        End If
    End Sub
    Friend Function TickStatus(ByVal TrailID As String) As TickActionEnum
        If TrailData.ContainsKey(TrailID) Then
            ' Converts by the underlying numeric value, so it depends on TickActionEnum members
            ' lining up with TrailStateEnum's declaration order.
            Return CType(TrailData(TrailID).Status, TickActionEnum)
        Else
            Return TickActionEnum.None
        End If
    End Function
#End Region
#Region " Sync "
    Friend Sub TrailSyncEnd()
        ' Refreshes only the tabs whose data the folder sync reports as changed.
        If FolderSync.SyncTrailChanged Then
            BrowseTab.TrailChanged()
        End If
        If FolderSync.SyncOrdersChanged Then
            OrdersTab.OrderChanged()
        End If
    End Sub
#End Region
#Region " Update "
    Friend Sub ChangeTrailStatus(ByVal Record As RecordStruct)
        ' Stamps the time once before the loop so every trail ID of the record gets the same date.
        Record.Status.TrailDate = Now
        For Each TrailID As String In Record.TrailIDs
            SetTrailStatus(Record.Status, TrailID)
        Next
        ' Order takes precedence over Express if both flags are set; orders are keyed by sale ID,
        ' while express entries reuse the trail IDs.
        If Record.Flags.IsSet(RecordFlagEnum.Order) Then
            For Each OrderID As String In Record.SaleIDs
                OrdersTab.SetStatus(Record.Status, OrderID)
            Next
        ElseIf Record.Flags.IsSet(RecordFlagEnum.Express) Then
            For Each ExpressID As String In Record.TrailIDs
                ExpressTab.SetStatus(Record.Status, ExpressID)
            Next
        End If
    End Sub
    Friend Sub ChangeTrailStatus(ByVal Update As UpdateStruct)
        Update.Status.TrailDate = Now
        SetTrailStatus(Update.Status, Update.TrailID)
        If Update.Flags.IsSet(RecordFlagEnum.Order) Then
            OrdersTab.SetStatus(Update.Status, Update.SaleID)
        ElseIf Update.Flags.IsSet(RecordFlagEnum.Express) Then
            ' Express status is keyed by trail ID here, matching the record overload above.
            ExpressTab.SetStatus(Update.Status, Update.TrailID)
        End If
    End Sub
    Friend Sub BGUpdateTrail(ByVal Records As RecordStruct())
        For Each Record As RecordStruct In Records
            ChangeTrailStatus(Record)
        Next
        ' All dictionary updates finish first, and only then are the three tab refreshes posted to
        ' the main form's thread without waiting for them.
        MainFrm.BeginInvoke(Sub()
                                ExpressTab.TrailChanged()
                                OrdersTab.TrailChanged()
                                BrowseTab.TrailChanged()
                            End Sub)
    End Sub
#End Region
End Module
