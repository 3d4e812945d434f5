''' <summary>
''' The sales channels the program has (every class that implements DVChannel), the messages of
''' their credential checks, and handing collected sales on to the records.
''' </summary>
Public Module ChannelMod

    Private _Channels() As DVChannel
    Private _FXChannels() As FXChannel
    Private _CSChannels() As CVChannel

    ''' <summary>
    ''' One instance of each channel, in name order, the script channel last so the built-in
    ''' channels claim their pages first.
    ''' </summary>
    Public ReadOnly Property Channels As DVChannel()
        Get
            LoadChannels()
            Return _Channels
        End Get
    End Property

    ''' <summary>Makes the channels once, when a browser screen loads.</summary>
    Friend Sub LoadChannels()
        If _Channels Is Nothing Then _Channels = Implementations(Of DVChannel)()
    End Sub

    ''' <summary>The channels of the older Gecko screens.</summary>
    Friend Function FXChannels() As FXChannel()
        If _FXChannels Is Nothing Then _FXChannels = Implementations(Of FXChannel)()
        Return _FXChannels
    End Function

    ''' <summary>The channels of the older Chrome (CSBrowser) screens.</summary>
    Friend Function CSChannels() As CVChannel()
        If _CSChannels Is Nothing Then _CSChannels = Implementations(Of CVChannel)()
        Return _CSChannels
    End Function

    Private Function Implementations(Of T)() As T()
        Return GetType(ChannelMod).Assembly.GetTypes.
            Where(Function(c) GetType(T).IsAssignableFrom(c) AndAlso c.IsClass AndAlso Not c.IsAbstract AndAlso c.GetConstructor(Type.EmptyTypes) IsNot Nothing).
            OrderBy(Function(c) If(c Is GetType(ScriptChannel), 1, 0)).ThenBy(Function(c) c.Name).
            Select(Function(c) CType(Activator.CreateInstance(c), T)).ToArray
    End Function

    ''' <summary>The program's instance of channel T.</summary>
    Public Function GetChannel(Of T As DVChannel)() As T
        Return Channels.OfType(Of T).First
    End Function

    ''' <summary>
    ''' Tells the user how a credential check went. A check made while collecting (Check) speaks
    ''' only when it fails; one the user asked for always answers.
    ''' </summary>
    Public Sub ShowCheckCredentials(Name As String, Valid As Boolean, Check As Boolean)
        If Not Valid Then
            Msg.Show($"The {Name} credentials could not be verified.\nPlease check them in Settings, Credentials.", "Credentials", "",
                     ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        ElseIf Not Check Then
            Msg.Show($"The {Name} credentials are valid.", "Credentials", "",
                     ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub

    Public Sub ShowNoCredentials(SellerId As String)
        Msg.Show($"There are no credentials for {SellerId}.\nPlease add them in Settings, Credentials.", "Credentials", "",
                 ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End Sub

    ''' <summary>
    ''' Reads an amount as a channel page shows it ("£1,234.50", "12,50 €", "EUR 12.50") into Total
    ''' and, when the text names one, Currency. A text with no number leaves Total alone.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub GetTotal(Text As String, ByRef Total As Decimal, ByRef Currency As String)
        If Text Is Nothing Then Exit Sub
        Dim Code = Text.Split({" "c, ChrW(160)}, StringSplitOptions.RemoveEmptyEntries).
            FirstOrDefault(Function(w) w.Length = 3 AndAlso w.All(Function(c) Char.IsUpper(c)))
        If Code IsNot Nothing Then
            Currency = Code
        ElseIf Text.Contains("£") Then
            Currency = "GBP"
        ElseIf Text.Contains("€") Then
            Currency = "EUR"
        ElseIf Text.Contains("$") Then
            Currency = "USD"
        End If
        Dim Number = New String(Text.Where(Function(c) Char.IsDigit(c) OrElse c = "."c OrElse c = ","c OrElse c = "-"c).ToArray)
        If Not Number.Any(Function(c) Char.IsDigit(c)) Then Exit Sub
        ' The last separator with one or two digits after it is the decimal point.
        Dim Point = Number.LastIndexOfAny({"."c, ","c})
        If Point >= 0 AndAlso Number.Length - Point - 1 <= 2 Then
            Number = Number.Substring(0, Point).Replace(".", "").Replace(",", "") & "." & Number.Substring(Point + 1)
        Else
            Number = Number.Replace(".", "").Replace(",", "")
        End If
        Dim Value As Decimal
        If Decimal.TryParse(Number, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, Value) Then Total = Value
    End Sub

    ''' <summary>
    ''' Works out the import tax of an IOSS sale the channel gives no value for, from the tax
    ''' rate of its delivery country.
    ''' </summary>
    Public Sub GetIOSSValue(ByRef Record As RecordMod.RecordStruct)
        With Record.Invoice
            If .IOSSNumber > "" AndAlso .IOSSValue = 0 Then .IOSSValue = Math.Round(CollectMod.VAT.GST(.Total, Record.Delivery.Country), 2)
        End With
    End Sub

    ''' <summary>
    ''' Hands the processed sales of a collect (or a transfer) on: the archive gives new sales their
    ''' Luid and serial number and keeps a copy, the trail takes their status, sales sent straight
    ''' to the packers are marked printed, the TrueSKU upload queues them (when on), the custom files
    ''' their items name are queued for download, and the records view merges them with the current
    ''' records and shows them. The channel's queue is then empty.
    ''' </summary>
    Friend Sub TransferChannel(Channel As CollectCls)
        If Channel.Records.Length = 0 Then Exit Sub
        ArchiveMod.MergeWithArchive(Channel.Records)
        If Gbl.SendDirect Then RecordTab.MarkPrintedOnTransfer(Channel.Records)
        For Each Record As RecordMod.RecordStruct In Channel.Records
            ChangeTrailStatus(Record)
            For Each Item In Record.Invoice.Items
                QueueCustom(Item)
            Next
        Next
        FolderSync.BGWriteSyncArchive(Channel.Records)
        TrueSKU.CreateStockQueue(Channel.Records)
        BGProcessCustomQueue()
        RecordTab.MergeWithCurrent(Channel)
        RecordTab.ShowNewRecords(Channel.Records)
        Channel.Records = {}
    End Sub

End Module

''' <summary>
''' What a collect or a despatch knows about the channel it works on and how to talk to it.
''' </summary>
Public Class ChannelCls
    Public Channel As String
    Public SellerId As String
    Public Url As Uri
    Public Handle As IntPtr
    Public Type As DVManual.TypeEnum
    Public Headers() As String = {}
    Public APIUserAgent As Boolean
    Public UseSource As Boolean
    Public Scripts As Boolean
    Public Includes As Boolean
    ''' <summary>Seconds to wait between calls.</summary>
    Public CallRate As Decimal
    Public MaxThreads As Integer = 2
    Public LoggedOut As Boolean
End Class

''' <summary>
''' One collect from a channel: the sale shown (single-sale pages) and the queue of sales to
''' collect, Records.
''' </summary>
Public Class CollectCls
    Inherits ChannelCls

    Public Records() As RecordMod.RecordStruct = {}
    Public SaleId As String
    Public SaleAlt As String
    Public OrderId As String
    Public SaleDate As Date
    Public LastPage As Boolean
    Public NoQueue As Boolean
    ''' <summary>The page's sales can be marked despatched, and invoices uploaded.</summary>
    Public Despatch As Boolean
    Public Invoice As Boolean
    ''' <summary>What to do on the next page of a queue run; None when no run is going.</summary>
    Public QueueNext As RecordMod.TickActionEnum = RecordMod.TickActionEnum.None
    ''' <summary>Records fetched a call (0 for one at a time).</summary>
    Public Batches As Integer

    Public ReadOnly Property QueueFile As String
        Get
            Return $"{DataFolder}collect.queue"
        End Get
    End Property

    ''' <summary>
    ''' Does State to a sale of the page and shows its trail colour. Select ticks it; Queue adds
    ''' it to Records when ticked; a trail state (None for sales never collected) ticks exactly the
    ''' sales in that state. True when the sale ends ticked (queued for Queue).
    ''' </summary>
    Public Function SetTickState(Sale As CollectMod.SaleStruct, State As RecordMod.TickActionEnum) As Boolean
        Dim Ticked As Boolean
        Select Case State
            Case RecordMod.TickActionEnum.Paint
                Ticked = GetTick(Sale)
            Case RecordMod.TickActionEnum.Select, RecordMod.TickActionEnum.SelectAll, RecordMod.TickActionEnum.All
                SetTick(Sale, True)
                Ticked = True
            Case RecordMod.TickActionEnum.Selected
                Ticked = GetTick(Sale)
            Case RecordMod.TickActionEnum.Queue
                Ticked = GetTick(Sale)
                If Ticked Then QueueRecord(Sale.Record)
            Case Else
                Ticked = TickStatus(Sale.Record.TrailID) = State
                SetTick(Sale, Ticked)
        End Select
        SetTickColour(Sale)
        Return Ticked AndAlso State <> RecordMod.TickActionEnum.Paint
    End Function

    ''' <summary>
    ''' Makes the queue ready to collect: only this channel's and seller's sales stay, each with a
    ''' Guid and Index at its position.
    ''' </summary>
    Public Sub SetRecords()
        Dim Kept As New List(Of RecordMod.RecordStruct)
        For Each Rec As RecordMod.RecordStruct In Records
            If Rec.Channel = "" Then Rec.Channel = Channel
            If Rec.SellerID = "" Then Rec.SellerID = SellerId
            If Rec.Channel = Channel AndAlso Rec.SellerID = SellerId Then
                RecordMod.CreateRecordGuid(Rec)
                Rec.Index = Kept.Count
                Kept.Add(Rec)
            End If
        Next
        Records = Kept.ToArray
    End Sub

    Private Sub QueueRecord(Record As RecordMod.RecordStruct)
        RecordMod.CreateRecordGuid(Record)
        For Each Queued As RecordMod.RecordStruct In Records
            If Queued.Guid = Record.Guid Then Exit Sub
        Next
        Record.Status.TrailState = TrailMod.TrailStateEnum.Queued
        RecordMod.AddRecord(Records, Record)
    End Sub

    ''' <summary>The tick of a sale of the page (the older screens' form of GetTick and SetTick).</summary>
    Default Public Property Item(Sale As CollectMod.SaleStruct) As Boolean
        Get
            Return GetTick(Sale)
        End Get
        Set(Value As Boolean)
            SetTick(Sale, Value)
        End Set
    End Property

    Private Shared Function GetTick(Sale As CollectMod.SaleStruct) As Boolean
        If Sale.Custom IsNot Nothing Then Return Sale.Custom(Sale.Element, CollectMod.TickEnum.GetState)
        Return DOMView2.Globals.DVInput(Sale.Element).checked
    End Function

    Private Shared Sub SetTick(Sale As CollectMod.SaleStruct, Tick As Boolean)
        If Sale.Custom IsNot Nothing Then
            Sale.Custom(Sale.Element, If(Tick, CollectMod.TickEnum.Tick, CollectMod.TickEnum.UnTick))
        ElseIf GetTick(Sale) <> Tick Then
            DOMView2.Globals.DVInput(Sale.Element).checked = Tick
        End If
    End Sub
End Class

''' <summary>
''' One despatch to a channel: the sales to mark despatched (Updates) and how.
''' </summary>
Public Class DespatchCls
    Inherits ChannelCls

    Public Updates() As DespatchMod.UpdateStruct = {}
    ''' <summary>The order status to set on the channel; "" for the channel's own.</summary>
    Public ChangeTo As String
    Public NoTracking As Boolean
End Class
