Imports mshtml

''' <summary>
''' The members of the older record screen that its files call and no file holds, written after
''' the current record screen (RecordFrm), and the handlers of its listed events.
''' </summary>
Partial Public Class IRecordFrm
    Inherits HForm

    ''' <summary>One time for every record's age in a sort.</summary>
    Private SortTime As Date

#Region "Records"
    ''' <summary>
    ''' The record of the highlighted row (HighIndex is its FilterRecs index), or an empty record
    ''' when no row is highlighted.
    ''' </summary>
    Public ReadOnly Property ActiveRecord As RecordStruct
        Get
            If HighIndex >= 0 AndAlso HighIndex < FilterRecs.Length Then Return FilterRecs(HighIndex)
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The records a command works on: the ticked ones; with none ticked, the active record when
    ''' Active, else every record the view shows. Index is the position in the result.
    ''' </summary>
    Default Public ReadOnly Property Items(Active As Boolean) As RecordStruct()
        Get
            Dim Records As RecordStruct() = SelectedRecords
            If Records.Length Then Return Records
            If Active Then
                If HighIndex >= 0 AndAlso HighIndex < FilterRecs.Length Then Return RecordMod.ToArray(ActiveRecord)
                Return {}
            End If
            Return FilteredRecords
        End Get
    End Property

    ''' <summary>The tooltip of the element clicked last ("Delivery address" …), or "".</summary>
    Private Function ActiveTitle() As String
        If ActiveElm Is Nothing Then Return ""
        Return If(ActiveElm.title, "")
    End Function

    ''' <summary>
    ''' True when Rec stays in the view: with "Ticked" the ticked records, else those the text
    ''' filter finds, turned round by btInvert.
    ''' </summary>
    Private Function AddFiltered(Rec As RecordStruct) As Boolean
        If btCheck.Checked Then Return Rec.Selected
        Return RecordViewMod.FilterRecord(Rec, Filters) Xor btInvert.Checked
    End Function

    ''' <summary>Contact and carrier details are amended before printing only.</summary>
    Private Function CanAmendDetails() As Boolean
        Return ViewMode = ViewModeEnum.Collected
    End Function

    ''' <summary>Shift extends the tick from the last ticked row to this one.</summary>
    Private Function CanExtend(Index As Integer) As Boolean
        Return My.Computer.Keyboard.ShiftKeyDown And Not ExtIndex = Index
    End Function

    ''' <summary>
    ''' True when records of this view may be marked MinState: views before it, Holding and all
    ''' current records.
    ''' </summary>
    Private Function CanMark(MinState As ViewModeEnum) As Boolean
        Return ViewMode < MinState Or ViewMode = ViewModeEnum.Holding Or ViewMode = ViewModeEnum.All
    End Function

    ''' <summary>True when a record of the view is ticked.</summary>
    Private Function CheckSelected() As Boolean
        Return FilterRecs.Any(Function(Rec) Rec.Selected)
    End Function

    Friend Function EnumReprint(ByRef Record As RecordStruct, Row As HTMLTableRow) As Boolean
        ResetStatus(Record.Status, ViewMode = ViewModeEnum.Archive)
        Record.Carrier.Saved = False
        Return Nothing
    End Function

    ''' <summary>EnumReprint, and a new label: the count raised, label and track number cleared.</summary>
    Friend Function EnumResend(ByRef Record As RecordStruct, Row As HTMLTableRow) As Boolean
        EnumReprint(Record, Row)
        ' Each resend raises the count; label and track number are cleared so new ones are made.
        Record.Status.SendCount += 1
        Record.Carrier.Label = ""
        Record.Carrier.TrackNo = ""
        LookupMod.AddLookupToRecord(Record, True)
        Return Nothing
    End Function

    ''' <summary>
    ''' Drops the shipped records older than the recent days that are kept (KeepShipped).
    ''' </summary>
    Private Sub RemoveOldRecords()
        Dim Keep As Date = Today.AddDays(-Gbl.KeepRecent)
        CurrData.Records = CurrData.Records.Where(Function(Rec) KeepShipped(Rec, Keep)).ToArray
        RecordMod.SetViewIndex(CurrData.Records)
    End Sub

    Private Sub RemoveRecords(Records() As RecordStruct, FromArchive As Boolean, FromExpress As Boolean)
        Dim Luids As String() = Records.SelectMany(Function(Rec) Rec.Luids).ToArray
        For Each Rec As RecordStruct In Records
            ClearCarrierLabel(Rec)
        Next
        CurrData.Records.RemoveByLuid(Luids)
        CurrData.Records.SetViewIndex()
        If FromArchive Then ArchiveMod.RemoveFromArchive(Luids)
        If FromExpress Then ExpressTab.RemoveRecords(Luids)
        SaveCurrentRecords()
        ShowRecordUpdate()
    End Sub

    ''' <summary>
    ''' Records reset to collected go back to the current records (from the archive view they are
    ''' merged in) and the view changes to Collected.
    ''' </summary>
    Private Sub ResendRecords(Records() As RecordStruct)
        If ViewMode = ViewModeEnum.Archive Then MergeWithCurrent(Records)
        UpdateAllStatus(Records, True, False)
        ChangeView(ViewModeEnum.Collected)
    End Sub

    Private Sub TickFiltered(Checked As Boolean, Optional Count As Integer = -1)
        ' A Count of 0 or below means the whole filtered list.
        Count = If(Count > 0, Count, FilterRecs.Length)
        For Each Record In FilterRecs
            SelectRecord(Record.Index, Checked And (Record.Index < Count))
        Next
        CheckCount = If(Checked, Math.Min(Count, FilterRecs.Length), 0)
    End Sub

    ''' <summary>
    ''' Passes the status of changed records to the current, search and archive records, saves
    ''' and shows them; Clear also clears the ticks.
    ''' </summary>
    Friend Sub UpdateAllStatus(Records() As RecordStruct, Clear As Boolean, Optional Refresh As Boolean = True)
        On Error Resume Next
        WaitUpdating()
        UpdateCurrentStatus(CurrData.Records, Records)
        UpdateOriginalStatus(ArchData.Records, Records)
        UpdateArchiveStatus(Records)
        SaveCurrentRecords()
        If Clear Then
            RecordMod.ClearSelected(ArchData.Records)
            RecordMod.ClearSelected(CurrData.Records)
            CheckCount = 0
        End If
        If Refresh Then ShowRecordUpdate() Else FinishAction()
        WaitWork.Clear()
    End Sub

    ''' <summary>Waits (up to 10 seconds) while the records are being written.</summary>
    Private Sub WaitUpdating()
        WaitWork.TimeOut = 10
        WaitWork.WaitWorking()
    End Sub
#End Region

#Region "Actions"
    ''' <summary>
    ''' Starts an action on the records: the form is disabled until FinishAction; with Progress the
    ''' progress bar starts too.
    ''' </summary>
    Private Sub StartAction(Optional Progress As Boolean = False)
        Cursor.Current = Cursors.WaitCursor
        Enabled = False
        If Progress Then Prg.Start("")
    End Sub

    Private Sub AmendCarrier(Records() As RecordStruct, Carrier As CarrierStruct, UseMetrics As Boolean, ClearTracking As Boolean)
        StartAction()
        For Each Rec In Records
            Rec.Flags.Set(RecordFlagEnum.User)
            With Rec.Carrier
                .Account = Carrier.Account
                .Name = Carrier.Name
                .Method = Carrier.Method
                .Export = Carrier.Export
                .Service = Carrier.Service
                .FormatName = Carrier.FormatName
                .FormatClass = Carrier.FormatClass
                .FormatCode = Carrier.FormatCode
                If UseMetrics Then
                    .Weight = Carrier.Weight
                    .Height = Carrier.Height
                    .Width = Carrier.Width
                    .Depth = Carrier.Depth
                End If
                If ClearTracking Then
                    .TrackNo = ""
                    ClearCarrierLabel(Rec)
                End If
            End With
            Records(Rec.Index) = Rec
        Next
        UpdateAllStatus(Records, False, True)
    End Sub

    ''' <summary>
    ''' A choice of the amend carrier menus: the carrier dialog, the weight, or a preset by name.
    ''' </summary>
    Private Sub AmendCarrierClicked(Records() As RecordStruct, Text As String)
        Select Case Text
            Case "Carrier Details" : ShowAmendCarrier(Records)
            Case "Change Weight"
                Using Dlg As New ParcelMetricsDlg
                    Dim Carrier As CarrierStruct = Records(0).Carrier
                    Dlg.SetMetrics(Carrier)
                    If Dlg.ShowDialog(Me) = DialogResult.OK Then
                        Dlg.GetMetrics(Carrier)
                        For Each Rec In Records
                            Rec.Carrier.Weight = Carrier.Weight
                            Rec.Carrier.Height = Carrier.Height
                            Rec.Carrier.Width = Carrier.Width
                            Rec.Carrier.Depth = Carrier.Depth
                            Records(Rec.Index) = Rec
                        Next
                        StartAction()
                        UpdateAllStatus(Records, False, True)
                    End If
                End Using
            Case Else
                For Each Preset In CarrierPresetMod.CarrierPresets
                    If Preset.Name = Text Then QueryAmendCarrier(Records, Preset.Carrier, True)
                Next
        End Select
    End Sub

    Private Sub AmendContact()
        Using Dlg As New ContactDlg
            Dlg.Record = ActiveRecord
            Dlg.ChkSplits.Enabled = ActiveRecord.IsSplit
            If Dlg.ShowDialog = DialogResult.OK Then
                Dim Record As RecordStruct = Dlg.Record
                Record.Flags.Set(RecordFlagEnum.Amended)
                CurrData.Records(Record.ViewIndex) = Record
                SaveCurrentRecords()
                ShowRecordUpdate()
            End If
        End Using
    End Sub

    Private Sub AnnotateRecords(Records() As RecordStruct)
        Dim Note = GetAnnotation("Record note", ActiveRecord.Status.Notation)
        If Note IsNot Nothing Then
            For Each Rec In Records
                Records(Rec.Index).Status.Notation = Note
            Next
            StartAction()
            UpdateAllStatus(Records, False, True)
        End If
    End Sub

    Private Sub ApplyLookupToCurrent()
        StartAction()
        LoadLookup()
        For Index As Integer = 0 To UBound(CurrData.Records)
            LookupMod.AddLookupToRecord(CurrData.Records(Index), True)
        Next
        SaveCurrentRecords()
        ShowRecordUpdate()
    End Sub

    ''' <summary>The carrier sizes and weights of the records still to ship, worked out again.</summary>
    Private Sub ApplyMetrics()
        For Index As Integer = 0 To UBound(CurrData.Records)
            If CurrData.Records(Index).Status.TrailState < TrailStateEnum.Shipped Then AddCarrierMetrics(CurrData.Records(Index))
        Next
        SaveCurrentRecords()
    End Sub

    Private Sub QueryCreateLabels(Records() As RecordStruct)
        Using Dlg As New DemandLabelDlg
            Dlg.Records = Records
            If Dlg.ShowCreateLabel Then DemandLabel.StartCreateLabels(Dlg.Records)
        End Using
    End Sub

    Private Sub QueryExportCarrier(Records() As RecordStruct)
        Using Dlg As New ConfirmDlg
            If GetShippingList(Records, "", True, False, Dlg.InnerHtml) Then
                Dlg.Text = "Export Records for Carriers"
                Dlg.Caption = "Export {0} records for carriers"
                Dlg.DocumentClick = AddressOf Confirm_Click
                ShowShippingDate(Dlg)
                If Dlg.ShowDialog(Me) = DialogResult.OK Then
                    Dlg.GetConfirmed(Records, Nothing, AddressOf EnumCarrier)
                    ExportCarrier(Records, Dlg.BoxDate.SelectedIndex)
                End If
            Else
                Msg.Show("There are no selected records ready to export for a carrier")
            End If
        End Using
    End Sub

    Private Sub SplitActiveRecord()
        Using Dlg As New SplitParcelDlg
            Dlg.Record = ActiveRecord
            If Dlg.ShowDialog(Me) = DialogResult.OK Then CreateSplitRecords(Dlg.SplitList)
        End Using
    End Sub

    ''' <summary>The combined originals (kept in stored records) take the active record's place.</summary>
    Private Sub UncombineActiveRecord()
        Dim Stored() As RecordStruct = ReadStored()
        Dim NewRecs() As RecordStruct = {}
        For Each Luid In ActiveRecord.Luids
            For Each Stash In Stored
                If Stash.Luid = Luid Then
                    Stash.Flags.Set(RecordFlagEnum.NoCombine)
                    NewRecs.AddRecord(Stash)
                    Exit For
                End If
            Next
        Next
        UpdateDespatchStatus(NewRecs)
        Dim AtIndex As Integer = ActiveRecord.ViewIndex
        CurrData.Records.Remove(AtIndex)
        CurrData.Records.Insert(NewRecs, AtIndex)
        RecordMod.SetViewIndex(CurrData.Records)
    End Sub

    ''' <summary>The active record is combined again with the current records it was taken from.</summary>
    Private Sub RecombineActiveRecord()
        Dim Combined As RecordStruct = ActiveRecord
        Dim FindHash As String = CombineHash(Combined, True)
        Dim Others As New List(Of Integer)
        For Each Rec As RecordStruct In CurrData.Records
            If CombineHash(Rec, True) = FindHash Then
                If Combined.MatchID = Rec.MatchID Then
                    Combined.Index = Rec.Index
                Else
                    CombineRecord(Combined, Rec)
                    Others.Add(Rec.Index)
                End If
            End If
        Next
        If Others.Count Then
            Combined.Flags.UnSet(RecordFlagEnum.NoCombine)
            Combined.GroupText = (Others.Count + 1) & " Sales Combined"
            Combined.Status.Despatch = "Combined Despatch"
            CurrData.Records(Combined.Index) = Combined
            CurrData.Records.RemoveByIndex(Others.ToArray, Nothing)
            CurrData.Records.SetViewIndex()
            UpdateDespatchStatus(RecordMod.ToArray(Combined))
        Else
            Msg.Show("Could not find original records to recombine")
        End If
    End Sub

    ''' <summary>The unsplit original (kept in stored records) replaces the parts of a split.</summary>
    Private Sub UnSplitActiveRecord()
        Dim SplitLuid As String = ActiveRecord.Luid
        Dim SplitParcel As Integer = ActiveRecord.Status.ParcelID
        Dim Others() As Integer = {}
        For Each Record In CurrData.Records
            If Record.Status.ParcelID <> SplitParcel And Record.Luid = SplitLuid Then Others.Add(Record.Index)
        Next
        Dim AtIndex As Integer = ActiveRecord.ViewIndex
        For Each Record In ReadStored()
            If Record.Luid = SplitLuid Then
                CurrData.Records(AtIndex) = Record
                UpdateDespatchStatus(RecordMod.ToArray(Record))
                Exit For
            End If
        Next
        RecordMod.RemoveByIndex(CurrData.Records, Others, Nothing)
        RecordMod.SetViewIndex(CurrData.Records)
    End Sub
#End Region

#Region "View"
    Private ReadOnly Property SpSearchIndex As Integer
        Get
            Return tStrip.Items.IndexOf(spSearch)
        End Get
    End Property

    ''' <summary>The record count shown on a view's menu.</summary>
    Private ReadOnly Property ViewCount(Mode As ViewModeEnum) As Integer
        Get
            Dim Menu = ViewMenu(Mode)
            Return If(Menu Is Nothing, 0, Menu.ViewCount())
        End Get
    End Property

    Private ReadOnly Property ViewHeight As Integer
        Get
            Return MSView.offsetHeight - HTBody.ScrollTop
        End Get
    End Property

    Private ReadOnly Property ViewName As String
        Get
            Return ViewMode.ToString.ToLower.Replace("all", "all current")
        End Get
    End Property

    Private Function ViewMenu(Mode As ViewModeEnum) As ToolStripMenuItem
        Select Case Mode
            Case ViewModeEnum.Collected : Return mnCollected
            Case ViewModeEnum.Printed : Return mnPrinted
            Case ViewModeEnum.Shipped : Return mnShipped
            Case ViewModeEnum.Completed : Return mnCompleted
            Case ViewModeEnum.Holding : Return mnHolding
            Case ViewModeEnum.All : Return mnCurrent
            Case ViewModeEnum.Archive : Return mnArchive
        End Select
        Return Nothing
    End Function

    Private Sub AddRowEnd(Rec As RecordStruct)
        InsertElement(MSView, "beforeEnd", RowElement(Rec))
        If Rec.Index = HighIndex Then SetActiveRow(LastChild(MSView))
    End Sub

    Private Sub AddRowStart(Rec As RecordStruct)
        InsertElement(MSView, "afterBegin", RowElement(Rec))
        If Rec.Index = HighIndex Then SetActiveRow(FirstChild(MSView))
    End Sub

    ''' <summary>The first view (in stage order) that has records.</summary>
    Private Sub AutoChangeView()
        For Each Mode In {ViewModeEnum.Collected, ViewModeEnum.Printed, ViewModeEnum.Shipped, ViewModeEnum.Completed, ViewModeEnum.Holding, ViewModeEnum.All}
            If ViewCount(Mode) Then
                ChangeViewMode(Mode)
                GetFilterRecs()
                ResetScroll()
                Exit For
            End If
        Next
    End Sub

    Private Sub ChangeView(Mode As ViewModeEnum)
        ChangeViewMode(Mode)
        ShowViewChange()
    End Sub

    ''' <summary>
    ''' Makes Mode the view; going into or out of the archive view swaps the records and the view
    ''' settings kept for each.
    ''' </summary>
    Private Sub ChangeViewMode(Mode As ViewModeEnum)
        If Mode = ViewModeEnum.Archive And ViewMode <> ViewModeEnum.Archive Then
            GetViewData(CurrData)
            SetViewData(ArchData)
        ElseIf Mode <> ViewModeEnum.Archive And ViewMode = ViewModeEnum.Archive Then
            GetViewData(ArchData)
            SetViewData(CurrData)
        End If
        ViewMode = Mode
    End Sub

    Private Sub QueryChangeView()
        If ViewMode = ViewModeEnum.Archive OrElse ViewCount(ViewMode) Then Exit Sub
        Select Case Ini.Str("Options", "ChangeView", "Ask")
            Case "Always" : AutoChangeView()
            Case "Ask"
                If Msg.Show($"There are no {ViewName} records, change to next view with records?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then AutoChangeView()
        End Select
    End Sub

    ''' <summary>The rows in view drawn again, so pictures and ticks show anew.</summary>
    Private Sub ReloadView()
        ShowFilterRecs()
    End Sub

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

    ''' <summary>The view's count, filter, sort and ticks on the view bar.</summary>
    Private Sub ShowViewLabel()
        Dim Info As String = FilterRecs.Length & " records"
        If ViewMode = ViewModeEnum.Archive And FindText > "" Then Info &= " with " & FindText.ToUpper
        If btCheck.Checked Then
            Info &= " - selected only"
        ElseIf txFilter.Text > "" Then
            Info &= If(btInvert.Checked, " - not", " -") & " filtered by " & txFilter.Text
        Else
            Info &= " - unfiltered"
        End If
        Info &= If(SortName > "", " - sorted by " & SortName, " - unsorted")
        lbInfo.Text = Info & " - " & CheckCount & " selected"
        ShowCheckState()
    End Sub

    ''' <summary>The view button shows the view, and its menu ticks it.</summary>
    Private Sub ShowViewMode()
        For Each Item In btView.DropDownItems.OfType(Of ToolStripMenuItem)
            Item.Checked = Item Is ViewMenu(ViewMode)
            If Item.Checked Then
                btView.Text = Item.Text
                btView.Image = Item.Image
            End If
        Next
        ShowSearchView(ViewMode = ViewModeEnum.Archive)
    End Sub

    ''' <summary>The rows in view drawn again from their records, the active row kept.</summary>
    Private Sub UpdateViewRows()
        If MSView Is Nothing Then Exit Sub
        For Each Row As IHTMLElement In MSView.children
            Row.outerHTML = RowHtml(FilterRecs(ToInt(Row.id)))
        Next
        For Each Row As IHTMLElement In MSView.children
            If Row.id = HighIndex Then
                SetActiveRow(Row)
                Exit For
            End If
        Next
    End Sub

    Private Function UserDetails(Record As RecordStruct) As String
        Return String.Format("<div><a title='Buyer Id ({0})' href='mailto:{0}'>{1}</a> <span style='color:darkred'>{2}</span> <span title='Customer score'>{3}</span></div><div title='Phone'>{4}</div>",
            Record.Customer.Email, Record.BuyerID, If(Record.Customer.Email.IsEmail, "", "No email"),
            If(Record.Customer.Score > "", " (" & Record.Customer.Score & ")", ""),
            If(Record.Delivery.Phone.IsPhone, Record.Delivery.Phone, "No phone"))
    End Function
#End Region

#Region "Listed events"
    Private Sub btCheck_Click(sender As Object, e As EventArgs) Handles btCheck.Click
        ShowViewChange()
    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        ' The last entry edits the filter list; the others carry their filter text in Tag.
        If e.ClickedItem.Text = "Edit filters" Then
            EditTextFilters("records")
        ElseIf e.ClickedItem.Tag IsNot Nothing Then
            txFilter.Focus()
            txFilter.Text = e.ClickedItem.Tag
        End If
    End Sub

    Private Sub btFilters_DropDownOpening(sender As Object, e As EventArgs) Handles btFilters.DropDownOpening
        ListTextFilters(btFilters, "records")
    End Sub

    Private Sub btInvert_Click(sender As Object, e As EventArgs) Handles btInvert.Click
        ShowViewChange()
    End Sub

    Private Sub btPrint_DropDownOpening(sender As Object, e As EventArgs) Handles btPrint.DropDownOpening
        For Each Item As ToolStripMenuItem In btPrint.DropDownItems.OfType(Of ToolStripMenuItem)
            If Item IsNot mnPrintOptions Then Item.Enabled = FilterRecs.Length > 0
        Next
        mnMarkPrinted.Enabled = mnMarkPrinted.Enabled AndAlso CanMark(ViewModeEnum.Printed)
    End Sub

    Private Sub btRecords_DropDownOpening(sender As Object, e As EventArgs) Handles btRecords.DropDownOpening
        For Each Item As ToolStripMenuItem In btRecords.DropDownItems.OfType(Of ToolStripMenuItem)
            If Item IsNot mnImport AndAlso Item IsNot mnTransIn Then Item.Enabled = FilterRecs.Length > 0
        Next
        mnHold.Enabled = mnHold.Enabled AndAlso ViewMode < ViewModeEnum.Holding
        mnRelease.Enabled = mnRelease.Enabled AndAlso ViewMode = ViewModeEnum.Holding
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        SearchArchive(DateMen.UseCollect)
    End Sub

    Private Sub btSelect_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btSelect.DropDownItemClicked
        ' Ticks the records of the view up to the number chosen.
        TickFiltered(True, CInt(Val(e.ClickedItem.Text)))
        UpdateViewRows()
        ShowCheckCount()
    End Sub

    Private Sub btSelect_DropDownOpening(sender As Object, e As EventArgs) Handles btSelect.DropDownOpening
        For Each Item In btSelect.DropDownItems.OfType(Of ToolStripMenuItem)
            Item.Enabled = Val(Item.Text) < FilterRecs.Length
        Next
    End Sub

    Private Sub btShip_DropDownOpening(sender As Object, e As EventArgs) Handles btShip.DropDownOpening
        For Each Item As ToolStripMenuItem In btShip.DropDownItems.OfType(Of ToolStripMenuItem)
            ' The shipper, preset and rule editors after the last separator stay available.
            If Item Is mnEditShipper Then Exit For
            Item.Enabled = FilterRecs.Length > 0
        Next
        mnCreateDemand.Enabled = mnCreateDemand.Enabled AndAlso DemandMenuEnabled
        mnMarkShipped.Enabled = mnMarkShipped.Enabled AndAlso CanMark(ViewModeEnum.Shipped)
    End Sub

    Private Sub btSort_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btSort.DropDownItemClicked
        ' Sort by collect order has its own click handler.
        If e.ClickedItem Is mnSortCollect Then Exit Sub
        If e.ClickedItem Is mnInvertSort Then
            SetSortOrder(LastSort1, LastSort2, Not LastInvert)
        ElseIf e.ClickedItem.MergeIndex > 0 Then
            ' Choosing the sort already in use turns it round; another sort starts ascending.
            Dim Order As SortOrderEnum = CType(e.ClickedItem.MergeIndex, SortOrderEnum)
            SetSortOrder(Order, SortOrderEnum.None, Order = LastSort1 AndAlso Not LastInvert)
        Else
            Exit Sub
        End If
        ShowViewChange()
    End Sub

    Private Sub btSort_DropDownOpening(sender As Object, e As EventArgs) Handles btSort.DropDownOpening
        For Each Item In btSort.DropDownItems.OfType(Of ToolStripMenuItem)
            If Item.MergeIndex > 0 Then Item.Checked = Item.MergeIndex = LastSort1
        Next
        mnInvertSort.Checked = LastInvert
    End Sub

    Private Sub btView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btView.DropDownItemClicked
        For Each Mode In {ViewModeEnum.Collected, ViewModeEnum.Printed, ViewModeEnum.Shipped, ViewModeEnum.Completed, ViewModeEnum.Holding, ViewModeEnum.All, ViewModeEnum.Archive}
            If ViewMenu(Mode) Is e.ClickedItem Then
                ChangeView(Mode)
                Exit For
            End If
        Next
    End Sub

    Private Sub cbAll_Click(sender As Object, e As EventArgs) Handles cbAll.Click
        ' -1 ticks every row of the view.
        TickFiltered(cbAll.Checked, -1)
        UpdateViewRows()
        ShowCheckCount()
    End Sub

    Private Sub cmAmendCarrier_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmAmendCarrier.DropDownItemClicked
        ' The caption set on opening tells whether the ticked records or the clicked one change.
        If cmAmendCarrier.Text.Contains("Selected") Then
            AmendCarrierClicked(SelectedRecords, e.ClickedItem.Text)
        Else
            AmendCarrierClicked(RecordMod.ToArray(ActiveRecord), e.ClickedItem.Text)
        End If
    End Sub

    Private Sub cmAmendCarrier_DropDownOpening(sender As Object, e As EventArgs) Handles cmAmendCarrier.DropDownOpening
        ListPresetMenu(cmAmendCarrier.DropDownItems)
    End Sub

    Private Sub cmAmendContact_Click(sender As Object, e As EventArgs) Handles cmAmendContact.Click
        AmendContact()
    End Sub

    Private Sub cmAnnotate_Click(sender As Object, e As EventArgs) Handles cmAnnotate.Click
        If cmAnnotate.Text.Contains("Selected") Then
            AnnotateRecords(SelectedRecords)
        Else
            AnnotateRecords(RecordMod.ToArray(ActiveRecord))
        End If
    End Sub

    Private Sub mnEmailSetup_Click(sender As Object, e As EventArgs) Handles mnEmailSetup.Click
        NonModal.ShowSettings("tpEmail", "")
    End Sub

    Private Sub tHint_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles tHint.PreviewKeyDown
        If e.KeyCode = Keys.F5 Then QueryRecoverCurrent()
    End Sub

    Private Sub tProg_Tick(sender As Object, e As EventArgs) Handles tProg.Tick
        Prg.IncValue()
    End Sub

    Private Sub tStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tStrip.ItemClicked
        tStrip.Focus()
    End Sub

    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        ShowViewChange()
    End Sub

    Private Sub vsBar_Scroll(sender As Object, e As ScrollEventArgs) Handles vsBar.Scroll
        Static Scrolling As Boolean
        If Not Scrolling Then
            Scrolling = True
            Select Case e.Type
                Case ScrollEventType.SmallIncrement : e.NewValue = ScrollDown(0.15D)
                Case ScrollEventType.LargeIncrement : e.NewValue = ScrollDown(0.85D)
                Case ScrollEventType.SmallDecrement : e.NewValue = ScrollUp(0.15D)
                Case ScrollEventType.LargeDecrement : e.NewValue = ScrollUp(0.85D)
                Case ScrollEventType.First : ShowFilterRecs(e.NewValue)
                Case ScrollEventType.Last : e.NewValue = ScrollEnd()
                Case ScrollEventType.ThumbTrack : ShowFilterRecs(e.NewValue)
            End Select
            vsBar.LargeChange = MSHTMLMod.Count(MSView)
            Scrolling = False
        End If
    End Sub

    Private Sub wbView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        HTBody = wbView.Document.Body
        MSView = MSDoc.getElementById("records")
        MSBase = MSDoc.createElement("table")
    End Sub

    Private Sub wbView_NewWindow(sender As Object, e As ComponentModel.CancelEventArgs) Handles wbView.NewWindow
        Dim Link As IHTMLAnchorElement = ActiveElm.ActiveLink
        Select Case Link.getAttribute("target")
            Case "view", "track" : ShowOrderView(Link.getAttribute("href"))
            Case "json" : ShowHtmlView(Link.getAttribute("url"), Nothing)
            Case "tab" : BrowseTab.Navigate(Link.getAttribute("href"), "records")
            Case "carrier" : If ViewMode < ViewModeEnum.Holding Then ShowAmendCarrier(RecordMod.ToArray(ActiveRecord))
        End Select
        e.Cancel = True
    End Sub

    Private Sub wbView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles wbView.PreviewKeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C, Keys.X : Copy()
                Case Keys.F : txFilter.Focus()
                Case Keys.A : cbAll.Checked = Not cbAll.Checked
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F5 : QueryRecoverCurrent()
                Case Keys.F6 : ShowHTMLSourceView(MSView.outerHTML)
                Case Keys.PageUp, Keys.PageDown, Keys.End, Keys.Home, Keys.Up, Keys.Down
                    If Not vsBar.Focused Then
                        Interop.SendMessage(vsBar.Handle, WM_KEYDOWN, New IntPtr(CInt(e.KeyCode)), IntPtr.Zero)
                        vsBar.Focus()
                    End If
            End Select
        End If
    End Sub

    Private Sub wbView_Resize(sender As Object, e As EventArgs) Handles wbView.Resize
        If Me.Visible AndAlso MSView IsNot Nothing AndAlso MSHTMLMod.Count(MSView) > 0 Then
            SizeHeader(tlHeader, wbView.Document)
            GetHeaderWidth()
            ShowFilterRecs()
        End If
    End Sub
#End Region

End Class
