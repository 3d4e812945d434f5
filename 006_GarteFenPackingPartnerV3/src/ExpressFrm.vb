' Manages sales fetched from a remote order server: it downloads and imports them, lets the user
' check and transfer them into records for processing, and queues despatch confirmations back to
' the server. ExpressRecs is the shared array behind the record view. Each record's Index is kept
' equal to its array position, because several methods write back through ExpressRecs(Index). A
' timer or a user command runs bgCheck. Each run refreshes the waiting counts and then does at
' most one of three things: retrieve new sales, upload one queued despatch file, or poll for
' completed despatches. Saving goes through FileAsync. The Working flag serialises user actions
' (StartAction/FinishAction) and background checks (StartBackground). The Comparer hash set stops
' the same sale being added twice.
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports mshtml
Imports Microsoft.Win32

''' <summary>
''' Tab page for the remote sales feature. It reports itself busy to the host while the worker or
''' file I/O runs, and it can refuse to be left while despatch files are still queued.
''' </summary>
Public Class ExpressFrm
    Inherits TabForm

    ''' <summary>
    ''' Live list of every downloaded or imported sale. It starts empty so the loops and counts work
    ''' before the file has been read. Code that changes it from another tab or from the worker
    ''' wraps the change in WaitWorking/StopWorking.
    ''' </summary>
    Friend ExpressRecs() As RecordMod.RecordStruct = {}
    ''' <summary>
    ''' Filled by GetAccountStatus. EnableExpress decides which controls are usable from State and
    ''' NumAccounts.
    ''' </summary>
    Friend Status As ExpressStatusStruct

    ''' <summary>
    ''' LastCollect and LastCount are only used to build the status message in CheckRetrieve.
    ''' </summary>
    Private LastCollect As Date
    Private LastCount As Integer
    ''' <summary>
    ''' Added to by CompleteRetrieval for both the import and the download in one check.
    ''' CheckRetrieve moves it into LastCount and then resets it to zero.
    ''' </summary>
    Private Retrieved As Integer
    ''' <summary>
    ''' Keys are SaleID, SellerID and Channel joined with no separator. For example, sale "123",
    ''' seller "shop" and channel "eBay" give "123shopeBay". CanAddDownload and CanAddRecord test
    ''' this same format.
    ''' </summary>
    Private Comparer As New HashSet(Of String)

    ''' <summary>
    ''' Used by WaitWorking and StopWorking to bracket changes made to ExpressRecs from outside the
    ''' UI flow.
    ''' </summary>
    Private WaitWork As New WorkingCls
    ''' <summary>
    ''' True while a user action or a background check owns the form. It is set by StartAction or
    ''' StartBackground and cleared only by FinishAction.
    ''' </summary>
    Private Working As Boolean

    ''' <summary>
    ''' One entry per server account with its ready-order count, plus one entry for the local import
    ''' source when that is active. The download drop-down is built from it.
    ''' </summary>
    Private WaitCounts() As CountStruct = {}
    ''' <summary>
    ''' Sum of the counts for active accounts plus the local import count. CheckRetrieve does
    ''' nothing when it is zero.
    ''' </summary>
    Private NextCount As Integer

    ''' <summary>
    ''' Written on the worker thread in DoWork and read on the UI thread in RunWorkerCompleted.
    ''' </summary>
    Private Result As CheckResult
    ''' <summary>
    ''' Account name picked from the download menu to limit a retrieval. An empty value means all
    ''' accounts. ValidAccounts clears it after use.
    ''' </summary>
    Private Account As String = ""
    ''' <summary>
    ''' Set when the user starts a check. It skips the retrieval delay, skips uploading, and
    ''' suppresses the new-records notification. RunWorkerCompleted resets it.
    ''' </summary>
    Private UserStart As Boolean
    ''' <summary>
    ''' Local file that pending imported sales are gathered into before ImportExpress reads them.
    ''' </summary>
    Private ImportFile As String = String.Format("{0}import.records", ExpressFolder)

    ''' <summary>
    ''' FileAsync raises the Read* and Write* events handled below. That is how ExpressRecs is
    ''' loaded from and saved to Express.ExprFile.
    ''' </summary>
    Private WithEvents FileAsync As New AsyncFileCls(Me)
    Private Enum UpdateAction
        None
        AddRecords
        UpdateLuids
        UpdateStatus
    End Enum
    ''' <summary>
    ''' The member order matters: RunWorkerCompleted tests Result &gt; None to mean that some action
    ''' happened.
    ''' </summary>
    Private Enum CheckResult
        None
        Retrieved
        Uploaded
        Despatched
    End Enum

    ''' <summary>
    ''' Menu entry for one account's waiting sales.
    ''' </summary>
    Private Structure CountStruct
        Implements IComparable(Of CountStruct)
        Dim Name As String
        Dim Count As Integer

        ''' <summary>
        ''' Compares by Name only, using the culture-aware string comparison, so Array.Sort in
        ''' GetSalesCount lists accounts alphabetically.
        ''' </summary>
        Public Function CompareTo(ByVal other As CountStruct) As Integer Implements IComparable(Of CountStruct).CompareTo
            Return Name.CompareTo(other.Name)
        End Function

    End Structure

    ''' <summary>
    ''' Subscription state shown in the status labels. MaxAccounts and NumAccounts come straight
    ''' from the subscription reply.
    ''' </summary>
    Friend Structure ExpressStatusStruct
        Dim TextDescription As String
        Dim HTMLDescription As String
        Dim BillingId As String
        Dim MaxAccounts As Integer
        Dim NumAccounts As Integer
        Dim State As MngAccount.StatusEnum
    End Structure

    ''' <summary>
    ''' Splits the pipe-separated "Express"/"Collect" setting that UpdateAccounts writes. For
    ''' example, "eBay - a|Amazon - b" gives two names. An empty setting gives a single empty
    ''' string.
    ''' </summary>
    Private ReadOnly Property ActiveAccounts As String()
        Get
            Return Ini.Str("Express", "Collect").Split("|"c)
        End Get
    End Property

    ''' <summary>
    ''' Any failure reading the array, such as a selected index of -1, returns an empty record
    ''' instead of throwing.
    ''' </summary>
    Public ReadOnly Property ActiveRecord As RecordMod.RecordStruct
        Get
            Try
                Return ExpressRecs(rView.SelectedIndex)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Registers one record's duplicate key in Comparer.
    ''' </summary>
    Private Sub AddComparer(ByVal Record As RecordMod.RecordStruct)
        Dim Key As String = String.Format("{0}{1}{2}", Record.SaleID, Record.SellerID, Record.Channel)
        If Not Comparer.Contains(Key) Then Comparer.Add(Key)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Counts are fetched first because NextCount decides whether
    ''' retrieval happens. The three actions are tried in priority order, so a run that retrieves
    ''' neither uploads nor polls. Counts are fetched again after any action so the drop-down
    ''' reflects what was consumed.
    ''' </summary>
    Private Sub bgCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgCheck.DoWork
        GetSalesCount()

        Result = CheckResult.None
        If CheckRetrieve() Then
            Result = CheckResult.Retrieved
        ElseIf CheckUpload() Then
            Result = CheckResult.Uploaded
        ElseIf CheckWaiting() Then
            Result = CheckResult.Despatched
        End If
        WriteState(String.Format("Express Result: {0}", Result.ToString))

        If Result <> CheckResult.None Then
            GetSalesCount()
            ' An upload only sends and deletes a queue file and leaves ExpressRecs unchanged, so
            ' only the other results need saving.
            If Result <> CheckResult.Uploaded Then SaveExpressRecords()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. UserState carries the status text passed to ReportProgress by the
    ''' worker methods.
    ''' </summary>
    Private Sub bgCheck_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgCheck.ProgressChanged
        lbMessage.Text = e.UserState
    End Sub

    ''' <summary>
    ''' Back on the UI thread. The button always shows the latest waiting count. Notification and
    ''' view refresh happen only when something was done. FinishAction at the end releases the
    ''' Working flag that StartExpressCheck took through StartBackground.
    ''' </summary>
    Private Sub bgCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgCheck.RunWorkerCompleted
        btDownload.Text = String.Format("{0} Waiting", NextCount)
        btDownload.ToolTipText = btDownload.Text

        If e.Error IsNot Nothing Then
            WriteCatch(e.Error)
        ElseIf Result > CheckResult.None Then
            If Result = CheckResult.Retrieved Then
                ' A retrieval the user started themselves needs no flashing notice.
                If Not UserStart Then ShowNotification()
            End If
            BrowseTab.TrailChanged()
            ShowViewChange(False)
        End If

        ' Cleared here so that the next timer run goes back to the delays and upload step.
        UserStart = False
        EnableExpress()

        FinishAction()
    End Sub

    Private Sub btAction_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAction.DropDownOpening
        ' The fix-errors command is only offered when the Errors view count is non-zero.
        ErrorMen.Enabled = (ViewCount(ViewModeEnum.Errors) <> 0)
    End Sub

    Private Sub btAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAuto.CheckedChanged
        ' Switching auto on starts a check at once. Switching it off stops future retrievals,
        ' because CheckRetrieve only counts down while it is checked.
        If btAuto.Checked Then
            EnableExpress(True)
        End If
    End Sub

    Private Sub btCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCheck.Click
        ' Toggles the view between all records and checked-only records.
        rView.Checked = btCheck.Checked
        ShowViewChange()
    End Sub

    Private Sub btDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDownload.Click
        UserStartWorker()
    End Sub

    ''' <summary>
    ''' The count was stored in ShortcutKeyDisplayString when the menu opened. Val reads its leading
    ''' number, so an inactive entry such as "Inactive 5" gives 0 and falls to the no-sales message.
    ''' </summary>
    Private Sub btDownload_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btDownload.DropDownItemClicked
        Dim Mnu As ToolStripMenuItem = e.ClickedItem

        If Val(Mnu.ShortcutKeyDisplayString) > 0 Then
            If Mnu.Text = "Retrieve all sales" Then
                UserStartWorker()
            ElseIf Msg.Show("Import " & Mnu.ShortcutKeyDisplayString & " available sales from " & Mnu.Text & " now?", , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                UserStartWorker(Mnu.Text)
            End If
        Else
            Msg.Show("There are no sales for " & Mnu.Text & " waiting to be imported")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilt on every opening. Items after the first two fixed ones are removed and their images
    ''' and items disposed, so repeated openings do not pile up bitmaps.
    ''' </summary>
    Private Sub btDownload_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDownload.DropDownOpening
        While btDownload.DropDownItems.Count > 2
            Dim Old As ToolStripItem = btDownload.DropDownItems(2)
            btDownload.DropDownItems.RemoveAt(2)
            If Old.Image IsNot Nothing Then Old.Image.Dispose()
            Old.Dispose()
        End While
        For Each Count As CountStruct In WaitCounts
            Dim Mnu As ToolStripMenuItem = btDownload.DropDownItems.Add(Count.Name)
            Mnu.Font = New Font(Mnu.Font, FontStyle.Regular)
            ' The local import source is always listed with its count, whether or not it appears
            ' among the active accounts.
            If Count.Name = ScriptEvents.Express_ImportName() Then
                Mnu.ToolTipText = "Import local sales"
                Mnu.ShortcutKeyDisplayString = Count.Count
            ElseIf IsActive(Count.Name) Then
                Mnu.ToolTipText = "Imported to this PC"
                Mnu.ShortcutKeyDisplayString = Count.Count
            Else
                Mnu.ToolTipText = "Not imported to this PC"
                Mnu.ShortcutKeyDisplayString = "Inactive " & Count.Count
            End If
            ' The icon is chosen by the first word of the name. For example, "Shopify - store1"
            ' gives "Shopify". Unknown platforms look for "<word>.png" through CustomImage.
            Select Case Count.Name.Split().First
                Case "Amazon"
                    Mnu.Image = My.Resources.amazon
                Case "eBay"
                    Mnu.Image = My.Resources.ebay
                Case "Magento"
                    Mnu.Image = My.Resources.magento
                Case "Shopify"
                    Mnu.Image = My.Resources.shopify
                Case Else
                    Mnu.Image = CustomImage(Count.Name.Split().First)
            End Select
        Next
        mnDownload.ShortcutKeyDisplayString = NextCount
    End Sub

    ''' <summary>
    ''' "Edit filters" opens the editor. Every other item stores its filter text in Tag. The filter
    ''' box gets focus first, as in the FilterText setter.
    ''' </summary>
    Private Sub btFilters_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        If e.ClickedItem.Text = "Edit filters" Then
            EditTextFilters("express")
        Else
            rView.txFilter.Focus()
            rView.txFilter.Text = e.ClickedItem.Tag
        End If
    End Sub

    Private Sub btFilters_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFilters.DropDownOpening
        ListTextFilters(btFilters, "express")
    End Sub

    Private Sub btInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btInvert.Click
        ' Inverting the filter needs the list redrawn and the counts line rebuilt.
        rView.Inverted = btInvert.Checked
        rView.ShowRecords()
        ShowViewInfo()
    End Sub

    Private Sub btTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTransfer.Click
        ' -1 asks TransferExpress for the checked records, and 0 for everything in the current
        ' view.
        If rView.Selected Then
            TransferExpress(-1)
        Else
            TransferExpress(0)
        End If
    End Sub

    Private Sub btTransfer_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btTransfer.DropDownItemClicked
        Select Case e.ClickedItem.Text
            Case "Transfer Selected"
                TransferExpress(-1)
            Case "Transfer Filtered"
                TransferExpress(0)
            Case Else
                ' The numbered items read like "Transfer 100", and Nval is given that text to
                ' obtain the count.
                TransferExpress(Nval(e.ClickedItem.Text))
        End Select
    End Sub

    Private Sub btTransfer_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles btTransfer.DropDownOpening
        ' Transfer Selected only makes sense when something is checked.
        mnSelected.Enabled = rView.Selected
        ' The first three items are fixed. The rest are rebuilt from the space-separated
        ' "TransferCounts" setting, which defaults to four sizes: 50, 100, 200 and 400.
        While btTransfer.DropDownItems.Count > 3
            btTransfer.DropDownItems.RemoveAt(3)
        End While
        For Each Count As String In Ini.Str("Express Collect", "TransferCounts", "50 100 200 400").Split
            btTransfer.DropDownItems.Add("Transfer " & Count)
        Next
    End Sub

    ''' <summary>
    ''' Tests a raw JSON sale against Comparer using the same key order as AddComparer. If parsing
    ''' throws, it logs and returns False, so ExtractRecords drops the item without listing it as
    ''' excluded.
    ''' </summary>
    Private Function CanAddDownload(ByVal Item As String) As Boolean
        Try
            Dim SaleID As String = JsonValue(Item, "SaleID")
            Dim SellerID As String = JsonValue(Item, "SellerID")
            Dim Channel As String = JsonValue(Item, "Channel")
            Return Not Comparer.Contains(String.Format("{0}{1}{2}", SaleID, SellerID, Channel))

        Catch ex As Exception
            WriteCatch(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same duplicate test for sales read from the local import file.
    ''' </summary>
    Private Function CanAddRecord(ByVal Rec As RecordMod.RecordStruct) As Boolean
        Try
            Dim Channel As String = Rec.Channel
            Dim SellerID As String = Rec.SellerID
            Dim SaleID As String = Rec.SaleID
            Return Not Comparer.Contains(SaleID & SellerID & Channel)

        Catch ex As Exception
            WriteCatch(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only asks when at least one despatch file is still queued. Leaving is cancelled only if the
    ''' second button ("Cancel") is chosen, and the files stay on disk for the next run.
    ''' </summary>
    Private Function CancelLeave() As Boolean
        If Directory.GetFiles(ExpressFolder, "*.despatch.json").Count Then
            Return (Msg.Show("Express is still uploading data. Do you want to close Packing Partner?\nIf you close now, it will be uploaded next time you run Packing Partner",
                "Express Despatching", "Close|Cancel") = ExtMsgBox.MsgResult.Button2)
        Else
            Return False
        End If
    End Function

    Private Function CanImportSales() As Boolean
        If ScriptEvents.Express_ImportActive Then
            ' Local import is allowed for an unfiltered retrieval, or when the user picked the
            ' import entry itself from the menu.
            Return (Account = "" Or Account = ScriptEvents.Express_ImportName)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With a selection, only checked records are refreshed. Otherwise every record whose trail
    ''' state is below Shipped in enum order is refreshed.
    ''' </summary>
    Private Function CanRefresh(ByVal Rec As RecordMod.RecordStruct, ByVal Selected As Boolean) As Boolean
        If Selected Then
            Return Rec.Selected
        Else
            Return (Rec.Status.TrailState < TrailMod.TrailStateEnum.Shipped)
        End If
    End Function

    ''' <summary>
    ''' A record qualifies when it is Shipped and not yet flagged Updating. With a selection it must
    ''' also be checked. Otherwise the function falls through and returns False.
    ''' </summary>
    Private Function CanUpload(ByVal Rec As RecordMod.RecordStruct, ByVal Selected As Boolean) As Boolean
        If Rec.Status.IsStatus(TrailMod.TrailStateEnum.Shipped) And NotSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating) Then
            Return (If(Selected, Rec.Selected, True))
        End If
    End Function

    Private Sub ChangeViewMenu(ByVal Mode As ViewModeEnum)
        ' Completed, Holding and Search have no menu button, so those modes leave the checked item
        ' unchanged.
        Select Case Mode
            Case ViewModeEnum.Ready
                TsMenu.CheckedItem = mnReady
            Case ViewModeEnum.Errors
                TsMenu.CheckedItem = mnErrors
            Case ViewModeEnum.Processing
                TsMenu.CheckedItem = mnProcess
            Case ViewModeEnum.Shipped
                TsMenu.CheckedItem = mnShipped
            Case ViewModeEnum.Updating
                TsMenu.CheckedItem = mnUpdate
            Case ViewModeEnum.All
                TsMenu.CheckedItem = mnAll
            Case ViewModeEnum.Completed
            Case ViewModeEnum.Holding
            Case ViewModeEnum.Search
        End Select
    End Sub

    Private Function CheckCancelled() As Boolean
        Dim Res As String = ""
        Dim Head As String = ""
        Dim JsonResp As String = JsonReq("get_cancellations")
        If GetExpress(JsonResp, Res, Head) Then
        End If
        Return False
    End Function

    ''' <summary>
    ''' Matches each requested record against the server's despatch items. Matches get one shared
    ''' timestamp, the Updating flag cleared, and the Complete state. A failure item also sets
    ''' Failed and copies the message. For example, three matches with one failure report "Express
    ''' marked 3 completed (1 failed)". The update runs through RecordTab.Invoke because this is
    ''' called from the worker thread.
    ''' </summary>
    Private Function CheckComplete(ByVal Records() As RecordMod.RecordStruct,
                                   ByVal List() As String) As Boolean

        Dim Md As New List(Of RecordMod.RecordStruct)
        Dim Dt As Date = Now
        Dim Fail As Integer
        CreateComparer(False)
        For Each Rec As RecordMod.RecordStruct In Records
            For Each Del As String In List
                If IsDespatchRecord(Rec, Del) Then
                    Rec.Status.UpdateDate = Dt
                    UnSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating)
                    Rec.Status.TrailState = TrailMod.TrailStateEnum.Complete
                    If JsonValue(Del, "fail") = "true" Then
                        [Set](Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Failed)
                        Rec.Status.Message = JsonValue(Del, "f_msg")
                        Fail += 1
                    End If
                    ' Index is renumbered so the array handed to MarkAllComplete is self-indexed.
                    Rec.Index = Md.Count
                    Md.Add(Rec)
                    ' Each record takes only the first matching item.
                    Exit For
                End If
            Next
        Next

        If Md.Count Then
            Dim Mk As String = String.Format("Express marked {0} completed", Md.Count)
            If Fail Then
                Mk &= " (" & Fail & " failed)"
            End If
            RecordTab.Invoke(Sub()
                                 RecordTab.MarkAllComplete(Md.ToArray)
                                 RecordTab.LbMarked.Text = Mk
                             End Sub)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gathers records still waiting for server confirmation (Shipped plus Updating), at most
    ''' AccountAPI.APIMax per call. Any beyond the cap are checked on later polls.
    ''' </summary>
    Private Function CheckDespatched() As Boolean
        Dim Res As String = ""
        Dim Head As String = ""
        Dim Req As New List(Of RecordMod.RecordStruct)

        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If Rec.Status.TrailState = TrailMod.TrailStateEnum.Shipped And
                IsSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating) Then

                Rec.Index = Req.Count
                Req.Add(Rec)
                If Req.Count = AccountAPI.APIMax Then Exit For
            End If
        Next

        If Req.Count Then
            Dim sb As New StringBuilder
            ' Request body: "sale_ids":[{p_id,a_id,s_id},...]. Each entry ends with a comma, and
            ' the list goes through TrimList before the closing bracket.
            sb.Append(Chr(34) & "sale_ids" & Chr(34) & ":[")
            For Each Rec As RecordMod.RecordStruct In Req
                sb.Append("{" & JsonPair("p_id", Rec.PlatformID) _
                          & JsonPair("a_id", Rec.SellerID) _
                          & JsonPair("s_id", Rec.SaleID, False) & "},")
            Next
            If GetExpress(JsonReq("check_despatched", TrimList(sb.ToString) & "]"), Head, Res) Then
                Dim Del() As String = {}
                If GetDataList(Res, Del) Then
                    If Del.Length Then
                        Return CheckComplete(Req.ToArray, Del)
                    End If
                End If
            End If
        End If
        Return False
    End Function

    Public Function CheckFailed() As Boolean

    End Function

    ''' <summary>
    ''' True as soon as any record is in the Failed trail state. ConfirmTransfer uses it to decide
    ''' whether the error dialog is needed.
    ''' </summary>
    Private Function CheckFailed(ByVal Records() As RecordMod.RecordStruct) As Boolean
        For Each Rec As RecordMod.RecordStruct In Records
            If Rec.Status.TrailState = TrailMod.TrailStateEnum.Failed Then Return True
        Next
    End Function

    ''' <summary>
    ''' Retrieves new sales, but in auto mode only every fifth run. Defer is static, so it survives
    ''' between runs. It starts at 2, so runs 1 and 2 count down to 0 and run 3 retrieves. After
    ''' that it resets to 4 and counts 3, 2, 1, 0 before the next retrieval. A user start ignores
    ''' the count.
    ''' </summary>
    Private Function CheckRetrieve() As Boolean
        Static Defer As Integer = 2
        Dim Mk As String
        Dim Res As Boolean

        ' The counter is reset even when no sales are waiting, so an empty check still waits a
        ' full cycle.
        If Defer = 0 Or UserStart Then
            Defer = 4
            If NextCount Then
                DateNow = Now

                ' The comparer also includes records already held by RecordTab, so sales that were
                ' transferred earlier are not downloaded again.
                CreateComparer(True)
                ' One conversion session covers both the local import and the download.
                Convert.StartConversions()
                ImportExpress()
                DownloadExpress()
                Convert.FinishConversions()

                If Retrieved Then
                    LastCount = Retrieved
                    LastCollect = Now
                    Retrieved = 0
                    Res = True
                End If
            End If
        ElseIf btAuto.Checked Then
            ' Without auto mode the counter never falls, so only user starts retrieve.
            Defer -= 1
        End If

        ' Builds the status line, for example "Server active, 12 retrieved 10:15, next retrieval
        ' 10:20". The next-retrieval time adds Defer + 1 minutes to now.
        Mk = "Server active"
        If LastCount Or NextCount Then
            If LastCount Then
                Mk &= ", " & LastCount & " retrieved " & LastCollect.ToShortTimeString
            End If
            If NextCount Then
                Mk &= ", next retrieval " & Now.AddMinutes(Defer + 1).ToShortTimeString
            End If
        Else
            Mk &= ", no new downloads"
        End If
        bgCheck.ReportProgress(0, Mk)

        Return Res
    End Function

    ''' <summary>
    ''' Sends the oldest-listed queued despatch file as a confirm_despatched request. Only one file
    ''' is sent per run. The file is deleted only after a successful reply, so a failure retries on
    ''' a later run. User-started checks skip this step, and the function returns False when nothing
    ''' was sent.
    ''' </summary>
    Private Function CheckUpload() As Boolean
        Dim File As String = NextUploadFile()
        If Not UserStart And File > "" Then
            Dim Head As String = ""
            Dim Res As String = ""
            Dim Json As String = ReadText(File)

            If GetExpress(JsonReq("confirm_despatched", Json), Head, Res) Then
                DeleteFile(File)
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Polls the server for completed despatches on every fifth run that reaches this step: the
    ''' static counter goes 4, 3, 2, 1, then checks at 0.
    ''' </summary>
    Private Function CheckWaiting() As Boolean
        Static Defer As Integer = 4
        If Defer = 0 Then
            Defer = 4
            Return CheckDespatched()
        Else
            Defer -= 1
        End If
    End Function

    ''' <summary>
    ''' Action items are shown according to the current view mode. The copy and link items depend on
    ''' the selected text, or else on the element rView reports as active.
    ''' </summary>
    Private Sub cmContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmContext.Opening
        cmTransfer.Enabled = btTransfer.Enabled
        cmFix.Enabled = (ViewCount(ViewModeEnum.Errors) <> 0)

        spAction.Visible = False
        cmUpload.Visible = False
        spAction.Visible = False
        cmSendAgain.Visible = False
        cmMarkComplete.Visible = False

        Select Case rView.ViewMode
            Case ViewModeEnum.Shipped
                spAction.Visible = True
                cmUpload.Visible = True
            Case ViewModeEnum.Updating
                spAction.Visible = True
                cmSendAgain.Visible = True
                cmSendAgain.Enabled = (rView.Records.Length <> 0)
                cmMarkComplete.Visible = False
            ' In the Failed view, the resend and mark-complete actions follow whether any failed
            ' records exist.
            Case ViewModeEnum.Failed
                spAction.Visible = True
                cmSendAgain.Visible = True
                cmSendAgain.Enabled = lbFailed.Enabled
                cmMarkComplete.Visible = lbFailed.Enabled
        End Select
        cmDelete.Enabled = rView.Selected

        mnCopy.Enabled = False
        mnUrl.Visible = False
        ' Selected text takes priority. Otherwise an element with a title offers to copy its inner
        ' text under that title.
        If rView.SelectedText > "" Then
            mnCopy.Text = "Copy Selection"
            mnCopy.Tag = rView.SelectedText
            mnCopy.Enabled = True
        Else
            Dim Elm As mshtml.IHTMLElement = rView.ActiveElm
            With Elm
                If .title > "" Then
                    mnCopy.Text = "Copy " & .title
                    mnCopy.Tag = .innerText
                    mnCopy.Enabled = True
                End If
                If .tagName = "A" Then
                    ' IHTMLElement has no href member, so the anchor's URL is read late-bound
                    ' through Object.
                    mnUrl.Tag = CObj(Elm).href
                    mnUrl.Visible = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Compacts ExpressRecs in place. Unselected records move down and are renumbered, and Count
    ''' ends as the last kept index (-1 when none remain). Selected records that are still Ready
    ''' also have their TrailID removed from the trail.
    ''' </summary>
    Private Sub cmDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmDelete.Click
        If StartAction() Then
            If Msg.Show("Do you want to delete the selected sales?\nThis action cannot be undone",
                        , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                Dim Count As Integer = -1
                Cursor.Current = Cursors.WaitCursor
                Dim Lists As New List(Of String)
                For Each Rec As RecordMod.RecordStruct In ExpressRecs
                    If Rec.Selected Then
                        If Rec.Status.TrailState = TrailMod.TrailStateEnum.Ready Then Lists.Add(Rec.TrailID)
                    Else
                        Count += 1
                        Rec.Index = Count
                        ExpressRecs(Count) = Rec
                    End If
                Next
                TrailMod.RemoveFromTrail(Lists.ToArray)
                ' Resize receives the last index, as with the other callers in this form.
                ExpressRecs.Resize(Count)
                SaveExpressRecords()
                Cursor.Current = Cursors.Default
            End If

            FinishAction()
        End If
    End Sub

    Private Sub cmFix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmFix.Click
        FixErrorRecords()
    End Sub

    Private Sub cmMarkComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmMarkComplete.Click
        ConfirmFailedComplete()
    End Sub

    Private Sub cmSendAgain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSendAgain.Click
        ' In the Updating view, records stuck waiting for confirmation are re-sent. Otherwise,
        ' records that completed with a failure are re-sent. RecordsWithStatus clears the matching
        ' flag on the copies it returns.
        Dim State As TrailMod.TrailStateEnum
        Dim Flags As TrailMod.TrailFlagsEnum
        If rView.ViewMode = ViewModeEnum.Updating Then
            State = TrailMod.TrailStateEnum.Shipped
            Flags = TrailMod.TrailFlagsEnum.Updating
        Else
            State = TrailMod.TrailStateEnum.Complete
            Flags = TrailMod.TrailFlagsEnum.Failed
        End If
        QueryUploadDespatch(RecordsWithStatus(State, Flags))
    End Sub

    Private Sub cmTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmTransfer.Click
        If rView.Selected Then
            TransferExpress(-1)
        Else
            TransferExpress(0)
        End If
    End Sub

    ''' <summary>
    ''' Hands new sales to FolderSync first. It then appends and sorts them inside the WaitWork
    ''' bracket, because other tabs may be changing ExpressRecs. The count is logged even when zero.
    ''' </summary>
    Private Sub CompleteRetrieval(ByVal Records() As RecordMod.RecordStruct)
        If Records.Length Then
            FolderSync.WriteSyncExpress(Records)
            WaitWorking()
            ExpressRecs.Append(Records)
            SortRecords(ExpressRecs)
            StopWorking()
            Retrieved += Records.Length
        End If
        WriteState(String.Format("{0} records retrieved", Records.Length))
    End Sub

    ''' <summary>
    ''' Acknowledges a downloaded batch and lists the IDs that could not be extracted. A reply whose
    ''' batch_confirmed differs from BatchID is logged as a failure.
    ''' </summary>
    Private Sub ConfirmCollected(ByVal BatchID As Integer, ByVal Excluded As String)
        Dim Res As String = ""
        Dim Head As String = ""

        If GetExpress(JsonReq("confirm_sales_collected", JsonPair("batchid", BatchID) & JsonPair("excluded", TrimList(Excluded), False)), Head, Res) Then
            If JsonValue(Res, "batch_confirmed") <> BatchID Then
                WriteFail(Res)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user mark records that completed with a failure as completed. EnumComplete clears
    ''' Failed on each confirmed record before MarkAllComplete receives them.
    ''' </summary>
    Private Sub ConfirmFailedComplete()
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                Dim Recs() As RecordMod.RecordStruct = RecordsWithStatus(TrailMod.TrailStateEnum.Complete, TrailMod.TrailFlagsEnum.Failed)
                If ConfirmLists.GetConfirmList(Recs, Dlg.InnerHtml) Then
                    With Dlg
                        .Caption = "Confirm {0} sales as completed"
                        .Text = "Confirm failed to despatch as completed"
                        .HelpTopic = "Guides/express-collect.html"
                        If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            .GetConfirmed(Recs, Nothing, AddressOf EnumComplete)
                            If Recs.Length Then
                                RecordTab.MarkAllComplete(Recs)
                            End If
                        End If
                    End With
                End If
            End Using

            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Records is replaced by the user's confirmed subset. The HTML list is built from a separate
    ''' array. If any confirmed record is in the Failed state, the error dialog is shown, and
    ''' cancelling it clears every record. Returns True only when records remain. Returns False if
    ''' the list was empty or the dialog was cancelled.
    ''' </summary>
    Private Function ConfirmTransfer(ByRef Records() As RecordMod.RecordStruct) As Boolean
        Using Dlg As New ConfirmDlg
            Dim Recs() As RecordMod.RecordStruct = Records.ToArray
            If GetTransferList(Recs, Dlg.InnerHtml) Then
                With Dlg
                    .Caption = "Transfer {0} sales to records for processing"
                    .Text = "Transfer sales to records for processing"
                    .HelpTopic = "Guides/express-collect.html"
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        .GetConfirmed(Records)
                        If CheckFailed(Records) Then
                            If Convert.StartConversions() Then
                                If ShowErrorDialog(Records, "Express record issues") = DialogResult.Cancel Then Records.Clear()
                                Convert.FinishConversions()
                            End If
                        End If
                        Return (Records.Length)
                    End If
                End With
            End If
        End Using
    End Function

    ''' <summary>
    ''' Rebuilds the duplicate-key set from ExpressRecs. With Current it also adds every record
    ''' RecordTab currently holds.
    ''' </summary>
    Private Sub CreateComparer(ByVal Current As Boolean)
        Comparer.Clear()
        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            AddComparer(Rec)
        Next

        If Current Then
            For Each Rec As RecordMod.RecordStruct In RecordTab.CurrentRecords(TrailMod.TrailStateEnum.All, True, True)
                AddComparer(Rec)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Splits the records into batches of at most AccountAPI.APIMax and writes each batch as
    ''' "&lt;prefix&gt;.despatch.json" in ExpressFolder. CheckUpload later sends them one per run.
    ''' </summary>
    Private Sub CreateDespatchQueue(ByVal Records() As RecordMod.RecordStruct,
                                              ByVal Tracking As Boolean)

        ' The file-time prefix grows over time. Incrementing it per batch keeps names unique
        ' within one call, so a call producing three batches writes prefix, prefix+1 and prefix+2.
        Dim Prefix As Long = Now.ToFileTime

        ' Notification to other DLL's
        ScriptEvents.Express_QueueDespatched(Records)

        For Each Recs() As RecordMod.RecordStruct In RecordMod.Batches(Records, AccountAPI.APIMax)
            Dim Add As New System.Text.StringBuilder
            For Each Rec As RecordMod.RecordStruct In Recs
                Add.Append("{") _
                    .Append(JsonPair("p_id", Rec.PlatformID)) _
                    .Append(JsonPair("a_id", Rec.SellerID)) _
                    .Append(JsonPair("s_id", Rec.SaleID)) _
                    .Append(JsonPair("d_type", "initial")) _
                    .Append(JsonPair("d_date", Rec.Status.ShipDate.ToString("yyyy-MM-dd HH:mm:ss"))) _
                    .Append(JsonPair("c_name", Rec.Carrier.Name)) _
                    .Append(JsonPair("c_svc", Rec.Carrier.Method)) _
                    .Append(JsonPair("c_code", "")) _
                    .Append(JsonPair("tk_no", If(Tracking, Rec.Carrier.TrackSans, ""))) _
                    .Append(JsonPair("api_data", Rec.APIData, False)) _
                    .Append("},")
            Next
            If Add.Length Then
                ExportText(ExpressFolder & Prefix & ".despatch.json",
                        Chr(34) & "sales" & Chr(34) & _
                        ":[" & TrimList(Add.ToString) & "]", False)
            End If
            Prefix += 1
        Next
    End Sub

    ''' <summary>
    ''' Copying into a new Bitmap lets Using dispose the loaded image and release the file. Any load
    ''' failure, such as a missing file, falls back to the cart icon.
    ''' </summary>
    Private Function CustomImage(ByVal Name As String) As Image
        Try
            Using Img As Image = Image.FromFile(ResourceFolder & Name & ".png")
                Return New Bitmap(Img)
            End Using
        Catch ex As Exception
            Return My.Resources.cart
        End Try
    End Function

    Private Function DataList(ByVal Data As String) As Dictionary(Of String, Object)
        Return FromJson(MidExc(Data, "[", "]"))
    End Function

    ''' <summary>
    ''' Requests waiting sales for every valid account in one call, capped by the "Limit" setting
    ''' (default 2500). Nothing is requested when those accounts have no waiting sales. After
    ''' extraction the batch is confirmed along with the excluded IDs. Errors are logged and
    ''' execution resumes at the next statement.
    ''' </summary>
    Private Sub DownloadExpress()
        On Error GoTo NoEnabled
        Dim Res As String = ""
        Dim Head As String = ""

        Dim Accounts() As String = {}
        Dim TotCount As Integer
        Dim Limit As Integer = Ini.Int("Express", "Limit", 2500)

        Dim req As String = JsonPair("limit", Limit)
        req &= Chr(34) & "accounts" & Chr(34) & ":["
        For Each Account As String In ValidAccounts()
            ' A name such as "eBay - shop1" splits into the channel "eBay" and seller "shop1". A
            ' limit of 2 keeps any further " - " inside the seller ID.
            Accounts = Split(Account, " - ", 2)
            req &= "{" & JsonPair("platform_id", Express.GetPlatformID(Accounts(0))) _
               & JsonPair("seller_id", Accounts(1), False) & "},"
            TotCount += SellerCount(Account)
        Next

        If TotCount Then
            Dim Json As String = JsonReq("get_sales", TrimList(req) & "]")
            ' The progress text shows the smaller of the waiting total and the limit. For example,
            ' 3000 waiting with a limit of 2500 shows 2500.
            bgCheck.ReportProgress(0, "Downloading " & If(TotCount > Limit, Limit, TotCount) & " sales...")

            If GetExpress(Json, Head, Res) Then
                Dim Data() As String = {}
                If GetDataList(Res, Data) Then
                    ' The batch ID comes from the response header that CheckAPIResponse extracted,
                    ' not from the data list.
                    Dim BatchID As Integer = ToInt(JsonValue(Head, "batchid"))
                    Dim Excluded As String = ""
                    ExtractRecords(Data, Excluded)
                    ConfirmCollected(BatchID, Excluded)
                Else
                    WriteFail(Head)
                End If
            End If
        End If
        Exit Sub
NoEnabled:
        WriteError()
        Resume Next
    End Sub

    ''' <summary>
    ''' Turns the collection controls and the check timer on or off together.
    ''' </summary>
    Private Sub EnableCollect(ByVal Enable As Boolean)
        btTransfer.Enabled = Enable
        btDownload.Enabled = Enable
        btAction.Enabled = Enable
        btAuto.Enabled = Enable
        tCheck.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Three outcomes: the feature is not licensed, the subscription is not active, or it is active
    ''' but with no accounts. Only an active subscription with accounts enables the controls, and
    ''' only then can Start launch a check. The auto-download setting is saved on every call.
    ''' </summary>
    Private Sub EnableExpress(Optional ByVal Start As Boolean = False)
        If MngAccount.CheckFeatureValid("Express") Then
            If Status.State = MngAccount.StatusEnum.Active Then
                If Status.NumAccounts = 0 Then
                    EnableCollect(False)
                    lbMessage.Text = "Server connected, no accounts enabled"
                Else
                    EnableCollect(True)
                    If Not btAuto.Checked Then lbMessage.Text = "Server connected, auto download not enabled"
                    If Start Then StartExpressCheck()
                End If
            Else
                EnableCollect(False)
                lbMessage.Text = Status.TextDescription
            End If
        Else
            EnableCollect(False)
            lbMessage.Text = "Silver or Gold subscription is required to use Express Collect"
        End If

        Ini("Express", "Enabled", False) = btAuto.Checked
    End Sub

    ''' <summary>
    ''' Row callback for ConfirmDlg.GetConfirmed. It clears the Failed flag on each confirmed
    ''' record.
    ''' </summary>
    Private Function EnumComplete(ByRef Record As RecordMod.RecordStruct, ByVal Row As mshtml.HTMLTableRow) As Boolean
        UnSet(Record.Status.TrailFlags, TrailMod.TrailFlagsEnum.Failed)
    End Function

    Private Sub ErrorMen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErrorMen.Click
        FixErrorRecords()
    End Sub

    ''' <summary>
    ''' Collects the full settings section for each shared credential, for export.
    ''' </summary>
    Private Function ExportArray() As IniCls.SectionStruct()
        Dim List As New List(Of IniCls.SectionStruct)
        For Each Creds As IniCls.SectionStruct In Credentials.SharedCreds
            List.Add(Ini.Section(Creds.Name))
        Next
        Return List.ToArray
    End Function

    ''' <summary>
    ''' Writes the Express settings section and all shared credential sections to a user-chosen XML
    ''' transfer file.
    ''' </summary>
    Friend Sub ExportExpress()
        Using Dlg As New System.Windows.Forms.SaveFileDialog
            With Dlg
                .InitialDirectory = SpecialDirectories.Desktop
                .DefaultExt = "ppx.xml"
                .Filter = "Express Collect Transfer Files|*.ppx.xml"
                If NonModal.ShowCentre(Dlg) = Windows.Forms.DialogResult.OK Then
                    Dim Ex As New ExportRecordsMod.ExpressTransfer
                    Ex.Express = Ini.Section("Express")
                    Ex.Credentials = ExportArray()
                    WriteXML(.FileName, Ex)
                End If
            End With
        End Using
    End Sub

    Private Sub ExpressFrm_AppChanged(ByVal Type As NotifyChangeEnum) Handles Me.AppChanged
        ' A feature change can alter licensing, so control states are recomputed.
        If Type = NotifyChangeEnum.Features Then EnableExpress()
    End Sub

    Private Sub ExpressFrm_CanClose(ByRef IsBusy As Boolean) Handles Me.CanClose
        ' The host must not close the tab while the worker is running or records are being read or
        ' written.
        IsBusy = bgCheck.IsBusy Or FileAsync.IsBusy
    End Sub

    Private Sub ExpressFrm_CanLeave(ByRef Cancel As Boolean) Handles Me.CanLeave
        Cancel = CancelLeave()
    End Sub

    Private Sub ExpressFrm_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' The embedded HTML view is enabled or disabled along with the form, and the cursor shows
        ' when the form is busy.
        If Enabled Then
            Enable(rView.wbView.Document)
            Cursor.Current = Cursors.Default
        Else
            Enable(rView.wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub ExpressFrm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        MainFrm.Title(Me) = "Express Collect"
        ' Opening the tab dismisses its own new-records notification.
        RemoveNotifyItem("ExpressNew")
        UILogger.LogRecordCounts(TsMenu)
        rView.Focus()
    End Sub

    Private Sub ExpressFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped so no new check starts while closing.
        tCheck.Stop()
        MainFrm.StatusGlobal = "Closing express..."
        Ini("Express", "Enabled", False) = btAuto.Checked
    End Sub

    ''' <summary>
    ''' Fetches the account status before hiding. Records are loaded through the FileAsync read
    ''' events.
    ''' </summary>
    Private Sub ExpressFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SplashState = "Loading express..."
        TsMenu.SetCollapse()
        rView.txFilter = txFilter
        ShowAccountStatus()

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Outside callers get the array through RecordMod.Cloned rather than the live ExpressRecs.
    ''' </summary>
    Public ReadOnly Property ExpressRecords() As RecordMod.RecordStruct()
        Get
            Return RecordMod.Cloned(ExpressRecs)
        End Get
    End Property

    ''' <summary>
    ''' Recs is declared with List.Length + 1 slots and later trimmed to the last filled index.
    ''' Duplicates are skipped without being reported. Sales that fail extraction are added to
    ''' Excluded as "ID," for ConfirmCollected. The script hook may replace the array before it is
    ''' stored.
    ''' </summary>
    Private Sub ExtractRecords(ByVal List() As String, ByRef Excluded As String)
        On Error GoTo Err
        WriteState(String.Format("Extracting {0} records", List.Length))
        Dim Recs(List.Length) As RecordMod.RecordStruct
        Dim NextIndex As Integer = -1
        Dim Count As Integer
        For Each Item As String In List
            If CanAddDownload(Item) Then
                Dim Rec As New RecordMod.RecordStruct
                If Express.ExtractRecord(Item, Rec) Then
                    NextIndex += 1
                    Rec.Index = NextIndex
                    Recs(NextIndex) = Rec
                Else
                    Excluded &= String.Format("{0},", JsonValue(Item, "ID"))
                End If
            End If
            ' Progress counts every item, including skipped ones. For example, "Processed 40 of
            ' 100 sales, 12 new".
            Count += 1

            bgCheck.ReportProgress(0, "Processed " & Count & " of " & List.Length & " sales, " & (NextIndex + 1) & " new")
        Next
        Recs.Resize(NextIndex)

        Recs = ScriptEvents.Express_DownloadComplete(Recs)

        CompleteRetrieval(Recs)
        Exit Sub
Err:
        WriteError()
        Resume Next
    End Sub

    ''' <summary>
    ''' Loading finished. The form is re-enabled, the Ready view is shown, and EnableExpress is
    ''' called with Start so the first server check runs right after load.
    ''' </summary>
    Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete
        Enabled = True
        ChangeViewMenu(ViewModeEnum.Ready)
        EnableExpress(True)
        MainFrm.NotifyTabLoaded()
    End Sub

    Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles
        ' Runs inside FileAsync's read step and fills ExpressRecs from the records file.
        ReadRecords(Express.ExprFile, ExpressRecs)
    End Sub

    Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart
        ' Blocks user input while records are loading.
        Enabled = False
    End Sub

    Private Sub FileAsync_WriteComplete() Handles FileAsync.WriteComplete

        WriteState("Express.Write_Complete")
    End Sub

    Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles
        ' Runs inside FileAsync's write step, which SaveExpressRecords starts.
        WriteRecords(Express.ExprFile, ExpressRecs)
    End Sub

    Public Property FilterText As String
        Get
            Return rView.txFilter.Text
        End Get
        Set(ByVal value As String)
            ' Focus goes to the filter box before its text is set, as in the filter menu handler.
            rView.txFilter.Focus()
            rView.txFilter.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Closes any action started by StartAction or StartBackground. It re-applies control states,
    ''' clears the selection and redraws, and releases the Working flag.
    ''' </summary>
    Private Sub FinishAction()
        EnableExpress()
        ShowViewChange(True)
        MainFrm.StatusGlobal = ""
        Working = False
        Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the error dialog over all records and saves only if the user accepts it. The
    ''' conversion session must be started and finished around the dialog.
    ''' </summary>
    Private Sub FixErrorRecords()
        If StartAction() Then
            If Convert.StartConversions() Then
                If ShowErrorDialog(ExpressRecs, "Express record issues") = DialogResult.OK Then
                    ShowViewChange()
                    SaveExpressRecords()
                End If

                Convert.FinishConversions()
            End If

            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Edits one record through a one-element array. It is written back and saved only if it comes
    ''' out Ready, and it keeps its original Index.
    ''' </summary>
    Private Sub FixSingleRecord(ByVal Index As Integer)
        If StartAction() Then
            If Convert.StartConversions() Then
                Dim Recs() As RecordMod.RecordStruct = RecordMod.ToArray(ExpressRecs(Index))
                If ShowErrorDialog(Recs, "Express record issues") = DialogResult.OK Then
                    If Recs(0).Status.TrailState = TrailMod.TrailStateEnum.Ready Then
                        ExpressRecs(Index) = Recs(0)
                        ExpressRecs(Index).Index = Index
                        ShowViewChange()
                        SaveExpressRecords()
                    End If
                End If
                Convert.FinishConversions()
            End If

            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Entry is "Channel - Account", matched against shared credentials whose Channel value is
    ''' taken before any "#". On a match, it appends an open JSON object with platform and seller
    ''' IDs. For each value whose name contains a dot, it appends the part after the first dot, so
    ''' "x.token" becomes key "token". The object is left open for the caller to close. Returns
    ''' False with Json untouched when nothing matches.
    ''' </summary>
    Private Function GetAccountJson(ByVal Entry As String, ByRef Json As String) As Boolean
        Dim Parts() As String = Split(Entry, " - ", 2)
        For Each Section As IniCls.SectionStruct In Credentials.SharedCreds
            Dim Channel As String = Section.Value("Channel").Split("#"c).First
            Dim Account As String = Section.Value("Account")
            If Channel = Parts(0) And Account = Parts(1) Then
                Json &= "{" & JsonPair("platform_id", Express.GetPlatformID(Channel)) _
                    & JsonPair("seller_id", Account)

                For Each Item As IniCls.ValueStruct In Section.Values
                    If Item.Name.Contains(".") Then
                        Json &= JsonPair(Item.Name.Split("."c)(1), Item.Value)
                    End If
                Next
                Return True
            End If
        Next
    End Function

    Friend Sub GetActiveExpressList()
        Dim Res As String = ""
        Dim Json As String = JsonReq("get_accounts")
        Dim Head As String = ""
        ' Reloads Express.ExpressAccounts from the server's account list.
        If GetExpress(Json, Head, Res) Then GetExpressAccountList(Res)
    End Sub

    ''' <summary>
    ''' Appends an "accounts" array with one object per known account. Each object is closed with
    ''' its status: enabled, removed or disabled, with enabled taking priority. Names marked for
    ''' download are collected in Coll as "name|" entries.
    ''' </summary>
    Private Sub GetAccountsJson(ByVal NewAccounts() As Express.ExpressAccountStruct,
                                ByRef Json As String, ByRef Coll As String)
        Json &= Chr(34) & "accounts" & Chr(34) & ":["
        For Each Item As Express.ExpressAccountStruct In NewAccounts
            If GetAccountJson(Item.Name, Json) Then
                If Item.Enabled Then
                    Json &= Chr(34) & "status" & Chr(34) & ":" & Chr(34) & "enabled" & Chr(34) & "},"
                ElseIf Item.Remove Then
                    Json &= Chr(34) & "status" & Chr(34) & ":" & Chr(34) & "removed" & Chr(34) & "},"

                Else
                    Json &= Chr(34) & "status" & Chr(34) & ":" & Chr(34) & "disabled" & Chr(34) & "},"
                End If
                If Item.Download Then
                    Coll &= String.Format("{0}|", Item.Name)
                End If
            End If
        Next
    End Sub

    Friend Sub GetAccountStatus()
        Dim Res As String = ""
        With Status
            If AccountAPI.GetSubscription("express_collect", Res) Then
                Dim Values As Dictionary(Of String, Object) = FromJson(Res)
                ' Values are taken from the reply by key, so a missing key throws here.
                .MaxAccounts = Values("max_express")
                .NumAccounts = Values("num_express")
                .BillingId = Values("billing_agreement_id")
                If Values("sub_active") = True Then
                    .State = MngAccount.StatusEnum.Active
                    .TextDescription = String.Format("Subscribed for {0} - {1} enabled, ", Plural("{0} account{1}", .MaxAccounts), .NumAccounts)
                Else
                    .State = MngAccount.StatusEnum.Expired
                    .TextDescription = "Express subscription, "
                End If

                ' The HTML and text descriptions share the same prefix but get different renewal
                ' wording.
                .HTMLDescription = .TextDescription & MngAccount.Renewal(Values, True)
                .TextDescription &= MngAccount.Renewal(Values, False)
            Else
                .State = MngAccount.StatusEnum.None
                .TextDescription = "You are not subscribed to Express Collect"
                .HTMLDescription = .TextDescription
            End If
        End With
    End Sub

    ''' <summary>
    ''' Turns a JSON array reply into one string per object. The outer brackets are stripped and
    ''' each object boundary becomes a line feed. For example, "[{a},{b}]" becomes "{a}" and "{b}".
    ''' When objects end with nested arrays ("}]}"), only "]},{" boundaries are split, so commas
    ''' between inner objects stay intact. Replies of four characters or fewer leave List as passed
    ''' in. The result is True when List is non-empty.
    ''' </summary>
    Private Function GetDataList(ByVal Data As String, ByRef List() As String) As Boolean
        If Data.Length > 4 Then
            Try
                ' Get rid of on outer [] as this is just a list
                Data = Data.TrimStart("["c).TrimEnd("]"c)

                ' Strip out any [] that remained in the data
                If Data.Contains("}]}") Then
                    Data = Data.Replace("]},{", "]}" & vbLf & "{")
                Else
                    Data = Data.Replace("},{", "}" & vbLf & "{")
                End If

                List = Data.Split(vbLf)
            Catch ex As Exception
                WriteCatch(ex)
            End Try
        End If
        Return List.Length
    End Function

    ''' <summary>
    ''' Posts the request to the API endpoint. Data receives the raw reply, and CheckAPIResponse
    ''' decides success and fills Head. Callers pass their result variable in Data's position.
    ''' </summary>
    Private Function GetExpress(ByVal Json As String, ByRef Head As String, ByRef Data As String) As Boolean
        Using Rq As New HTTPReqCls
            With Rq
                .Header = "Accept: application/json"
                .Header = "Content-Type: application/x-www-form-urlencoded"
                Data = .PostData(AccountAPI.APIEndpoint, Json)
            End With
            Return AccountAPI.CheckAPIResponse(Data, Head)
        End Using
    End Function

    ''' <summary>
    ''' Rebuilds the account list from the server reply. An account is marked for download when its
    ''' name appears in the pipe-separated "Collect" setting. The list is sorted afterwards.
    ''' </summary>
    Private Sub GetExpressAccountList(ByVal Data As String)
        Express.ExpressAccounts.Clear()

        Dim Enabled As String = Ini.Str("Express", "Collect")

        For Each Item As Object In CType(FromJson(Data)("accounts"), System.Collections.IEnumerable)
            Dim Account As Express.ExpressAccountStruct
            Account.Channel = Item("site")
            Account.Account = Item("seller_id")
            Account.Enabled = (Item("status") = "enabled")
            Account.Download = Enabled.Split("|"c).Contains(Account.Name)
            Express.ExpressAccounts.Add(Account)
        Next
        Express.ExpressAccounts.Sort()
    End Sub

    ''' <summary>
    ''' Merges every "import_*.records" file into the single import file and deletes each merged
    ''' file. Files that yield no records are left in place. Returns the total pending import count.
    ''' </summary>
    Private Function GetImportRecords() As Integer
        Dim Recs() As RecordMod.RecordStruct = ReadRecords(ImportFile)
        For Each File As String In Directory.GetFiles(ExpressFolder, "import_*.records")
            Dim More() As RecordMod.RecordStruct = ReadRecords(File)
            If More.Count Then
                Recs.Append(More)
                DeleteFile(File)
            End If
        Next
        WriteDirect(ImportFile, Recs)
        Return Recs.Length
    End Function

    ''' <summary>
    ''' Finds the stored record with the same channel, seller and sale IDs as a JSON sale and
    ''' returns its Index. Returns False when none matches.
    ''' </summary>
    Private Function GetItemIndex(ByVal Item As String, ByRef Index As Integer) As Boolean
        Dim Channel As String = JsonValue(Item, "Channel")
        Dim SellerID As String = JsonValue(Item, "SellerID")
        Dim SaleID As String = JsonValue(Item, "SaleID")
        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If Rec.SaleID = SaleID AndAlso Rec.SellerID = SellerID AndAlso Rec.Channel = Channel Then
                Index = Rec.Index
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds WaitCounts from the server's per-account counts. Only accounts that are active on
    ''' this PC add to NextCount.
    ''' </summary>
    Private Sub GetSalesCount()
        Dim Res As String = ""
        Dim Head As String = ""

        ExtensionMod.Clear(WaitCounts)
        NextCount = 0
        If GetExpress(JsonReq("get_sales_counts"), Head, Res) Then
            Dim Index As Integer = 0
            Dim Json As Object = (FromJson(Res)("accounts"))
            ' Resize takes the last index, so one slot is made per account in the reply.
            ExtensionMod.Resize(WaitCounts, Json.Count - 1)
            For Each Item As Object In CType(Json, System.Collections.IEnumerable)
                With WaitCounts(Index)
                    .Name = Express.ChannelName(Item("platform_id")) & " - " & Item("seller_id")
                    .Count = Item("ready_orders")
                    If IsActive(.Name) Then NextCount += .Count
                End With
                Index += 1
            Next
            ' Sorting happens before the import entry is appended, so that entry always comes
            ' last.
            Array.Sort(WaitCounts)
        End If

        ' The local import entry is counted whether or not any server account is active.
        If ScriptEvents.Express_ImportActive Then
            Dim Val As Integer = GetImportRecords()
            Dim Ind As Integer = Extend(WaitCounts)
            WaitCounts(Ind).Name = ScriptEvents.Express_ImportName
            WaitCounts(Ind).Count = Val
            NextCount += Val
        End If
    End Sub

    ''' <summary>
    ''' Builds the confirm-dialog table. Each row's id is the record's Index, so confirmed rows map
    ''' back to records. Displayed values are HTML-encoded. The default Lowest of -1 admits every
    ''' trail state. Returns True when at least one row was written.
    ''' </summary>
    Private Function GetTransferList(ByVal Records() As RecordMod.RecordStruct,
                                     ByRef OutHtml As String,
                                     Optional ByVal Lowest As TrailMod.TrailStateEnum = -1) As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim Res As Boolean
        Dim sb As New StringBuilder
        sb.AppendFormat("<table style='width:100%;{0}'><thead id=header>" _
                         & "<th width=24px></th>" _
                         & "<th width=18% id='Delivery Address'></th>" _
                         & "<th width=16% id='Details'></th>" _
                         & "<th id='Products'></th>" _
                         & "</th></thead><tbody id=rows>", TopMargin)

        For Each Rec As RecordMod.RecordStruct In Records
            If Rec.Status.TrailState >= Lowest Then
                sb.AppendFormat("<tr name=selrow valign=top id={0}>" _
                                & "<td style='text-align:center'><input type=checkbox checked=true name=check></td>" _
                                & "<td>{1}</td>", Rec.Index, Fmt.ShortAddress(Rec.Delivery.Address))

                sb.AppendFormat("<td><div><a title='Sale ID' href='{0}'>{1}</a></div>" _
                                & "<div title='Buyer ID'>{2}</div>" _
                                & "<div title='Ship Method'>{3}</div>" _
                                & "<div title='Store'>{4}</div></td>",
                                System.Net.WebUtility.HtmlEncode(Rec.SaleURL),
                                System.Net.WebUtility.HtmlEncode(Rec.SaleID),
                                System.Net.WebUtility.HtmlEncode(Rec.BuyerID),
                                System.Net.WebUtility.HtmlEncode(Rec.ShipMethod),
                                System.Net.WebUtility.HtmlEncode(Rec.Store))

                sb.AppendFormat("<td>{0}</td>", ItemList(Rec.Invoice.Items, "{Title}"))

                sb.AppendLine("</tr>")
                Res = True
            End If
        Next

        sb.Append("</tbody></table>")
        OutHtml = sb.ToString

        Cursor.Current = Cursors.Default
        Return Res
    End Function

    ''' <summary>
    ''' Same layout as GetTransferList with an added carrier column. It includes every record passed
    ''' in, with no state filter.
    ''' </summary>
    Private Function GetUploadList(ByVal Records() As RecordMod.RecordStruct,
                                   ByRef OutHtml As String) As Boolean
        Cursor.Current = Cursors.WaitCursor

        Dim Res As Boolean
        Dim sb As New StringBuilder
        sb.AppendFormat("<table style='width:100%;{0}'><thead id=header>" _
                         & "<th width=24px></th>" _
                         & "<th width=18% id='Delivery Address'></th>" _
                         & "<th width=16% id='Details'></th>" _
                         & "<th width=16% id='Carrier'></th>" _
                         & "<th id='Products'></th>" _
                         & "</th></thead><tbody id=rows>", TopMargin)

        For Each Rec As RecordMod.RecordStruct In Records
            sb.AppendFormat("<tr valign=top id={0}>" _
                            & "<td style='text-align:center'><input type=checkbox checked=true name=check></td>" _
                            & "<td>{1}</td>", Rec.Index, Fmt.ShortAddress(Rec.Delivery.Address))

            sb.AppendFormat("<td><div><a title='Sale ID' href='{0}'>{1}</a></div>" _
                            & "<div title='Buyer ID'>{2}</div>" _
                            & "<div title='Ship Method'>{3}</div>" _
                            & "<div title='Store'>{4}</div></td>",
                            System.Net.WebUtility.HtmlEncode(Rec.SaleURL),
                            System.Net.WebUtility.HtmlEncode(Rec.SaleID),
                            System.Net.WebUtility.HtmlEncode(Rec.BuyerID),
                            System.Net.WebUtility.HtmlEncode(Rec.ShipMethod),
                            System.Net.WebUtility.HtmlEncode(Rec.Store))

            sb.AppendFormat("<td><div><span title='Carrier'>{0}</span>, <span title='Method'>{1}</span></div><div><span title='Track No'>{2}</span></div></td>" _
                            & "<td>{3}</td>",
                            System.Net.WebUtility.HtmlEncode(Rec.Carrier.Name),
                            System.Net.WebUtility.HtmlEncode(Rec.Carrier.Method),
                            System.Net.WebUtility.HtmlEncode(Rec.Carrier.TrackId),
                            ItemList(Rec.Invoice.Items, "{Title}"))

            sb.AppendLine("</tr>")
            Res = True
        Next

        sb.Append("</tbody></table>")
        OutHtml = sb.ToString

        Cursor.Current = Cursors.Default
        Return Res
    End Function

    Public Sub SelectRecords(ByVal Records() As RecordMod.RecordStruct, ByVal Checked As Boolean)
        rView.SelectRecords(Records, Checked)
    End Sub

    Private Sub RefreshView()
        ' Rebinds the view to the live array before redrawing.
        rView.Records = ExpressRecs
        rView.ShowWorking(-1)
        ShowViewInfo()
    End Sub

    ''' <summary>
    ''' Reads the pending import file and compacts it in place, keeping only new sales, which are
    ''' renumbered and given their Express fields. The result is stored like a download. The import
    ''' file is then overwritten with an empty list so the same sales are not imported again.
    ''' </summary>
    Friend Sub ImportExpress()
        If CanImportSales() Then
            Dim Recs() As RecordMod.RecordStruct = {}
            ReadRecords(ImportFile, Recs)
            Dim NextIndex As Integer = -1
            Dim Count As Integer
            For Each Rec As RecordMod.RecordStruct In Recs
                If CanAddRecord(Rec) Then
                    NextIndex += 1
                    Express.SetExpressFields(Rec)
                    Rec.Index = NextIndex
                    Recs(NextIndex) = Rec
                End If
                Count += 1

                bgCheck.ReportProgress(0, "Processed " & Count & " of " & Recs.Length & " sales, " & (NextIndex + 1) & " new")
            Next
            Recs.Resize(NextIndex)

            Recs = ScriptEvents.Express_ImportComplete(Recs)

            CompleteRetrieval(Recs)
            Recs = {}
            WriteDirect(ImportFile, Recs)
        End If
    End Sub

    Private Function IsActive(ByVal Title As String) As Boolean
        ' True only for exact names listed in the "Collect" setting.
        Return (ActiveAccounts.Contains(Title))
    End Function

    ''' <summary>
    ''' Items with the message "No record of despatch" never match, so those records stay Updating
    ''' and are polled again. Otherwise all three IDs must match. The function returns False when
    ''' nothing matches.
    ''' </summary>
    Private Function IsDespatchRecord(ByVal Rec As RecordMod.RecordStruct, ByVal Item As String) As Boolean
        If JsonValue(Item, "f_msg") <> "No record of despatch" Then
            Return (JsonValue(Item, "a_id") = Rec.SellerID And _
                    JsonValue(Item, "s_id") = Rec.SaleID) And _
                    JsonValue(Item, "p_id") = Rec.PlatformID
        End If
    End Function

    ''' <summary>
    ''' With extra content, the action header is requested in its open form and the content is
    ''' closed with two braces. Without it, the complete header is returned.
    ''' </summary>
    Private Function JsonReq(ByVal Action As String, Optional ByVal Extra As String = "") As String
        If Extra > "" Then
            Return AccountAPI.APIJson(Action, True) & Extra & "}}"
        Else
            Return AccountAPI.APIJson(Action, False)
        End If
    End Function

    Private Sub lbErrors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbErrors.Click
        FixErrorRecords()
    End Sub

    Private Sub lbFailed_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbFailed.Click
        ConfirmFailedComplete()
    End Sub

    Private Sub LblView_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblView.TextChanged
        ' Keeps exactly one trailing space after the label text.
        LblView.Text = LblView.Text.Trim & " "
    End Sub

    Private Sub lbMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbMessage.Click
        ' No subscription opens the subscribe flow. An expired one is re-checked first, so a
        ' renewal made elsewhere skips the prompt. Any other state opens the settings page.
        If Status.State = MngAccount.StatusEnum.None Then
            PayExpress.Subscribe()
        ElseIf Status.State = MngAccount.StatusEnum.Expired Then
            ShowAccountStatus()
            If Status.State = MngAccount.StatusEnum.Expired Then
                PayExpress.Subscribe()
            End If
        Else
            NonModal.ShowSettings("tpExpress")
        End If
    End Sub

    Private Sub lbMouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFailed.MouseEnter, lbErrors.MouseEnter
        tsView.Cursor = Cursors.Hand
    End Sub

    Private Sub lbMouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFailed.MouseLeave, lbErrors.MouseLeave
        tsView.Cursor = Cursors.Default
    End Sub

    Private Sub lbStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbStatus.Click
        NonModal.ShowSettings("tpExpress")
    End Sub

    Private Sub mnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnCopy.Click
        ' Tag holds the text chosen when the context menu opened.
        Clipboard.SetText(mnCopy.Tag)
    End Sub

    Private Sub mnUrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnUrl.Click
        Clipboard.SetText(mnUrl.Tag)
    End Sub

    ''' <summary>
    ''' Handles the links in the new-records notification by their id and then dismisses it.
    ''' </summary>
    Private Sub NewExpress(ByVal Sender As Object, ByVal e As NotifyEventArgs)
        Select Case e.Id
            Case "show"
                MainFrm.SelectTab(IMainFrm.TabEnum.Express)
                ChangeViewMenu(ViewModeEnum.Ready)
            Case "error"
                MainFrm.SelectTab(IMainFrm.TabEnum.Express)
                ChangeViewMenu(ViewModeEnum.Errors)
            Case "move"
                TransferExpress(0)
        End Select
        e.CloseBar = True
        e.RemoveItem = True
    End Sub

    Private Function NextUploadFile() As String
        Try
            ' First throws when no file is queued, which is returned as an empty string.
            Return (Directory.GetFiles(ExpressFolder, "*.despatch.json").First)
        Catch
            Return ""
        End Try
    End Function

    Private Sub QueryRefreshRecords()
        ' The prompt reflects whether the refresh will cover the checked sales or every sale below
        ' Shipped.
        Dim Text As String = If(rView.Selected, "all selected sales", "all ready sales")
        If Msg.Show("Refresh " & Text & " from the server", , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
            RefreshSalesFromServer()
        End If
    End Sub

    Private Sub QueryReloadRecords()
        If Msg.Show("Reload all Express records from local file?", , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
            ReloadRecords()
        End If
    End Sub

    ''' <summary>
    ''' Shows the shipped records for confirmation, with a tracking-upload option that is remembered
    ''' in settings. It then queues the confirmed records for despatch upload.
    ''' </summary>
    Private Sub QueryUploadDespatch(ByVal Records() As RecordMod.RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                If GetUploadList(Records, Dlg.InnerHtml) Then
                    With Dlg
                        .Text = "Mark despatched on selling channel"
                        .Caption = "Mark {0} sales despatched on selling channel"
                        .HelpTopic = "Express_Collect.html"
                        .chOpt1.Text = "Upload tracking details to sales channel"
                        .chOpt1.Checked = Ini("Express", "Tracking", True)
                        If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            Ini("Express", "Tracking", False) = .chOpt1.Checked

                            .GetConfirmed(Records)
                            If Records.Length Then
                                QueueDespatchFromExpress(Records, .chOpt1.Checked)
                                Msg.Show(Plural("{0} sale{1} queued for confirming despatched", Records.Length))
                            Else
                                Msg.Show("No sales were selected to confirm as despatched")
                            End If
                        End If
                    End With
                Else
                    Msg.Show("No sales are ready to confirm as despatched")
                End If
            End Using

            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Writes the queue files, then marks the passed copies as Shipped and Updating. It looks them
    ''' up by Index, which must equal their position in Records, as ShippedRecords and
    ''' RecordsWithStatus guarantee. A check starts at once.
    ''' </summary>
    Private Sub QueueDespatchFromExpress(ByVal Records() As RecordMod.RecordStruct,
                                         ByVal Tracking As Boolean)

        CreateDespatchQueue(Records, Tracking)

        For Each Rec As RecordMod.RecordStruct In Records
            With Records(Rec.Index)
                .Status.TrailState = TrailMod.TrailStateEnum.Shipped
                [Set](.Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating)
            End With
        Next
        RecordTab.MarkAllWaiting(Records, False)

        RecordTab.LbMarked.Text = "Express marked " & Records.Length & " waiting"
        StartExpressCheck()
    End Sub

    Friend Sub QueueDespatchFromRecords(ByVal Records() As RecordMod.RecordStruct)
        CreateDespatchQueue(Records, True)
    End Sub

    ''' <summary>
    ''' Links records shipped in the records tab to their Express sales through their Luids. Each
    ''' match gets the shipped carrier and status and is queued with the chosen tracking option. The
    ''' records-tab record is flagged Updating.
    ''' </summary>
    Friend Sub QueueDespatchFromShipped(ByRef Records() As RecordMod.RecordStruct, ByVal Tracking As Boolean)
        Dim Index As SortedDictionary(Of String, Integer) = LuidIndex(ExpressRecs)
        Dim Despatched As New List(Of RecordMod.RecordStruct)
        For Each Rec As RecordMod.RecordStruct In Records
            For Each Luid As String In Rec.Luids
                If Index.ContainsKey(Luid) Then
                    Dim Express As RecordMod.RecordStruct = ExpressRecs(Index(Luid))
                    Express.Carrier = Rec.Carrier
                    Express.Status = Rec.Status
                    Express.Index = Despatched.Count
                    Despatched.Add(Express)
                    [Set](Records(Rec.Index).Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating)
                End If
            Next
        Next

        CreateDespatchQueue(Despatched.ToArray, Tracking)
        RecordTab.LbMarked.Text = "Express marked " & Records.Length & " waiting"
    End Sub

    ''' <summary>
    ''' Picks records in the given state whose flags equal Flag exactly. With a selection, only
    ''' checked records are picked. With no selection, Rec.Selected must be False, which covers
    ''' every record. Flag is cleared on the returned copies, which are renumbered from 0.
    ''' </summary>
    Private Function RecordsWithStatus(ByVal State As TrailMod.TrailStateEnum,
                                       ByVal Flag As TrailMod.TrailFlagsEnum) As RecordMod.RecordStruct()
        Dim Records As New List(Of RecordMod.RecordStruct)
        Dim Filtered As Boolean = rView.Selected

        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If (Rec.Status.IsStatus(State) And Rec.Status.TrailFlags = Flag) And Filtered = Rec.Selected Then
                UnSet(Rec.Status.TrailFlags, Flag)
                Rec.Index = Records.Count
                Records.Add(Rec)
            End If
        Next
        Return Records.ToArray
    End Function

    ''' <summary>
    ''' Asks the server to resend the chosen sales and overwrites the matching stored records in
    ''' place. Each replacement keeps the old Index. A backup of the records file is made first.
    ''' Sales in the reply that are not stored locally are ignored.
    ''' </summary>
    Private Sub RefreshSalesFromServer()
        If StartAction() Then
            Dim Res As String = ""
            Dim Head As String = ""

            Dim Filtered As Boolean = rView.Selected
            Dim Count As Integer
            PublicMod.Prg.Start("Refreshing sales...")
            Dim Json As String = Chr(34) & "sale_ids" & Chr(34) & ":["
            For Each Rec As RecordMod.RecordStruct In ExpressRecs
                If CanRefresh(Rec, Filtered) Then
                    Json &= "{" & JsonPair("seller_id", Rec.SellerID) _
                        & JsonPair("sale_id", Rec.SaleID, False) & "},"
                    Count += 1
                End If
            Next
            Json = JsonReq("get_sales_again", TrimList(Json) & "]")

            If GetExpress(Json, Head, Res) Then
                Dim Data() As String = {}
                If GetDataList(Res, Data) Then
                    CreateOldFile(Express.ExprFile)
                    Convert.StartConversions()
                    Prg.Maximum = Data.Length

                    Dim Index As Integer
                    DateNow = Now
                    For Each Item As String In Data
                        If GetItemIndex(Item, Index) Then
                            Dim Rec As New RecordMod.RecordStruct
                            Express.ExtractRecord(Item, Rec)
                            Rec.Index = Index
                            ' The refreshed record is freshly extracted, so earlier local status
                            ' on that record is replaced.
                            ExpressRecs(Index) = Rec
                        End If
                        Prg.IncValue()
                    Next
                    Convert.FinishConversions()

                    SaveExpressRecords()
                    BrowseTab.TrailChanged()
                End If
            Else
                WriteFail(Head)
            End If

            FinishAction()
        End If
    End Sub

    Friend Sub ReloadRecords()
        If StartAction() Then
            ' Recovers the safe copy of the records file before re-reading it, then redraws
            ' through FinishAction.
            RecoverSafeFile(Express.ExprFile)
            ReadRecords(Express.ExprFile, ExpressRecs)
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Compacts ExpressRecs in place. It keeps records below Complete and completed records flagged
    ''' Failed, renumbering their Index.
    ''' </summary>
    Private Sub RemoveCompleted()
        Dim Index As Integer = -1
        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If Rec.Status.TrailState < TrailMod.TrailStateEnum.Complete Or _
                IsSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Failed) Then

                Index += 1
                Rec.Index = Index
                ExpressRecs(Index) = Rec
            End If
        Next
        ExpressRecs.Resize(Index)
    End Sub

    Friend Sub RemoveRecords(ByVal List() As String)
        ' Drops the records matching the given Luids, then redraws and saves.
        RecordMod.RemoveByLuid(ExpressRecs, List)
        ShowViewChange()
        SaveExpressRecords()
    End Sub

    Private Sub rView_CheckChanged() Handles rView.CheckChanged
        ShowViewInfo()
    End Sub

    Private Sub rView_FilterChanged() Handles rView.FilterChanged
        ShowViewInfo()
    End Sub

    Private Sub rView_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles rView.PreviewKeyDown
        ' Ctrl+Shift+F5 re-fetches from the server. Any other F5 reloads the local file.
        If e.KeyCode = Keys.F5 Then
            If e.Control And e.Shift Then
                QueryRefreshRecords()
            Else
                QueryReloadRecords()
            End If
        End If
    End Sub

    Private Sub rView_ViewClicked(ByVal Text As String, ByVal Index As Integer) Handles rView.ViewClicked
        ' Clicking an error opens the fix dialog for that record. Any other click opens the sale's
        ' page.
        If Text = "Errors" Then
            FixSingleRecord(Index)
        Else
            ShowOrderView(ExpressRecs(Index).SaleURL)
        End If
    End Sub

    Private Sub SaveExpressRecords()
        ' Invoke moves the write start onto the UI thread, because the worker thread also calls
        ' this.
        Invoke(Sub() FileAsync.BeginWrite())
    End Sub

    ''' <summary>
    ''' Returns 0 for an account with no entry in WaitCounts.
    ''' </summary>
    Private Function SellerCount(ByVal Name As String) As Integer
        For Each Item As CountStruct In WaitCounts
            If Item.Name = Name Then Return Item.Count
        Next
    End Function

    ''' <summary>
    ''' Stores each new account's state and credentials under "Express Accounts\&lt;name&gt;" in the
    ''' registry. Credential names containing a dot are saved under the part before the first dot,
    ''' after stripping a leading "!". For example, "!a.b" is stored as "a".
    ''' </summary>
    Private Sub SetAccountsReg(ByVal NewAccounts() As Express.ExpressAccountStruct)
        For Each Item As Express.ExpressAccountStruct In NewAccounts
            For Each Section As IniCls.SectionStruct In Credentials.SharedCreds
                Dim Channel As String = Section.Value("Channel").Split("#"c).First
                Dim Account As String = Section.Value("Account")
                If Channel = Item.Channel And Account = Item.Account Then
                    Using rkSec As RegistryKey = Ini.RegSection(String.Format("Express Accounts\{0}", Item.Name))
                        rkSec.SetValue("Channel", Channel)
                        rkSec.SetValue("Account", Account)
                        rkSec.SetValue("Enabled", Item.Enabled)
                        rkSec.SetValue("Removed", Item.Remove)

                        For Each Credential As IniCls.ValueStruct In Section.Values
                            If Credential.Name.Contains(".") Then
                                rkSec.SetValue(Credential.Name.TrimStart("!"c).Split("."c).First, Credential.Value)
                            End If
                        Next
                    End Using
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Updates the first record with the given TrailID, writing it back by its Index, inside the
    ''' WaitWork bracket.
    ''' </summary>
    Friend Sub SetStatus(ByVal Status As RecordMod.StatusStruct, ByVal TrailId As String)
        WaitWorking()

        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If Rec.TrailID = TrailId Then
                Rec.Status = Status
                ExpressRecs(Rec.Index) = Rec
                Exit For
            End If
        Next
        StopWorking()
    End Sub

    ''' <summary>
    ''' Collects records that can be uploaded, renumbered from 0 so QueueDespatchFromExpress can
    ''' index them.
    ''' </summary>
    Private Function ShippedRecords() As RecordMod.RecordStruct()
        Dim Records As New List(Of RecordMod.RecordStruct)
        Dim Filtered As Boolean = rView.Selected

        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            If CanUpload(Rec, Filtered) Then
                Rec.Index = Records.Count
                Records.Add(Rec)
            End If
        Next
        Return Records.ToArray
    End Function

    Friend Sub ShowAccountStatus()
        GetAccountStatus()

        With Status
            ' Auto download is only available with an active subscription that allows at least one
            ' account. Otherwise it is forced off and the reason is shown.
            If .State = MngAccount.StatusEnum.Active And .MaxAccounts > 0 Then
                btAuto.Enabled = True
                btAuto.Checked = Ini("Express", "Enabled", False)
            Else
                btAuto.Enabled = False
                btAuto.Checked = False
                lbMessage.Text = .TextDescription
                If .State <> MngAccount.StatusEnum.Unknown Then
                    lbMessage.Text &= " - click to change"
                End If
            End If
        End With

        btDownload.Enabled = btAuto.Checked
        btAction.Enabled = btAuto.Checked

        lbMessage.ToolTipText = Status.TextDescription
        lbStatus.Text = Status.TextDescription
        Credentials.LoadSharedCreds()
    End Sub

    Public Sub ShowHintPage()
        ' The hint page is cleared when the view has records and shows mode-specific help when it
        ' is empty.
        If ViewCount(rView.ViewMode) Then
            rView.wbHint.Navigate("", "")
        Else
            rView.wbHint.Navigate("Express", rView.ViewMode.ToString)
        End If
    End Sub

    Private Sub ShowNotification()
        ' Shown only while the "Notify" setting is on. The link ids match the cases handled in
        ' NewExpress.
        If Ini("Express", "Notify", True) Then
            Dim Act As String = "<a id=show href=''>Open Express Tab</a>&nbsp;&nbsp;" _
                & "<a id=move href=''>Transfer all Now</a>"

            Dim Err As Integer = mnErrors.ViewCount
            If Err Then
                Act &= String.Format("<p><a style=font-weight:bold id=error href=''>There are {0} records with errors</a>", Err)
            End If

            AddNotifyItem("NewExpress", "New Records in Express", Act, NotifyStatusEnum.Flash, AddressOf NewExpress)
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the view if needed, optionally clears the selection, and refreshes counts, hint and
    ''' transfer button.
    ''' </summary>
    Private Sub ShowViewChange(Optional ByVal Clear As Boolean = False)
        If rView.Records IsNot ExpressRecs Then rView.Records = ExpressRecs
        If Clear Then rView.ClearSelected()
        rView.ShowRecords()
        ShowViewInfo()
        ShowHintPage()
        btTransfer.Enabled = (ViewCount(rView.ViewMode) <> 0)
    End Sub

    ''' <summary>
    ''' Counts records per state and fills the view menu and status labels. Shipped records are
    ''' split by the Updating flag, and Complete records count only when flagged Failed. Every state
    ''' not listed falls into the processing count. Errors are logged and the next statement runs.
    ''' </summary>
    Private Sub ShowViewInfo()
        On Error GoTo NoValue
        Dim Ready As Integer
        Dim Errors As Integer
        Dim TransferFailed As Integer
        Dim Shipped As Integer
        Dim Updating As Integer
        Dim Failed As Integer
        For Each Rec As RecordMod.RecordStruct In ExpressRecs
            Select Case Rec.Status.TrailState
                Case TrailMod.TrailStateEnum.Ready
                    Ready += 1
                Case TrailMod.TrailStateEnum.Failed
                    Errors += 1
                Case TrailMod.TrailStateEnum.Shipped
                    If IsSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Updating) Then
                        Updating += 1
                    Else
                        Shipped += 1
                    End If
                Case TrailMod.TrailStateEnum.Complete
                    If IsSet(Rec.Status.TrailFlags, TrailMod.TrailFlagsEnum.Failed) Then Failed += 1
                Case Else
                    TransferFailed += 1
            End Select
        Next

        UploadMen.Enabled = (Shipped <> 0)

        ViewStripMod.SetViewMenuCount(mnReady, Ready)
        ViewStripMod.SetViewMenuCount(mnErrors, Errors)
        ViewStripMod.SetViewMenuCount(mnProcess, TransferFailed)
        ViewStripMod.SetViewMenuCount(mnShipped, Shipped)
        ViewStripMod.SetViewMenuCount(mnUpdate, Updating)
        ViewStripMod.SetViewMenuCount(mnFailed, Failed)
        ViewStripMod.SetViewMenuCount(mnAll, ExpressRecs.Length)

        tsView.SuspendLayout()
        LblView.Text = TsMenu.CheckedItem.ViewText
        LblView.Image = TsMenu.CheckedItem.Image

        ' For example, "40 sales - 12 filtered by smith - 3 selected".
        lbInfo.Text = String.Format("{0} sales - ", ViewNumber(rView.ViewMode))
        If btCheck.Checked Then
            lbInfo.Text &= "selected only"
        Else
            If rView.txFilter.Text = "" Then
                lbInfo.Text &= "no filter"
            Else
                lbInfo.Text &= rView.Filtered & " filtered by " & rView.txFilter.Text
            End If
        End If
        If btInvert.Checked Then lbInfo.Text &= " (inverted)"
        lbInfo.Text &= " - " & rView.Selected & " selected"

        lbErrors.Text = Plural("{0} Error{1}", Errors)
        lbErrors.Enabled = (Errors <> 0)

        lbFailed.Text = Failed & " Failed"
        lbFailed.Enabled = (Failed <> 0)

        tsView.ResumeLayout()

        btTransfer.Enabled = ExpressRecs.Length <> 0

        Exit Sub
NoValue:
        WriteError()
        Resume Next
    End Sub

    ''' <summary>
    ''' Gate for user actions. It refuses with a message while anything else is running and
    ''' otherwise disables the form until FinishAction.
    ''' </summary>
    Friend Function StartAction() As Boolean
        If Working Then
            Msg.Show("Packing Partner is updating records, please try again in a few seconds")
            Return False
        Else
            Working = True
            Enabled = False
            Return True
        End If
    End Function

    ''' <summary>
    ''' Gate for background checks. It refuses silently and leaves the form usable.
    ''' </summary>
    Friend Function StartBackground(ByVal Message As String) As Boolean
        If Working Then
            Return False
        Else
            Working = True
            MainFrm.StatusGlobal = Message
            Return True
        End If
    End Function

    Private Sub StartExpressCheck()
        If StartBackground("Checking express server...") Then
            ' The timer and download button stay off until RunWorkerCompleted re-enables them
            ' through EnableExpress.
            tCheck.Enabled = False
            btDownload.Enabled = False
            bgCheck.RunWorkerAsync()
        End If
    End Sub

    Private Sub StopWorking()
        WaitWork.Clear()
    End Sub

    Private Sub tCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tCheck.Tick
        StartExpressCheck()
    End Sub

    Friend Sub TrailChanged()
        ' Prunes finished records, then redraws and saves.
        RemoveCompleted()
        ShowViewChange()
        SaveExpressRecords()
    End Sub

    ''' <summary>
    ''' Count -1 takes the checked records, 0 the whole current view, and a positive number the
    ''' first Count records of the view. For example, 100 with 60 in view transfers 60. Outstanding
    ''' errors are offered for fixing first.
    ''' </summary>
    Private Sub TransferExpress(ByVal Count As Integer)
        If StartAction() Then
            If ViewCount(ViewModeEnum.Errors) Then
                If Msg.Show("There are sales with errors, would you like to fix them now?",
                            , , ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
                    ' FinishAction must release the Working flag first, because FixErrorRecords
                    ' calls StartAction.
                    FinishAction()
                    FixErrorRecords()
                    Exit Sub
                End If
            End If
            Dim Recs() As RecordMod.RecordStruct = {}
            If Count > 0 Then
                If rView.Working.Length < Count Then Count = rView.Working.Length
                Recs.Resize(Count - 1)
                Array.Copy(rView.Working, Recs, Count)
            ElseIf Count = -1 Then
                Recs = RecordMod.Selected(ExpressRecs)
            Else
                Recs = RecordMod.Cloned(rView.Working)
            End If

            ' The usage check comes before confirmation, so over-limit transfers never show the
            ' dialog.
            If MngUsage.CheckUsageCount(Recs.Count) Then
                If ConfirmTransfer(Recs) Then
                    TransferRecords(Recs)
                End If
            End If

            FinishAction()
        End If
    End Sub

    Private Sub TransferRecords(ByVal Records() As RecordMod.RecordStruct)
        Dim Cls As New CollectCls
        With Cls
            .Channel = "Express"
            .Records = Records
        End With
        ' Hands the confirmed records to the collection module under the "Express" channel.
        CollectMod.TransferToCollected(Cls)
    End Sub

    Private Sub TsMenu_ViewChanged(ByVal Item As System.Windows.Forms.ToolStripButton) Handles TsMenu.ViewChanged
        Select Case Item.Name
            Case "mnReady"
                rView.ViewMode = RecordMod.ViewModeEnum.Ready
            Case "mnErrors"
                rView.ViewMode = RecordMod.ViewModeEnum.Errors
            Case "mnProcess"
                rView.ViewMode = RecordMod.ViewModeEnum.Processing
            Case "mnShipped"
                rView.ViewMode = RecordMod.ViewModeEnum.Shipped
            Case "mnUpdate"
                rView.ViewMode = RecordMod.ViewModeEnum.Updating
            Case "mnFailed"
                rView.ViewMode = RecordMod.ViewModeEnum.Failed
            Case "mnAll"
                rView.ViewMode = RecordMod.ViewModeEnum.All
        End Select
        ' Changing view mode clears the selection.
        ShowViewChange(True)
    End Sub

    ''' <summary>
    ''' Only sent when subscribed and accounts are known. Colls starts with one pair per
    ''' CollectMod.ExpressList key, read as three dot-separated parts. GetAccountsJson then appends
    ''' the accounts array to Colls and fills Accounts with the pipe-terminated download list. That
    ''' list is saved, minus its trailing pipe, only after the server accepts it. On failure the
    ''' server's account list is reloaded.
    ''' </summary>
    Friend Sub UpdateAccounts(ByVal NewAccounts() As Express.ExpressAccountStruct)
        If Status.State = MngAccount.StatusEnum.Active And Express.ExpressAccounts.Count Then
            Dim Accounts As String = ""
            Dim Colls As String = ""
            For Each Key As String In CollectMod.ExpressList
                Dim Parts() As String = Key.Split("."c)
                Colls &= JsonPair(Parts(2), Ini.Obj(Parts(0), Parts(1), Parts(2)))
            Next
            GetAccountsJson(NewAccounts, Colls, Accounts)
            SetAccountsReg(NewAccounts)

            Dim Res As String = ""
            Dim Head As String = ""

            If GetExpress(JsonReq("update_accounts", TrimList(Colls) & "]"), Head, Res) Then
                Ini.Str("Express", "Collect") = Accounts.TrimEnd("|"c)
                GetExpressAccountList(Res)
            Else
                Msg.Show("Error updating credentials to the server\n" & JsonValue(Res, "errormsg"))
                GetActiveExpressList()
            End If
        End If
        ShowAccountStatus()
        StartExpressCheck()
    End Sub

    ''' <summary>
    ''' Refreshes the server account list, then re-uploads the stored credentials of the named
    ''' account if it is listed there.
    ''' </summary>
    Friend Sub UpdateCredential(ByVal Account As String)
        If Status.State = MngAccount.StatusEnum.Active Then
            GetActiveExpressList()
            For Each Enabled As Express.ExpressAccountStruct In Express.ExpressAccounts
                If Account = Enabled.Name Then
                    Dim Json As String = "" & Chr(34) & "accounts" & Chr(34) & ":["
                    ' GetAccountJson leaves the object open, so it is closed here before the array
                    ' is completed.
                    If GetAccountJson(Account, Json) Then Json = TrimList(Json) & "},"

                    Dim Res As String = ""
                    Dim Head As String = ""
                    If GetExpress(JsonReq("update_credentials", TrimList(Json) & "]"), Head, Res) Then
                        MainFrm.StatusGlobal = "Current credentials successfully uploaded to Express server"

                    Else
                        MainFrm.StatusGlobal = "Error updating credentials to Exoress server"
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies new Luids onto stored records matched by Guid, inside the WaitWork bracket. Records
    ''' with unknown Guids are ignored.
    ''' </summary>
    Friend Sub UpdateLuids(ByVal Records() As RecordMod.RecordStruct)
        WaitWorking()
        Dim Guids As Dictionary(Of String, Integer) = RecordMod.GuidIndex(ExpressRecs)
        For Each Rec As RecordMod.RecordStruct In Records
            If Guids.ContainsKey(Rec.Guid) Then
                ExpressRecs(Guids(Rec.Guid)).Luid = Rec.Luid
            End If
        Next
        StopWorking()
    End Sub

    ''' <summary>
    ''' Passes status changes from other tabs to RecordMod inside the WaitWork bracket.
    ''' </summary>
    Friend Sub UpdateRecords(ByVal Records() As RecordMod.RecordStruct)
        WaitWorking()
        RecordMod.UpdateOriginalStatus(ExpressRecs, Records)
        StopWorking()
    End Sub

    Private Sub Upload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UploadMen.Click, cmUpload.Click
        QueryUploadDespatch(ShippedRecords())
    End Sub

    ''' <summary>
    ''' An empty Channel retrieves every active account. A named channel limits the run to that
    ''' account.
    ''' </summary>
    Private Sub UserStartWorker(Optional ByVal Channel As String = "")
        Account = Channel
        UserStart = True
        StartExpressCheck()
    End Sub

    ''' <summary>
    ''' With an empty Account, every active name matches, because EndsWith("") is True. Otherwise
    ''' only names ending with the chosen one match. Account is cleared after use. ImportExpress
    ''' checks CanImportSales before DownloadExpress calls this, so that order keeps the import
    ''' filter intact.
    ''' </summary>
    Private Function ValidAccounts() As String()
        Dim Res(-1) As String
        For Each Account As String In ActiveAccounts
            If Account.EndsWith(Me.Account) Then Res.Add(Account)
        Next
        Account = ""
        Return Res
    End Function

    Private ReadOnly Property ViewCount(ByVal Mode As ViewModeEnum) As Integer
        Get
            ' Val reads the number shown on the menu button, giving 0 when there is none.
            Return Val(ViewNumber(Mode))
        End Get
    End Property

    Private ReadOnly Property ViewNumber(ByVal Mode As ViewModeEnum) As String
        Get
            Select Case Mode
                Case ViewModeEnum.Ready
                    Return mnReady.ViewCount
                Case ViewModeEnum.Errors
                    Return mnErrors.ViewCount
                Case ViewModeEnum.Processing
                    Return mnProcess.ViewCount
                Case ViewModeEnum.Shipped
                    Return mnShipped.ViewCount
                Case ViewModeEnum.Updating
                    Return mnUpdate.ViewCount
                Case ViewModeEnum.Failed
                    Return mnFailed.ViewCount
                Case Else
                    Return mnAll.ViewCount
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Waits, with a timeout of 10, until WaitWork is free before ExpressRecs is changed.
    ''' </summary>
    Private Sub WaitWorking()
        WaitWork.TimeOut = 10
        WaitWork.WaitWorking()
    End Sub

End Class
