' Two browser controls share this file. CVManual loads pages and raises Complete when a load
' finishes, or at DOMContentLoaded when StopLoad is set. It times each load with a stopwatch and
' sends GET, POST and PUT requests either through the active tab's fetch or through an HTTP
' request object. CVBrowser is the interactive view: after each document change it asks the
' registered channel classes to claim the page, then paints or ticks that channel's sales. Its
' menu actions run collection, multi-page queueing, despatch and invoice upload through the chosen
' channel and the shared Collect state.
Imports System.ComponentModel
Imports GarteFen.Extras
Imports CSBrowser

Public Class CVManual
    Inherits CSBrowser.DOMBase

    Public Event TimeOut(Sender As CVManual, e As EventArgs)
    Public Event Complete(Sender As CVManual, e As EventArgs)
    Public Channel As String
    ''' <summary>
    ''' When True, Complete is raised from DOMContentLoaded and DocumentComplete is ignored, so
    ''' callers get the page before its subresources finish.
    ''' </summary>
    Public StopLoad As Boolean
    Public Headers As String() = {}
    Public APIText As String
    ''' <summary>
    ''' Fetch sends GetData, PostData and PutData through the active browser tab's FetchText; every
    ''' other value uses the HTTPReqCls object.
    ''' </summary>
    Public Type As TypeEnum
    Private Watch As New Stopwatch
    Private Wait As New WaitingCls
    Private _NavState As StateEnum
    Private Args As New EventArgs
    Private WithEvents Timer As Timer

    ''' <summary>
    ''' Seconds since the stopwatch was last restarted by BeforeNavigate or StartElapsed; the value
    ''' stops growing once a load completes.
    ''' </summary>
    ReadOnly Property Elapsed As Decimal
        Get
            Return CDec(Watch.Elapsed.TotalSeconds)
        End Get
    End Property

    ReadOnly Property Uri As String
        Get
            Return Url.ToString
        End Get
    End Property

    Private _APIReq As HTTPReqCls

    ''' <summary>
    ''' Created on first use, so a CVManual that only uses Fetch never builds one.
    ''' </summary>
    Private ReadOnly Property APIReq As HTTPReqCls
        Get
            If _APIReq Is Nothing Then
                _APIReq = New HTTPReqCls
            End If
            Return _APIReq
        End Get
    End Property

    Enum StateEnum
        Started
        Download
        Loaded
        Record
        GetEmail
        GetItems
        Confirmed
        Timer
        Failed
        TimedOut
        LoggedOut
    End Enum

    Enum TypeEnum
        HTTP
        API
        Fetch
        Abort
        Cancel
        Ignore
    End Enum

    Private Sub CVManual_BeforeNavigate(sender As DOMBase, e As Structures.RequestArgs, ByRef Cancel As Boolean) Handles Me.BeforeNavigate
        Watch.Restart()
    End Sub

    Private Sub CVManual_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Timer.Stop()
        Watch.Stop()
    End Sub

    Private Sub CVManual_DocumentComplete(sender As DOMBase, e As Structures.WindowLoadingArgs) Handles Me.DocumentComplete
        If StopLoad Then
            Exit Sub
        End If
        Watch.Stop()
        RaiseEvent Complete(Me, Args)
    End Sub

    Private Sub CVManual_DOMContentLoaded(sender As DOMBase) Handles Me.DOMContentLoaded
        If StopLoad Then
            StopLoad = True
            Watch.Stop()
            RaiseEvent Complete(Me, Args)
        End If
    End Sub

    ''' <summary>
    ''' Unknown-type requests always pass. With scripts on, only Document and Script requests load
    ''' and all other typed requests are cancelled; with scripts off, every typed request is
    ''' cancelled.
    ''' </summary>
    Private Sub CVManual_ResourceRequested(Request As Structures.RequestArgs, ByRef Cancel As Boolean) Handles Me.ResourceRequested
        If Request.ResourceType = Enums.ResourceType.Unknown Then
            Exit Sub
        End If
        If ScriptEnabled Then
            Cancel = Not Request.ResourceType = Enums.ResourceType.Document And Not Request.ResourceType = Enums.ResourceType.Script
        Else
            Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Headers is copied onto the shared request object on every call, so a change to Headers takes
    ''' effect on the next request.
    ''' </summary>
    Function GetData(Url As String) As String
        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "GET", Headers, "", 5000)
        End If
        APIReq.Headers = Headers
        Return APIReq.GetData(Url)
    End Function

    Property NavState As StateEnum
        Get
            Return _NavState
        End Get
        Set(value As StateEnum)
            ' Entering Timer starts the 250 ms polling; any other state stops the timer and zeroes
            ' the tick count, so the next Timer state starts a fresh count.
            If value = StateEnum.Timer Then
                Timer.Start()
            Else
                Timer.Stop()
                Timer.Tag = 0
            End If
            _NavState = value
        End Set
    End Property

    Sub New()
        Timer = New Timer
        Timer.Interval = 250
        Timer.Enabled = False
        ' Reading Handle forces the control's window handle to be created during construction.
        Dim hnd = Handle
    End Sub

    Function PostData(Url As String, Data As String) As String
        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "POST", Headers, Data, 5000)
        End If
        APIReq.Headers = Headers
        Return APIReq.PostData(Url, Data)
    End Function

    Function PutData(Url As String, Data As String) As String
        If Type = TypeEnum.Fetch Then
            Return BrowseTab.ActiveBrowser.FetchText(Url, "PUT", Headers, Data, 5000)
        End If
        APIReq.Headers = Headers
        Return APIReq.PutData(Url, Data)
    End Function

    Sub StartElapsed()
        Watch.Restart()
    End Sub

    ''' <summary>
    ''' Ticks 1 to 12 each raise Complete so that handlers can re-check the page. The timer is not
    ''' stopped here, so from the 13th tick (about 13 × 250 = 3250 ms after entering Timer) TimeOut
    ''' is raised on every tick until NavState changes.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        Timer.Tag += 1
        If Timer.Tag > 12 Then
            RaiseEvent TimeOut(Me, Args)
            Exit Sub
        End If
        RaiseEvent Complete(Me, Args)
    End Sub

    ''' <summary>
    ''' Blocks in half-second pauses until the Ctrl key is held, so the caller waits while the page
    ''' is inspected in DevTools.
    ''' </summary>
    Friend Sub WaitDevTools()
        ShowDevTools()
        MainFrm.StatusGlobal = "Waiting for DevTools"
        Do
            Wait.Pause(0.5D)
        Loop Until My.Computer.Keyboard.CtrlKeyDown
        MainFrm.StatusGlobal = ""
    End Sub

    ''' <summary>
    ''' Zero or negative seconds return at once; otherwise the shared waiter is delayed and then
    ''' reset for its next use.
    ''' </summary>
    Friend Sub WaitForNext(Seconds As Decimal)
        If Seconds <= 0D Then
            Exit Sub
        End If
        Wait.Delay(Seconds)
        Wait.Reset()
    End Sub

End Class

Public Class CVBrowser
    Inherits CSBrowser.DOMView

    ''' <summary>
    ''' Per-page state filled by the active channel: channel name, single sale ID, seller ID, queued
    ''' records and the carried QueueNext action.
    ''' </summary>
    Dim Collect As New CollectCls
    Dim SaleData As New SaleDataCls
    ''' <summary>
    ''' The channel class that claimed the current page, or Nothing when none did.
    ''' </summary>
    Dim Channel As CVChannel

    Friend Function CanCheck() As Boolean
        Return Collect.Channel = "Amazon English"
    End Function

    Function CanCollect() As Boolean
        Return Collect.Channel > ""
    End Function

    Function CanDespatch() As Boolean
        Return CanCollect() And Collect.Despatch
    End Function

    Friend Function CanInvoice() As Boolean
        Return Collect.Invoice
    End Function

    ''' <summary>
    ''' Queueing is offered only on a recognised list page; NoQueue or a single SaleId leaves the
    ''' default False.
    ''' </summary>
    Function CanQueue() As Boolean
        If Collect.NoQueue Then
            Exit Function
        End If
        If Collect.SaleId > "" Then
            Exit Function
        End If
        Return CanCollect()
    End Function

    Function CanSelect() As Boolean
        Return CanCollect() And Collect.SaleId = ""
    End Function

    Friend Sub CheckFeedSubmission()
        Channel.GetSellerID(Collect, Me)
        AmazonCheckFeedSubmission(Collect.SellerId, MarketplaceId(Collect.Url))
    End Sub

    ''' <summary>
    ''' SellerId is cleared first, so a value left from an earlier page cannot count as success.
    ''' </summary>
    Private Function CheckSellerId() As Boolean
        MainFrm.StatusGlobal = "Getting Seller ID..."
        Collect.SellerId = ""
        Channel.GetSellerID(Collect, Me)
        If Collect.SellerId > "" Then
            MainFrm.StatusGlobal = $"Channel: {Channel.GetType.Name} - {Collect.SellerId}"
            Return True
        End If
        MainFrm.StatusGlobal = $"Channel: {Channel.GetType.Name} - no seller ID"
        Msg.Show($"Unable to get seller ID, please refresh the page and try again.{"\nIf this problem continues, please contact Gartefen Software."}", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Return False
    End Function

    ''' <summary>
    ''' Each gate returns early: sales must be found, a seller ID obtained and the usage count
    ''' allowed for the record total. Only then are the browser and folder sync disabled for the
    ''' collection itself.
    ''' </summary>
    Private Sub CollectSales()
        Dim Proceed As Boolean = QueueSales(False)
        If Not Proceed Then
            Exit Sub
        End If
        Proceed = CheckSellerId()
        If Not Proceed Then
            Exit Sub
        End If
        Collect.SetRecords()
        Proceed = CheckUsageCount(Collect.Records.Count)
        If Not Proceed Then
            Exit Sub
        End If
        Enabled = False
        DisableFolderSync(True)
        Collect.MaxThreads = 2
        MainFrm.StatusGlobal = $"Collecting from: {Collect.SellerId}"
        ' Folder sync is re-enabled here only on failure; on success the records go to
        ' TransferToCollected instead.
        If CollectRecords(Collect, Channel) Then
            TransferToCollected(Collect)
        Else
            EnableFolderSync()
        End If
        If Collect.LoggedOut Then
            Reload(True)
        End If
        Enabled = True
    End Sub

    Private Sub CVBrowser_BeforeNavigate(sender As DOMBase, e As Structures.RequestArgs, ByRef Cancel As Boolean) Handles Me.BeforeNavigate
        StopMonitor()
    End Sub

    Private Sub CVBrowser_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        StopMonitor()
    End Sub

    Private Sub CVBrowser_DocumentComplete(sender As DOMBase, e As Structures.WindowLoadingArgs) Handles Me.DocumentComplete
        ShowDocumentChange()
        ' Monitoring restarts after each full load and is stopped on the next navigation or on
        ' disposal.
        StartMonitor(5000)
    End Sub

    Private Sub CVBrowser_DocumentUpdated(sender As DOMBase) Handles Me.DocumentUpdated
        ShowDocumentChange()
    End Sub

    Private Sub CVBrowser_DOMMouseEvent(Browser As CSBrowser.DOMView, ByRef e As CSBrowser.Structures.CSMouseEventArgs) Handles Me.DOMMouseEvent
        If e.Type <> "click" Then
            Exit Sub
        End If
        Dim Element = e.MouseEvent.target
        If Element IsNot Nothing Then
            ' The select-all checkbox sets every ppv3_checkbox input to its own checked state.
            If Element.id = "ppv3_selectAll" Then
                Dim IsChecked = e.MouseEvent.target.AsInput.checked
                For Each TickBox In document.queryXPathAll("//input[@name='ppv3_checkbox']")
                    TickBox.AsInput.checked = IsChecked
                Next
            ElseIf Element.tagName = "TIKTOK-COOKIE-BANNER" Then
                Element.shadowRoot.querySelector("button:last-child").click()
            End If
        End If
        If Channel Is Nothing Then
            Exit Sub
        End If
        ' Every click, including those handled above, is still passed to the active channel.
        Channel.MouseButton(Collect, Browser, e)
    End Sub

    Private Sub CVBrowser_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        CEFMod.ShowEnabled(Me)
    End Sub

    Friend Sub DespatchSales()
        Dim Proceed = CheckSellerId()
        If Not Proceed Then
            Exit Sub
        End If
        Enabled = False
        DisableFolderSync(True)
        ' Folder sync is re-enabled on both paths; success also reloads the page and switches
        ' SyncMode to Updates.
        If DespatchChannel(Collect.Channel, Collect.SellerId, Channel) Then
            Reload(True)
            SyncMode = SyncModeEnum.Updates
            EnableFolderSync()
        Else
            EnableFolderSync()
        End If
        Enabled = True
    End Sub

    ''' <summary>
    ''' Channels are tried in CSChannels order, and the first whose GetChannel returns True wins; a
    ''' throwing channel is logged and skipped. The result is True only for a list page. A matched
    ''' single-sale page still sets Channel but returns False, and no match leaves Channel as
    ''' Nothing.
    ''' </summary>
    Private Function GetActiveChannel() As Boolean
        Collect.Channel = ""
        Collect.SaleId = ""
        Collect.SaleAlt = ""
        Collect.NoQueue = False
        Collect.Despatch = True
        For Each ChannelClass In CSChannels()
            Try
                Dim Result = ChannelClass.GetChannel(Collect, Me)
                If Result Then
                    Channel = ChannelClass
                    Return Collect.SaleId = ""
                End If
            Catch ex As Exception
                WriteCatch(ex, "")
            End Try
        Next
        Channel = Nothing
    End Function

    Private Function GetActiveSale() As Boolean
        If Collect.SaleId = "" Then
            Exit Function
        End If
        ' Records is resized so that index 0 holds just the sale shown on this page, with the
        ' browser's current URL as its link.
        Collect.Records.Resize(0, True)
        With Collect.Records(0)
            .SaleID = Collect.SaleId
            .SaleAlt = Collect.SaleAlt
            .SaleDate = Collect.SaleDate
            .SaleURL = Url.ToString
        End With
        Return True
    End Function

    Private Function GetChannelSales() As Boolean
        Try
            Channel.GetSales(SaleData, Me)
            ' True only when the channel found at least one sale; any exception is logged and
            ' counts as none found.
            Return SaleData.Items.Length <> 0
        Catch ex As Exception
            WriteCatch(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when SetTickState reports true for at least one sale. With no channel or no
    ''' sales it returns False before layout is deferred, so each Defer call is paired with its
    ''' Apply.
    ''' </summary>
    Friend Function GetSaleStatus(State As TickActionEnum) As Boolean

        If Channel Is Nothing Then
            Exit Function
        End If
        SaleData.Channel = Collect.Channel
        SaleData.TickState = State
        SaleData.Items.Clear()
        If Not GetChannelSales() Then
            Exit Function
        End If
        DeferDocumentLayout()
        For Each Sale In SaleData.Items
            Sale.Record.Channel = Collect.Channel
            CreateRecordGuid(Sale.Record)
            If Collect.SetTickState(Sale, State) Then
                GetSaleStatus = True
            End If
        Next
        ApplyDocumentLayout()
    End Function

    ''' <summary>
    ''' Repeats until some sale is ticked. Yes switches to Select and tries again, so a page with no
    ''' selectable sales asks again; any other answer returns False.
    ''' </summary>
    Private Function GetTickedSales(State As TickActionEnum) As Boolean
        Do
            If GetSaleStatus(State) Then
                Return True
            End If
            Select Case Msg.Show("No sales selected, select all on this page?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Case ExtMsgBox.MsgResult.Button1
                    State = TickActionEnum.Select
                Case Else
                    Exit Do
            End Select
        Loop
    End Function

    Private Function IsLastPage() As Boolean
        ' Preset to True, so a channel that does not update LastPage ends the queue on this page.
        Collect.LastPage = True
        Channel.GetLastPage(Collect, Me)
        Return Collect.LastPage
    End Function

    Private Sub MoveToNext()
        ' The Queue/Select setting, True by default, decides whether the next page gets all its
        ' sales selected or only its ticked ones queued. ShowSaleStatus applies QueueNext after
        ' that page loads.
        If Ini("Queue", "Select", True) Then
            Collect.QueueNext = TickActionEnum.Select
        Else
            Collect.QueueNext = TickActionEnum.Queue
        End If
        Channel.MoveToNext(Collect, Me)
    End Sub

    Friend Sub PaintSaleStatus()
        GetSaleStatus(TickActionEnum.Paint)
    End Sub

    Private Sub QueryLastPage() 'There are no more sales, ready to collect in this queue, would you like to collect now?
        ' Button1 is the first label, Collect. Records from every queued page are kept, because
        ' Records is not cleared before CollectSales.
        Select Case Msg.Show(Plural("{0} Record{1}  queued, what would you like to do now?", Collect.Records.Length, "s"), "", "Collect|Cancel", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Case ExtMsgBox.MsgResult.Button1
                SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
                Collect.QueueNext = TickActionEnum.None
                CollectSales()
        End Select
        ' QueueNext is cleared whatever the answer, which ends the queue run.
        Collect.QueueNext = TickActionEnum.None
    End Sub

    Private Sub QueryMoveNext() 'There is another page and more sale to Queue, would you like to collect now or move on?
        ' Buttons follow the label order: Button1 is Next Page and Button2 is Collect. Cancel
        ' clears QueueNext, so ShowSaleStatus does not continue the run on later pages.
        Select Case Msg.Show(Plural("{0} Record{1} queued, what would you like to do now?", Collect.Records.Length, "s"), "", "Next Page|Collect|Cancel", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Case ExtMsgBox.MsgResult.Button1
                SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
                MoveToNext()
            Case ExtMsgBox.MsgResult.Button2
                SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
                Collect.QueueNext = TickActionEnum.None
                CollectSales()
            Case Else
                Collect.QueueNext = TickActionEnum.None
        End Select
    End Sub

    Private Sub QueueCollect()
        Dim Proceed = QueueSales(True)
        If Not Proceed Then
            Exit Sub
        End If
        If IsLastPage() Then
            QueryLastPage()
        Else
            QueryMoveNext()
        End If
    End Sub

    Private Function QueueSales(Queue As Boolean) As Boolean
        ' A single-sale page takes precedence over ticked sales on a list.
        If GetActiveSale() = True Then
            Return True
        Else
            Return QueueTickedSales(Queue)
        End If
    End Function

    Private Function QueueTickedSales(Queue As Boolean) As Boolean
        ' Only a queue run (Queue True) with a carried QueueNext at or above zero uses that
        ' action; direct collection always uses Queue.
        If CInt(Collect.QueueNext) > -1 And Queue Then
            Return GetTickedSales(Collect.QueueNext)
        Else
            Return GetTickedSales(TickActionEnum.Queue)
        End If
    End Function

    Friend Sub SelectSales(Item As ToolStripMenuItem)
        ' ShortcutKeyDisplayString is converted implicitly to TickActionEnum, so the menu item
        ' must hold the action's numeric value as text.
        GetSaleStatus(Item.ShortcutKeyDisplayString)
    End Sub

    Private Sub ShowDocumentChange()
        If GetActiveChannel() Then
            ShowSaleStatus()
        End If
    End Sub

    Private Sub ShowSaleStatus()
        ' Any non-negative QueueNext means a queue run is continuing from the previous page. The
        ' carried action is applied to the new page, then ticked sales are queued.
        If CInt(Collect.QueueNext) > -1 Then
            GetSaleStatus(Collect.QueueNext)
            Collect.QueueNext = TickActionEnum.Queue
            QueueCollect()
        Else
            GetSaleStatus(TickActionEnum.Paint)
        End If
    End Sub

    Friend Sub StartCollectQueue()
        ' Records is cleared so that a new run starts without records queued earlier.
        Collect.Records.Clear()
        QueueCollect()
    End Sub

    Friend Sub StartCollectSales()
        Collect.Records.Clear()
        CollectSales()
    End Sub

    Friend Sub UploadInvoices()
        ' Missing invoice details stop the upload whether or not the user opens the invoice
        ' settings.
        If Not CheckInvoiceDetails() Then
            If Msg.Show("Some invoice details are missing, do you want to add them now?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                ShowSettings("tpInvoice", "")
            End If
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Enabled = False
        Dim Proceed As Boolean = CheckSellerId()
        If Proceed Then
            Collect.Records.Clear()
            ' The page's single sale is used if there is one; otherwise the ticked sales are used,
            ' with the select-all prompt.
            Proceed = GetActiveSale() OrElse GetTickedSales(TickActionEnum.Queue)
        End If
        If Proceed Then
            Dim Uploaded = UploadPDFInvoices(Channel, Collect)
            ' Uploaded holds a count, and any non-zero count offers the reload.
            If Uploaded Then
                Proceed = Msg.Show($"{Uploaded} invoices uploaded to Amazon, reload the page now?{"\n"}It can take up to 15 minutes for the invoices to show on Amazon", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1
                If Proceed Then
                    Reload(True)
                End If
            End If
        End If
        ' The browser and cursor are restored on every path after the invoice-details check.
        Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

End Class
