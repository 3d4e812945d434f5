' Asks the user to confirm record operations through message boxes and dialogs, then runs them:
' changing carriers, creating labels, exporting, reapplying shipping and tagging rules, reloading,
' removing, resending and recombining records. Several of these run only when StartAction returns
' True, and then end with FinishAction. Records pass as RecordStruct arrays taken from
' CurrData.Records or ArchData.Records. Changes go back through UpdateAllStatus,
' SaveCurrentRecords and RefreshFilterView, which redraws the filtered rows. The scrolling and
' sizing code keeps the HTML view rows, HighIndex and vsBar in step with FilterRecs.
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.WindowsAPICodePack.Dialogs

Partial Public Class RecordFrm
    Inherits TabForm

    'INITIALISE
    '**********

    'STATUS GRID VARIABLES
    '*********************

    'DO QUERIES
    '**********
    Private Sub QueryAmendCarrier(ByVal Records() As RecordStruct, ByVal Carrier As CarrierStruct, ByVal Preset As Boolean)
        ' The metrics checkbox is only live when ShowChangeMetrics reports a change, and its
        ' starting state is the stored ChangeMetrics option. Otherwise it is disabled and its text
        ' shows the carrier's metrics as unchanged.
        Using cdlg As New CarrierQueryDlg
            If ShowChangeMetrics(Records, Carrier) Then
                cdlg.chMetrics.Checked = Ini("Options", "ChangeMetrics", False)
                cdlg.chMetrics.Text = String.Format("Change parcel metrics ({0}H {1}W {2}D {3}Kg)", Carrier.Height, Carrier.Width, Carrier.Depth, Carrier.Weight)
            Else
                cdlg.chMetrics.Enabled = False
                cdlg.chMetrics.Text = String.Format("Parcel metrics are unchanged ({0}H {1}W {2}D {3}Kg)", Carrier.Height, Carrier.Width, Carrier.Depth, Carrier.Weight)
            End If
            ' This is a substring test against the combined text, so an Export of either name, or
            ' of any part of either name, takes this branch. The account picker is shown only when
            ' Preset is also True.
            If "2D Label|Royal Mail".Contains(Carrier.Export) Then
                If Preset Then
                    cdlg.cbAccount.Text = Carrier.Account
                    cdlg.cbAccount.Items.AddRange(InvokeReturn("Carrier_AddAccount", Carrier.Export))
                    cdlg.pnAccount.Visible = True
                End If
                cdlg.Text = "Change carrier to Royal Mail"
            Else
                cdlg.Text = String.Format("Change carrier to {0}", Carrier.Account)
            End If
            If cdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The string comparison is True only for non-empty text, so a blank account box
                ' keeps the carrier's existing Account.
                If cdlg.cbAccount.Text > "" Then
                    Carrier.Account = cdlg.cbAccount.Text
                End If
                ' The preference is saved only from an enabled box, so a dialog with unchanged
                ' metrics never overwrites the stored choice.
                If cdlg.chMetrics.Enabled Then
                    Ini("Options", "ChangeMetrics", False) = cdlg.chMetrics.Checked
                End If
                AmendCarrier(Records, Carrier, cdlg.chMetrics.Checked, cdlg.chTrack.Checked)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Button1 is the Yes answer of a YesNo box. No leaves the records untouched.
    ''' </summary>
    Friend Sub QueryApplyLookup()
        If Msg.Show("Apply any changes in the lookup to all unprinted records?", "", "",
                    MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
            ApplyLookupToCurrent()
        End If
    End Sub

    Friend Sub QueryApplyShipping()
        If Msg.Show("Reapply shipping rules to unprinted records?", "", "",
                    MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
            ReapplyShippingRules()
        End If
    End Sub

    Friend Sub QueryApplyTranslation()
        If Msg.Show("Reapply translation to all unprinted records?", "", "",
                    MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
            ApplyConversion()
        End If
    End Sub

    ''' <summary>
    ''' Only the active tab reacts. A non-zero ViewCount counts as True, so a view with records, or
    ''' a search view, just updates the status text. An empty view follows the ChangeView option:
    ''' "Always" switches without asking, "Ask" prompts first, and any other value does nothing.
    ''' </summary>
    Private Sub QueryChangeView()
        If MainFrm.ActiveTab IsNot Me Then
            'not active - do nowt
            Exit Sub
        ElseIf ViewMode = ViewModeEnum.Search OrElse ViewCount(ViewMode) Then
            'view not empty or searching - just update status
            MainFrm.Status(Me) = String.Format("Viewing {0} records", ViewName)
        Else
            'view is empty - reset
            Select Case Ini.Str("Options", "ChangeView", "Ask")
                Case "Always"
                    AutoChangeView()
                Case "Ask"
                    If Msg.Show(String.Format("There are no {0} records, change to next view with records?", ViewName), "", "", MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
                        'change view to next with records
                        AutoChangeView()
                    End If
            End Select
        End If
    End Sub

    Private Sub QueryClearRecordTags(ByVal Records() As RecordStruct)
        If Msg.Show("Clear selected record tags?", "", "", MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
            ClearRecordTags(Records)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the label dialog's ShowCreateLabel succeeds and creation has started.
    ''' It returns False when no record needs a label, when StartAction fails, or when the dialog is
    ''' declined. Carrier_BeforeQueryDemand runs on the records before the dialog receives them.
    ''' </summary>
    Private Function QueryCreateLabels(ByVal Records() As RecordStruct) As Boolean
        If CheckCarrierLabels(Records) Then
            'check and start carrier action
            If StartAction() Then
                Using ldlg As New DemandLabelDlg
                    Carrier_BeforeQueryDemand(Records)
                    ldlg.Records = Records
                    If ldlg.ShowCreateLabel Then
                        DemandLabel.StartCreateLabels(ldlg.Records)
                        QueryCreateLabels = True
                    End If
                End Using
                ' This is reached only after a successful StartAction, so each start is paired
                ' with one finish.
                FinishAction()
            End If
        Else
            Msg.Show("There are no records that require labels", "", "", MsgButtons.OKOnly, beep:=MsgBeeps.Asterisk)
            Return False
        End If
    End Function

    ''' <summary>
    ''' GetShippingList fills the dialog's HTML and returns False when no selected record is ready.
    ''' In that case a message is shown instead of the dialog. On OK, the records and EnumCarrier go
    ''' to GetConfirmed before ExportCarrier receives them with the chosen date index.
    ''' </summary>
    Private Sub QueryExportCarrier(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using cdlg As New ConfirmDlg
                If GetShippingList(Records, "", True, False, cdlg.InnerHtml) Then
                    cdlg.Text = "Export Records for Carriers"
                    cdlg.Caption = "Export {0} records for carriers"
                    ' A click in the dialog's document is routed to AmendCarrierClick, so the
                    ' carrier can be changed from inside the confirmation list.
                    cdlg.DocumentClick = AddressOf AmendCarrierClick
                    ShowShippingDate(cdlg)
                    If cdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        cdlg.GetConfirmed(Records, Nothing, AddressOf EnumCarrier)
                        ExportCarrier(Records, cdlg.BoxDate.SelectedIndex)
                    End If
                Else
                    Msg.Show("There are no selected records ready to export for a carrier", "", "", MsgButtons.OKOnly, beep:=MsgBeeps.Asterisk)
                End If
            End Using
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' A True argument skips the prompt. In either case the final answer is stored in the Express
    ''' Tracking option before it is returned.
    ''' </summary>
    Private Function QueryIncludeTracking(ByVal Tracking As Boolean) As Boolean
        If Not Tracking Then
            Tracking = Msg.Show("Include tracking details with auto despatch?", "", "", MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1
        End If
        Ini("Express", "Tracking", False) = Tracking
        Return Tracking
    End Function

    ''' <summary>
    ''' F5 in PreviewKeyDown also reaches this method. After the reload, focus goes back to the view
    ''' document.
    ''' </summary>
    Private Sub QueryReloadRecords()
        If Msg.Show("Reload current view from local file?", "", "",
                    MsgButtons.YesNo, beep:=MsgBeeps.Asterisk) = MsgResult.Button1 Then
            If StartAction() Then
                ReloadRecords()
                Me.wbView.Document.Focus()
                FinishAction()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When a search already has results, Yes calls SearchArchive(True) and No calls
    ''' SearchArchive(False). Cancel does nothing. With no results, SearchArchive(True) runs without
    ''' a prompt.
    ''' </summary>
    Private Sub QuerySearchArchive()
        If ArchData.Records.Count Then
            'there are already search results
            Select Case Msg.Show("Clear existing search?", "", "", MsgButtons.YesNoCancel, beep:=MsgBeeps.Asterisk)
                Case MsgResult.Button1
                    SearchArchive(True)

                Case MsgResult.Button2
                    SearchArchive(False)

            End Select
        Else
            SearchArchive(True)
        End If
    End Sub

    ''' <summary>
    ''' Queues the image of every item on every current record, refreshes the rows and then starts
    ''' the background queue processing. The global status text is cleared when this finishes.
    ''' </summary>
    Friend Sub QueueProductImages()
        MainFrm.StatusGlobal = "Queueing item images..."
        For Each rec As RecordStruct In CurrData.Records
            For Each itm As ItemStruct In rec.Invoice.Items
                QueueImage(itm.Image)
            Next
        Next
        RefreshViewRows()
        BGProcessImageQueue()
        MainFrm.StatusGlobal = ""
    End Sub

    ''' <summary>
    ''' Only records below the Printed state are considered. A user-flagged record whose MatchID is
    ''' not in Matches needs confirmation before its carrier is overwritten. Every other record that
    ''' AddShippingToList accepts is updated directly.
    ''' </summary>
    Private Sub ReapplyShippingRules(ByVal ParamArray Matches() As String)
        Dim despList(-1), noDespList(-1) As RecordStruct
        Dim despCarrier(-1) As CarrierStruct

        'loop through records below 'Printed' state
        For Each rec As RecordStruct In GetRecords(CurrData.Records, TrailStateEnum.Printed, False)
            ' The carrier is read before AddShippingToList runs, so despCarrier holds the carrier
            ' as it was before the rules were applied.
            Dim despCarr As CarrierStruct = rec.Carrier
            Dim despOver As Boolean = False

            'set flag to over-ride any user changes if not in matches
            If Not Matches.Contains(rec.MatchID) Then
                despOver = rec.Flags.IsSet(RecordFlagEnum.User)
            End If

            If AddShippingToList(rec) Then
                'add record to a list
                If despOver Then
                    'add record & existing carrier to despatch list
                    rec.Index = despList.Count
                    ' Index is set to the record's position in despList, which keeps despList and
                    ' despCarrier aligned entry for entry for GetCarrierChangeList.
                    despList.Add(rec)
                    despCarrier.Add(despCarr)
                Else
                    'add record to no-despatch list
                    rec.Index = noDespList.Count
                    noDespList.Add(rec)
                End If
            End If
        Next

        If despList.Count Then
            Using cdlg As New ConfirmDlg
                GetCarrierChangeList(despList, despCarrier, cdlg.InnerHtml)
                cdlg.Text = "Overwrite user carrier details"
                cdlg.Caption = "Overwrite {0} user carrier details with shipping rules"
                ' Nothing is ticked by default, so the user must choose each override.
                cdlg.cbAll.Checked = False
                If cdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    'add records to overwrite list
                    cdlg.GetConfirmed(despList, Nothing, Nothing)
                    ' Records confirmed in the dialog join the direct-update list.
                    noDespList.Append(despList)
                Else
                    ' Cancelling clears the whole list. No record is updated then, whether
                    ' user-flagged or not.
                    noDespList.Clear()
                End If
            End Using
        End If

        If noDespList.Count Then
            'update status of records to despatch (basically to change status despatched to not despatched)
            UpdateAllStatus(noDespList, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Collects records below Printed that AddTaggingToList accepts, then updates their status in
    ''' one call. When nothing is accepted, no update runs.
    ''' </summary>
    Private Sub ReapplyTaggingRules()
        Dim taggedList(-1) As RecordStruct

        'loop through records below 'Printed' state
        For Each rec As RecordStruct In GetRecords(CurrData.Records, TrailStateEnum.Printed, False)

            If AddTaggingToList(rec) Then
                'add record to list
                taggedList.Add(rec)
            End If
        Next

        If taggedList.Count Then
            'update status of records to despatch (basically to change status despatched to not despatched)
            UpdateAllStatus(taggedList, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Records whose CombineHash matches the active record's hash belong together. The entry with
    ''' the same MatchID supplies the active record's position, and every other match is merged into
    ''' it. For example, the active sale plus two matches gives combIndex.Count = 2 and the group
    ''' text "3 Sales Combined".
    ''' </summary>
    Private Sub RecombineActiveRecord()
        Dim retRec As RecordStruct = ActiveRecord
        Dim findHash As String = CombineHash(retRec, True)
        Dim combIndex As New List(Of Integer)

        'find other records with combine hash
        For Each rec As RecordStruct In CurrData.Records
            If CombineHash(rec, True) = findHash Then
                If retRec.MatchID = rec.MatchID Then
                    'same match id - set current index
                    retRec.Index = rec.Index

                Else
                    'different match id - combine with current record
                    CombineRecord(retRec, rec)
                    combIndex.Add(rec.Index)
                End If
            End If
        Next
        If combIndex.Count Then
            'update current record
            retRec.Flags.UnSet(RecordFlagEnum.NoCombine)
            retRec.GroupText = (combIndex.Count + 1) & " Sales Combined"
            retRec.Status.Despatch = "Combined Despatch"
            retRec.Status.Combined.SaleID = retRec.SaleID
            retRec.Status.Combined.SaleURL = retRec.SaleURL
            ' The merged record is written back at its own index before the others are removed,
            ' while the indexes still refer to the unchanged list.
            CurrData.Records(retRec.Index) = retRec

            'remove other sales
            CurrData.Records.RemoveByIndex(combIndex.ToArray, Nothing)

            'update status
            UpdateDespatchStatus(RecordMod.ToArray(retRec))
        Else
            Msg.Show("Could not find original records to recombine", "", "", MsgButtons.OKOnly, beep:=MsgBeeps.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Closing is refused while bgCheck or FileAsync is still busy.
    ''' </summary>
    Private Sub RecordFrm_CanClose(ByRef IsBusy As Boolean) Handles Me.CanClose
        IsBusy = bgCheck.IsBusy Or FileAsync.IsBusy
    End Sub

    Private Sub RecordFrm_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        Select Case e.KeyCode
            Case Keys.F5
                QueryReloadRecords()
        End Select
    End Sub

    ''' <summary>
    ''' Returns the records from GetRecords whose MatchID is in MatchIds. Each record's Index is
    ''' renumbered to its position in the result, so the first match has Index 0.
    ''' </summary>
    Public ReadOnly Property RecordsByMatchId(ByVal Below As TrailStateEnum, ByVal MatchIds() As String) As RecordStruct()
        Get
            Dim retRecords As New List(Of RecordStruct)

            For Each rec As RecordStruct In GetRecords(CurrData.Records, Below, True)
                If MatchIds.Contains(rec.MatchID) Then
                    rec.Index = retRecords.Count
                    retRecords.Add(rec)
                End If
            Next
            Return retRecords.ToArray.Cloned
        End Get
    End Property

    ''' <summary>
    ''' FromTop resets the scroll and shows rows from 0. Otherwise -1 keeps the current scroll and
    ''' selection. FinishAction always runs at the end.
    ''' </summary>
    Private Sub RefreshFilterView(ByVal FromTop As Boolean)
        GetFilterRecs()
        If FromTop Then
            'move to top
            ResetScroll()
            ShowFilterRecs(0)
        Else
            'don't move scroll or selected record
            ShowFilterRecs(-1)
        End If
        ShowViewInfo()
        FinishAction()
    End Sub

    ''' <summary>
    ''' Row ids are indexes into FilterRecs. Replacing outerHTML swaps each row element for a new
    ''' one, so a second pass finds the row with id HighIndex again before it is marked active.
    ''' </summary>
    Private Sub RefreshViewRows()
        'refresh existing rows (no need to re-setup navigation)
        ' Mono's WebBrowser has no engine: with no document there are no rows to refresh.
        If MSView Is Nothing Then FinishAction() : Exit Sub
        For Each mshRow As mshtml.IHTMLElement In MSView.children
            'ignore properties have changed, just update html
            mshRow.outerHTML = RowHtml(FilterRecs(ToInt(mshRow.id)))
        Next
        'find and set active row
        For Each mshRow As mshtml.IHTMLElement In MSView.children
            If mshRow.id = HighIndex Then
                SetActiveRow(mshRow)
                Exit For
            End If
        Next
        FinishAction()
    End Sub

    ''' <summary>
    ''' Clears the Holding trail flag and pushes the change through UpdateAllStatus. This happens
    ''' only when StartAction succeeds.
    ''' </summary>
    Private Sub ReleaseActiveRecord()
        If StartAction() Then
            Dim rec As RecordStruct = ActiveRecord

            rec.Status.TrailFlags.UnSet(TrailFlagsEnum.Holding)
            Prg.Caption = "Releasing record..."
            UpdateAllStatus(rec.ToArray, True, True)
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Reads the archive file and rebuilds its order queues. The display is refreshed only in
    ''' Search view, the view that shows archive records.
    ''' </summary>
    Friend Sub ReloadArchive()
        ReadRecords(ArchFile, ArchData.Records)
        CreateOrderQueues(ArchData.Records)
        If ViewMode = ViewModeEnum.Search Then ShowRecordChange()
    End Sub

    ''' <summary>
    ''' The ViewMode &lt;= NextView test relies on the enum order: only the views up to NextView
    ''' show current records and are refreshed.
    ''' </summary>
    Friend Sub ReloadCurrent()
        ReadRecords(CurrFile, CurrData.Records)
        CreateOrderQueues(CurrData.Records)
        If ViewMode <= ViewModeEnum.NextView Then ShowRecordChange()
    End Sub

    ''' <summary>
    ''' RecoverSafeFile runs on the file that matches the view before it is reread.
    ''' </summary>
    Friend Sub ReloadRecords()
        If ViewMode = ViewModeEnum.Search Then
            RecoverSafeFile(ArchFile)
            ReloadArchive()
        Else
            RecoverSafeFile(CurrFile)
            ReloadCurrent()
        End If
    End Sub

    ''' <summary>
    ''' Removes by MatchID and recomputes the view indexes, then saves. The view is refreshed
    ''' without moving the scroll position.
    ''' </summary>
    Friend Sub RemoveFromCurrent(ByVal Records() As RecordStruct)
        CurrData.Records.RemoveByMatch(MatchIndex(Records).Keys.ToArray)
        CurrData.Records.SetViewIndex()
        SaveCurrentRecords()
        'refresh view
        RefreshFilterView(False)
    End Sub

    ''' <summary>
    ''' Gathers the Luids and TrailIDs of the records and clears their labels. It then removes the
    ''' records from current, and optionally from the archive and trail and from Express, and queues
    ''' matching file deletions. Any error is logged by WriteError, and Resume Next carries on with
    ''' the next statement.
    ''' </summary>
    Private Sub RemoveRecords(ByVal Records() As RecordStruct, ByVal FromArchive As Boolean, ByVal FromExpress As Boolean)
        On Error GoTo ErrorHandler

        Dim luidList As New List(Of String)
        Dim splitList As New List(Of String)
        Dim trailList As New List(Of String)

        'get luids for current records
        For Each rec As RecordStruct In Records
            luidList.AddRange(rec.Luids)
            ' A ParcelID above zero marks a record as split or combined, and these records trigger
            ' the prompt below.
            If rec.Status.ParcelID > 0 Then
                'add split and combined records to list for checking
                splitList.Add(rec.MatchID)
            End If
            trailList.AddRange(rec.TrailIDs)

            'clear carrier label
            ClearCarrierLabel(rec)
            ClearStoredLabel(rec)
        Next

        If splitList.Count Then
            ' Split parts share the Luid, so Button1 (Yes) removes the other parts too; Button2 (No)
            ' removes only the chosen records, by MatchID, which tells the parts apart.
            Select Case Msg.Show(String.Format("You are removing {0} split despatch{1}\nRemove other parts of the split record?",
                                               splitList.Count, Plural(splitList.Count, "es")), "Remove split records", "",
                                 MsgButtons.YesNo,
                                 beep:=MsgBeeps.Asterisk)
                Case MsgResult.Button1
                    'remove all parts of split records
                    CurrData.Records.RemoveByLuid(luidList.ToArray)

                Case MsgResult.Button2
                    'remove the chosen records only
                    CurrData.Records.RemoveByMatch(MatchIndex(Records).Keys.ToArray)

            End Select
        Else
            CurrData.Records.RemoveByLuid(luidList.ToArray)
        End If
        ' View indexes are recomputed after either kind of removal so they match the shortened
        ' list.
        CurrData.Records.SetViewIndex()

        ' The delete flags are summed. With both options True, the result is Current + Archive +
        ' Express.
        Dim delSync As FolderSync.DeleteEnum = FolderSync.DeleteEnum.Current

        If FromArchive Then
            'remove from archive
            ArchiveMod.RemoveFromArchive(luidList.ToArray)

            'remove from trail
            RemoveFromTrail(trailList.ToArray)
            delSync += FolderSync.DeleteEnum.Archive
        Else
            'update status on all records
            UpdateArchiveStatus(Records)
        End If

        If FromExpress Then
            'remove records from express
            ExpressTab.RemoveRecords(luidList.ToArray)
            delSync += FolderSync.DeleteEnum.Express
        Else
            'update status on all records
            UpdateExpressStatus(Records)
        End If

        'sync delete files
        BGWriteSyncRemove(luidList.ToArray, trailList.ToArray, delSync)

        'if in current view
        SaveCurrentRecords()

        'refresh view
        RefreshFilterView(False)
        Exit Sub

ErrorHandler:
        ' Logs the error and resumes at the statement after the failing one, so the remaining
        ' steps still run.
        WriteError("")
        Resume Next

    End Sub

    ''' <summary>
    ''' The Static lastRemove lets the pass run once per distinct cut-off date, which is today minus
    ''' Gbl.KeepRecent days. Records to keep are compacted in place. For example, with records A
    ''' (keep), B (drop) and C (keep), A stays at 0 and C moves to 1, currIndex ends at 1, and the
    ''' list is resized from UBound 2.
    ''' </summary>
    Private Sub RemoveShippedRecords()
        Static lastRemove As Date
        Dim removeDate As Date = Today.AddDays(-Gbl.KeepRecent)

        If lastRemove <> removeDate Then
            Dim currIndex As Integer = -1
            Dim archList As New List(Of RecordStruct)
            Dim noteList As New List(Of String)

            'loop through current records
            For Each rec As RecordStruct In CurrData.Records
                If rec.CanKeepShipped(removeDate) Then
                    currIndex += 1
                    rec.Index = currIndex
                    rec.ViewIndex = currIndex
                    CurrData.Records(currIndex) = rec
                    If rec.IsCombined Or rec.IsSplit Then
                        'add notes from removed records
                        noteList.AddRange(rec.Luids)
                    End If
                ElseIf rec.Carrier.LabelCount Then
                    'remove carrier label path
                    rec.Carrier.Label = "_"
                    rec.Carrier.Document = "_"
                    rec.Index = archList.Count
                    archList.Add(rec)
                End If
            Next
            ' Any dropped record leaves currIndex below UBound, so the archive update inside this
            ' block still covers every entry in archList.
            If currIndex < CurrData.Records.UBound Then
                'resize current records
                CurrData.Records.Resize(currIndex, False)

                If archList.Count Then
                    'update status of archive records with removed label path
                    UpdateArchiveStatus(archList.ToArray)
                End If
            End If

            'copy notes from removed records
            CheckStoredRecords(noteList.ToArray)
            lastRemove = removeDate
        End If
    End Sub

    ''' <summary>
    ''' In Search view, the records are merged into the current records and the merge's count
    ''' decides whether anything moved. In other views, every record counts. When the count is above
    ''' zero, the records' status is updated and the view changes to Collected.
    ''' </summary>
    Private Sub ResendRecords(ByVal Records() As RecordStruct)
        Dim moveCount As Integer = Records.Count
        If ViewMode = ViewModeEnum.Search Then
            Dim mergeRecs() As RecordStruct = Records
            moveCount = MergeCurrentRecords(mergeRecs)
            CurrData.Records = mergeRecs
        End If
        If moveCount Then
            'update status
            UpdateAllStatus(Records, True, False)
            ChangeView(ViewModeEnum.Collected)
            ShowUserMessage(String.Format("{0} records moved to collected", moveCount))
        End If
    End Sub

    ''' <summary>
    ''' Selects the first filtered record and rewinds the scroll bar. With no filtered records,
    ''' HighIndex becomes -1 and the bar is disabled.
    ''' </summary>
    Private Sub ResetScroll()
        If FilterRecs.Length Then
            HighIndex = FilterRecs.First.Index
            vsBar.Enabled = True
            vsBar.Value = 0
        Else
            HighIndex = -1
            vsBar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' bottomMark is the visible height plus the scroll offset. Rows are added after the last row's
    ''' id until they pass it, or trimmed from the end only while the remaining rows still reach it.
    ''' For example, with height 900, mark 700 and 150-pixel rows, one row is removed because 750 is
    ''' at least 700, then trimming stops because 600 is below 700.
    ''' </summary>
    Private Sub ResizeView()
        'check view size and scroll position
        Dim bottomMark As Integer = wbView.Height + HTBody.ScrollTop

        If MSView.offsetHeight < bottomMark Then
            'view height is less than expected bottom of screen
            For idx As Integer = ToInt(LastChild(MSView).id) + 1 To vsBar.Maximum
                'add any rows which fit
                If MSView.offsetHeight > bottomMark Then Exit For
                AddRowEnd(FilterRecs(idx))
            Next

        ElseIf MSView.offsetHeight > bottomMark Then
            'if view height is greater than bottom - remove last node until it fits
            Do
                'If only remove last child, and last child offset is greater than screen
                'height, screen can't be filled correctly
                If MSView.offsetHeight - LastChild(MSView).offsetHeight < bottomMark Then
                    Exit Do
                Else
                    ' Trimming stops before the view would drop below the mark, so the screen
                    ' stays filled even when the last row is tall.
                    RemoveNode(LastChild(MSView), True)
                End If
            Loop
        End If

        'set scroll bar movement to 'page' movement - visible rows
        vsBar.LargeChange = MSView.Count
    End Sub

End Class
