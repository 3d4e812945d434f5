''' <summary>
''' Runs a collection pass over a seller's sale records, fetching each one through a channel and
''' writing the finished record back into Collect.Records at its own index. On Shown it resets
''' counters, loads the cache and mappings, lets the channel prepare the run and choose a transport,
''' then either starts event-driven page collecters or loops synchronously over one API collecter,
''' record by record or in batches. Index counts records handed out and Completed counts records
''' finished; both drive the progress labels and the end test. Each path finishes by setting
''' DialogResult, which closes the dialog and also stops the loops.
''' </summary>
Friend Class CollectDlg

    Friend Collect As CollectCls
    Friend Channel As DVChannel
    Private Cache As New CacheDataCls
    Private TaskBar As New TaskbarCls
    ''' <summary>
    ''' Holds the page collecters for the HTTP path; the API path leaves both slots Nothing.
    ''' </summary>
    Private Collecters(1) As CollecterCls
    Private StartTime As Double
    ''' <summary>
    ''' Fastest starts high and Slowest at zero so the first real load time replaces both.
    ''' </summary>
    Private Slowest As Decimal = 0
    Private Fastest As Decimal = 100
    Private Average As Decimal = 0
    Private Index As Integer
    Private Count As Integer
    Private Failed As Integer
    Private Retries As Integer
    Private Completed As Integer
    Private MinHeight As Integer

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub BtnRetry_Click(sender As Object, e As EventArgs) Handles BtnRetry.Click

        DialogResult = DialogResult.Retry

    End Sub

    Private WriteOnly Property Caption As String
        Set
            lbProgress.Text = Value
            lbProgress.Refresh()
        End Set
    End Property

    Private Sub CollectBatchRecords(Web As CollecterCls)

        Dim baseIndex As Integer = 0

        ' The caption range comes from baseIndex plus the batch length, so with Batches = 50 the
        ' second full batch shows "Fetching 51 to 100" and a shorter last batch shows its true
        ' end.
        For Each recordBatch In RecordMod.Batches(Collect.Records, Collect.Batches)

            Web.Records = recordBatch
            Web.NavState = DVManual.StateEnum.Record

            Caption = $"Fetching {baseIndex + 1} to {baseIndex + recordBatch.Length} from {Collect.SellerId}"

            Channel.CollectRecord(Web)

            ' A logged-out state ends the run with Ignore so the caller can tell it apart from
            ' cancel or failure.
            If Web.NavState = DVManual.StateEnum.LoggedOut Then
                DialogResult = DialogResult.Ignore
                Return
            End If

            For Each record In Web.Records

                ' Any DialogResult other than None is nonzero, so a cancel or close stops the loop
                ' between records.
                If DialogResult Then Return

                Web.Record = record

                CompleteAPIRecord(Web)
                ShowProgress()

            Next
            ShowLoadTime(Web.Elapsed)

            Web.WaitForNext(Collect.CallRate)

            baseIndex += Collect.Batches

        Next

    End Sub

    Private Sub CollectDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Both slots are passed in; DisposeCollecter skips the empty ones.
        For i = 0 To 1

            DisposeCollecter(Collecters(i))

        Next

        'required to stop UserCanceled 
        TaskBar.Stop()

    End Sub

    Private Sub CollectDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        SetHeight(sStrip)

        BringToFront()

        CollectStart()

    End Sub

    Private Sub CollectEnd()

        ' Saves the cache filled during the run before the channel finishes, so the next run's
        ' Load sees it.
        Cache.Save(Collect.Channel)

        Channel.CollectEnd(Collect)

        ' Any failed record turns the result into No; otherwise OK is set only if nothing such as
        ' Cancel was set first.
        If Failed Then
            DialogResult = DialogResult.No
        Else
            If DialogResult = DialogResult.None Then
                DialogResult = DialogResult.OK
            End If
        End If

    End Sub

    Private Sub CollectSingleRecords(Web As CollecterCls)

        For Each item In Collect.Records

            If DialogResult Then Return

            Web.StartElapsed()

            ShowNetImage(pbConnect)

            Web.Record = item
            Web.NavState = DVManual.StateEnum.Record

            Channel.CollectRecord(Web)

            If Web.NavState = DVManual.StateEnum.LoggedOut Then
                DialogResult = DialogResult.Ignore
                Return
            End If

            CompleteAPIRecord(Web)
            ShowProgress()
            ShowLoadTime(Web.Elapsed)

            Web.WaitForNext(Collect.CallRate)

        Next

    End Sub

    Private Sub CollectStart()

        ' Stores the start as an OLE date so elapsed time is a fraction of a day, as ShowProgress
        ' expects.
        StartTime = Now.ToOADate

        Index = 0
        Failed = 0
        Completed = 0

        ' These defaults are set before Channel.CollectStart so the channel can override them,
        ' including the transport type and batch size.
        Collect.Scripts = False
        Collect.Includes = False
        Collect.Batches = 0
        Collect.Type = DVManual.TypeEnum.HTTP

        Cache.Load(Collect.Channel)

        LoadMappingList(Collect.Channel)

        Channel.CollectStart(Collect)

        Count = Collect.Records.Length

        Text = "Collecting " & Count & " sales"
        Cancel.Reset()

        TaskBar.Start()

        ShowProgress()

        Refresh()

        Select Case Collect.Type

            Case DVManual.TypeEnum.Abort

                DialogResult = DialogResult.Abort

            Case DVManual.TypeEnum.HTTP

                ' Never asks for more threads than there are records.
                If Collect.Records.Length < Collect.MaxThreads Then Collect.MaxThreads = Collect.Records.Length

                lbThreads.Text = "Threads: " & Collect.MaxThreads

                CollectUsingHTML()

            Case Else

                lbThreads.Text = ""

                CollectUsingAPI()

                ' Only the API path ends here; the HTTP path ends from MoveToNextHtml once the
                ' last page completes.
                CollectEnd()

        End Select

    End Sub

    Private Sub CollectUsingAPI()

        Using wb As New CollecterCls

            lbThreads.Visible = False

            SetCollect(wb)

            ' A nonzero batch size selects batch fetching.
            If Collect.Batches Then
                CollectBatchRecords(wb)
            Else
                CollectSingleRecords(wb)
            End If

        End Using

    End Sub

    Private Sub CollectUsingHTML()

        For i = 0 To Collect.MaxThreads - 1

            Collecters(i) = New CollecterCls

            SetCollect(Collecters(i))

            InitCollecter(Collecters(i))

        Next

    End Sub

    Private Sub Complete(Sender As CollecterCls, e As EventArgs)

        ' Late events after the dialog has a result are ignored.
        If DialogResult Then Return

        ShowNetImage(pbConnect)

        ' GetHtmlRecord returns False while the record still needs more pages or a timer wait, so
        ' the next Complete event carries it on.
        If GetHtmlRecord(Sender) Then

            If Sender.Record.Status.TrailState = TrailStateEnum.Failed Then Failed += 1

            ScriptEvents.Collect_RecordCollected(Sender)

            MoveToNextHtml(Sender)

        End If

    End Sub

    Private Sub CompleteAPIRecord(Sender As CollecterCls)

        IndexItems(Sender.Record.Invoice.Items)

        ScriptEvents.Collect_PageCollected(Sender)

        PrepareRecord(Sender.Record)

        ScriptEvents.Collect_RecordCollected(Sender)

        ' Writing back by Record.Index keeps results in their original order however the fetches
        ' finish.
        Collect.Records(Sender.Record.Index) = Sender.Record

        Completed += 1

        If Sender.Record.Status.TrailState = TrailStateEnum.Failed Then Failed += 1

    End Sub

    Private Sub DisposeCollecter(Sender As CollecterCls)

        If Sender IsNot Nothing Then

            RemoveHandler Sender.Complete, AddressOf Complete
            RemoveHandler Sender.TimeOut, AddressOf TimeOut

            Sender.Dispose()

        End If

    End Sub

    Private Function GetHtmlRecord(Sender As CollecterCls) As Boolean

        Channel.CollectRecord(Sender)

        If Sender.NavState = DVManual.StateEnum.LoggedOut Then

            DialogResult = DialogResult.Ignore

            Return False

        ElseIf Sender.NavState = DVManual.StateEnum.Timer Then

            Return False

        End If

        IndexItems(Sender.Record.Invoice.Items)

        ScriptEvents.Collect_PageCollected(Sender)

        ' A queued follow-up page is navigated on the same collecter, and its Complete event
        ' resumes this record.
        If Sender.IsQueueItem Then

            With Sender.QueueItem

                Sender.NavState = .NavState

                Sender.Navigate(.Url)

            End With

            Return False

        End If

        PrepareRecord(Sender.Record)

        Return True

    End Function

    Private Sub IndexItems(ByRef Items() As ItemStruct)

        For i = 0 To ExtensionMod.UBound(Items)
            ' Numbers each item by its position so later steps can refer to items by index.
            Items(i).Index = i
        Next

    End Sub

    Private Sub InitCollecter(Sender As CollecterCls)

        AddHandler Sender.Complete, AddressOf Complete
        AddHandler Sender.TimeOut, AddressOf TimeOut

        ' Adding the collecter to the form's controls hosts it on the dialog.
        Controls.Add(Sender)

        NavigateNext(Sender)

    End Sub

    Private Sub LblIssues_Click(sender As Object, e As EventArgs) Handles LblIssues.Click

        Process.Start("https://support.example/support.html")

    End Sub

    Private Sub MoveToNextHtml(Sender As CollecterCls)

        Collect.Records(Sender.Record.Index) = Sender.Record

        Completed += 1

        ' Handing out continues while records remain; once all are handed out, only the collecter
        ' finishing the last record ends the run. With Count = 5 and two collecters, the one
        ' finishing fifth calls CollectEnd.
        If Index < Count Then
            NavigateNext(Sender)
        ElseIf Completed >= Count Then
            CollectEnd()
        End If

        ShowProgress()
        ShowLoadTime(Sender.Elapsed)

    End Sub

    Private Sub NavigateNext(Sender As CollecterCls)

        ' Waits for the call rate before taking the next record, so Index advances only after the
        ' wait.
        Sender.WaitForNext(Collect.CallRate)

        Sender.Record = Collect.Records(Index)

        Sender.NavState = DVManual.StateEnum.Record

        Sender.Navigate(Sender.Record.SaleURL)

        Index += 1

    End Sub

    Private Sub SetCollect(Web As CollecterCls)

        Web.AllowIncludes = Collect.Includes
        Web.AllowScript = Collect.Scripts
        Web.UseSource = Collect.UseSource
        Web.Headers = Collect.Headers
        Web.APIUserAgent = Collect.APIUserAgent
        Web.Type = Collect.Type

        ' All collecters share the dialog's single cache.
        Web.Cache = Me.Cache

    End Sub

    Friend Sub ShowLoadTime(Elapsed As Decimal)

        On Error Resume Next

        ' Times at or below 0.01 are ignored so cached or instant loads do not set Fastest.
        If Elapsed <= 0.01 Then Return

        If Elapsed < Fastest Then
            Fastest = Elapsed
        End If

        If Elapsed > Slowest Then
            Slowest = Elapsed
        End If

    End Sub

    Private Sub ShowProgress()

        lbProgress.Text = MaxText($"{Completed} of {Count} from {Collect.SellerId}", 300)

        ' With Completed = 3 and Count = 8 the value is 37.5, which becomes 38 when assigned to
        ' the integer bar.
        If Count > 0 Then pBar.Value = (Completed / Count) * 100

        TaskBar.Update(pBar)

        Try

            Dim Span As Double = Now.ToOADate - StartTime

            ' Projects total time from the rate so far: Span = 0.01 days with 2 of 8 done gives
            ' 0.04, leaving 0.03 days, shown as 00:43:12. With Completed = 0 the estimate is
            ' infinite, FromOADate throws, and the empty Catch leaves the labels unchanged.
            Dim est = Span * Count / Completed

            Dim dt As Date = Date.FromOADate(est - Span)

            lbRemain.Text = "Elapsed: " & Date.FromOADate(Span).ToLongTimeString & "   Remaining: " & dt.ToLongTimeString
            lbFailed.Text = "Issues: " & Failed
            Refresh()

        Catch

        End Try

    End Sub

    Private Sub TimeOut(Sender As CollecterCls, e As EventArgs)

        ' A timed-out page counts as failed and still moves on, so Completed can reach Count and
        ' the run can end.
        Sender.NavState = DVManual.StateEnum.TimedOut
        Sender.Record.Status.Message = "Critical errors: Page connection timed out"
        Sender.Record.Status.TrailState = TrailStateEnum.Failed

        Failed += 1

        MoveToNextHtml(Sender)

    End Sub

End Class
