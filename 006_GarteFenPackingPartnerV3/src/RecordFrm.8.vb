' Drives the record list screen: it renders the filtered records into the embedded browser,
' tallies every view's record and order counts for the menus, and enables toolbar items from the
' current ViewMode and the number of rendered rows. ViewMode, FilterRecs, CheckCount,
' CurrData/ArchData and HoldData are shared by all of these, and ShowViewInfo refreshes them in a
' fixed order: header text, toolbar enabling, counts, check state, menus, then main text. User
' actions are bracketed by StartAction and FinishAction through the Working flag, while the
' timer-driven packing check uses StartBackground on the same flag. The record edits (tags,
' uncombine, unsplit) rewrite CurrData.Records and then go through UpdateAllStatus to save and
' redraw.
Partial Public Class RecordFrm
    Inherits TabForm
    ''' <summary>
    ''' Rebuilds the visible rows only, appending records from FilterRecs until the rendered list is
    ''' taller than the browser. The default Start of -1 keeps the scroll bar position and restores
    ''' the current scroll offset.
    ''' </summary>
    Private Sub ShowFilterRecs(Optional Start As Integer = -1)
        Dim ScrollPos As Integer
        ' Mono's WebBrowser has no engine: with no document there is no list to fill.
        If MSView Is Nothing Then Exit Sub

        ' With an explicit Start, ScrollPos stays 0, so the list is filled and shown from the top.
        If Start = -1 Then
            Start = vsBar.Value
            ScrollPos = HTBody.ScrollTop
        End If

        ' Clearing innerHTML destroys the old row elements, so the active row reference is dropped
        ' with them.
        ActiveRow = Nothing
        MSView.innerHTML = ""
        ' An empty FilterRecs leaves the list blank and the scroll bar's LargeChange untouched.
        If FilterRecs.Length Then
            ' Indexes up to vsBar.Maximum are read straight from FilterRecs, so the scroll bar
            ' maximum must stay within that array.
            For N = Start To vsBar.Maximum
                ' The test runs before each append, so the row that first overflows is still
                ' added. For example, with a 400-pixel browser and ScrollPos 100, filling stops
                ' once the list is taller than 500 pixels.
                If MSView.offsetHeight > wbView.Height + ScrollPos Then Exit For
                AddRowEnd(FilterRecs(N))
            Next

            ' A page click on the scroll bar then moves by exactly the number of rows that fitted.
            vsBar.LargeChange = Count(MSView)
            ' The scroll offset is put back after the rebuild so the view doesn't jump.
            HTBody.ScrollTop = ScrollPos
        End If
    End Sub

    ''' <summary>
    ''' Shows the hint page for the current view when that view has records or Force is set;
    ''' otherwise it blanks the hint browser.
    ''' </summary>
    Public Sub ShowHintPage(Optional Force As Boolean = False)
        If Force OrElse ViewCount(ViewMode) Then
            wbHint.Navigate("Records", ViewMode.ToString)
        Else
            wbHint.Navigate("")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the current record set and opens the view new records land in: Picking when sending
    ''' directly with picking on, Packing when sending directly without it, and Collected otherwise.
    ''' Both the archive and the current records are saved afterwards.
    ''' </summary>
    Friend Sub ShowNewRecords(Records() As RecordMod.RecordStruct)
        txFilter.Text = ""
        CurrData.Records = Records
        SetCollectOrder()
        ' Resetting to None first guarantees that the target view differs from the stored mode.
        ViewMode = RecordMod.ViewModeEnum.None
        If Gbl.SendDirect Then
            If Gbl.Picking Then
                ChangeView(RecordMod.ViewModeEnum.Picking)
            Else
                ChangeView(RecordMod.ViewModeEnum.Packing)
            End If
        Else
            ChangeView(RecordMod.ViewModeEnum.Collected)
        End If
        ArchiveMod.SaveArchiveRecords()
        SaveCurrentRecords()
    End Sub

    ''' <summary>
    ''' Snapshots view counts before the status update and compares them afterwards. Menus whose
    ''' count changed are made bold to flag new activity; TsMenu_ViewChanged clears the bold when
    ''' the view is opened.
    ''' </summary>
    Private Sub ShowPackingChange(Records() As RecordMod.RecordStruct)
        Dim Picking = ViewCount(RecordMod.ViewModeEnum.Packing)
        Dim Packed = ViewCount(RecordMod.ViewModeEnum.Packed)
        Dim Issues = ViewCount(RecordMod.ViewModeEnum.Issues)
        Dim Shipped = ViewCount(RecordMod.ViewModeEnum.Shipped)

        ' With Refresh False, UpdateAllStatus calls FinishAction instead of redrawing the list.
        UpdateAllStatus(Records, False, False)
        ShowViewCount()

        If Not Picking = ViewCount(RecordMod.ViewModeEnum.Packing) Then mnPacking.Font = Visual.BoldFont
        If Not Packed = ViewCount(RecordMod.ViewModeEnum.Packed) Then mnPacked.Font = Visual.BoldFont
        ' NewClientNote is a one-shot flag: Notes is bolded once and the flag is reset so it is
        ' not repeated.
        If ClientSharing.NewClientNote Then
            mnNotes.Font = Visual.BoldFont
            ClientSharing.NewClientNote = False
        End If
        If Not Issues = ViewCount(RecordMod.ViewModeEnum.Issues) Then mnIssues.Font = Visual.BoldFont
        If Not Shipped = ViewCount(RecordMod.ViewModeEnum.Shipped) Then mnShipped.Font = Visual.BoldFont
    End Sub

    ''' <summary>
    ''' Sets picking and packing menu visibility from the global modes. When both modes are off,
    ''' both menus stay visible but disabled.
    ''' </summary>
    Private Sub ShowPackingView()
        If Gbl.Picking And Gbl.Packing Then
            mnPicking.Visible = True
            mnPicking.Enabled = True
            mnPacking.Visible = True
            mnPacking.Enabled = True
        ElseIf Gbl.Picking Then
            mnPicking.Visible = True
            mnPicking.Enabled = True
            mnPacking.Visible = False
        ElseIf Gbl.Packing Then
            mnPacking.Visible = True
            mnPacking.Enabled = True
            mnPicking.Visible = False
        Else
            mnPicking.Visible = True
            mnPicking.Enabled = False
            mnPacking.Visible = True
            mnPacking.Enabled = False
        End If
        ' Packed is shown only when packing is on and OnPacked is off.
        mnPacked.Visible = Gbl.Packing And (Not Gbl.OnPacked)
        mnNotes.Enabled = Gbl.Picking Or Gbl.Packing
        mnIssues.Enabled = Gbl.Picking Or Gbl.Packing
    End Sub

    Private Sub ShowRecordChange()
        txFilter.Text = ""
        ShowChangeView()
    End Sub

    ''' <summary>
    ''' Items before spSearch always stay visible, spSearch and every item after it follow Show, and
    ''' MainFrm.btTools is never touched. Suspending layout avoids a relayout for each item.
    ''' </summary>
    Private Sub ShowSearchToolbar(Show As Boolean)
        With tStrip
            .SuspendLayout()
            Dim Visible As Boolean = True

            For Each Control As Object In tStrip.Items
                If Control Is spSearch Then Visible = Show
                If Not Control Is MainFrm.btTools Then Control.Visible = Visible
            Next
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Enables menus from the rendered row count and ViewMode, relying on the enum order: modes
    ''' below All are the working views, and the Printed and Packed comparisons pick stages before
    ''' or after those points. With no rows only the group enablers run, so individual items keep
    ''' their last state.
    ''' </summary>
    Private Sub ShowToolbarMenus()
        Dim ViewCount = Count(MSView)

        EnablePrintMenu(ViewCount)
        ' The Integer count acts as a Boolean here: any nonzero value is True.
        If ViewCount Then mnMarkPrinted.Enabled = (ViewMode = RecordMod.ViewModeEnum.Collected) Or (ViewMode = RecordMod.ViewModeEnum.Holding)

        ' Integer And Boolean is a bitwise And with True as -1. For example, 5 rows in a working
        ' view give 5 And -1 = 5, which is enabled; in Search it gives 5 And 0 = 0.
        EnablePackMenu(ViewCount And (ViewMode < RecordMod.ViewModeEnum.All))
        If ViewCount And (ViewMode < RecordMod.ViewModeEnum.All) Then
            If Gbl.Picking Or Gbl.Packing Then
                If ViewMode = RecordMod.ViewModeEnum.Printed Then
                    mnPackerSend.Enabled = True
                    mnPackerSend.Text = "Send to Packers"
                ElseIf ViewMode > RecordMod.ViewModeEnum.Printed Then
                    mnPackerSend.Enabled = True
                    mnPackerSend.Text = "Resend to Packers"
                End If
                mnPackerNote.Enabled = ViewMode < RecordMod.ViewModeEnum.Packed
                mnPackingNote.Enabled = (ViewMode > RecordMod.ViewModeEnum.Printed) And (ViewMode < RecordMod.ViewModeEnum.Packed)
                mnPackingStatus.Enabled = (ViewMode > RecordMod.ViewModeEnum.Printed) And (ViewMode < RecordMod.ViewModeEnum.Packed)
            Else
                mnPackerSend.Enabled = False
                mnPackerNote.Enabled = False
            End If
        End If


        EnableShipMenu(ViewCount)
        If ViewCount Then
            ' DemandMenuEnabled is read once and applied to all three demand-related menus.
            Dim Enabled = DemandMenuEnabled
            mnCreateDemand.Enabled = Enabled
            mnCancelDemand.Enabled = Enabled
            mnManifests.Enabled = Enabled
            mnCarrier.Enabled = ViewMode < RecordMod.ViewModeEnum.Packed
            mnImportPDF.Enabled = ViewMode < RecordMod.ViewModeEnum.Packed
            mnAmendCarrier.Enabled = ViewMode < RecordMod.ViewModeEnum.Packed
            ' In Packed, marking as shipped depends on OnPacked; in every other view it is allowed
            ' only in Printed.
            If ViewMode = RecordMod.ViewModeEnum.Packed Then
                mnMarkShipped.Enabled = Not Gbl.OnPacked
                mnScanShipped.Enabled = Not Gbl.OnPacked
            Else
                mnMarkShipped.Enabled = ViewMode = RecordMod.ViewModeEnum.Printed
                mnScanShipped.Enabled = ViewMode = RecordMod.ViewModeEnum.Printed
            End If
        End If
        mnEmail.Enabled = ViewCount

        EnableRecordMenu(ViewCount)
        If ViewCount Then
            mnNote.Enabled = Not ViewMode = RecordMod.ViewModeEnum.Search
            mnTags.Enabled = Not ViewMode = RecordMod.ViewModeEnum.Search
            mnRelease.Enabled = ViewMode = RecordMod.ViewModeEnum.Holding
            mnTransOut.Enabled = Not ViewMode = RecordMod.ViewModeEnum.Search
            mnResend.Enabled = (ViewMode > 2) And (Not ViewMode = RecordMod.ViewModeEnum.Holding)
            mnMarkCompleted.Enabled = ViewMode = RecordMod.ViewModeEnum.Shipped
            mnRemoveRecs.Enabled = True
            ' Export needs filtered records; the count converts to True when nonzero.
            mnExport.Enabled = FilterRecs.Count
            ' In Holding with sections defined, the Hold menu moves records between sections;
            ' otherwise holding is offered only from views ordered before Holding.
            If (ViewMode = RecordMod.ViewModeEnum.Holding) And (mnHold.DropDownItems.Count) Then
                mnHold.Text = "Change Section"
                mnHold.Enabled = True
            Else
                mnHold.Text = "Hold Selected"
                mnHold.Enabled = ViewMode < RecordMod.ViewModeEnum.Holding
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubling '&amp;' makes the label show it literally rather than as a mnemonic marker, so "A
    ''' &amp; B" displays as typed.
    ''' </summary>
    Friend Sub ShowUserMessage(Msg As String)
        LbMarked.Text = Msg.Replace("&", "&&")
    End Sub

    ''' <summary>
    ''' Tallies, in one pass over CurrData.Records, the records and their Combined order totals for
    ''' each view. Held records count only toward Holding and their section, not toward any trail
    ''' state. Every record counts toward Current, and the search count comes from the archive.
    ''' </summary>
    Private Sub ShowViewCount()
        Dim CollectedCount As Integer
        Dim CollectedOrders As Integer
        Dim PrintedCount As Integer
        Dim PrintedOrders As Integer
        Dim ShippedCount As Integer
        Dim ShippedOrders As Integer
        Dim CompletedCount As Integer
        Dim CompletedOrders As Integer
        Dim HoldCount As Integer
        Dim HoldOrders As Integer
        ' Keyed by section menu text, so each hold section name must be unique or Add throws.
        Dim HoldSections As New Dictionary(Of String, HoldingSection.MenuStruct)
        Dim CurrentCount As Integer
        Dim CurrentOrders As Integer
        Dim PickingCount As Integer
        Dim PickingOrders As Integer
        Dim PackingCount As Integer
        Dim PackingOrders As Integer
        Dim PackedCount As Integer
        Dim PackedOrders As Integer
        Dim NoteCount As Integer
        Dim NoteOrders As Integer
        Dim IssueCount As Integer
        Dim IssueOrders As Integer
        Dim SearchOrders As Integer

        ' A string compared as greater than "" is True for any non-empty name.
        If HoldData.ViewName > "" Then
            mnHolding.ToolTipText = HoldData.ViewName
        Else
            mnHolding.ToolTipText = "Holding"
        End If

        'Get hold view names and Initialise view menu count
        For Each Item In cmHolding.Items.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Text <> "Edit Section Names")
            HoldSections.Add(Item.Text, New HoldingSection.MenuStruct With {.Menu = Item})
        Next

        For Each Record In CurrData.Records
            If Record.Status.TrailFlags.IsSet(TrailMod.TrailFlagsEnum.Holding) Then
                ' With no section selected, Holding counts every held record; otherwise it counts
                ' only the viewed section.
                If (HoldData.ViewName = "") Or (HoldData.ViewName = Record.Status.HoldName) Then
                    HoldCount += 1
                    HoldOrders += Record.Combined
                End If
                If Record.Status.HoldName > "" Then
                    ' Records held under a name with no matching menu are left out of the
                    ' per-section counts.
                    If HoldSections.ContainsKey(Record.Status.HoldName) Then
                        Dim Section = HoldSections(Record.Status.HoldName)
                        Section.Count += 1
                        Section.Orders += Record.Combined
                        ' Writing the entry back keeps the updated tallies when the dictionary
                        ' returns a copy.
                        HoldSections(Record.Status.HoldName) = Section
                    End If
                End If
            Else
                Select Case Record.Status.TrailState
                    Case TrailMod.TrailStateEnum.Collected
                        CollectedCount += 1
                        CollectedOrders += Record.Combined
                    Case TrailMod.TrailStateEnum.Printed
                        PrintedCount += 1
                        PrintedOrders += Record.Combined
                        ' Printed records are split further by packing status, and Failed ones are
                        ' counted as Issues.
                        Select Case Record.Status.Packing.Status
                            Case RecordMod.PackingStateEnum.Picking
                                PickingCount += 1
                                PickingOrders += Record.Combined
                            Case RecordMod.PackingStateEnum.Packing
                                PackingCount += 1
                                PackingOrders += Record.Combined
                            Case RecordMod.PackingStateEnum.Packed
                                PackedCount += 1
                                PackedOrders += Record.Combined
                            Case RecordMod.PackingStateEnum.Failed
                                IssueCount += 1
                                IssueOrders += Record.Combined
                        End Select
                        ' A packer note counts toward Notes unless the record already failed,
                        ' which keeps failed records under Issues only.
                        If Record.Status.Packing.FromNote > "" Then
                            If Not Record.Status.Packing.Status = RecordMod.PackingStateEnum.Failed Then
                                NoteCount += 1
                                NoteOrders += Record.Combined
                            End If
                        End If
                    Case TrailMod.TrailStateEnum.Shipped
                        ShippedCount += 1
                        ShippedOrders += Record.Combined
                    Case TrailMod.TrailStateEnum.Complete
                        CompletedCount += 1
                        CompletedOrders += Record.Combined
                End Select
            End If
            ' Current counts every record, held ones included.
            CurrentCount += 1
            CurrentOrders += Record.Combined
        Next

        SetViewMenuCount(mnCollected, CollectedCount, CollectedOrders)
        SetViewMenuCount(mnPrinted, PrintedCount, PrintedOrders)
        SetViewMenuCount(mnShipped, ShippedCount, ShippedOrders)
        SetViewMenuCount(mnCompleted, CompletedCount, CompletedOrders)
        SetViewMenuCount(mnHolding, HoldCount, HoldOrders)
        SetViewMenuCount(mnCurrent, CurrentCount, CurrentOrders)
        SetViewMenuCount(mnPicking, PickingCount, PickingOrders)
        SetViewMenuCount(mnPacking, PackingCount, PackingOrders)
        SetViewMenuCount(mnPacked, PackedCount, PackedOrders)
        SetViewMenuCount(mnNotes, NoteCount, NoteOrders)
        SetViewMenuCount(mnIssues, IssueCount, IssueOrders)

        For Each HoldSection In HoldSections
            ' Shown as records then orders, so 3 records combining 5 orders display "3 (5)".
            HoldSection.Value.Menu.ShortcutKeyDisplayString = $"{HoldSection.Value.Count} ({HoldSection.Value.Orders})"
            HoldSection.Value.Menu.Checked = (HoldSection.Key = HoldData.ViewName)
        Next

        For Each Record In ArchData.Records
            SearchOrders += Record.Combined
        Next
        SetViewMenuCount(mnSearch, ArchData.Records.Length, SearchOrders)

    End Sub

    ''' <summary>
    ''' Builds the header summary, for example "12 records filtered by: red or blue - sorted by Date
    ''' - 3 selected". It then enables the toolbar items and refreshes the counts, check state,
    ''' menus and main text.
    ''' </summary>
    Private Sub ShowViewInfo()
        txSearch.Text = FindText
        Dim Info As String = FilterRecs.Count & " records"
        If (ViewMode = RecordMod.ViewModeEnum.Search) And (FindText > "") Then Info &= " With " & FindText.ToUpper
        ' Selected-only mode replaces the filter description.
        If btCheck.Checked Then
            Info &= " - selected only"
        ElseIf FilterRules.WordList.Count Then
            If btInvert.Checked Then Info &= " Not "
            If BtnFilterAll.Checked Then
                ' WordList is comma-separated, so "red, blue" becomes "red and blue" when all
                ' words must match and "red or blue" otherwise.
                Info &= $" filtered by: {FilterRules.WordList.Replace(", ", " and ")}"
            Else
                Info &= $" filtered by: {FilterRules.WordList.Replace(", ", " or ")}"
            End If
        Else
            Info &= " - unfiltered"
        End If
        If SortedBy > "" Then
            Info &= " - sorted by " & SortedBy
        Else
            Info &= " - unsorted"
        End If
        Info &= " - " & CheckCount & " selected"
        Dim Visib = True
        ' Items before spFilter stay enabled, items after it are enabled only when rows are shown,
        ' and btRecords and btShip are always enabled. The loop stops at spSearch, leaving the
        ' search items alone.
        For Each Control As Object In tStrip.Items
            Select Case CType(Control, ToolStripItem).Name
                Case "spFilter"
                    Visib = Not (Count(MSView) = 0)
                    Continue For
                Case "spSearch"
                    Exit For
                Case "btRecords", "btShip"
                    CType(Control, ToolStripItem).Enabled = True
                    Continue For
            End Select
            CType(Control, ToolStripItem).Enabled = Visib
        Next
        ' The header colour follows the view, giving each view a distinct look.
        tlHeader.BackColor = RecordMod.ViewColor(ViewMode)
        LbInfo.Text = Info
        ShowViewCount()
        ShowCheckState()
        ShowToolbarMenus()
        SetMainText()
    End Sub

    ''' <summary>
    ''' Guards a user action: while Working is set it explains and returns False. Otherwise it
    ''' claims Working, calls DisableFolderSync and starts the progress display. Every True result
    ''' must be followed by FinishAction.
    ''' </summary>
    Friend Function StartAction() As Boolean
        If Working Then
            Msg.Show("Packing Partner is updating records, please try again in a few seconds", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
        Working = True
        FolderSync.DisableFolderSync(False)
        Prg.Start("")
        Return True
    End Function

    ''' <summary>
    ''' The background form of the guard shows no message box and no progress; it claims Working and
    ''' posts the status text.
    ''' </summary>
    Private Function StartBackground(Message As String) As Boolean
        If Working Then Return False
        Working = True
        MainFrm.StatusGlobal = Message
        Return True
    End Function

    Public Sub StartConfirmPrinted(Records As RecordMod.RecordStruct())
        ' The confirm step runs only if the guard succeeds and is always followed by FinishAction
        ' to release Working.
        If StartAction() Then
            ConfirmPrinted(Records, True)
            FinishAction()
        End If
    End Sub

    Public Sub StartConfirmShipped(Records As RecordMod.RecordStruct(), Optional Scan As Boolean = False)
        If StartAction() Then
            ConfirmShipped(Records, Scan)
            FinishAction()
        End If
    End Sub


    ''' <summary>
    ''' Runs the packing-server check only when picking or packing is enabled, and skips it while
    ''' the worker is busy. The timer is disabled while the worker runs, with its interval set to
    ''' 10000 ms; with both modes off, the timer is simply stopped.
    ''' </summary>
    Private Sub StartPackingCheck()
        If Gbl.Picking Or Gbl.Packing Then
            If bgCheck.IsBusy Then Exit Sub
            If StartBackground("Checking packing server...") Then
                tCheck.Interval = 10000
                tCheck.Enabled = False
                bgCheck.RunWorkerAsync()
            End If
        Else
            tCheck.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each tick retries the check; a busy worker or a set Working flag makes the tick do nothing.
    ''' </summary>
    Private Sub tCheck_Tick(sender As Object, e As EventArgs) Handles tCheck.Tick
        StartPackingCheck()
    End Sub

    Private Sub tHint_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbHint.PreviewKeyDown
        ' F5 pressed inside the hint browser still reaches the record reload prompt.
        If e.KeyCode = Keys.F5 Then QueryReloadRecords()
    End Sub

    ''' <summary>
    ''' A Count of 0 or -1 means all filtered records. The selection test compares Record.Index, not
    ''' the position in FilterRecs, so Count 10 checks the filtered records whose Index is 0 to 9.
    ''' CheckCount is then set to Count, or 0 when unchecking.
    ''' </summary>
    Private Sub TickFiltered(Checked As Boolean, Optional Count As Integer = -1)
        Count = If(Count > 0, Count, FilterRecs.Length)
        For Each Record In FilterRecs
            SelectRecord(Record.Index, Checked And (Record.Index < Count))
        Next
        CheckCount = If(Checked, Count, 0)
    End Sub

    ''' <summary>
    ''' Turns the text into a matching rule, then selects exactly the filtered records that match it
    ''' and deselects all others. The count is rebuilt from scratch before the rows and count
    ''' display are refreshed.
    ''' </summary>
    Friend Sub TickMatchedRecords(Text As String)
        Cursor.Current = Cursors.WaitCursor
        Dim MatchRules = ShippingMod.GetRule(Text).Rule
        CheckCount = 0
        For Each Record In FilterRecs
            If Matching.MatchRule(MatchRules, Record) Then
                SelectRecord(Record.Index, True)
                CheckCount += 1
            Else
                SelectRecord(Record.Index, False)
            End If
        Next
        RefreshViewRows()
        ShowCheckCount()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the active element's title up to its first '(', trimmed, so "Order 12 (3 items)"
    ''' gives "Order 12". An empty title gives "".
    ''' </summary>
    Public ReadOnly Property Title As String
        Get
            Dim T = ActiveElm.title
            If T > "" Then
                Return T.Split("("c).First.Trim
            Else
                Return ""
            End If
        End Get
    End Property

    Private Sub ToggleRecordTags(Name As String, Records() As RecordMod.RecordStruct)
        Dim [Set] As Boolean

        ' The direction is decided once from the active record: if it is tagged, the tag is
        ' cleared from every record; otherwise it is set on all. The selection therefore ends up
        ' uniform.
        [Set] = RecordTags.IsTagged(ActiveRecord.Status, Name)
        For Each Record In Records
            If [Set] Then
                ' Records is indexed by each record's Index, so Index must be its position within
                ' the array passed in.
                RecordTags.ClearTag(Records(Record.Index).Status, Name)
            Else
                RecordTags.SetTag(Records(Record.Index).Status, Name)
            End If
        Next
        ' Refresh defaults to True and Clear is False, so this ends with a filter refresh rather
        ' than a full view change.
        UpdateAllStatus(Records, False)
    End Sub

    Private Sub TsMenu_ViewChanged(Item As ToolStripButton) Handles TsMenu.ViewChanged
        ' A button name not listed below leaves NextMode as None.
        Dim NextMode As RecordMod.ViewModeEnum = RecordMod.ViewModeEnum.None

        Select Case Item.Name
            Case "mnCollected"
                NextMode = RecordMod.ViewModeEnum.Collected
            Case "mnPrinted"
                NextMode = RecordMod.ViewModeEnum.Printed
            Case "mnPicking"
                NextMode = RecordMod.ViewModeEnum.Picking
            Case "mnPacking"
                NextMode = RecordMod.ViewModeEnum.Packing
            Case "mnPacked"
                NextMode = RecordMod.ViewModeEnum.Packed
            Case "mnNotes"
                NextMode = RecordMod.ViewModeEnum.Notes
            Case "mnIssues"
                NextMode = RecordMod.ViewModeEnum.Issues
            Case "mnShipped"
                NextMode = RecordMod.ViewModeEnum.Shipped
            Case "mnHolding"
                NextMode = RecordMod.ViewModeEnum.Holding
            Case "mnCompleted"
                NextMode = RecordMod.ViewModeEnum.Completed
            Case "mnCurrent"
                NextMode = RecordMod.ViewModeEnum.All
            Case "mnSearch"
                NextMode = RecordMod.ViewModeEnum.Search
        End Select

        ' A bold item is handled even when its view is already current, so clicking it redraws the
        ' view and clears the change mark.
        If (NextMode <> ViewMode) Or (HoldData.NextName <> HoldData.ViewName) Or Item.Font.Bold Then
            ' Entering or leaving Search swaps data sets. The outgoing view state is saved before
            ' the other set is loaded, so neither overwrites the other.
            If (NextMode = RecordMod.ViewModeEnum.Search) And (Not ViewMode = RecordMod.ViewModeEnum.Search) Then
                GetViewData(CurrData)
                SetViewData(ArchData)
                ShowSearchToolbar(True)
            ElseIf (Not NextMode = RecordMod.ViewModeEnum.Search) And (ViewMode = RecordMod.ViewModeEnum.Search) Then
                GetViewData(ArchData)
                SetViewData(CurrData)
                ShowSearchToolbar(False)
            End If
            ViewMode = NextMode
            ' The pending section name is consumed once and then cleared.
            HoldData.ViewName = HoldData.NextName
            HoldData.NextName = ""
            ' Restores the normal font, removing the bold change mark set by ShowPackingChange.
            Item.Font = Visual.AppFont
            ShowChangeView()
            With tsView
                .SuspendLayout()
                LblView.Text = TsMenu.CheckedItem.ViewText
                LblView.Image = TsMenu.CheckedItem.Image
                .ResumeLayout()
            End With
        End If
    End Sub

    Private Sub tsRule_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsFilters.ItemClicked
        ' Only text-style items on the filter strip act as toggle buttons; other items are
        ' ignored.
        If e.ClickedItem.DisplayStyle = ToolStripItemDisplayStyle.Text Then
            Dim Btn As ToolStripButton = e.ClickedItem.ToButton
            Btn.Checked = Not Btn.Checked
            ShowChangeView()
        End If
    End Sub

    Private Sub tStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemAdded
        tStrip.Refresh()
    End Sub

    Private Sub tStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked
        tStrip.Focus()
    End Sub

    Private Sub txFilter_LostFocus(sender As Object, e As EventArgs) Handles txFilter.LostFocus
        ' The filter text is added to the autocomplete list when the box loses focus.
        AutoAddWord(txFilter.Text, txFilter.AutoCompleteCustomSource)
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        ' The filter is reapplied once typing pauses rather than on every keystroke.
        RefreshFilterView(True)
    End Sub

    Private Sub txFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            QuerySearchArchive()
            ' Marking the key handled stops any further processing of Enter.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the combined active record with the stored originals for each of its Luids, each
    ''' flagged NoCombine. Luids with no stored match are skipped. For example, a record at
    ''' ViewIndex 4 with 3 Luids is replaced by 3 records starting at 4, and later records shift by
    ''' 2.
    ''' </summary>
    Private Sub UncombineActiveRecord()
        Dim Stored() As RecordMod.RecordStruct = RecordMod.ReadStored()
        Dim AtIndex As Integer
        Dim NewRecs() As RecordMod.RecordStruct = {}

        For Each Luid In ActiveRecord.Luids
            For Each Stash In Stored
                If Stash.Luid = Luid Then
                    Stash.Flags.Set(RecordMod.RecordFlagEnum.NoCombine)
                    NewRecs.AddRecord(Stash)
                    Exit For
                End If
            Next
        Next
        ' Despatch status is computed on the restored records before they enter CurrData.
        RecordMod.UpdateDespatchStatus(NewRecs)
        AtIndex = ActiveRecord.ViewIndex
        CurrData.Records.Remove(AtIndex)
        CurrData.Records.Insert(NewRecs, AtIndex)
        ' Positions changed, so view indexes are renumbered for the whole list.
        RecordMod.SetViewIndex(CurrData.Records)
    End Sub

    ''' <summary>
    ''' A split shows as several records sharing a Luid with different ParcelIDs. The other parcels
    ''' are collected first, then the active slot is overwritten with the stored record and the
    ''' collected parcels are removed.
    ''' </summary>
    Private Sub UnSplitActiveRecord()
        Dim SplitIndices() As Integer = {}
        Dim SplitLuid As String = ActiveRecord.Luid
        Dim SplitParcel As Integer = ActiveRecord.Status.ParcelID
        Dim SortIndex As Integer

        For Each Record In CurrData.Records
            ' Indexes are gathered before the overwrite; the active record itself is excluded
            ' because its ParcelID matches.
            If (Not Record.Status.ParcelID = SplitParcel) And (Record.Luid = SplitLuid) Then SplitIndices.Add(Record.Index)
        Next
        SortIndex = ActiveRecord.ViewIndex
        Dim Stored() As RecordMod.RecordStruct = RecordMod.ReadStored()
        For Each Record In Stored
            If Record.Luid = SplitLuid Then
                CurrData.Records(SortIndex) = Record
                RecordMod.UpdateDespatchStatus(RecordMod.ToArray(Record))
                Exit For
            End If
        Next
        ' Removal comes after the overwrite so SortIndex still points at the active record's slot.
        RecordMod.RemoveByIndex(CurrData.Records, SplitIndices, Nothing)
        RecordMod.SetViewIndex(CurrData.Records)
    End Sub

    ''' <summary>
    ''' Waits for running work, updates record and other status, saves, and optionally clears the
    ''' selection. It then redraws, fully when clearing and with a filter refresh otherwise; with
    ''' Refresh False it ends the action instead.
    ''' </summary>
    Friend Sub UpdateAllStatus(Records() As RecordMod.RecordStruct, Clear As Boolean, Optional Refresh As Boolean = True)
        ' On any error the code logs it and resumes at the next statement, so later steps,
        ' WaitUpdate.Clear included, still run.
        On Error GoTo CatchAll

        WaitUpdate.TimeOut = 10
        WaitUpdate.WaitWorking()
        UpdateRecordStatus(Records)
        UpdateOtherStatus(Records)
        SaveCurrentRecords()
        If Clear Then
            ' In Search the archive selection is cleared as well as the current one.
            If ViewMode = RecordMod.ViewModeEnum.Search Then
                RecordMod.ClearSelected(ArchData.Records)
            End If
            RecordMod.ClearSelected(CurrData.Records)
            CheckCount = 0
        End If
        If Refresh Then
            If Clear Then
                ShowChangeView()
            Else
                RefreshFilterView(False)
            End If
        Else
            ' Callers passing Refresh False, such as ShowPackingChange, rely on this to release
            ' Working.
            FinishAction()
        End If
        WaitUpdate.Clear()
        Exit Sub
CatchAll:
        WriteError("")
        Resume Next
    End Sub

End Class
