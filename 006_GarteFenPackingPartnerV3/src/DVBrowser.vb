' Hosts the sales-channel web page and drives collecting, queueing, despatching and invoice upload
' from it. After each navigation, GetActiveChannel asks each channel in ChannelMod.Channels to
' recognise the page and keeps the first match in Channel. The state shared by the methods lives
' in Collect. A queue run carries its next tick action in Collect.QueueNext from page to page, and
' ShowSaleStatus resumes the run on each new page until the user chooses Collect or Cancel.
' Collecting and despatching disable the view and folder sync, then re-enable them when the
' operation finishes.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Imports GarteFen.Win32

Public Class DVBrowser
    Inherits DomView2.DOMView

    ''' <summary>
    ''' Holds the detected channel, the seller, the single-sale details, the queued Records and the
    ''' queue-run state used by every action below.
    ''' </summary>
    Private Collect As New CollectCls
    ''' <summary>
    ''' Receives the sales listed on the current page, refilled by GetSaleStatus on each call.
    ''' </summary>
    Private SaleData As New SaleDataCls
    ''' <summary>
    ''' The channel that recognised the current page, or Nothing when no channel matched.
    ''' </summary>
    Private Channel As DVChannel

    Friend Function CanCheck() As Boolean
        Return Collect.Channel = "Amazon English"
    End Function

    Public Function CanCollect() As Boolean
        ' String comparison, so it is True for any non-empty channel name; an empty or Nothing
        ' name is False.
        Return Collect.Channel > ""
    End Function

    Public Function CanDespatch() As Boolean
        Return CanCollect() And Collect.Despatch
    End Function

    Friend Function CanInvoice() As Boolean
        Return Collect.Invoice
    End Function

    Public Function CanQueue() As Boolean
        ' Queueing needs a list page that allows it; on a single-sale page, or with NoQueue set,
        ' the function falls through and returns False.
        If Not Collect.NoQueue And Collect.SaleId = "" Then Return CanCollect()

    End Function

    Public Function CanSelect() As Boolean
        Return CanCollect() And Collect.SaleId = ""
    End Function

    Friend Sub CheckFeedSubmission()

        AmazonMod.AmazonCheckFeedSubmission(Collect.SellerId, AmazonMod.MarketplaceId(Collect.Url))

    End Sub

    Private Function CheckSellerId() As Boolean

        If Collect.SellerId > "" Then

            MainFrm.StatusGlobal = $"Channel: {Channel.GetType.Name} - {Collect.SellerId}"

            Return True

        Else

            MainFrm.StatusGlobal = $"Channel: {Channel.GetType.Name} - no seller ID"
            Msg.Show(
                "Unable to get seller ID, please refresh the page and try again." + _
                "\nIf this problem continues, please contact Gartefen Software.")
            Return False

        End If

    End Function


    ''' <summary>
    ''' Builds the record list, checks the seller and the usage count, then collects with two
    ''' threads while the view and folder sync are disabled.
    ''' </summary>
    Private Sub CollectSales()

        If QueueSales(False) Then
            If CheckSellerId() Then

                Collect.SetRecords()

                If CheckUsageCount(Collect.Records.Count) Then

                    MyBase.Enabled = False
                    DisableFolderSync(True)

                    Collect.MaxThreads = 2
                    MainFrm.StatusGlobal = $"Collecting from: {Collect.SellerId}"

                    ' On success TransferToCollected takes over the records; on failure folder
                    ' sync is re-enabled here instead.
                    If CollectRecords(Collect, Channel) Then
                        TransferToCollected(Collect)
                    Else
                        EnableFolderSync()
                    End If

                    ' A session that was logged out during collection gets a page reload so the
                    ' user can sign in again.
                    If Collect.LoggedOut Then
                        MyBase.Reload()
                    End If

                    MyBase.Enabled = True

                End If

            End If
        End If

    End Sub

    Friend Sub DespatchSales()

        If CheckSellerId() Then

            MyBase.Enabled = False
            DisableFolderSync(True)

            If DespatchChannel(Collect.Channel, Collect.SellerId, Channel) Then

                MyBase.Reload()

                ' After a successful despatch the page is reloaded and sync restarts in update
                ' mode, so the despatched state can be picked up.
                SyncMode = SyncModeEnum.Updates
                EnableFolderSync()

            Else
                EnableFolderSync()
            End If

            MyBase.Enabled = True

        End If

    End Sub

    Private Sub DVBrowser_AutoListEditRequested(ByVal Sender As DomView2.DOMView) _
        Handles Me.AutoListEditRequested

        Using dlg As New AutofillDlg
            dlg.ShowDialog(Me)
        End Using

    End Sub

    Private Sub DVBrowser_ContentUpdated(ByVal sender As DomView2.DOMView) _
        Handles Me.ContentUpdated

        ShowDocumentChange()

    End Sub

    Private Sub DVBrowser_Disposed(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Me.Disposed

        MyBase.StopMonitor()

    End Sub

    Private Sub DVBrowser_DOMEvent(Sender As DomView2.DVWindow, e As DomView2.DVAfterEventArgs) _
        Handles Me.DOMEvent

        If e.type = "click" Then

            With e.target
                If e.target IsNot Nothing Then
                    ' A click on the injected select-all box sets every ppv3_checkbox to its
                    ' checked state; the .NET Boolean is lowercased to form a JavaScript
                    ' true/false literal.
                    If CType(e.target, DomView2.DVElement).id = "ppv3_selectAll" Then
                        MyBase.ExecuteAsync("for(i of document.querySelectorAll('input[name=ppv3_checkbox]'))" + _
                                            $"{{i.checked={DomView2.Globals.DVInput(e.target).checked.ToString.ToLower}}}")
                    End If
                End If
            End With

            ' Every click is also passed to the active channel, which may react to it through
            ' Collect.
            If Channel IsNot Nothing Then
                Channel.MouseButton(Collect, Me, e)
            End If

        End If

    End Sub

    Private Sub DVBrowser_NavigationCompleted(ByVal sender As DomView2.DOMView) _
        Handles Me.NavigationCompleted

        ShowDocumentChange()
        ' Monitoring runs only between a completed load and the next navigation start, and it also
        ' stops on dispose.
        MyBase.StartMonitor()

    End Sub

    Private Sub DVBrowser_NavigationStarting(ByVal sender As DomView2.DOMView, ByVal Url As String) _
        Handles Me.NavigationStarting

        MyBase.StopMonitor()

    End Sub

    Private Function GetActiveChannel() As Boolean

        ' Clears the previous page's detection so values from an old page cannot leak into the new
        ' one.
        Collect.Channel = ""
        Collect.SaleId = ""
        Collect.SaleAlt = ""
        Collect.SellerId = ""
        Collect.NoQueue = False
        Collect.Despatch = True

        For Each dv As DVChannel In ChannelMod.Channels
            Try
                ' The first channel that recognises the page wins; an exception is logged and the
                ' next channel is tried.
                If dv.GetChannel(Collect, Me) Then
                    Channel = dv
                    ' True only for a sales list page; a single-sale page returns False so that
                    ' ShowDocumentChange skips painting sale status.
                    Return Collect.SaleId = ""
                End If
            Catch ex As Exception
                WriteCatch(ex)
            End Try
        Next

        ' No channel matched, so the function returns its default False.
        Channel = Nothing

    End Function

    Private Function GetActiveSale() As Boolean


        If Collect.SaleId > "" Then

            If Collect.SellerId = "" Then
                Channel.GetSellerID(Collect, Me)
            End If

            ' On a single-sale page the queue is replaced by just this sale, built from the
            ' detected values and the current page URL.
            Collect.Records.Resize(0)
            With Collect.Records(0)
                .SaleID = Collect.SaleId
                .SaleAlt = Collect.SaleAlt
                .SaleDate = Collect.SaleDate
                .SaleURL = MyBase.Url.ToString
            End With

            Return True

        End If

    End Function

    Private Function GetChannelSales() As Boolean

        Try
            If Collect.SellerId = "" Then
                Channel.GetSellerID(Collect, Me)
            End If

            Channel.GetSales(SaleData, Me)

            ' The item count is narrowed to Boolean, so 0 sales gives False and any other count
            ' gives True.
            Return SaleData.Items.Length

        Catch ex As Exception
            WriteCatch(ex)
            Return False

        End Try

    End Function

    ''' <returns>True when sales are returned and they are in the right state.</returns>
    Friend Function GetSaleStatus(ByVal State As TickActionEnum) As Boolean

        If Not Channel Is Nothing Then

            SaleData.Channel = Collect.Channel
            SaleData.TickState = State
            SaleData.Items.Clear()
            If GetChannelSales() Then

                ' Layout is deferred while each sale's tick state is applied, then applied once at
                ' the end.
                MyBase.Document.DeferLayout()

                For Each s As SaleStruct In SaleData.Items
                    With s.Record
                        .Channel = Collect.Channel
                        .SellerID = Collect.SellerId
                    End With
                    CreateRecordGuid(s.Record)
                    ' The function result becomes True as soon as any sale matches State, and it
                    ' stays True for the remaining sales.
                    If Collect.SetTickState(s, State) Then GetSaleStatus = True
                Next

                MyBase.Document.ApplyLayout()

            End If

        End If

    End Function

    Private Function GetTickedSales(State As TickActionEnum) As Boolean

        ' Repeats until sales match; answering Yes switches to Select so every sale on the page is
        ' ticked, and No returns False.
        Do

            If GetSaleStatus(State) Then
                Return True
            End If

            If Msg.Show("No sales selected, select all on this page?", , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                State = TickActionEnum.Select
            Else
                Return False
            End If

        Loop

    End Function

    Private Function IsLastPage() As Boolean

        ' Preset to True so the page counts as last unless the channel clears the flag.
        Collect.LastPage = True
        Channel.GetLastPage(Collect, Me)
        Return Collect.LastPage

    End Function

    Private Sub MoveToNext()

        ' The Queue/Select setting, True by default, decides whether the next page ticks every
        ' sale (Select) or queues only ticked ones.
        If Ini("Queue", "Select", True) Then
            Collect.QueueNext = TickActionEnum.Select
        Else
            Collect.QueueNext = TickActionEnum.Queue
        End If
        Channel.MoveToNext(Collect, Me)

    End Sub

    Friend Sub BGPaintSaleStatus()

        ' Posted with BeginInvoke so painting runs later on the control's UI thread rather than
        ' inside the caller.
        BeginInvoke(CType(Sub() GetSaleStatus(TickActionEnum.Paint), MethodInvoker))

    End Sub

    Private Sub QueryLastPage()

        Select Case Msg.Show(Plural("{0} Record{1}  queued, what would you like to do now?", Collect.Records.Length), , "Collect|Cancel")

            Case ExtMsgBox.MsgResult.Button1
                SetTrailState(Collect.Records, TrailStateEnum.Queued)
                Collect.QueueNext = TickActionEnum.None
                CollectSales()

            Case Else

        End Select

        ' The queue run ends here whatever the answer, so the next page load paints instead of
        ' queueing.
        Collect.QueueNext = TickActionEnum.None

    End Sub

    Private Sub QueryMoveNext()

        Select Case Msg.Show(Plural("{0} Record{1} queued, what would you like to do now?", Collect.Records.Length), , "Next Page|Collect|Cancel")
            Case ExtMsgBox.MsgResult.Button1
                SetTrailState(Collect.Records, TrailStateEnum.Queued)
                ' QueueNext stays set, so when the next page loads ShowSaleStatus continues the
                ' run.
                MoveToNext()

            Case ExtMsgBox.MsgResult.Button2
                SetTrailState(Collect.Records, TrailStateEnum.Queued)
                Collect.QueueNext = TickActionEnum.None
                CollectSales()

            Case Else
                Collect.QueueNext = TickActionEnum.None

        End Select

    End Sub

    Private Sub QueueCollect()

        If QueueSales(True) Then
            If IsLastPage() Then
                QueryLastPage()
            Else
                QueryMoveNext()
            End If
        End If

    End Sub

    Private Function QueueSales(ByVal Queue As Boolean) As Boolean

        If GetActiveSale() Then
            Return True
        Else
            Return QueueTickedSales(Queue)
        End If

    End Function

    Private Function QueueTickedSales(ByVal Queue As Boolean) As Boolean

        ' A value above -1 means a queue run is in progress; in that case its carried action is
        ' used, otherwise only ticked sales are queued.
        If CInt(Collect.QueueNext) > -1 And Queue Then
            Return GetTickedSales(Collect.QueueNext)
        Else
            Return GetTickedSales(TickActionEnum.Queue)
        End If

    End Function

    Friend Sub SelectSales(Item As ToolStripMenuItem)

        ' The menu item's ShortcutKeyDisplayString holds the tick action and is converted to
        ' TickActionEnum, so it must hold a value that converts.
        GetSaleStatus(CType(Item.ShortcutKeyDisplayString, TickActionEnum))

    End Sub

    Private Sub ShowDocumentChange()

        If GetActiveChannel() Then
            ShowSaleStatus()
        End If

    End Sub

    ''' <summary>
    ''' Runs after each detected list page.
    ''' </summary>
    Private Sub ShowSaleStatus()

        ' During a queue run the carried action is applied to each newly loaded page, then
        ' ticked sales are queued.
        If CInt(Collect.QueueNext) > -1 Then
            GetSaleStatus(Collect.QueueNext)
            Collect.QueueNext = TickActionEnum.Queue
            QueueCollect()
        Else
            GetSaleStatus(TickActionEnum.Paint)
        End If

    End Sub

    Friend Sub StartCollectQueue()

        ' Each run starts from an empty record list, so records from an earlier run are not
        ' collected again.
        Collect.Records.Clear()
        QueueCollect()

    End Sub

    Friend Sub StartCollectSales()

        Collect.Records.Clear()
        CollectSales()

    End Sub

    Friend Sub UploadInvoices()

        If CheckInvoiceDetails() Then

            Cursor.Current = Cursors.WaitCursor
            Collect.Records.Clear()

            If QueueSales(False) Then

                If CheckSellerId() Then

                    Dim Count As Integer

                    Count = UploadPDFInvoices(Channel, Collect)

                    ' A count of zero is False, so the reload prompt appears only when at least
                    ' one invoice was uploaded.
                    If Count Then

                        If Msg.Show(
                        $"{Count} invoices uploaded to Amazon, reload the page now?\nIt can take up to 15 minutes for the invoices to show on Amazon",
                        , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                            Me.Reload()
                        End If

                    End If
                End If
            End If

            Cursor.Current = Cursors.Default

        Else

            ' Offers to open the settings on the invoice tab when the required details are
            ' incomplete.
            If Msg.Show("Some invoice details are missing, do you want to add them now?",,,ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                NonModal.ShowSettings("tpInvoice")
            End If

        End If
    End Sub

End Class
