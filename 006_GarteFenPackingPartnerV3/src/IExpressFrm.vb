' Mirrors the sales held on a remote Express server into the ExpressRecs array and drives them
' through transfer, despatch upload and completion. The bgCheck worker is started by the tCheck
' timer or by the user. Each pass first refreshes the per-account counts, then runs at most one of
' three steps: download new sales, upload one queued despatch file, or ask the server which
' despatches are finished. User commands go through StartAction and FinishAction, which stop the
' timer, lock the form and refuse to run while the worker is busy. Despatch confirmations are
' queued as *.despatch.json files in the Express folder and sent on later automatic passes.
' ExpressRecs is saved asynchronously through FileAsync.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports GarteFen.Extensions
Imports mshtml

''' <summary>
''' The instance fields below are shared between the UI thread and the bgCheck worker. Worker-side
''' code reaches the UI only through ReportProgress, Invoke or RunWorkerCompleted.
''' </summary>
Public Class IExpressFrm

    ''' <summary>
    ''' GetSubscriberStatus sets this value. None means no serial or key is stored. Active means the
    ''' end date has not passed and Expired means it has. Unknown means a serial and key exist but
    ''' the server call failed. lbMessage_Click branches on it.
    ''' </summary>
    Friend Enum StatusEnum
        None
        Active
        Expired
        Unknown
    End Enum
    ''' <summary>
    ''' Code such as SetStatus, UpdateLuids and RefreshSales writes back through ExpressRecs(Index),
    ''' so each record's Index must equal its array position. cmDelete_Click and RemoveCompleted
    ''' reassign Index when they compact the array.
    ''' </summary>
    Friend ExpressRecs() As RecordMod.RecordStruct = {}
    Friend Status As StatusEnum
    Friend StatusText As String
    ''' <summary>
    ''' GetSubscriberStatus fills both values from the server. When NumAccounts is zero,
    ''' EnableExpress disables collection whatever the auto setting is.
    ''' </summary>
    Friend MaxAccounts As Integer
    Friend NumAccounts As Integer
    ''' <summary>
    ''' Created only by RecoverStart. RecoverRecords, RecoverUpdates, RecoverEnd and RecoverCancel
    ''' therefore depend on a successful RecoverStart before them. It maps a RecoverID to a position
    ''' in ExpressRecs.
    ''' </summary>
    Dim RecoverIndex As Dictionary(Of String, Integer)
    ''' <summary>
    ''' LastCollect and LastCount are set by GetRecords after an error-free download and are shown
    ''' in the status line by CheckDownload. LastCount is the number of entries the server returned,
    ''' not only the new ones.
    ''' </summary>
    Dim LastCollect As Date
    Dim LastCount As Integer
    ''' <summary>
    ''' GetExpress uses this one HTTP helper for every request and sets its headers on each call.
    ''' </summary>
    Dim HTReq As HTTPReqCls = New HTTPReqCls
    ''' <summary>
    ''' Holds the SaleID, SellerID and Channel of each known sale, joined with no separator.
    ''' CreateComparer rebuilds it before each download so that CanAddRecord can skip sales already
    ''' held here or on the record tab.
    ''' </summary>
    Dim Comparer As HashSet(Of String) = New HashSet(Of String)
    ''' <summary>
    ''' WaitWorking and StopWorking use this to bracket changes to ExpressRecs made from outside the
    ''' form.
    ''' </summary>
    Dim WaitWork As WorkingCls = New WorkingCls
    ''' <summary>
    ''' One entry per server account, with its ready-order count. CompareTo orders by Name only, so
    ''' Array.Sort(Counts) lists accounts alphabetically in the download drop-down.
    ''' </summary>
    Private Structure CountStruct
        Implements IComparable(Of CountStruct)

        Dim Name As String
        Dim Count As Integer
        Public Function CompareTo(ByVal other As CountStruct) As Integer Implements IComparable(Of CountStruct).CompareTo
            Return Me.Name.CompareTo(other.Name)
        End Function
    End Structure
    Dim Counts() As CountStruct = {}
    ''' <summary>
    ''' This is the total of ready orders across the accounts active on this PC, as summed by
    ''' GetSalesCount. Inactive accounts are left out. It is shown on btDownload, and CheckDownload
    ''' calls GetSales only when it is nonzero.
    ''' </summary>
    Dim Count As Integer
    ''' <summary>
    ''' Written on the worker thread in bgCheck_DoWork and read on the UI thread in
    ''' bgCheck_RunWorkerCompleted once the pass ends.
    ''' </summary>
    Dim Result As CheckResult
    ''' <summary>
    ''' A one-shot account filter set from the download drop-down. SellerIDs reads it and clears it.
    ''' Left empty, it matches every active account, because any string ends with the empty string.
    ''' </summary>
    Dim Account As String
    ''' <summary>
    ''' True for passes started by StartWorker and false for timer ticks. A true value forces
    ''' CheckDownload to download at once, skips CheckUpload, and suppresses the new-records
    ''' notification.
    ''' </summary>
    Dim UserStart As Boolean
    ''' <summary>
    ''' Set by CheckUpload after a queue file has been accepted. CheckWaiting then restarts its
    ''' countdown instead of checking despatches on the following pass.
    ''' </summary>
    Dim Uploaded As Boolean
    ''' <summary>
    ''' Caps the number of records sent in one check_despatched request. It is also the number of
    ''' sales GetDespatchJson writes into each despatch queue file before starting another.
    ''' </summary>
    Dim MaxCheck As Integer = 500
    ''' <summary>
    ''' The Collect setting split on "|". Each entry has the form "Channel - SellerID", as built by
    ''' GetSalesCount. An empty setting yields one empty entry, which matches no account name.
    ''' </summary>
    Private ReadOnly Property ActiveAccounts() As String()
        Get
            Dim Active As String = Ini.Str("Express", "Collect", "")
            Return Active.Split("|")
        End Get
    End Property
    Private Enum CheckResult
        None
        Downloaded
        Uploaded
        Despatched
    End Enum
    ''' <summary>
    ''' Uses the view's selected index directly as a position in ExpressRecs, so it relies on rView
    ''' showing ExpressRecs with matching indexes.
    ''' </summary>
    Public ReadOnly Property ActiveRecord() As RecordMod.RecordStruct
        Get
            Return ExpressRecs(rView.SelectedIndex)
        End Get
    End Property
    Private Sub AddComparer(ByVal Record As RecordMod.RecordStruct)

        ' The key is built in the same order, SaleID then SellerID then Channel, as in
        ' CanAddRecord and CreateComparer; all three must stay in step.
        Dim Item As String = Record.SaleID & Record.SellerID & Record.Channel
        If Not Comparer.Contains(Item) Then Comparer.Add(Item)

    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Because of the ElseIf chain, a pass that downloads skips the
    ''' upload and despatch check, and a pass that uploads skips the despatch check. CheckWaiting's
    ''' countdown therefore moves only on passes where neither earlier step returned True. After any
    ''' change the counts are fetched again for the button text. Records are saved unless the pass
    ''' only uploaded, since an upload deletes a queue file and leaves ExpressRecs untouched.
    ''' </summary>
    Private Sub bgCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgCheck.DoWork

        GetSalesCount()

        Result = CheckResult.None
        If CheckDownload() Then
            Result = CheckResult.Downloaded
        ElseIf CheckUpload() Then
            Result = CheckResult.Uploaded
        ElseIf CheckWaiting() Then
            Result = CheckResult.Despatched
        End If
        If Result <> CheckResult.None Then
            GetSalesCount()
            If Result <> CheckResult.Uploaded Then SaveExpressRecords()
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. UserState carries the status text that the worker passes to
    ''' ReportProgress.
    ''' </summary>
    Private Sub bgCheck_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgCheck.ProgressChanged

        lbMessage.Text = e.UserState

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the transfer button and the timer be restored even if refreshing
    ''' the view fails. EnableExpress without Start restarts tCheck when automatic checks are still
    ''' allowed, which schedules the next pass.
    ''' </summary>
    Private Sub bgCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgCheck.RunWorkerCompleted

        On Error Resume Next

        ' Count is the active-account total from the last GetSalesCount of this pass.
        btDownload.Text = Count & " Waiting"
        btDownload.ToolTipText = btDownload.Text
        If Result > CheckResult.None Then
            WriteState("Express_WorkerCompleted", $"Result: {Result.ToString}, Auto: {btAuto.Checked.ToString}, UserStart: {UserStart.ToString}")
            If Result = CheckResult.Downloaded Then
                ' Only automatic downloads raise a notification; a user-started pass is shown
                ' directly in the tab.
                If Not UserStart Then ShowNotification()
            End If
            BrowseTab.TrailChanged()
            ShowViewChange()
        End If
        EnableTransfer(True)
        EnableExpress()

    End Sub

    Private Sub btAction_DropDownOpening(sender As Object, e As EventArgs) Handles btAction.DropDownOpening

        ' Both counts come from the text that ShowViewCount writes onto the view menu items, not
        ' from ExpressRecs.
        ErrorMen.Enabled = ViewCount(RecordMod.ViewModeEnum.Errors) <> 0
        UploadMen.Enabled = ShipCount() <> 0

    End Sub


    Private Sub btAuto_Click(sender As Object, e As EventArgs) Handles btAuto.Click

        ' Passing Start as True runs a check immediately, provided accounts exist and btAuto is
        ' enabled. EnableExpress also saves the new checked state.
        EnableExpress(True)

    End Sub

    Private Sub btCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheck.Click

        rView.Checked = btCheck.Checked
        ShowViewChange()

    End Sub

    Private Sub btDownload_Click(sender As Object, e As EventArgs) Handles btDownload.Click

        StartWorker()

    End Sub
    ''' <summary>
    ''' btDownload_DropDownOpening sets the shortcut text of each account item: a plain count for
    ''' active accounts, or "Inactive n" otherwise. Val gives 0 for the inactive form, so inactive
    ''' accounts and accounts with zero sales both get the "no sales" message. Choosing a single
    ''' account sets Account, which SellerIDs then uses to limit the download to that entry.
    ''' </summary>
    Private Sub btDownload_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btDownload.DropDownItemClicked

        Dim Item As ToolStripMenuItem = e.ClickedItem

        If Val(Item.ShortcutKeyDisplayString) > 0 Then
            If Item.Text = "Download All" Then
                StartWorker()
            Else
                If Msg.Show($"Download {Item.ShortcutKeyDisplayString} available sales from {Item.Text} now?",
                            Buttons:=ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Yes Then
                    Account = Item.Text
                    StartWorker()
                End If
            End If
        Else
            Msg.Show($"There are no sales for {Item.Text} waiting to be downloaded")
        End If

    End Sub
    Private Sub btDownload_DropDownOpening(sender As Object, e As EventArgs) Handles btDownload.DropDownOpening

        On Error Resume Next

        ' The first two drop-down items are fixed; everything after them is rebuilt on each
        ' opening. Old items are disposed together with their images so that repeated openings
        ' don't pile up menu items and bitmaps.
        Do While btDownload.DropDownItems.Count > 2
            Dim Old As ToolStripItem = btDownload.DropDownItems(2)
            btDownload.DropDownItems.RemoveAt(2)
            If Old.Image IsNot Nothing Then Old.Image.Dispose()
            Old.Dispose()
        Loop
        For Each Custom In Counts
            With CType(btDownload.DropDownItems.Add(Custom.Name), ToolStripMenuItem)
                .Font = New Font(.Font, FontStyle.Regular)
                If IsActive(Custom.Name) Then
                    .ToolTipText = "Downloaded to this PC"
                    .ShortcutKeyDisplayString = Custom.Count
                Else
                    .ToolTipText = "Not downloaded to this PC"
                    .ShortcutKeyDisplayString = "Inactive " & Custom.Count
                End If
                ' Names have the form "Channel - SellerID", so the first word picks the icon. Any
                ' other channel looks for a PNG of that name through CustomImage.
                Select Case Custom.Name.Split.First
                    Case "Amazon"
                        .Image = My.Resources.amazon
                    Case "eBay"
                        .Image = My.Resources.ebay
                    Case "Magento"
                        .Image = My.Resources.magento
                    Case "Shopify"
                        .Image = My.Resources.shopify
                    Case Else
                        .Image = CustomImage(Custom.Name.Split.First)
                End Select
            End With
        Next
        ' This item's shortcut text is what btDownload_DropDownItemClicked checks with Val before
        ' starting a full download.
        mnDownload.ShortcutKeyDisplayString = Count

    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked

        If e.ClickedItem.Text = "Define filters" Then
            EditTextFilters("express")
        Else
            rView.txFilter.Focus()
            ' Each filter item carries its filter text in Tag. The box is focused first and then
            ' given the text.
            rView.txFilter.Text = e.ClickedItem.Tag
        End If

    End Sub

    Private Sub btFilters_DropDownOpening(sender As Object, e As EventArgs) Handles btFilters.DropDownOpening

        ListTextFilters(btFilters, "express")

    End Sub

    Private Sub btInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInvert.Click

        rView.Inverted = btInvert.Checked
        rView.ShowRecords()
        ShowViewCount()

    End Sub

    Private Sub btTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTransfer.Click

        ' TransferExpress takes a count: -1 means the selected records, 0 means every record in
        ' the current filtered view, and a positive number means that many records from the top of
        ' the view.
        If rView.Selected = 0 Then TransferExpress(0) Else TransferExpress(-1)

    End Sub
    Private Sub btTransfer_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btTransfer.DropDownItemClicked

        Select Case e.ClickedItem.Text
            Case "Transfer Selected"
                TransferExpress(-1)
            Case "Transfer Filtered"
                TransferExpress(0)
            Case Else
                ' Items are named like "Transfer 100". Nval turns the text into the number that
                ' becomes TransferExpress's count.
                TransferExpress(System.Convert.ToInt32(Nval(e.ClickedItem.Text)))
        End Select

    End Sub
    Private Sub btTransfer_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTransfer.DropDownOpening

        On Error Resume Next

        mnSelected.Enabled = rView.Selected <> 0
        ' The first three items are fixed. The rest come from the space-separated TransferCounts
        ' setting, which defaults to four sizes.
        Do While btTransfer.DropDownItems.Count > 3
            btTransfer.DropDownItems.RemoveAt(3)
        Loop
        For Each Item In Ini.Str("Express Collect", "TransferCounts", "50 100 200 400").Split()
            btTransfer.DropDownItems.Add($"Transfer {Item}")
        Next

    End Sub

    Private Sub btView_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btView.DropDownItemClicked

        ChangeView(e.ClickedItem)

    End Sub

    ''' <summary>
    ''' Reads the three identifying fields from one JSON sale entry and joins them in the same order
    ''' as AddComparer. A sale already held in Express or on the record tab is therefore not
    ''' downloaded twice.
    ''' </summary>
    Private Function CanAddRecord(ByVal Item As String) As Boolean

        On Error Resume Next

        Dim Channel = JsonValue(Item, "Channel")
        Dim SellerID = JsonValue(Item, "SellerID")
        Dim SaleID = JsonValue(Item, "SaleID")

        Return Not Comparer.Contains(SaleID & SellerID & Channel)

    End Function
    ''' <summary>
    ''' Returns False, letting the application close, when no despatch queue file is waiting.
    ''' Otherwise it returns True, cancelling the close, only when the user picks the second button,
    ''' "Cancel".
    ''' </summary>
    Friend Function CancelLeave() As Boolean

        If Directory.GetFiles(ExpressFolder(), "*.despatch.json").Count = 0 Then Return False
        Return Msg.Show("Express is still uploading data. Do you want to close Packing Partner?\nIf you close now, it will be uploaded next time you run Packing Partner",
                        "Express Despatching",
                        "Close|Cancel") = ExtMsgBox.MsgResult.Custom2

    End Function
    ''' <summary>
    ''' With a selection, only selected records are refreshed. Without one, any record whose trail
    ''' state is before Shipped qualifies.
    ''' </summary>
    Private Function CanRefresh(ByVal Rec As RecordMod.RecordStruct, ByVal Selected As Boolean) As Boolean

        If Selected Then Return Rec.Selected
        Return Rec.Status.TrailState < TrailMod.TrailStateEnum.Shipped

    End Function
    ''' <summary>
    ''' Only shipped records not already flagged Updating can be uploaded. The selection rule is the
    ''' same as in CanRefresh, and every other record falls through to the default False.
    ''' </summary>
    Private Function CanUpload(ByVal Rec As RecordMod.RecordStruct, ByVal Selected As Boolean) As Boolean

        If Rec.Status.IsStatus(TrailMod.TrailStateEnum.Shipped) And Rec.Status.TrailFlags.NotSet(TrailMod.TrailFlagsEnum.Updating) Then
            If Selected Then Return Rec.Selected
            Return True
        End If

    End Function
    Private Sub ChangeView(ByVal Menu As ToolStripMenuItem)

        On Error Resume Next

        ' Menu text that matches no case leaves the view mode unchanged. The button image and the
        ' refresh with a cleared selection still run.
        Select Case Menu.Text
            Case "Ready"
                rView.ViewMode = RecordMod.ViewModeEnum.Ready
            Case "Holding"
                rView.ViewMode = RecordMod.ViewModeEnum.Holding
            Case "Errors"
                rView.ViewMode = RecordMod.ViewModeEnum.Errors
            Case "Processing"
                rView.ViewMode = RecordMod.ViewModeEnum.Processing
            Case "Shipped"
                rView.ViewMode = RecordMod.ViewModeEnum.Shipped
            Case "Updating"
                rView.ViewMode = RecordMod.ViewModeEnum.Updating
            Case "Failed"
                rView.ViewMode = RecordMod.ViewModeEnum.Failed
            Case "All Express"
                rView.ViewMode = RecordMod.ViewModeEnum.All
        End Select
        tsView.SuspendLayout()
        btView.Image = Menu.Image
        tsView.ResumeLayout()
        ShowViewChange(True)

    End Sub
    Private Function CheckCancelled() As Boolean

        On Error Resume Next

        Dim Account As String = ""
        Dim Data As String = ""

        Dim ReqUrl As String = JsonReq("get_cancellations")
        GetExpress(ReqUrl, Account, Data)

    End Function
    ''' <summary>
    ''' Each despatched record is matched against the server items. The first match marks it
    ''' Complete, clears Updating, stamps the update date, and records the server's failure message
    ''' when "fail" is "true". Completed copies are renumbered from 0 for MarkAllComplete. With 3
    ''' matches and 1 failure, the label reads "Express marked 3 completed (1 failed)". RecordTab is
    ''' updated through Invoke because this runs on the worker thread.
    ''' </summary>
    Private Function CheckComplete(ByVal Records() As RecordMod.RecordStruct, ByVal List() As String) As Boolean

        Dim Completed As List(Of RecordMod.RecordStruct) = New List(Of RecordMod.RecordStruct)
        Dim Success As Boolean
        Dim Now = Date.Now
        Dim Failed As Integer

        For Each Rec In Records
            For Each Item In List
                If IsDespatchRecord(Rec, Item) Then
                    Rec.Status.UpdateDate = Now
                    Rec.Status.TrailFlags.UnSet(TrailMod.TrailFlagsEnum.Updating)
                    Rec.Status.TrailState = TrailMod.TrailStateEnum.Complete
                    If JsonValue(Item, "fail") = "true" Then
                        Rec.Status.TrailFlags.Set(TrailMod.TrailFlagsEnum.Failed)
                        Rec.Status.Message = JsonValue(Item, "f_msg")
                        Failed += 1
                    End If
                    Rec.Index = Completed.Count
                    Completed.Add(Rec)
                    Exit For
                End If
            Next
        Next
        If Completed.Count Then
            Dim MarkText = String.Format("Express marked {0} completed", Completed.Count)
            If Failed Then MarkText = MarkText & " (" & Failed & " failed)"
            RecordTab.Invoke(Sub()
                                 RecordTab.MarkAllComplete(Completed.ToArray)
                                 RecordTab.lbMarked.Text = MarkText
                             End Sub)
            Success = True
        End If
        Return Success

    End Function
    ''' <summary>
    ''' Gathers up to MaxCheck shipped records still flagged Updating. Each goes into a sale_ids
    ''' array of platform_id, a_id and s_id, and the array is posted as check_despatched. The list
    ''' is built with a trailing comma after each object and passed through TrimList before the
    ''' closing bracket. The result is CheckComplete's answer, or False when nothing is waiting or
    ''' the server reply can't be split.
    ''' </summary>
    Private Function CheckDespatched() As Boolean

        On Error Resume Next

        Dim Account As String = ""
        Dim Data As String = ""
        Dim Despatch As List(Of RecordMod.RecordStruct) = New List(Of RecordMod.RecordStruct)

        For Each Rec In ExpressRecs
            If Rec.Status.TrailState = TrailMod.TrailStateEnum.Shipped And Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Updating) Then
                Rec.Index = Despatch.Count
                Despatch.Add(Rec)
                If Despatch.Count = MaxCheck Then Exit For
            End If
        Next
        If Despatch.Count Then
            Dim DataJson As New StringBuilder
            DataJson.Append("""sale_ids"":[")
            For Each Rec In Despatch
                DataJson.Append($"{{{PIdJson(Rec.Channel)}{JsonPair("a_id", Rec.SellerID)}{JsonPair("s_id", Rec.SaleID, False)}}},")
            Next
            Dim ReqUrl As String = JsonReq("check_despatched", TrimList(DataJson.ToString) & "]")
            If GetExpress(ReqUrl, Account, Data) Then
                Dim Stuff() As String = {}
                If GetDataList(Data, Stuff) Then
                    If Stuff.Count Then
                        Return CheckComplete(Despatch.ToArray, Stuff)
                    End If
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' DownCount is Static, so it survives between passes. It starts at 2, so the third automatic
    ''' pass downloads. After that it is reset to 4 and counts down to 0, so automatic downloads
    ''' come on every fifth pass. A user start resets it and downloads at once. When auto is off and
    ''' the pass is not user-started, the counter stays put.
    ''' </summary>
    Private Function CheckDownload() As Boolean

        On Error Resume Next

        Static DownCount As Integer = 2

        Dim Completed As Boolean
        If DownCount = 0 Or UserStart = True Then
            DownCount = 4
            If Me.Count Then Completed = GetSales()
        ElseIf btAuto.Checked Then
            DownCount -= 1
        End If

        Dim Message As String = "Server active"
        ' LastCount and Me.Count are integers used as conditions, so any nonzero value counts as
        ' true. The next-download time is estimated as DownCount + 1 minutes ahead, treating each
        ' pass as one minute.
        If LastCount Or Me.Count Then
            If LastCount Then Message &= $", {LastCount} downloaded {LastCollect.ToShortTimeString}"
            If Me.Count Then Message &= $", next download {Now.AddMinutes(DownCount + 1).ToShortTimeString}"
        Else
            Message &= ", no new downloads"
        End If
        bgCheck.ReportProgress(0, Message)

        Return Completed

    End Function

    ''' <summary>
    ''' A call made while the worker is running is dropped. The timer is stopped so that no tick
    ''' arrives mid-pass; RunWorkerCompleted restarts it through EnableExpress.
    ''' </summary>
    Private Sub CheckExpress()

        If bgCheck.IsBusy Then Exit Sub
        tCheck.Stop()

        btDownload.Enabled = False
        EnableCollect(False)
        EnableTransfer(False)
        bgCheck.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Failed is the trail state counted as Errors by ShowViewCount. ConfirmTransfer uses this
    ''' check to decide whether to show the error dialog.
    ''' </summary>
    Private Function CheckFailed(ByVal Records() As RecordMod.RecordStruct) As Boolean

        For Each Rec In Records
            If Rec.Status.TrailState = TrailMod.TrailStateEnum.Failed Then Return True
        Next

    End Function
    ''' <summary>
    ''' Runs only on timer passes and sends one queue file per pass. Its content, a "sales" array
    ''' fragment written by SaveDespatchQueue, becomes the extra data of confirm_despatched. On
    ''' success the file is deleted. If the reply contains "Invalid data", the file is copied over
    ''' despatch.error.json and deleted so later files are not blocked. Any other failure keeps the
    ''' file for the next pass.
    ''' </summary>
    Private Function CheckUpload() As Boolean

        On Error Resume Next

        Dim FileName As String = DespatchFile()
        If UserStart = False And FileName > "" Then
            Dim Account As String = ""
            Dim Data As String = ""
            Dim DespatchData = ReadText(FileName)
            Dim ReqUrl As String = JsonReq("confirm_despatched", DespatchData)
            If GetExpress(ReqUrl, Account, Data) Then
                DeleteFile(FileName)
                Uploaded = True
                Return True
            ElseIf Data.Contains("Invalid data") Then
                CopyFile(FileName, $"{ExpressFolder()}despatch.error.json", True)
                DeleteFile(FileName)
            End If
        End If

    End Function
    ''' <summary>
    ''' The Static local named Count hides the form's Count field inside this function. It starts at
    ''' 4, so a despatch check happens on every fifth pass that reaches this function. The pass
    ''' right after a successful upload skips the check and restarts the countdown.
    ''' </summary>
    Private Function CheckWaiting() As Boolean

        On Error Resume Next

        Static Count As Integer = 4
        Dim Completed As Boolean
        If Uploaded Then
            Count = 4
            Uploaded = False
        ElseIf Count = 0 Then
            Count = 4
            Completed = CheckDespatched()
        Else
            Count -= 1
        End If

        Return Completed

    End Function
    Private Sub cmContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmContext.Opening

        On Error Resume Next

        cmTransfer.Enabled = btTransfer.Enabled
        cmFix.Enabled = ViewCount(RecordMod.ViewModeEnum.Errors) <> 0

        spAction.Visible = False
        cmUpload.Visible = False
        spAction.Visible = False
        cmSendAgain.Visible = False
        cmMarkComplete.Visible = False
        ' Shipped offers the upload command. Updating offers send-again when the view has records.
        ' Failed offers send-again and mark-complete only when lbFailed is enabled, which
        ' ShowViewCount does when the failed count is nonzero.
        Select Case rView.ViewMode
            Case RecordMod.ViewModeEnum.Shipped
                spAction.Visible = True
                cmUpload.Visible = True
            Case RecordMod.ViewModeEnum.Updating
                spAction.Visible = True
                cmSendAgain.Visible = True
                cmSendAgain.Enabled = rView.Records.Length <> 0
                cmMarkComplete.Visible = False
            Case RecordMod.ViewModeEnum.Failed
                spAction.Visible = True
                cmSendAgain.Visible = True
                cmSendAgain.Enabled = lbFailed.Enabled
                cmMarkComplete.Visible = lbFailed.Enabled
        End Select

        cmDelete.Enabled = rView.Selected <> 0

        mnCopy.Enabled = False
        mnUrl.Visible = False
        ' Selected text is copied first. Otherwise the element under the cursor is copied when it
        ' has a title, using its inner text, and links also offer their href.
        If rView.SelectedText > "" Then
            mnCopy.Text = "Copy Selection"
            mnCopy.Tag = rView.SelectedText
            mnCopy.Enabled = True
        Else
            With rView.ActiveElem
                If .title > "" Then
                    mnCopy.Text = $"Copy {.title}"
                    mnCopy.Tag = .innerText
                    mnCopy.Enabled = True
                End If
                If .tagName = "A" Then
                    mnUrl.Tag = .href
                    mnUrl.Visible = True
                End If
            End With
        End If

    End Sub

    Private Sub cmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDelete.Click

        On Error Resume Next

        ' StartAction returns False only while the worker is busy. In that case nothing has been
        ' disabled, so leaving without FinishAction is consistent.
        If StartAction() = False Then Exit Sub
        If Msg.Show("Do you want to delete the selected sales?\nThis action cannot be undone", Buttons:=ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Yes Then
            ' The array is compacted in place: unselected records move down and get their new
            ' position as Index. Count ends as the last kept position, which is the upper bound
            ' passed to Resize, so -1 leaves an empty array. Selected records still in Ready state
            ' also have their trail entries removed.
            Dim Count As Integer = -1
            Cursor.Current = Cursors.WaitCursor
            Dim TrailRemove As List(Of String) = New List(Of String)
            For Each Rec In ExpressRecs
                If Rec.Selected Then
                    If Rec.Status.TrailState = TrailMod.TrailStateEnum.Ready Then TrailRemove.Add(Rec.TrailId)
                Else
                    Count += 1
                    Rec.Index = Count
                    ExpressRecs(Count) = Rec
                End If
            Next
            TrailMod.RemoveFromTrail(TrailRemove.ToArray)
            ExpressRecs.Resize(Count)
            SaveExpressRecords()
            Cursor.Current = Cursors.Default
        End If
        FinishAction()

    End Sub

    Private Sub cmFix_Click(sender As Object, e As EventArgs) Handles cmFix.Click

        FixErrorRecords()

    End Sub

    Private Sub cmMarkComplete_Click(sender As Object, e As EventArgs) Handles cmMarkComplete.Click

        ConfirmFailedComplete()

    End Sub

    Private Sub cmSendAgain_Click(sender As Object, e As EventArgs) Handles cmSendAgain.Click

        On Error Resume Next

        Dim UpdateFlag As TrailMod.TrailFlagsEnum
        Dim UpdateState As TrailMod.TrailStateEnum

        If StartAction() = False Then
            Exit Sub
        End If

        ' In the Updating view it collects shipped records flagged Updating, and in the Failed
        ' view completed records flagged Failed. RecordsWithStatus clears that flag on the
        ' returned copies before they are queued again.
        If rView.ViewMode = RecordMod.ViewModeEnum.Updating Then
            UpdateFlag = TrailMod.TrailFlagsEnum.Updating
            UpdateState = TrailMod.TrailStateEnum.Shipped
        Else
            UpdateFlag = TrailMod.TrailFlagsEnum.Failed
            UpdateState = TrailMod.TrailStateEnum.Complete
        End If
        QueryUploadDespatch(RecordsWithStatus(UpdateState, UpdateFlag))
        FinishAction()

    End Sub

    Private Sub cmTransfer_Click(sender As Object, e As EventArgs) Handles cmTransfer.Click

        If rView.Selected = 0 Then TransferExpress(0) Else TransferExpress(-1)

    End Sub

    ''' <summary>
    ''' Tells the server which batch was collected and which entry IDs could not be read. The reply
    ''' body arrives in Account because Account is passed in GetExpress's Data position. If the
    ''' reply's batch_confirmed value differs from BatchID, the reply is written to the failure log.
    ''' </summary>
    Private Sub ConfirmCollected(ByVal BatchID As Integer, ByVal Excluded As String)

        On Error Resume Next

        Dim Account As String = ""
        Dim Data As String = ""

        Dim DataJson As String = JsonPair("batchid", BatchID)
        DataJson &= JsonPair("excluded", TrimList(Excluded), False)
        Dim ReqUrl As String = JsonReq("confirm_sales_collected", DataJson)
        If GetExpress(ReqUrl, Data, Account) Then
            If JsonValue(Account, "batch_confirmed") <> BatchID Then
                WriteFail(Account)
            End If
        End If

    End Sub
    Private Sub ConfirmFailedComplete()

        On Error Resume Next

        ' StartAction runs inside the Using block, so the dialog is disposed even when the action
        ' is refused. The Failed flag is cleared on each confirmed record by the EnumComplete
        ' callback before the records are marked complete.
        Using Dlg As New ConfirmDlg()
            If StartAction() = False Then Exit Sub
            Dim All = RecordsWithStatus(TrailMod.TrailStateEnum.Complete, TrailMod.TrailFlagsEnum.Failed)
            If GetConfirmList(All, Dlg.InnerHtml) Then
                Dlg.Caption = "Confirm {0} sales as completed"
                Dlg.Text = "Confirm failed to despatch as completed"
                Dlg.HelpTopic = "Guides/express-collect.html"
                If Dlg.ShowDialog(Me) = DialogResult.OK Then
                    Dlg.GetConfirmed(All, Nothing, AddressOf EnumComplete)
                    If All.Length Then RecordTab.MarkAllComplete(All)
                End If
            End If
            FinishAction()
        End Using

    End Sub
    ''' <summary>
    ''' Records is ByRef: GetConfirmed narrows it to the rows the user confirmed. When any of them
    ''' still has conversion errors, the error dialog is shown, and choosing Cancel empties the
    ''' list. The final length converts to Boolean, so zero records means False.
    ''' </summary>
    Private Function ConfirmTransfer(ByRef Records() As RecordMod.RecordStruct) As Boolean

        Using Confirm As New ConfirmDlg
            If GetTransferList(Records.ToArray, Confirm.InnerHtml) Then
                Confirm.Caption = "Transfer {0} sales to records for processing"
                Confirm.Text = "Transfer sales to records for processing"
                Confirm.HelpTopic = "Guides/express-collect.html"
                If Confirm.ShowDialog(Me) = DialogResult.OK Then
                    Confirm.GetConfirmed(Records)
                    If CheckFailed(Records) AndAlso Convert.StartConversions() Then
                        If ShowErrorDialog(Records, False) = DialogResult.Cancel Then Records.Clear()
                        Convert.FinishConversions()
                    End If
                    Return Records.Length
                End If
            End If
        End Using

    End Function
    ''' <summary>
    ''' Keys come from both the Express records and every current record on the record tab. A sale
    ''' that has already been transferred is therefore not downloaded again.
    ''' </summary>
    Private Sub CreateComparer()

        Comparer.Clear()
        For Each Rec In ExpressRecs
            AddComparer(Rec)
            Comparer.Add(Rec.SaleID & Rec.SellerID & Rec.Channel)
        Next
        For Each Rec In RecordTab.CurrentRecords(TrailMod.TrailStateEnum.All, True)
            AddComparer(Rec)
        Next

    End Sub
    ''' <summary>
    ''' The loaded image is copied into a new Bitmap so the file is released when the Using block
    ''' ends. A missing or unreadable file falls back to the cart icon.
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
    ''' First throws when the folder holds no queue file; the Catch turns that, and any folder
    ''' error, into an empty string.
    ''' </summary>
    Private Function DespatchFile() As String

        Try
            Return Directory.GetFiles(ExpressFolder, "*.despatch.json").First
        Catch
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' With Enabled False, the auto flag is forced off. EnableExpress then saves that False to the
    ''' Enabled setting.
    ''' </summary>
    Friend Sub Enable(ByVal Enabled As Boolean)

        On Error Resume Next

        If Enabled Then
            btAuto.Checked = Ini("Express", "Enabled", False)
        Else
            btAuto.Checked = False
        End If
        EnableExpress()

    End Sub
    Private Sub EnableCollect(ByVal Enable As Boolean)

        btDownload.Enabled = Enable
        btAction.Enabled = Enable

    End Sub
    ''' <summary>
    ''' Start left unset is False. With no accounts, collection is disabled. With btAuto usable,
    ''' either a check runs now or the timer is started. Otherwise the timer is stopped. The auto
    ''' setting is saved in every branch.
    ''' </summary>
    Private Sub EnableExpress(Optional ByVal Start As Boolean = Nothing)

        If NumAccounts = 0 Then
            EnableCollect(False)
            lbMessage.Text = "Server active, no accounts enabled"
        ElseIf btAuto.Enabled Then
            EnableCollect(True)
            If Not btAuto.Checked Then lbMessage.Text = "Server active, not enabled on this PC"
            If Start Then
                CheckExpress()
            Else
                btDownload.Enabled = True
                tCheck.Start()
            End If
        Else
            tCheck.Stop()
            EnableCollect(False)
        End If
        Ini.Write("Express", "Enabled", btAuto.Checked)

    End Sub
    Private Sub EnableTransfer(ByVal Enable As Boolean)

        btTransfer.Enabled = Enable

    End Sub
    Private Function EnumComplete(ByRef Record As RecordMod.RecordStruct, ByVal Row As HTMLTableRow) As Boolean

        ' Runs as the per-row callback for each confirmed record, clearing Failed on the record
        ' passed by reference.
        Record.Status.TrailFlags.UnSet(TrailMod.TrailFlagsEnum.Failed)

    End Function

    Private Sub ErrorMen_Click(sender As Object, e As EventArgs) Handles ErrorMen.Click

        If StartAction() = False Then Exit Sub
        FixErrorRecords()
        FinishAction()

    End Sub
    ''' <summary>
    ''' For each shared credential section, the whole section is read again from Ini by its name.
    ''' </summary>
    Private Function ExportArray() As IniCls.SectionStruct()

        Dim Sections As List(Of IniCls.SectionStruct) = New List(Of IniCls.SectionStruct)
        For Each Index As IniCls.SectionStruct In Credentials.SharedCreds
            Sections.Add(Ini.Section(Index.Name))
        Next

        Return Sections.ToArray

    End Function
    ''' <summary>
    ''' Writes the Express settings section and the shared credential sections into one XML transfer
    ''' file. ImportExpress reads the same layout.
    ''' </summary>
    Friend Sub ExportExpress()

        On Error Resume Next

        Using FileDialog As New SaveFileDialog
            FileDialog.InitialDirectory = SpecialDirectories.Desktop
            FileDialog.DefaultExt = "ppx.xml"
            FileDialog.Filter = "Express Collect Transfer Files|*.ppx.xml"
            If ShowCentre(FileDialog) <> DialogResult.OK Then Exit Sub

            Dim Express As ExportMod.ExpressTransfer = New ExportMod.ExpressTransfer
            Express.Express = Ini.Section("Express")
            Express.Credentials = ExportArray()
            WriteXML(FileDialog.FileName, Express)
        End Using

    End Sub

    ''' <summary>
    ''' Stopping the timer first keeps a tick from starting a pass while the form closes.
    ''' </summary>
    Private Sub ExpressFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        tCheck.Stop()
        Ini.Write("Express", "Enabled", btAuto.Checked)

    End Sub
    Private Sub ExpressFrm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

        MainFrm.Title(Me) = "Express Collect"
        RemoveNotifyItem("ExpressNew")

    End Sub
    Private Sub ExpressFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SplashState = "Loading express..."
        cmContext.Renderer = Render
        tStrip.Renderer = Render
        tsView.Renderer = Render
        ' The view filters by the form's own filter box. The subscription status is fetched
        ' synchronously before the form is hidden.
        rView.txFilter = txFilter

        GetSubscriberStatus()
        Hide()

    End Sub

    Public ReadOnly Property ExpressRecords As RecordMod.RecordStruct()
        Get
            Return Cloned(ExpressRecs)
        End Get
    End Property
    ''' <summary>
    ''' FileAsync raises ReadStart, ReadFiles and ReadComplete in that order. The form stays
    ''' disabled during the read, then shows the Ready view and runs an immediate check.
    ''' </summary>
    Private Sub FileAsync_ReadComplete() Handles FileAsync.ReadComplete

        ChangeView(mnReady)
        EnableExpress(True)

    End Sub
    Private Sub FileAsync_ReadFiles() Handles FileAsync.ReadFiles

        RecordMod.ReadRecords(Express.ExprFile, ExpressRecs)

    End Sub
    Private Sub FileAsync_ReadStart() Handles FileAsync.ReadStart

        Me.Enabled = False

    End Sub
    ''' <summary>
    ''' Raised by FileAsync.BeginWrite, which SaveExpressRecords starts on the UI thread.
    ''' </summary>
    Private Sub FileAsync_WriteFiles() Handles FileAsync.WriteFiles

        RecordMod.WriteRecords(Express.ExprFile, ExpressRecs)

    End Sub
    Private WithEvents FileAsync As AsyncFileCls = New AsyncFileCls(Me)
    Public Property FilterText As String
        Get
            Return rView.txFilter.Text
        End Get
        Set(value As String)
            rView.txFilter.Focus()
            rView.txFilter.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Reverses StartAction: the timer is restarted through EnableExpress without Start, controls
    ''' are re-enabled, and the view is redrawn with its selection cleared.
    ''' </summary>
    Private Sub FinishAction()

        EnableExpress()
        EnableTransfer(True)
        ShowViewChange(True)
        Me.Enabled = True

    End Sub
    Private Sub FixErrorRecords()

        On Error Resume Next

        If StartAction() = False Then Exit Sub
        ' StartConversions and FinishConversions bracket the error dialog. Records are saved only
        ' when the dialog returns OK.
        If Convert.StartConversions() Then
            If ShowErrorDialog(ExpressRecs, True) = DialogResult.OK Then
                ShowViewChange()
                SaveExpressRecords()
            End If
            Convert.FinishConversions()
        End If
        FinishAction()

    End Sub
    ''' <summary>
    ''' The record is edited as a one-element array and written back only if the dialog leaves it
    ''' Ready. Its Index is set again so the stored record keeps its position.
    ''' </summary>
    Private Sub FixSingleRecord(ByVal Index As Integer)

        On Error Resume Next

        EnableCollect(False)
        If Convert.StartConversions() Then
            Dim ErrorRec() = ExpressRecs(Index).ToArray
            If ShowErrorDialog(ErrorRec, "Express record issues") = DialogResult.OK Then
                If ErrorRec(0).Status.TrailState = TrailMod.TrailStateEnum.Ready Then
                    ExpressRecs(Index) = ErrorRec(0)
                    ExpressRecs(Index).Index = Index
                    ShowViewChange()
                    SaveExpressRecords()
                End If
            End If
            Convert.FinishConversions()
        End If
        EnableCollect(True)

    End Sub
    ''' <summary>
    ''' The reply body arrives in Account, since that variable sits in GetExpress's Data position.
    ''' Dict is left unchanged when the call fails.
    ''' </summary>
    Friend Sub GetAccountDict(ByRef Dict As Dictionary(Of String, Object))

        Dim Account As String = ""
        Dim ReqUrl As String = JsonReq("get_accounts")
        Dim Data As String = ""
        If GetExpress(ReqUrl, Data, Account) Then
            Dict = FromJson(Account)
        End If

    End Sub
    ''' <summary>
    ''' Entry has the form "Channel - SellerID". The split stops at the first " - ", so a seller ID
    ''' may itself contain " - ". A credential section's Channel value is compared only up to its
    ''' first "#". On a match, an object is opened with platform_id and seller_id. Every value whose
    ''' name contains a dot is added under the text after that dot, so "x.token" becomes "token".
    ''' The object is left open for the caller to close. With no match, Json is unchanged and False
    ''' is returned.
    ''' </summary>
    Private Function GetAccountJson(ByVal Entry As String, ByRef Json As String) As Boolean

        Dim Site As String = ""
        Dim SellID As String = ""

        Dim NewItem() As String = Split(Entry, " - ", 2)
        For Each sect As IniCls.SectionStruct In Credentials.SharedCreds
            Site = sect.Value("Channel").Split("#")(0)
            SellID = sect.Value("Account")
            If Site = NewItem(0) And SellID = NewItem(1) Then
                Json &= "{" & PIdJson(Site) & JsonPair("seller_id", SellID)
                For Each val As IniCls.ValueStruct In sect.Values
                    If val.Name.Contains(".") Then Json &= JsonPair(val.Name.Split(".")(1), val.Value)
                Next
                Return True
            End If
        Next

    End Function
    Friend Sub GetAccountList()

        Dim Account As String = ""
        Dim ReqUrl As String = JsonReq("get_accounts")
        Dim Data As String = ""
        If GetExpress(ReqUrl, Data, Account) Then
            GetExpressAccountList(Account)
        End If

    End Sub
    ''' <summary>
    ''' Splits a server JSON array into one string per element. Replies of four characters or fewer,
    ''' such as "[]", give False. The first character and everything from the last "]" on are
    ''' dropped, then elements are separated by line feeds. Replies already using line feeds lose
    ''' their ",\n" separators; nested arrays are split at "]},{" and flat ones at "},{". For
    ''' example, [{"a":1},{"a":2}] yields {"a":1} and {"a":2}. The element count converts to the
    ''' Boolean result.
    ''' </summary>
    Private Function GetDataList(ByVal Data As String, ByRef List() As String) As Boolean

        On Error Resume Next

        If Data.Length > 4 Then
            Dim EndM As Integer = Data.LastIndexOf("]")
            If Data.Contains(vbLf) Then
                Data = Data.Substring(1, EndM - 1).Replace("," & vbLf, vbLf)
            ElseIf Data.Contains("]}]") Then
                Data = Data.Substring(1, EndM - 1).Replace("]},{", "]}" & vbLf & "{")
            Else
                Data = Data.Substring(1, EndM - 1).Replace("},{", "}" & vbLf & "{")
            End If
            List = Data.Split(vbLf)
            Return List.Count
        End If

    End Function
    Private Sub GetDespatchJson(ByVal Rec As RecordMod.RecordStruct, _
                                ByVal Tracking As Boolean, _
                                ByVal Count As Integer, _
                                ByRef [Base] As Long, _
                                ByVal Json As StringBuilder)

        ' The record first passes through the Express_QueueRecord script hook, and the JSON is
        ' built from what it returns. The tracking number is sent only when Tracking is True.
        Rec = ScriptMod.InvokeParam("Express_QueueRecord", Rec)
        Json.Append("{")
        Json.Append(PIdJson(Rec.Channel))
        Json.Append(JsonPair("a_id", Rec.SellerID))
        Json.Append(JsonPair("s_id", Rec.SaleID))

        Json.Append(JsonPair("d_type", "initial"))
        Json.Append(JsonPair("d_date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd")))
        Json.Append(JsonPair("c_name", Rec.Carrier.Name))
        Json.Append(JsonPair("c_svc", Rec.Carrier.Method))
        Json.Append(JsonPair("c_code", ""))
        Json.Append(JsonPair("tk_no", If(Tracking, Rec.Carrier.TrackSans, "")))
        Json.Append(JsonPair("api_data", Rec.APIData, False))
        Json.Append("},")

        ' At every multiple of MaxCheck the buffer is written as a file named after Base, then
        ' Base is incremented and the buffer cleared. With 1200 records, files are written at
        ' counts 500 and 1000, and the caller writes the last 200 under the next Base. Base is
        ' ByRef so that the caller uses that next name.
        If Count Mod MaxCheck = 0 Then
            SaveDespatchQueue(Json, Base)
            Base += 1
            Json.Length = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns False without any network call when the serial or key setting is empty. Endpoints
    ''' whose address contains "_test" get the request as plain text; others get it through
    ''' Ext.EX_Enc. CheckAPIResponse decides success and fills Head. The raw reply always comes back
    ''' in Data, but callers pass their variables in different orders.
    ''' </summary>
    Private Function GetExpress(ByVal Req As String, ByRef Head As String, ByRef Data As String) As Boolean

        On Error Resume Next

        If HasSerialAndKey() = False Then Exit Function

        With HTReq
            .Header = "Accept: application/json"
            .Header = "Content-Type: application/x-www-form-urlencoded"

            If AccountAPI.APIEndpoint.Contains("_test") Then
                Data = .PostData(AccountAPI.APIEndpoint, Req)
            Else
                Data = .PostData(AccountAPI.APIEndpoint, Ext.EX_Enc(Req))
            End If
            Return AccountAPI.CheckAPIResponse(Data, Head)
        End With

    End Function
    ''' <summary>
    ''' Rebuilds ExpressAccounts from the reply's "accounts" array. An account is Enabled when its
    ''' status is "enabled", and Download when its Name exactly matches one "|"-separated entry of
    ''' the Collect setting.
    ''' </summary>
    Private Sub GetExpressAccountList(ByVal Data As String)

        On Error Resume Next

        ExpressAccounts.Clear()

        Dim Active As String = Ini.Str("Express", "Collect", "")

        Dim Body = FromJson(Data)
        For Each Item In Body("accounts")
            Dim Account As ExpressAccountStruct
            Account.Channel = Item("site")
            Account.Account = Item("seller_id")
            Account.Enabled = Item("status") = "enabled"
            Account.Download = Active.Split("|"c).Contains(Account.Name)
            ExpressAccounts.Add(Account)
        Next

    End Sub
    ''' <summary>
    ''' A linear search on SaleID, SellerID and Channel. It returns the stored Index of the first
    ''' match, and leaves Index untouched and returns False when nothing matches.
    ''' </summary>
    Private Function GetItemIndex(ByVal Item As String, ByRef Index As Integer) As Boolean

        On Error Resume Next

        Dim Channel = JsonValue(Item, "Channel")
        Dim SellerID = JsonValue(Item, "SellerID")
        Dim SaleID = JsonValue(Item, "SaleID")

        For Each Rec In ExpressRecs
            If Rec.SaleID = SaleID AndAlso
               Rec.SellerID = SellerID AndAlso
               Rec.Channel = Channel Then
                Index = Rec.Index
                Return True
            End If
        Next

    End Function
    ''' <summary>
    ''' Runs on the worker thread. Added is sized with upper bound List.Length, one more slot than
    ''' needed, and later cut to the last used position. Entries already known are skipped. Entries
    ''' ExtractRecord can't read have their "ID" added to Excluded as "ID,". New records get the
    ''' download time and a trail status. A progress message is reported for every entry.
    ''' </summary>
    Private Function GetRecords(ByVal List() As String, ByRef Excluded As String) As Boolean

        On Error Resume Next

        CreateComparer()
        Dim Added() As RecordMod.RecordStruct

        DateNow = Date.Now
        ReDim Added(List.Length)

        Dim Item As Integer = 1
        Dim Count As Integer = -1

        For Each Entry In List
            If CanAddRecord(Entry) Then
                Dim NewRecord As New RecordMod.RecordStruct
                If ExtractRecord(Entry, NewRecord) Then
                    Count += 1
                    NewRecord.Index = Count
                    ' SortText holds the paid date as a file-time number.
                    NewRecord.SortText = NewRecord.PaidDate.ToFileTime
                    NewRecord.Status.TrailDate = DateNow
                    SetTrailStatus(NewRecord.Status, NewRecord.TrailId)
                    Added(Count) = NewRecord
                Else
                    Excluded += String.Format("{0},", JsonValue(Entry, "ID"))
                End If
            End If
            bgCheck.ReportProgress(0, "Processed " & Item & " of " & List.Length & " sales, " & Count & " new")
            Item += 1
        Next
        Added.Resize(Count)
        ' The script hook may change the list. The result is written for folder sync, and is
        ' appended and sorted only while WaitWorking holds off outside updates.
        Added = ScriptEvents.Express_DownloadComplete(Added)
        FolderSync.WriteSyncExpress(Added)
        WaitWorking()
        ExpressRecs.Append(Added)
        SortRecords(ExpressRecs, True)
        StopWorking()
        ' Under On Error Resume Next, any error raised during the run is still in Err. It makes
        ' the function return False, so LastCollect is not updated and GetSales does not confirm
        ' the batch. WriteError("") is called before the check returns.
        Dim Failed As Boolean = Err.Number <> 0
        WriteError("")
        If Not Failed Then
            LastCollect = Date.Now
            LastCount = List.Length
            Return True
        End If

    End Function
    Private Function GetSales() As Boolean

        On Error Resume Next

        Dim Split() As String
        Dim Body As String = ""
        Dim Data As String = ""
        Dim Count As Integer
        ' The request carries a "limit" from the Limit setting, 2500 by default, and one account
        ' object per entry returned by SellerIDs. Each entry splits at the first " - " into
        ' channel and seller ID, so "eBay - shop1" gives "eBay" and "shop1".
        Dim Limit As Integer = Ini.Int("Express", "Limit", 2500)
        Dim JsonSellers As String = JsonPair("limit", Limit)
        JsonSellers &= """accounts"":["
        For Each Name As String In SellerIDs()
            Split = Strings.Split(Name, " - ", 2)
            JsonSellers &= $"{{{PIdJson(Split(0))}{JsonPair("seller_id", Split(1), False)}}},"
            Count += SellerCount(Name)
        Next
        Dim ReqUrl = JsonReq("get_sales", TrimList(JsonSellers) & "]")

        ' The progress text shows the smaller of the summed account counts and the limit. For
        ' example, counts of 3000 with a limit of 2500 show "Downloading 2500 sales...".
        bgCheck.ReportProgress(0, $"Downloading {If(Count > Limit, Limit, Count)} sales...")
        ' Head lands in Data and the reply body in Body, so the batch ID is read from the head.
        ' The batch is confirmed only after GetRecords reports an error-free run.
        If GetExpress(ReqUrl, Data, Body) Then
            Dim StuffA() As String = {}
            If GetDataList(Body, StuffA) Then
                Convert.StartConversions()
                Dim BatchID As Integer = JsonValue(Data, "batchid")
                Dim Excluded As String = ""
                If GetRecords(StuffA, Excluded) Then
                    ConfirmCollected(BatchID, Excluded)
                    Convert.FinishConversions()
                    Return True
                End If
            Else
                WriteFail(Data)
            End If
        End If
        Convert.FinishConversions()

    End Function
    ''' <summary>
    ''' Rebuilds Counts from the reply's "accounts" array, naming each entry "Channel - SellerID".
    ''' Resize receives the upper bound, one less than the number of accounts. Only accounts active
    ''' on this PC add to Count. When the call fails, the previous Counts and Count are kept.
    ''' </summary>
    Private Sub GetSalesCount()

        On Error Resume Next

        Dim Data As String = ""
        Dim Account As String = ""
        Dim Index As Integer
        If GetExpress(JsonReq("get_sales_counts"), Account, Data) Then
            Dim CountList = FromJson(Data)
            Dim Site = CountList("accounts")
            Counts.Resize(Site.Count - 1)
            Count = 0
            For Each Item In Site
                With Counts(Index)
                    .Name = ChannelName(Item("platform_id")) & " - " & Item("seller_id")
                    .Count = Item("ready_orders")
                    If IsActive(.Name) Then Count += .Count
                End With
                Index += 1
            Next
            Array.Sort(Counts)
        End If

    End Sub
    Friend Sub GetSubscriberStatus()

        Dim Account As String = ""
        Dim Data As String = ""
        If GetExpress(JsonReq("get_subscriber_status"), Account, Data) Then
            Dim Body = FromJson(Data)
            MaxAccounts = Body("max_accounts")
            NumAccounts = Body("num_accounts")
            ' end_date is compared as text with today in yyyy-MM-dd form; text in that form sorts
            ' in date order, so the comparison works as a date test.
            If Body("end_date") >= Today.ToString("yyyy-MM-dd") Then
                Status = StatusEnum.Active
                StatusText = "Subscribed for " & Plural("{0} account{1}", MaxAccounts, "s") _
                    & $" ({NumAccounts} enabled) until {DateValue(Body("end_date")).ToShortDateString}"
            Else
                Status = StatusEnum.Expired
                StatusText = $"Express subscription expired on {DateValue(Body("end_date")).ToShortDateString}"
            End If
        ElseIf HasSerialAndKey() Then
            Status = StatusEnum.Unknown
            StatusText = "Error contacting  server, Express is not active"
        Else
            Status = StatusEnum.None
            StatusText = "Express subscription is not active on this PC"
        End If
        ' Downloading and the auto option need an active subscription with at least one account
        ' allowed. Otherwise the status text goes on lbMessage, with a "click to change" hint
        ' unless the server could not be reached.
        If Status = StatusEnum.Active And MaxAccounts > 0 Then
            btDownload.Enabled = True
            btAuto.Enabled = True
            btAuto.Checked = Ini("Express", "Enabled", False)
        Else
            btDownload.Enabled = False
            btAuto.Enabled = False
            btAuto.Checked = False
            lbMessage.Text = StatusText
            If Status <> StatusEnum.Unknown Then lbMessage.Text &= " - click to change"
        End If
        ' These two lines override the earlier enabling of btDownload, so both buttons end up
        ' following the auto checkbox.
        btDownload.Enabled = btAuto.Checked
        btAction.Enabled = btAuto.Checked
        lbMessage.ToolTipText = StatusText
        lbStatus.Text = StatusText
        Credentials.LoadSharedCreds()

    End Sub
    ''' <summary>
    ''' Builds the table shown in ConfirmDlg. Each row starts with a checked box and is identified
    ''' by the record's Index. Only records whose trail state is at least Lowest are listed, and the
    ''' result is True when at least one row was added. Text fields go through HtmlText.
    ''' </summary>
    Private Function GetTransferList(ByVal Records() As RecordMod.RecordStruct,
                                     ByRef OutHtml As String,
                                     Optional ByVal Lowest As TrailMod.TrailStateEnum = TrailMod.TrailStateEnum.All) As Boolean

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        Dim HtmlList As New StringBuilder
        HtmlList.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px></th>" &
                                "<th width=18% id='Delivery Address'></th><th width=16% id='Details'>" &
                                "</th><th id='Products'></th></th></thead><tbody id=rows>", TopMargin)
        For Each Rec In Records
            If Rec.Status.TrailState >= Lowest Then
                HtmlList.AppendFormat("<tr valign=top id={0}><td style='text-align:center'>" &
                                      "<input type=checkbox checked=true name=check></td><td>{1}</td>",
                                      Rec.Index, PublicMod.Fmt.ShortAddress(Rec.Delivery.Address))
                HtmlList.AppendFormat("<td><div><a title='Sale ID' href='{0}'>{1}</a>" &
                                      "</div><div title='Buyer ID'>{2}</div>" &
                                      "<div title='Ship Method'>{3}</div>" &
                                      "<div title='Store'>{4}</div></td>",
                                      HtmlText(Rec.SaleUrl), HtmlText(Rec.SaleID), HtmlText(Rec.BuyerID),
                                      HtmlText(Rec.ShipMethod), HtmlText(Rec.Store))
                HtmlList.AppendFormat("<td>{0}</td>", ItemList(Rec.Invoice.Items, "{Title}"))
                HtmlList.AppendLine("</tr>")
                GetTransferList = True
            End If
        Next
        HtmlList.Append("</tbody></table>")
        OutHtml = HtmlList.ToString
        Cursor.Current = Cursors.Default

    End Function
    ''' <summary>
    ''' Same layout as GetTransferList, plus a carrier column with name, method and tracking ID.
    ''' There is no state filter, so every record passed in is listed.
    ''' </summary>
    Private Function GetUploadList(ByVal Records() As RecordMod.RecordStruct, ByRef OutHtml As String) As Boolean

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        Dim HtmlList As New StringBuilder
        HtmlList.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px></th>" &
                              "<th width=18% id='Delivery Address'></th><th width=16% id='Details'>" &
                              "</th><th width=16% id='Carrier'></th><th id='Products'></th></th></thead><tbody id=rows>",
                              TopMargin)
        For Each Rec In Records
            HtmlList.AppendFormat("<tr valign=top id={0}><td style='text-align:center'>" &
                                  "<input type=checkbox checked=true name=check></td><td>{1}</td>",
                                  Rec.Index, PublicMod.Fmt.ShortAddress(Rec.Delivery.Address))
            HtmlList.AppendFormat("<td><div><a title='Sale ID' href='{0}'>{1}</a></div><div title='Buyer ID'>{2}</div>" &
                                  "<div title='Ship Method'>{3}</div><div title='Store'>{4}</div></td>",
                                  HtmlText(Rec.SaleUrl), HtmlText(Rec.SaleID), HtmlText(Rec.BuyerID),
                                  HtmlText(Rec.ShipMethod), HtmlText(Rec.Store))
            HtmlList.AppendFormat("<td><div><span title='Carrier'>{0}</span>, <span title='Method'>{1}</span></div>" &
                                  "<div><span title='Track No'>{2}</span></div></td><td>{3}</td>",
                                  HtmlText(Rec.Carrier.Name), HtmlText(Rec.Carrier.Method), HtmlText(Rec.Carrier.TrackId),
                                  ItemList(Rec.Invoice.Items, "{Title}"))
            HtmlList.AppendLine("</tr>")
            GetUploadList = True
        Next
        HtmlList.Append("</tbody></table>")
        OutHtml = HtmlList.ToString
        Cursor.Current = Cursors.Default

    End Function
    Private Function HasSerialAndKey() As Boolean

        ' Both the Serial and the Key setting must be non-empty; GetExpress and
        ' GetSubscriberStatus rely on this test.
        Return Ini.Str("Express", "Serial", "") > "" And Ini.Str("Express", "Key", "") > ""

    End Function
    Private Shared Function HtmlText(ByVal Text As String) As String

        Return System.Net.WebUtility.HtmlEncode(Text)

    End Function
    Private Sub IExpressFrm_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged

        ' The page in the browser view is enabled or disabled along with the form, and the wait
        ' cursor marks the locked state.
        If Me.Enabled Then
            BrowseMod.Enable(rView.wbView.Document, True)
            Cursor.Current = Cursors.Default
        Else
            BrowseMod.Enable(rView.wbView.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If

    End Sub

    Private Sub IExpressFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        WriteState($"Form Closed - {Me.Text}", "")

    End Sub

    Friend Sub ImportExpress()

        On Error Resume Next

        Using FileDialog As New OpenFileDialog
            FileDialog.InitialDirectory = SpecialDirectories.Desktop
            FileDialog.DefaultExt = "ppx.xml"
            FileDialog.Filter = "Express Collect Transfer Files|*.ppx.xml"
            If ShowCentre(FileDialog) <> DialogResult.OK Then Exit Sub

            Dim Express As ExportMod.ExpressTransfer = New ExportMod.ExpressTransfer
            ReadXML(FileDialog.FileName, Express)
            ' Collect is cleared and Enabled set to False before writing. An imported PC therefore
            ' starts with no accounts to download and auto checks off, while the other Express
            ' settings are copied as they are.
            For Each Entry In Express.Express.Values
                Select Case Entry.Name
                    Case "Collect"
                        Entry.Value = ""
                    Case "Enabled"
                        Entry.Value = False
                End Select
                Ini.Write("Express", Entry.Name, Entry.Value)
            Next
            MergeCredentials(Express.Credentials)
            Ini.SaveSettings()
        End Using

    End Sub
    ''' <summary>
    ''' Needs an exact match against one list entry. GetExpressAccountList matches the same way
    ''' against the split setting string.
    ''' </summary>
    Private Function IsActive(ByVal Title As String) As Boolean

        ' Needs an exact match against one entry of the Collect setting, such as "eBay - shop1".
        Return Me.ActiveAccounts.Contains(Title)

    End Function
    ''' <summary>
    ''' Compares s_id, a_id and p_id with the record's SaleID, SellerID and Platform. An item whose
    ''' f_msg is "No record of despatch" never matches, so its record stays flagged Updating and is
    ''' checked again later.
    ''' </summary>
    Private Function IsDespatchRecord(ByVal Rec As RecordMod.RecordStruct, ByVal Item As String) As Boolean

        Dim SaleID = JsonValue(Item, "s_id")
        Dim SellID = JsonValue(Item, "a_id")
        Dim Site = JsonValue(Item, "p_id")
        Dim Failed = JsonValue(Item, "f_msg")

        Return SellID = Rec.SellerID And
             SaleID = Rec.SaleID And
             Site = Rec.Platform And
             Failed <> "No record of despatch"

    End Function
    ''' <summary>
    ''' The result has the form {"version":…,"action":…,"data":{"username":…,"password":…,Extra}}.
    ''' Extra is a fragment of pairs without outer braces and is left out when empty. JsonPair
    ''' appends a comma unless its last argument is False, which is why the final pair of each
    ''' object passes False. The password is read through Ini.Enc.
    ''' </summary>
    Private Function JsonReq(ByVal Action As String, Optional ByVal Extra As String = "") As String

        Dim UserName As String = Ini.Str("Express", "Serial", "")
        Dim PassW As String = Ini.Enc("Express", "Key", "")

        Return "{" & JsonPair("version", My.Application.Info.Version.ToString) _
                 & JsonPair("action", Action) _
                 & """data"":{" & JsonPair("username", UserName) _
                                & JsonPair("password", PassW, False) _
                                & If(Extra > "", "," & Extra, "") _
                        & "}" _
                    & "}"

    End Function
    ''' <summary>
    ''' The "platform_id" pair of a channel, with its comma.
    ''' </summary>
    Private Function PIdJson(ByVal Channel As String) As String

        Return JsonPair("platform_id", Express.GetPlatformID(Channel))

    End Function
    Private Sub lbErrors_Click(sender As Object, e As EventArgs) Handles lbErrors.Click

        FixErrorRecords()

    End Sub

    Private Sub lbFailed_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFailed.Click

        ConfirmFailedComplete()

    End Sub
    Private Sub lbMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbMessage.Click

        ' None opens the subscription page. Expired first asks the server again and subscribes
        ' only if the status is still Expired. In any other state the click turns auto on when it
        ' is off and available, and otherwise opens the Express settings page.
        Select Case Status
            Case StatusEnum.None
                PayExpress.Subscribe()
            Case StatusEnum.Expired
                GetSubscriberStatus()
                If Status = StatusEnum.Expired Then PayExpress.Subscribe()
            Case Else
                If btAuto.Enabled And btAuto.Checked = False Then
                    btAuto.PerformClick()
                Else
                    NonModal.ShowSettings("tpExpress")
                End If
        End Select


    End Sub

    Private Sub lbMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbErrors.MouseEnter, lbFailed.MouseEnter

        tsView.Cursor = Cursors.Hand

    End Sub

    Private Sub lbMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbErrors.MouseLeave, lbFailed.MouseLeave

        tsView.Cursor = Cursors.Default

    End Sub

    Private Sub lbStatus_Click(sender As Object, e As EventArgs) Handles lbStatus.Click

        NonModal.ShowSettings("tpExpress")

    End Sub

    Private Sub mnCopy_Click(sender As Object, e As EventArgs) Handles mnCopy.Click

        Clipboard.SetText(mnCopy.Tag)

    End Sub

    Private Sub mnUrl_Click(sender As Object, e As EventArgs) Handles mnUrl.Click

        Clipboard.SetText(mnUrl.Tag)

    End Sub

    ''' <summary>
    ''' The Id values match the anchor ids in ShowNotification's message. Each link also closes the
    ''' bar and removes the item.
    ''' </summary>
    Private Sub NewExpress(Sender As Object, e As NotifyEventArgs)

        Select Case e.Id
            Case "show"
                MainFrm.SelectTab(IMainFrm.TabEnum.Express)
                ChangeView(mnReady)
            Case "error"
                MainFrm.SelectTab(IMainFrm.TabEnum.Express)
                ChangeView(mnErrors)
            Case "move"
                TransferExpress(0)
        End Select
        e.CloseBar = True
        e.RemoveItem = True

    End Sub
    Private Sub QueryUploadDespatch(ByVal Records() As RecordMod.RecordStruct)

        On Error Resume Next

        Using Dlg As New ConfirmDlg
            If GetUploadList(Records, Dlg.InnerHtml) Then
                Dlg.Text = "Mark despatched on selling channel"
                Dlg.Caption = "Mark {0} sales despatched on selling channel"
                Dlg.HelpTopic = "Express_Collect.html"
                Dlg.chOpt1.Text = "Upload tracking details to sales channel"
                ' The tracking option starts from the Tracking setting, which defaults to True,
                ' and is saved again only when the user confirms.
                Dlg.chOpt1.Checked = Ini("Express", "Tracking", True)
                If Dlg.ShowDialog(Me) = DialogResult.OK Then
                    Ini("Express", "Tracking") = Dlg.chOpt1.Checked
                    Dlg.GetConfirmed(Records)
                    ' The confirmed records go to the Express_QueueDespatched script event and are
                    ' then queued as despatch files.
                    If Records.Length Then
                        ScriptEvents.Express_QueueDespatched(Records)
                        QueueDespatchFromExpress(Records, Dlg.chOpt1.Checked)
                        Msg.Show(Plural("{0} sale{1} queued for confirming despatched", Records.Length, "s"))
                    Else
                        Msg.Show("No sales were selected to confirm as despatched")
                    End If
                End If
            Else
                Msg.Show("No sales are ready to confirm as despatched")
            End If
        End Using

    End Sub
    Private Sub QueueDespatchFromExpress(ByVal Records() As RecordMod.RecordStruct, ByVal Tracking As Boolean)

        On Error Resume Next

        Dim Json As StringBuilder = New StringBuilder
        ' Base starts at the current time as a file-time number, so each queue file gets a numeric
        ' name. Count starts at 1, so the first flush in GetDespatchJson comes at the 500th sale.
        Dim [Base] As Long = Now.ToFileTime
        Dim Count As Integer = 1

        For Each Rec In Records
            GetDespatchJson(Rec, Tracking, Count, [Base], Json)
            ' Records(Rec.Index) relies on the Index numbering 0..n-1 that RecordsWithStatus and
            ' ShippedRecords give to the array.
            With Records(Rec.Index)
                .Status.TrailState = TrailMod.TrailStateEnum.Shipped
                .Status.TrailFlags.Set(TrailMod.TrailFlagsEnum.Updating)
            End With
            Count += 1
        Next
        If Json.Length Then SaveDespatchQueue(Json, [Base])
        RecordTab.MarkAllWaiting(Records)
        RecordTab.lbMarked.Text = "Express marked " & Records.Length & " waiting"
        ' StartWorker runs a user-started pass, which skips CheckUpload, so the queued file is
        ' sent on a later timer pass.
        StartWorker()

    End Sub
    ''' <summary>
    ''' Same queueing as QueueDespatchFromExpress, but tracking is always sent and neither state nor
    ''' flags are changed.
    ''' </summary>
    Friend Sub QueueDespatchFromRecords(ByVal Records() As RecordMod.RecordStruct)

        On Error Resume Next

        Dim Json As StringBuilder = New StringBuilder
        Dim [Base] As Long = Now.ToFileTime
        Dim Count As Integer = 1

        For Each Rec In Records
            GetDespatchJson(Rec, True, Count, [Base], Json)
            Count += 1
        Next
        If Json.Length Then SaveDespatchQueue(Json, [Base])

    End Sub
    Friend Sub QueueDespatchFromShipped(ByVal Records() As RecordMod.RecordStruct, Tracking As Boolean)

        On Error Resume Next

        Dim Json As StringBuilder = New StringBuilder
        Dim [Base] As Long = Now.ToFileTime
        ' Shipped records from the record tab are matched to Express records through their Luids.
        ' The Express record takes the shipped record's carrier before its JSON is built. A record
        ' with several matching Luids queues several sales.
        Dim Indexes = RecordMod.LuidIndex(ExpressRecs)
        Dim Count As Integer = 1

        For Each Rec In Records
            For Each Luid In Rec.Luids
                If Indexes.ContainsKey(Luid) Then
                    Dim Index = Indexes(Luid)
                    ExpressRecs(Index).Carrier = Rec.Carrier
                    GetDespatchJson(ExpressRecs(Index), Tracking, Count, [Base], Json)
                    Records(Rec.Index).Status.TrailFlags.Set(TrailMod.TrailFlagsEnum.Updating)
                    Count += 1
                End If
            Next
        Next
        If Json.Length Then SaveDespatchQueue(Json, [Base])
        RecordTab.lbMarked.Text = "Express marked " & Records.Length & " waiting"

    End Sub
    ''' <summary>
    ''' Flags must equal Flag exactly, not merely include it. With a selection only selected records
    ''' qualify; with none, only unselected ones, which is every record. Flag is cleared on the
    ''' returned copies and Index is renumbered from 0.
    ''' </summary>
    Private Function RecordsWithStatus(ByVal State As TrailMod.TrailStateEnum, ByVal Flag As TrailMod.TrailFlagsEnum) As RecordMod.RecordStruct()

        On Error Resume Next

        Dim Records As List(Of RecordMod.RecordStruct) = New List(Of RecordMod.RecordStruct)
        Dim Selected = rView.Selected <> 0
        For Each Rec In ExpressRecs
            If Rec.Status.IsStatus(State) And Rec.Status.TrailFlags = Flag And Selected = Rec.Selected Then
                Rec.Status.TrailFlags.UnSet(Flag)
                Rec.Index = Records.Count
                Records.Add(Rec)
            End If
        Next
        Return Records.ToArray

    End Function
    Friend Sub RecoverCancel()

        ' Drops the recovery state and reloads ExpressRecs from the file, discarding any merged
        ' records.
        RecoverIndex.Clear()
        RecordMod.ReadRecords(Express.ExprFile, ExpressRecs)

    End Sub
    ''' <summary>
    ''' Ends a recovery: records are sorted, the current file is copied to a .old backup, and the
    ''' merged records are saved.
    ''' </summary>
    Friend Sub RecoverEnd()

        RecoverIndex.Clear()
        SortRecords(ExpressRecs, True)
        CopyFile(Express.ExprFile, $"{Express.ExprFile}.old", True)
        SaveExpressRecords()

    End Sub
    ''' <summary>
    ''' Only records flagged Express whose trail state is before Printed are taken. The index starts
    ''' empty, so a RecoverID seen for the first time is appended after the records present at the
    ''' start. For example, with 10 existing records, new ones get Index 10, 11 and so on. A later
    ''' record with the same ID replaces it in place.
    ''' </summary>
    Friend Sub RecoverRecords(ByVal Records() As RecordMod.RecordStruct)

        Dim Count = ExpressRecs.Count
        Dim Added As List(Of RecordMod.RecordStruct) = New List(Of RecordMod.RecordStruct)
        For Each Rec In Records
            If Rec.Flags.IsSet(RecordMod.RecordFlagEnum.Express) And
               Rec.Status.TrailState < TrailMod.TrailStateEnum.Printed Then
                Rec.SortText = Rec.PaidDate.ToFileTime
                If RecoverIndex.ContainsKey(RecoverID(Rec)) Then
                    Rec.Index = RecoverIndex(RecoverID(Rec))
                    ExpressRecs(Rec.Index) = Rec
                Else
                    Rec.Index = Count + Added.Count
                    RecoverIndex.Add(RecoverID(Rec), Rec.Index)
                    Added.Add(Rec)
                End If
            End If
        Next
        If Added.Count Then ExpressRecs.Append(Added.ToArray)

    End Sub
    ''' <summary>
    ''' Reloads from the file first. RecoverIndex exists only after this returns True, and the other
    ''' Recover members need it.
    ''' </summary>
    Friend Function RecoverStart() As Boolean

        If RecordMod.ReadRecords(Express.ExprFile, ExpressRecs) Then
            RecoverIndex = New Dictionary(Of String, Integer)
            Return True
        End If

    End Function
    ''' <summary>
    ''' Only status and carrier are copied, and only for IDs already placed by RecoverRecords; other
    ''' updates are ignored.
    ''' </summary>
    Friend Sub RecoverUpdates(ByVal Updates() As UpdateStruct)

        For Each Updated In Updates
            If RecoverIndex.ContainsKey(RecoverID(Updated)) Then
                Dim Index = RecoverIndex(RecoverID(Updated))
                ExpressRecs(Index).Status = Updated.Status
                ExpressRecs(Index).Carrier = Updated.Carrier
            End If
        Next

    End Sub
    Private Sub RefreshSales()

        On Error Resume Next

        Dim Account As String = ""
        Dim Data As String = ""
        Dim Items As Integer
        ' With a selection only selected sales are refreshed; otherwise every record before
        ' Shipped is.
        Dim SelectedOnly = rView.Selected <> 0

        If Msg.Show($"Refresh {If(SelectedOnly, "all selected sales", "all ready sales")} from the server",
                    Buttons:=ExtMsgBox.MsgButtons.YesNo) <> ExtMsgBox.MsgResult.Yes Then Exit Sub
        Prg.Start("Refreshing sales...")
        Dim FullJson As String = """sale_ids"":["
        For Each Rec In ExpressRecs
            If CanRefresh(Rec, SelectedOnly) Then
                FullJson &= "{" & JsonPair("seller_id", Rec.SellerID) & JsonPair("sale_id", Rec.SaleID, False) & "},"
                Items += 1
            End If
        Next

        Dim ReqUrl = JsonReq("get_sales_again", TrimList(FullJson) & "]")
        ' The reply body arrives in Account because of GetExpress's parameter order. Each returned
        ' sale is rebuilt from scratch and replaces the record at the matching position, with a
        ' new trail date and status.
        If GetExpress(ReqUrl, Data, Account) Then
            Dim Sales() As String = {}
            If GetDataList(Account, Sales) Then
                Prg.Maximum = Sales.Length
                Convert.StartConversions()
                DateNow = Date.Now
                For Each Item In Sales
                    Dim Index As Integer
                    If GetItemIndex(Item, Index) Then
                        Dim Rec As New RecordMod.RecordStruct
                        ExtractRecord(Item, Rec)
                        Rec.Index = Index
                        Rec.Status.TrailDate = DateNow
                        SetTrailStatus(Rec.Status, Rec.TrailId)
                        ExpressRecs(Index) = Rec
                    End If
                    Prg.IncValue()
                Next
                Convert.FinishConversions()
                BrowseTab.TrailChanged()
            End If
        Else
            WriteFail(Data)
        End If
        Prg.Finish()

    End Sub
    Private Sub ReloadFromServer()

        RefreshSales()
        SaveExpressRecords()

    End Sub
    Friend Sub ReloadRecords()

        If StartAction() = False Then Exit Sub
        ' Shift+Ctrl reloads from the server, Shift alone starts a recovery query, and plain use
        ' reloads the local file.
        If My.Computer.Keyboard.ShiftKeyDown Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                ReloadFromServer()
            Else
                Recover.QueryRecoverExpress()
            End If
        Else
            RecordMod.ReadRecords(Express.ExprFile, ExpressRecs)
        End If
        FinishAction()

    End Sub

    ''' <summary>
    ''' Keeps records before Printed, plus any record flagged Failed, compacting in place and
    ''' renumbering Index. Count ends as the upper bound given to Resize.
    ''' </summary>
    Private Sub RemoveCompleted()

        On Error Resume Next

        Dim Count As Integer = -1
        For Each Rec In ExpressRecs
            If Rec.Status.TrailState < TrailMod.TrailStateEnum.Printed Or Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Failed) Then
                Count += 1
                Rec.Index = Count
                ExpressRecs(Count) = Rec
            End If
        Next
        ExpressRecs.Resize(Count)

    End Sub
    Friend Sub RemoveRecords(ByVal List As List(Of String))

        RemoveByLuid(ExpressRecs, List)
        ShowViewChange()
        SaveExpressRecords()

    End Sub

    Private Sub rView_CheckChanged() Handles rView.CheckChanged

        ShowViewCount()

    End Sub
    Private Sub rView_FilterChanged() Handles rView.FilterChanged

        ShowViewCount()

    End Sub

    Private Sub rView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles rView.PreviewKeyDown

    End Sub

    Private Sub rView_ViewClicked(Text As String, Index As Integer) Handles rView.ViewClicked

        ' The "Errors" link opens the fix dialog for that one record; any other link opens the
        ' sale page. Index is a position in ExpressRecs.
        If Text = "Errors" Then
            FixSingleRecord(Index)
        Else
            ShowOrderView(ExpressRecs(Index).SaleUrl)
        End If

    End Sub

    Private Sub SaveDespatchQueue(ByVal Json As StringBuilder, ByVal [Base] As Long)

        ' The file holds only a "sales":[…] fragment, without outer braces. CheckUpload later
        ' passes it unchanged as the extra data of confirm_despatched.
        ExportText(ExpressFolder() & [Base] & ".despatch.json", """sales"":[" & TrimList(Json.ToString) & "]", False)

    End Sub
    Private Sub SaveExpressRecords()

        ' Invoke moves the write start onto the UI thread so the worker can call this method. The
        ' worker waits until BeginWrite returns.
        Me.Invoke(Sub()
                      FileAsync.BeginWrite()
                  End Sub)

    End Sub
    Private Function SellerCount(ByVal Name As String) As Integer

        For Each Item In Counts
            ' An account name that isn't listed in Counts gives the default 0.
            If Item.Name = Name Then Return Item.Count
        Next

    End Function
    Private Function SellerIDs() As String()

        On Error Resume Next

        Dim Accounts As List(Of String) = New List(Of String)
        For Each Item In ActiveAccounts
            ' Keeps the active entries that end with Account, then clears Account so a
            ' single-account choice applies to one download only. With Account "eBay - shop1",
            ' only that entry is returned.
            If Item.EndsWith(Account) Then Accounts.Add(Item)
        Next
        Account = ""
        Return Accounts.ToArray

    End Function

    Friend Sub SetStatus(ByVal Status As RecordMod.StatusStruct,
                         ByVal TrailId As String)

        On Error Resume Next

        ' Only the first record with the trail ID is updated. It is written back by its Index
        ' while outside work is held off.
        WaitWorking()
        For Each Item In ExpressRecs
            If Item.TrailID = TrailId Then
                Item.Status = Status
                ExpressRecs(Item.Index) = Item
                Exit For
            End If
        Next
        StopWorking()

    End Sub
    Private Function ShipCount() As Integer

        ' Reads the shipped count that ShowViewCount wrote on the menu.
        Return ToInt(mnShipped.ShortcutKeyDisplayString)

    End Function
    Private Function ShippedRecords() As RecordMod.RecordStruct()

        On Error Resume Next

        Dim Records As List(Of RecordMod.RecordStruct) = New List(Of RecordMod.RecordStruct)
        Dim Selected = rView.Selected <> 0
        For Each Rec In ExpressRecs
            ' Index is renumbered from 0 so that QueueDespatchFromExpress can address the returned
            ' array by Index.
            If CanUpload(Rec, Selected) Then
                Rec.Index = Records.Count
                Records.Add(Rec)
            End If
        Next
        Return Records.ToArray

    End Function
    Private Sub ShowCountOnMenu(ByVal Menu As ToolStripMenuItem, ByVal Count As Integer)

        Menu.ShortcutKeyDisplayString = Count

    End Sub

    Public Sub ShowHintPage()

        ' Without a subscription the general hint page is shown, and a view with records shows
        ' none. An empty view shows its own page, such as "express-errors.html" for Errors.
        If Status = StatusEnum.None Then
            rView.tHint.Navigate("express.html")
        ElseIf ViewCount(rView.ViewMode) Then
            rView.tHint.Navigate("")
        Else
            rView.tHint.Navigate($"express-{rView.ViewMode.ToString.ToLower}.html")
        End If

    End Sub
    Private Sub ShowNotification()

        ' Controlled by the Notify setting, which defaults to True. The error link is added only
        ' when the Errors menu shows a nonzero count.
        If Ini("Express", "Notify", True) Then
            Dim Message As String = "<a id=show href=''>Open Express Tab</a>&nbsp;&nbsp;" _
                                  & "<a id=move href=''>Transfer all Now</a>"
            Dim ErrCount = Val(mnErrors.ShortcutKeyDisplayString)
            If ErrCount Then Message &= $"<p><a style=font-weight:bold id=error href=''>There are {ErrCount} records with errors</a>"
            AddNotifyItem("NewExpress",
                          "New Records in Express",
                          Message,
                          NotifyStatusEnum.Flash,
                          AddressOf NewExpress)
        End If

    End Sub
    Private Sub ShowViewChange(Optional ByVal Clear As Boolean = Nothing)

        ' The view is rebound when ExpressRecs now refers to a different array from the one the
        ' view holds.
        If rView.Records IsNot ExpressRecs Then rView.Records = ExpressRecs
        If Clear Then rView.ClearSelected()
        rView.ShowRecords()

        ShowViewCount()
        ShowHintPage()

        ' This enables the transfer button by the current view's count, overriding the total that
        ' ShowViewCount has just set.
        btTransfer.Enabled = ViewCount(rView.ViewMode)

        LogCounts("ExpressFrm.ShowViewChange", btView)
        Me.Enabled = True

    End Sub
    Private Sub ShowViewCount()

        On Error Resume Next

        ' The slots are 0 Ready, 1 Errors (Failed state), 2 any other state, 4 Shipped, 5 Shipped
        ' and Updating, and 6 Complete with the Failed flag. Slot 3 gets nothing, and Complete
        ' records without Failed appear only in the All total.
        Dim Counts(6) As Integer

        For Each Rec In ExpressRecs
            With Rec.Status
                Select Case .TrailState
                    Case TrailMod.TrailStateEnum.Ready
                        Counts(0) += 1
                    Case TrailMod.TrailStateEnum.Failed
                        Counts(1) += 1
                    Case TrailMod.TrailStateEnum.Shipped
                        If Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Updating) Then
                            Counts(5) += 1
                        Else
                            Counts(4) += 1
                        End If
                    Case TrailMod.TrailStateEnum.Complete
                        If Rec.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Failed) Then
                            Counts(6) += 1
                        End If
                    Case Else
                        Counts(2) += 1
                End Select
            End With
        Next

        ShowCountOnMenu(mnReady, Counts(0))
        ShowCountOnMenu(mnErrors, Counts(1))
        ShowCountOnMenu(mnProcess, Counts(2))
        ShowCountOnMenu(mnShipped, Counts(4))
        ShowCountOnMenu(mnUpdating, Counts(5))
        ShowCountOnMenu(mnFailed, Counts(6))
        ShowCountOnMenu(mnAll, ExpressRecs.Length)
        ' For 12 ready records with no filter and nothing selected, this reads "12 ready - no
        ' filter - 0 selected".
        lbInfo.Text = ViewNumber(rView.ViewMode) & " " & ViewName.ToLower & " - "
        If btCheck.Checked Then
            lbInfo.Text &= "selected only"
        ElseIf rView.txFilter.Text = "" Then
            lbInfo.Text &= "no filter"
        Else
            lbInfo.Text &= $"{rView.Filtered} filtered by {rView.txFilter.Text}"
        End If
        If btInvert.Checked Then lbInfo.Text &= " (inverted)"
        lbInfo.Text &= $" - {rView.Selected} selected"

        lbErrors.Text = Plural("{0} Error{1}", Counts(1), "s")
        ' An integer count is used as Enabled, so any nonzero count enables the label.
        lbErrors.Enabled = Counts(1)

        lbFailed.Text = Counts(6) & " Failed"
        lbFailed.Enabled = Counts(6)

        btTransfer.Enabled = ExpressRecs.Length

    End Sub
    ''' <summary>
    ''' Refuses while the worker runs. Otherwise it stops the timer and disables the controls and
    ''' the form, and FinishAction must follow to undo this.
    ''' </summary>
    Private Function StartAction() As Boolean

        If bgCheck.IsBusy Then
            Msg.Show("Express Collect is working, please try again in a minute")
            Exit Function
        End If
        tCheck.Stop()
        EnableCollect(False)
        EnableTransfer(False)
        Me.Enabled = False

        Return True

    End Function

    Private Sub StartWorker()

        ' Marks the pass as user-started before checking, so CheckDownload downloads at once.
        UserStart = True
        CheckExpress()

    End Sub
    Private Sub StopWorking()

        WaitWork.Clear()

    End Sub
    Private Sub tCheck_Tick(sender As Object, e As EventArgs) Handles tCheck.Tick

        UserStart = False
        CheckExpress()

    End Sub

    Friend Sub TrailChanged()

        ' Completed records leave the list before it is redrawn and saved.
        RemoveCompleted()
        ShowViewChange()
        SaveExpressRecords()

    End Sub
    Private Sub TransferExpress(ByVal Count As Integer)

        On Error Resume Next

        ' When errors exist, the user may fix them instead; choosing Yes ends the transfer here.
        If ViewCount(RecordMod.ViewModeEnum.Errors) Then
            If Msg.Show("There are sales with errors, would you like to fix them now?",
                          Buttons:=ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Yes Then
                FixErrorRecords()
                Exit Sub
            End If
        End If
        If StartAction() = False Then Exit Sub

        Dim Transfer() As RecordMod.RecordStruct = {}
        ' A positive count is capped at the view's size. For example, 200 requested with 150 in
        ' view gives Count 150, an upper bound of 149 for Transfer, and 150 records copied.
        If Count > 0 Then
            If rView.Working.Length < Count Then Count = rView.Working.Length
            Transfer.Resize(Count - 1)
            Array.Copy(rView.Working, Transfer, Count)
        ElseIf Count = -1 Then
            Transfer = RecordMod.Selected(ExpressRecs, False)
        Else
            Transfer = Cloned(rView.Working)
        End If
        ' ConfirmTransfer may shrink Transfer to the confirmed rows before it is handed over as a
        ' new "Express" collection.
        If ConfirmTransfer(Transfer) Then
            Dim NewCollect As New CollectCls
            NewCollect.Channel = "Express"
            NewCollect.Records = Transfer
            TransferToCollected(NewCollect)
        End If

        FinishAction()

    End Sub

    Friend Sub UpdateAccounts(ByVal NewAccounts() As ExpressAccountStruct)

        ' Runs only with an active subscription and a known account list. Each ExpressList entry
        ' is split on dots: its third part is the JSON key, and all three parts go to Ini.Obj for
        ' the value.
        If Status = StatusEnum.Active And ExpressAccounts.Count Then
            Dim Params() As String = {}
            Dim UpdateList As String = ""
            Dim JsonString As String = ""
            For Each Item In CollectMod.ExpressList
                Params = Item.Split(".")
                JsonString &= JsonPair(Params(2), Ini.Obj(Params(0), Params(1), Params(2)))
            Next

            JsonString &= """accounts"":["
            For Each Item In NewAccounts
                ' GetAccountJson leaves each object open, so a status pair and "}," close it here.
                ' Removed accounts never go into UpdateList, so they drop out of the Collect
                ' setting.
                If GetAccountJson(Item.Name, JsonString) Then
                    If Item.Remove Then
                        JsonString &= """status"":""removed""},"
                    Else
                        If Item.Enabled Then
                            JsonString &= """status"":""enabled""},"
                        Else
                            JsonString &= """status"":""disabled""},"
                        End If
                        If Item.Download Then UpdateList &= $"{Item.Name}|"
                    End If
                End If
            Next

            Dim Data As String = ""
            Dim Resp As String = ""
            If GetExpress(JsonReq("update_accounts", TrimList(JsonString) & "]"), Resp, Data) Then
                ' On success the Collect setting becomes the download list without its trailing
                ' "|", for example "eBay - shop1|Amazon - shop2". On failure the account list is
                ' fetched again.
                Ini.Str("Express", "Collect", "") = UpdateList.TrimEnd("|")
                GetExpressAccountList(Data)
            Else
                Msg.Show($"Error updating credentials to the server\n{JsonValue(Data, "errormsg")}")
                GetAccountList()
            End If

        End If
        ' The status is refreshed and a check is run whether or not the update was sent.
        GetSubscriberStatus()
        CheckExpress()

    End Sub
    Friend Sub UpdateCredentials(ByVal Accounts() As String)

        If Status = StatusEnum.Active Then
            Dim JsonString As String = """accounts"":["
            For Each Item In Accounts
                ' GetAccountJson leaves a trailing comma after its last pair; TrimList removes it
                ' before the object is closed.
                If GetAccountJson(Item, JsonString) Then
                    JsonString = TrimList(JsonString) & "},"
                End If
            Next

            Dim Data As String = ""
            Dim Resp As String = ""
            If GetExpress(JsonReq("update_credentials", TrimList(JsonString) & "]"), Resp, Data) Then
                Msg.Show("Current credentials successfully uploaded to Express server")
            Else
                Msg.Show("Error updating credentials to the server\n" & JsonValue(Data, "errormsg"))
            End If
            GetSubscriberStatus()
            CheckExpress()
        End If

    End Sub

    Friend Sub UpdateLuids(ByVal Records() As RecordMod.RecordStruct)

        On Error Resume Next

        WaitWorking()

        ' Maps each trail ID to the Index of its first record, then copies the Luid from each
        ' matching record passed in, all while outside work is held off.
        Dim Index As Integer = 0
        Dim IndexList As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
        For Each Item In ExpressRecs
            If Not IndexList.ContainsKey(Item.TrailID) Then
                IndexList.Add(Item.TrailID, Item.Index)
            End If
        Next
        For Each Item In Records
            If IndexList.ContainsKey(Item.TrailID) Then
                Index = IndexList(Item.TrailID)
                ExpressRecs(Index).Luid = Item.Luid
            End If
        Next
        WriteError("")
        StopWorking()
    End Sub
    Friend Sub UpdateRecords(ByVal Records() As RecordMod.RecordStruct)

        WaitWorking()
        RecordMod.ChangeRecordStatus(ExpressRecs, Records)
        StopWorking()

    End Sub
    Private Sub Upload_Click(sender As Object, e As EventArgs) Handles UploadMen.Click, cmUpload.Click

        If StartAction() = False Then Exit Sub
        QueryUploadDespatch(ShippedRecords())
        FinishAction()

    End Sub
    Private ReadOnly Property ViewCount(ByVal Mode As RecordMod.ViewModeEnum) As Integer
        Get
            ' Val turns the menu count text into a number, so empty text gives 0.
            Return Val(ViewNumber(Mode))
        End Get
    End Property
    Private ReadOnly Property ViewName As String
        Get
            ' The All view is named "Express" in labels.
            Return rView.ViewMode.ToString.Replace("All", "Express")
        End Get
    End Property
    ''' <summary>
    ''' Returns the count text that ShowViewCount writes on each view menu item.
    ''' </summary>
    Private ReadOnly Property ViewNumber(ByVal Mode As RecordMod.ViewModeEnum) As String
        Get
            On Error Resume Next

            Select Case Mode
                Case RecordMod.ViewModeEnum.Ready
                    Return mnReady.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Errors
                    Return mnErrors.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Processing
                    Return mnProcess.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Shipped
                    Return mnShipped.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Updating
                    Return mnUpdating.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.Failed
                    Return mnFailed.ShortcutKeyDisplayString
                Case RecordMod.ViewModeEnum.All
                    Return mnAll.ShortcutKeyDisplayString
            End Select
        End Get
    End Property
    Private Sub WaitWorking()

        ' The timeout is set before each wait, in the units WorkingCls uses.
        WaitWork.TimeOut = 10
        WaitWork.WaitWorking()

    End Sub
End Class
