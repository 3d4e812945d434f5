' Builds and applies despatch updates. Records are split into per-sale UpdateStruct entries, which
' are queued into one ".update" file per channel and seller and into a sync list. Those files are
' later read back so the user can confirm the entries and send them to a sales channel.
' QueueStatusUpdate and RecreateChannelUpdate set the module flags (CanUpdate, Express, Recreate)
' that the Can* checks read, then fill SA, which holds one update file in memory at a time and is
' flushed whenever an update belongs to a different file. DespatchChannel does the reverse: it
' loads a file, asks the user through ConfirmDlg and DespatchDlg, marks finished sales complete
' and removes them from the file. Express and Amazon records can also be sent to the Express queue
' or to an Amazon confirmation file.
Imports GarteFen.Api.Marketplace
Imports GarteFen.Marketplace
Imports System.Net
Imports System.Text

Public Module DespatchMod

  ''' <summary>
  ''' Holds the update file currently open and its entries. File is emptied by StartStatusUpdate and
  ''' RecreateChannelUpdate, so the first ChangeUpdateFile has nothing to write out.
  ''' </summary>
  Private SA As SalesUpdateStruct
  ''' <summary>
  ''' Sync updates collected during one QueueStatusUpdate call; each entry's Index is its position
  ''' in the list.
  ''' </summary>
  Private SY As List(Of UpdateStruct) = New List(Of UpdateStruct)
  ''' <summary>
  ''' These flags are set by StartStatusUpdate or RecreateChannelUpdate before any queuing.
  ''' CanCreateChannelUpdate and CanDespatch read them, so they must be set first.
  ''' </summary>
  Private CanUpdate As Boolean
  Private Express As Boolean
  Private Recreate As Boolean

  ''' <summary>
  ''' A record qualifies only when updates are enabled and CanDespatch allows it. A recreate run
  ''' takes any record at Collected or later, while a normal run takes only records exactly at
  ''' Shipped.
  ''' </summary>
  Private Function CanCreateChannelUpdate(Record As RecordStruct) As Boolean
    Dim Result As Boolean = False

    If CanUpdate Then
      If CanDespatch(Record) Then
        If Recreate Then
          Result = (Record.Status.TrailState >= TrailMod.TrailStateEnum.Collected)
        Else
          Result = (Record.Status.TrailState = TrailMod.TrailStateEnum.Shipped)
        End If
      End If
    End If

    Return Result
  End Function

  ''' <summary>
  ''' Express-flagged records qualify once they reach Collected or any later trail state, whatever
  ''' the module flags say.
  ''' </summary>
  Private Function CanCreateExpressUpdate(Record As RecordStruct) As Boolean
    Dim Result As Boolean = Record.Flags.IsSet(RecordMod.RecordFlagEnum.Express)

    Return Result And (Record.Status.TrailState >= TrailMod.TrailStateEnum.Collected)
  End Function

  ''' <summary>
  ''' Order-flagged records never qualify. When the module's Express flag is set, every other record
  ''' does. Otherwise an Express-flagged record qualifies only if Records_CanDespatch agrees, and
  ''' all other records qualify.
  ''' </summary>
  Private Function CanDespatch(Record As RecordStruct) As Boolean
    If Record.Flags.IsSet(RecordFlagEnum.Order) Then
      Return False
    Else
      If Express Then
        Return True
      Else
        If Record.Flags.IsSet(RecordFlagEnum.Express) Then
          Return Records_CanDespatch(Record)
        Else
          Return True
        End If
      End If
    End If
  End Function

  ''' <summary>
  ''' True only when both the channel and the carrier account contain "Amazon". The
  ''' non-short-circuit And calls Contains on both strings, so both must be set.
  ''' </summary>
  Friend Function CanExcludeAmazon(Record As RecordStruct) As Boolean
    Return Record.Channel.Contains("Amazon") And Record.Carrier.Account.Contains("Amazon")
  End Function

  ''' <summary>
  ''' Keeps SA pointed at the file this update belongs to. When the path changes, the entries held
  ''' so far are written to the old file (skipped while SA.File is empty) and the new file's entries
  ''' are loaded, so later Luid lookups search the right file.
  ''' </summary>
  Private Sub ChangeUpdateFile(Update As UpdateStruct)
    Dim File As String = UpdatePath(Update.Channel, Update.SellerID)

    If (File <> SA.File) Then
      WriteUpdates(SA.File, SA.Updates)
      SA.File = File
      ReadUpdates(SA.File, SA.Updates, False)
    End If
  End Sub

  ''' <summary>
  ''' When tracking upload is unticked, asks for confirmation and ticks the box again on the second
  ''' button, so tracking stays on unless the user confirms turning it off.
  ''' </summary>
  Private Sub CheckUploadTracking(ByRef Checkbox As CheckBox)
    If Not Checkbox.Checked Then
      If (Msg.Show("Tracking numbers will not be uploaded, is that correct?", "", "",
                   ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default,
                   ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button2) Then
        Checkbox.Checked = True
      End If
    End If
  End Sub

  ''' <summary>
  ''' Collects the records that pass CanCreateExpressUpdate, renumbers their Index from 0 and queues
  ''' them on the Express tab. The count message is shown even when nothing qualified and nothing
  ''' was queued.
  ''' </summary>
  Friend Sub CreateExpressUpdate(Records() As RecordStruct)
    Dim DespList As List(Of RecordStruct) = New List(Of RecordStruct)

    For Each Record As RecordStruct In Records
      If CanCreateExpressUpdate(Record) Then
        Record.Index = DespList.Count
        DespList.Add(Record)
      End If
    Next
    If DespList.Count <> 0 Then ExpressTab.QueueDespatchFromRecords(DespList.ToArray)
    Msg.Show(String.Format("Despatch queue was created for {0} records",
                           DespList.Count), "", "", ExtMsgBox.MsgButtons.OKOnly,
             ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  ''' <summary>
  ''' Writes the Amazon records among Records to a shipping confirmation file for upload in Amazon's
  ''' Seller Central, in the export folder (the older options' repair task "Create Amazon despatch
  ''' file"). Tab separated: order-id, order-item-id, quantity, ship-date, carrier-code,
  ''' carrier-name, tracking-number, ship-method; a blank item and quantity confirm the whole order.
  ''' </summary>
  Friend Sub CreateAmazonUpdate(Records() As RecordStruct)
    Dim Lines As New List(Of String) From {
      String.Join(vbTab, "order-id", "order-item-id", "quantity", "ship-date", "carrier-code", "carrier-name", "tracking-number", "ship-method")}

    For Each Record As RecordStruct In Records
      ' If() turns a missing channel into an empty string, so records without a channel are
      ' skipped instead of failing.
      If If(Record.Channel, "").Contains("Amazon") Then
        Dim Carrier As CarrierStruct = Record.Carrier
        ' As the despatch through Amazon's API: Amazon's own carrier code when it knows the
        ' carrier, else "Other" with the carrier's name.
        Dim Code As String = If(AmazonAmendCarrier(Carrier), Carrier.Name, "Other")
        Lines.Add(String.Join(vbTab, Record.SaleID, "", "", Record.Status.ShipDate.ToString("yyyy-MM-dd"),
                              Code, Carrier.Name, Carrier.TrackNo, Carrier.Method))
      End If
    Next
    Dim Path As String = $"{ExportFolder()}amazon despatch.txt"
    ExportText(Path, String.Join(vbCrLf, Lines))
    ' Lines includes the header row, so Lines.Count - 1 is the number of Amazon records written;
    ' for example, 4 lines means 3 records.
    Msg.Show(String.Format("Amazon despatch file was created for {0} records\n{1}",
                           Lines.Count - 1, Path), "", "", ExtMsgBox.MsgButtons.OKOnly,
             ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  ''' <summary>
  ''' Runs one despatch for a channel and seller: loads its .update file, lets the user confirm
  ''' rows, runs the despatch dialog, then marks finished sales complete and strips them from the
  ''' file. Returns True only when at least one sale ends up marked. Update_End runs whenever
  ''' Update_Start succeeded, whatever happens between them.
  ''' </summary>
  Friend Function DespatchChannel(Channel As String, SellerId As String,
                                  Active As DVChannel) As Boolean
    Dim Result As Boolean = False
    Dim UpdateFile As String
    Dim Despatch As DespatchCls = New DespatchCls
    Dim Marked() As UpdateStruct = {}

    Despatch.Channel = Channel
    Despatch.SellerId = SellerId
    Despatch.Url = BrowseTab.ActiveBrowser.Url
    UpdateFile = UpdatePath(Channel, SellerId)
    ReadUpdates(UpdateFile, Despatch.Updates, False)
    If Update_Start(Despatch) Then
      ' SellerId is passed in the Channel position, so the dialog title and messages name the
      ' seller.
      If QueryDespatchChannel(SellerId, Despatch.Updates, Marked, Despatch.NoTracking) Then
        If KeepOrShowDialog(Despatch, Active) Then
          ' After the dialog, updates whose state became Complete are appended to Marked, after
          ' any entries GetConfirmed already placed there.
          MoveToMarked(Despatch.Updates, Marked)
          ' Rewrites the file without the marked sales, so they are not offered again on the next
          ' despatch.
          MergeUpdates(UpdateFile, Marked)
          If Marked.Length <> 0 Then
            MarkCompleted(Marked)
            If Not Despatch.LoggedOut Then
              ' Skipped after a logout, because ShowLoggedOut has already told the user.
              Msg.Show(Plural("{0} sale{1} despatched, the current page will now refresh",
                              Marked.Length, "s"), "", "", ExtMsgBox.MsgButtons.OKOnly,
                       ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk,
                       "Update_Refresh", "")
            End If
            Result = True
          ElseIf Despatch.Updates.Length <> 0 Then
            Msg.Show("No sales were despatched on " & SellerId, "", "",
                     ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default,
                     ExtMsgBox.MsgBeeps.Asterisk, "", "")
          End If
        End If
      End If
      Update_End(Despatch)
    End If

    Return Result
  End Function

  ''' <summary>
  ''' Builds the confirmation table into Html and returns the number of rows written. Only updates
  ''' at Collected or later get a row, so 0 means there is nothing to show. Each row's id is the
  ''' update's Index, which ties a ticked row back to its entry in Updates, and every cell's text is
  ''' HTML-encoded.
  ''' </summary>
  Friend Function GetUpdateView(Updates() As UpdateStruct,
                                ByRef Html As StringBuilder) As Integer
    Dim Result As Integer = 0

    Html.AppendFormat("<table style='width:100%;{0}'><thead id=header><th width=24px>" &
                      "<th width=15% id='Buyer ID'><th width=15% id='Sales ID'><th width=15% " &
                      "id='Record ID'><th width=20% id='Carrier'><th width=20% id='Method'><th " &
                      "width=20% id='Tracking No'><tbody id=rows>", TopMargin)
    For Each Up As UpdateStruct In Updates
      If Up.Status.TrailState >= TrailStateEnum.Collected Then
        Html.AppendFormat("<tr name=selrow id={0}><td style='text-align:center'><input " &
                          "name=check type=checkbox checked=true><td>{1}<td><a " &
                          "href='{2}'>{3}</a><td>{4}<td>{5}<td>{6}<td>{7}",
                          Up.Index, HtmlText(Up.BuyerID), HtmlText(Up.SaleUrl), HtmlText(Up.SaleID),
                          HtmlText(Up.Luid), HtmlText(Up.Carrier.Name), HtmlText(Up.Carrier.Method),
                          HtmlText(Up.Carrier.TrackNo))
        Result += 1
      End If
    Next
    Html.Append("</tbody></table>")

    Return Result
  End Function

  Private Function HtmlText(Value As Object) As String
    Return WebUtility.HtmlEncode(Convert.ToString(Value))
  End Function


  ''' <summary>
  ''' With no updates there is nothing to despatch, so the dialog is skipped and the caller carries
  ''' on as if it had succeeded.
  ''' </summary>
  Private Function KeepOrShowDialog(ByRef Despatch As DespatchCls, Channel As DVChannel) As Boolean
    If Despatch.Updates.Count <> 0 Then
      Return ShowDespatchDlg(Despatch, Channel)
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Builds one record per update carrying its Luid, its trail ID as Guid, its carrier and its
  ''' status with the state forced to Complete. The whole array is then handed to
  ''' RecordTab.MarkAllComplete.
  ''' </summary>
  Private Sub MarkCompleted(Update() As UpdateStruct)
    Dim Index As Integer = 0
    ' Records has the same upper bound as Update, so Index walks both arrays in step.
    Dim Records(UBound(Update)) As RecordStruct

    For Each Up As UpdateStruct In Update
      With Records(Index)
        .Index = Index
        .Luid = Up.Luid
        .Guid = Up.TrailID
        .Carrier = Up.Carrier
        .Status = Up.Status
        .Status.TrailState = TrailStateEnum.Complete
      End With
      Index += 1
    Next
    RecordTab.MarkAllComplete(Records, False)
  End Sub

  ''' <summary>
  ''' Removes despatched sales from an update file. The SaleIDs in Marked are collected first, then
  ''' Marked is reused to hold the file's entries, and only entries with other SaleIDs are kept,
  ''' renumbered and written back.
  ''' </summary>
  Private Sub MergeUpdates(File As String, Marked() As UpdateStruct)
    Dim Ids As HashSet(Of String) = New HashSet(Of String)
    Dim List As List(Of UpdateStruct)
    Dim Result As UpdateStruct()

    For Each Up As UpdateStruct In Marked
      If Not Ids.Contains(Up.SaleID) Then Ids.Add(Up.SaleID)
    Next
    List = New List(Of UpdateStruct)
    ' Ids must be filled before this read, because the read replaces Marked with the file's
    ' contents.
    ReadUpdates(File, Marked, False)
    For Each Up As UpdateStruct In Marked
      If Not Ids.Contains(Up.SaleID) Then
        Up.Index = List.Count
        List.Add(Up)
      End If
    Next
    Result = List.ToArray
    WriteUpdates(File, Result)
  End Sub

  ''' <summary>
  ''' Appends each update in Complete state after Marked's current entries, setting its Index to its
  ''' new position. Marked is first grown to fit all of Updates, then cut back to the part that was
  ''' used.
  ''' </summary>
  Private Sub MoveToMarked(Updates() As UpdateStruct, ByRef Marked() As UpdateStruct)
    Dim Index As Integer = Marked.Length

    Resize(Marked, Marked.Length + Updates.Length, False)
    For Each Up As UpdateStruct In Updates
      If Up.Status.TrailState = TrailStateEnum.Complete Then
        Marked(Index) = Up
        Marked(Index).Index = Index
        Index += 1
      End If
    Next
    Resize(Marked, Index - 1, False)
  End Sub


  ''' <summary>
  ''' Shows the confirmation dialog and returns True only when it is accepted with OK; every other
  ''' path returns False. On OK, the tracking choice is saved to the ini, NoTracking is set and the
  ''' dialog fills Updates and Marked. Marked is emptied when QueryKeepUnselected says so.
  ''' </summary>
  Private Function QueryDespatchChannel(Channel As String, ByRef Updates() As UpdateStruct,
                                        ByRef Marked() As UpdateStruct,
                                        ByRef NoTracking As Boolean) As Boolean
    If Updates.Length <> 0 Then
      Using Dlg As ConfirmDlg = New ConfirmDlg
        Dim Html As StringBuilder = New StringBuilder

        If GetUpdateView(Updates, Html) <> 0 Then
          Dlg.InnerHtml = Html.ToString
          Dlg.Text = "Update shipping details for " & Channel
          Dlg.Caption = "Update shipping details for {0} sales"
          Dlg.chOpt1.Text = "Mark unselected records as complete"
          Dlg.chOpt2.Text = "Upload tracking details to sales channel"
          Dlg.chOpt2.Checked = Ini("Update", "Tracking", True)
          If (Dlg.ShowDialog(MainFrm) = DialogResult.OK) Then
            CheckUploadTracking(Dlg.chOpt2)
            Ini("Update", "Tracking", False) = Dlg.chOpt2.Checked
            NoTracking = Not Dlg.chOpt2.Checked
            Dlg.GetConfirmed(Updates, Marked)
            If QueryKeepUnselected(Marked.Count, Dlg.chOpt1.Checked) Then
              Marked.Clear()
            End If
            Return True
          End If
        End If
      End Using
    Else
      Msg.Show("There are no sales that need despatching on " & Channel, "", "",
               ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default,
               ExtMsgBox.MsgBeeps.Asterisk, "", "")
    End If
  End Function

  ''' <summary>
  ''' Decides whether Marked is discarded. With the option ticked and a non-zero count, the entries
  ''' are kept without asking. Otherwise a non-zero count asks the user and discards on the second
  ''' button, and a count of 0 returns False.
  ''' </summary>
  Private Function QueryKeepUnselected(Count As Integer, Checked As Boolean) As Boolean
    Dim Result As Boolean

    If Count And Checked Then
      Result = False
    ElseIf Count <> 0 Then
      Result = (Msg.Show(String.Format("{0} sales not selected, mark them as completed?", Count),
                         "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default,
                         ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button2)
    End If

    Return Result
  End Function

  ''' <summary>
  ''' True on the first button, meaning the sales already done are kept and the despatch is treated
  ''' as finished.
  ''' </summary>
  Private Function QueryUpdateSuccess() As Boolean
    Return (Msg.Show("Do you want to mark successful records as completed?", "", "",
                     ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default,
                     ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1)
  End Function

  ''' <summary>
  ''' For a qualifying record, passes it through Update_QueueRecord and splits it into per-sale
  ''' updates. Each update is written into the in-memory file it belongs to, replacing an entry with
  ''' the same Luid or adding one at the end. Returns True when the record was queued and False
  ''' otherwise.
  ''' </summary>
  Private Function QueueChannelUpdate(Record As RecordStruct) As Boolean

    If CanCreateChannelUpdate(Record) Then
      Record = Update_QueueRecord(Record)
      Dim Ups() As UpdateStruct = UpdatesFromRecord(Record)
      For Each Up As UpdateStruct In Ups
        Dim Pos As Integer = -1
        ChangeUpdateFile(Up)
        ' Pos is taken from the stored Index, which ReadUpdates and this method keep equal to the
        ' array position.
        For Each Rec In SA.Updates
          If Rec.Luid = Up.Luid Then
            Pos = Rec.Index
            Exit For
          End If
        Next
        If Pos = -1 Then
          ' New entries go after the last one, and Resize makes room before the slot is filled.
          Pos = SA.Updates.Length
          Resize(SA.Updates, Pos, False)
          SA.Updates(Pos).Index = Pos
        End If
        SA.Updates(Pos) = Up
        SA.Updates(Pos).Index = Pos
      Next
      Return True
    End If
  End Function

  ''' <summary>
  ''' Resets the module state, then queues every record for sync and, where allowed, for its channel
  ''' file. The sync list is written in the background afterwards. The last open channel file is
  ''' saved explicitly, because ChangeUpdateFile only writes a file when moving to another one.
  ''' </summary>
  Friend Sub QueueStatusUpdate(Records() As RecordStruct)
    Prg.Caption = "Saving sync data..."
    StartStatusUpdate()
    For Each Rec As RecordStruct In Records
      QueueSyncUpdate(Rec)
      QueueChannelUpdate(Rec)
    Next
    BGWriteSyncUpdate(SY.ToArray)
    SaveChannelUpdate()
  End Sub


  ''' <summary>
  ''' Each record adds one sync entry per combined sale, numbered in the order they are added.
  ''' </summary>
  Private Sub QueueSyncUpdate(Record As RecordStruct)
    Dim Ups() As UpdateStruct = UpdatesFromRecord(Record)

    For Each Up As UpdateStruct In Ups
      Up.Index = SY.Count
      SY.Add(Up)
    Next
  End Sub

  ''' <summary>
  ''' Loads a serialized update array; a missing file or a Nothing result leaves Updates empty. With
  ''' ByLuid, entries are sorted by Luid through SortText and CompareTo. Index is then reset to each
  ''' entry's position, which the other methods rely on.
  ''' </summary>
  Friend Sub ReadUpdates(File As String, ByRef Updates() As UpdateStruct,
                         Optional ByLuid As Boolean = False)
    If FileExists(File) Then
      Updates = ReadSerial(File)
      If Updates Is Nothing Then
        Updates.Clear()
      Else
        If ByLuid Then
          For Index As Integer = 0 To UBound(Updates)
            Updates(Index).SortText = Updates(Index).Luid
          Next
          Array.Sort(Updates)
        End If
        For Index As Integer = 0 To UBound(Updates)
          Updates(Index).Index = Index
        Next
      End If
    Else
      Updates.Clear()
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds update files from the given records regardless of the CompleteAfter option. It forces
  ''' CanUpdate on and Recreate mode, so records at Collected or later qualify, and asks whether
  ''' Express records are included. The reported count is of records queued, not of update lines.
  ''' </summary>
  Friend Sub RecreateChannelUpdate(Records() As RecordStruct)
    Dim Count As Integer

    If Msg.Show("Include Express records in browser despatch?", "", "",
                ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default,
                ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
      Express = True
    Else
      Express = False
    End If
    CanUpdate = True
    Recreate = True
    SA.File = ""
    Count = 0
    For Each Record As RecordStruct In Records
      If QueueChannelUpdate(Record) Then Count += 1
    Next
    SaveChannelUpdate()
    Msg.Show(String.Format("Update files were created for {0} records", Count), "", "",
             ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default,
             ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  ''' <summary>
  ''' Writes only when entries are held; WriteUpdates also skips an empty path.
  ''' </summary>
  Private Sub SaveChannelUpdate()
    If (SA.Updates.Count <> 0) Then WriteUpdates(SA.File, SA.Updates)
  End Sub

  ''' <summary>
  ''' Reopens the despatch dialog until a result ends the loop. Retry moves the updates that are now
  ''' Complete into Marked and opens a new dialog; for example, Retry with 2 completed followed by
  ''' OK leaves 2 entries in Marked. On leaving the loop those entries are appended to
  ''' Despatch.Updates and True is returned. Abort, or Cancel without keeping successes, returns
  ''' False.
  ''' </summary>
  Friend Function ShowDespatchDlg(ByRef Despatch As DespatchCls, Channel As DVChannel) As Boolean
    Dim Marked() As UpdateStruct = {}

    Despatch.LoggedOut = False
    Do
      Using Dlg As DespatchDlg = New DespatchDlg
        Dlg.Text = "Update " & Despatch.Updates.Length & " sales"
        Dlg.Despatch = Despatch
        Dlg.Channel = Channel
        Dlg.DialogResult = DialogResult.None
        Select Case Dlg.ShowDialog
          Case DialogResult.OK
            Exit Do
          Case DialogResult.No
            Msg.Show("Some sales were not marked as despatched.\nPlease try again or report the problem",
                     "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default,
                     ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Do
          Case DialogResult.Cancel
            If QueryUpdateSuccess() Then
              Exit Do
            Else
              Return False
            End If
          Case DialogResult.Abort
            Return False
          Case DialogResult.Ignore
            ShowLoggedOut(Dlg.Despatch.Channel)
            Despatch.LoggedOut = True
            Exit Do
          Case DialogResult.Retry
            MoveToMarked(Dlg.Despatch.Updates, Marked)
        End Select
      End Using
    Loop
    Despatch.Updates.Append(Marked)
    Return True
  End Function

  Private Sub ShowLoggedOut(Channel As String)
    Msg.Show(Channel &
             " has logged out, successful records will be updated." &
             "\nTo update the remainder, please login and update again.",
             Channel & " Has Logged Out", "",
             ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default,
             ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  ''' <summary>
  ''' Normal-run state: channel updates are allowed only when the CompleteAfter option is off,
  ''' Express and Recreate are cleared, and SA and SY start empty.
  ''' </summary>
  Private Sub StartStatusUpdate()
    CanUpdate = Not Ini("Options", "CompleteAfter", False)
    Recreate = False
    Express = False
    SA.File = ""
    SA.Updates.Clear()
    SY.Clear()
  End Sub


  ''' <summary>
  ''' Gives one file per channel and seller: UpdateFolder, then MakeLegal("X - Y") for channel X and
  ''' seller Y, then ".update".
  ''' </summary>
  Private Function UpdatePath(Channel As String, SellerId As String) As String
    Return UpdateFolder & MakeLegal(Channel & " - " & SellerId) & ".update"
  End Function

  ''' <summary>
  ''' A record can carry several combined sales, with its per-sale fields holding bar-separated
  ''' lists. One update is built per Luid entry, taking the matching entry from each list and
  ''' copying the shared fields. On any error, WriteError logs it and execution resumes at the next
  ''' statement.
  ''' </summary>
  Private Function UpdatesFromRecord(Record As RecordStruct) As UpdateStruct()
    On Error GoTo L0

    Dim Ch() As String = Record.Channel.SplitBar
    Dim Id() As String = Record.SaleID.SplitBar
    Dim Ref() As String = Record.SaleAlt.SplitBar
    Dim Alt() As String = Record.SaleRef.SplitBar
    Dim Url() As String = Record.SaleURL.SplitBar
    Dim Api() As String = Record.APIData.SplitBar
    Dim Gid() As String = Record.TrailID.SplitBar
    Dim Luid() As String = Record.Luid.SplitBar
    Dim Upper As Integer = UBound(Luid)
    Dim Updates(Upper) As UpdateStruct

    For Index As Integer = 0 To Upper
      Updates(Index).Channel = Ch(Index)
      Updates(Index).SaleID = Id(Index)
      Updates(Index).SaleAlt = Ref(Index)
      Updates(Index).SaleRef = Alt(Index)
      Updates(Index).SaleUrl = Url(Index)
      Updates(Index).Luid = Luid(Index)
      Updates(Index).APIData = Api(Index)
      Updates(Index).TrailID = Gid(Index)
      Updates(Index).Flags = Record.Flags
      Updates(Index).BuyerID = Record.BuyerID
      Updates(Index).SellerID = Record.SellerID
      Updates(Index).ShipMethod = Record.ShipMethod
      Updates(Index).Status = Record.Status
      Updates(Index).Carrier = Record.Carrier
    Next
    Return Updates

L0:
    WriteError("")
    Resume Next
  End Function

  ''' <summary>
  ''' An empty path is never written.
  ''' </summary>
  Private Sub WriteUpdates(File As String, Updates() As UpdateStruct)
    If (File > "") Then WriteSerial(File, Updates)
  End Sub

#Region " Structures "

  ''' <summary>
  ''' One sale's despatch data as stored in .update files. Index is its array position, and SortText
  ''' is only filled for sorting in ReadUpdates.
  ''' </summary>
  <Serializable> Public Structure UpdateStruct
    Implements IComparable(Of DespatchMod.UpdateStruct)

    Public Index As Integer
    Public Luid As String
    Public Flags As RecordFlagEnum
    Public TrailID As String
    Public SaleID As String
    Public SaleAlt As String
    Public SaleRef As String
    Public SaleUrl As String
    Public APIData As String
    Public Channel As String
    Public SellerID As String
    Public BuyerID As String
    Dim ShipMethod As String
    Public ChangeTo As String
    Public Confirmed As Boolean
    Public ItemRefs As String
    Public Status As StatusStruct
    Public Carrier As CarrierStruct
    Public SortText As String

    Friend Function CompareTo(Other As UpdateStruct) As Integer _
      Implements IComparable(Of DespatchMod.UpdateStruct).CompareTo
      Return Me.SortText.CompareTo(Other.SortText)
    End Function

    ''' <summary>
    ''' Joins the searchable fields with "~" into one string.
    ''' </summary>
    Public ReadOnly Property ToSearch As String
      Get
        Return String.Format("{0}~{1}~{2}~{3}~{4}~{5}~{6}~{7}~{8}~{9}~{10}",
                             SellerID, BuyerID, SaleID, Channel, Luid, TrailID,
                             SaleUrl, APIData, ChangeTo, Status.ToSearch, Carrier.ToSearch)
      End Get
    End Property
  End Structure

  ''' <summary>
  ''' Pairs an update file path with its loaded entries.
  ''' </summary>
  Private Structure SalesUpdateStruct
    Public File As String
    Public Updates() As UpdateStruct
  End Structure
#End Region

End Module
