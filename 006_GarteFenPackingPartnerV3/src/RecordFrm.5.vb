' Provides the records tab: it restores sort, search, scan and filter settings when the form loads
' and writes them back when it closes. It routes menu and context-menu commands to printing,
' status, holding, tagging, email, export and transfer actions. Most commands act on
' SelectedRecords when CheckSelected is true and otherwise warn or fall back to the filtered set.
' FilterRecs feeds record printing and the TradeBox export. MergeCurrentRecords folds an incoming
' channel's records into the current data. The OrderRecords pair builds fixed-width sort keys from
' LastSort1, LastSort2 and LastInvert, which LoadSortSettings fills at load.
Partial Public Class RecordFrm
    Inherits TabForm

#Region "Declarations"

    ''' <summary>
    ''' Compared against Search when the export menu opens, so the TradeBox item is only clickable
    ''' in search mode.
    ''' </summary>
    Public ViewMode As RecordMod.ViewModeEnum = RecordMod.ViewModeEnum.None
    Private WaitUpdate As New WorkingCls
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so printing and the TradeBox export receive a
    ''' valid zero-length set before any filter has run.
    ''' </summary>
    Private FilterRecs As RecordMod.RecordStruct() = {}

    Private WithEvents FileAsync As New AsyncFileCls(Me)

    Public WithEvents LblView As ToolStripLabel

#End Region

#Region "Event Handling"

    Private Sub LoadControls()
        ' Only filter.auto is written back on closing, so archive.auto is read here but never
        ' updated by this form.
        txFilter.AutoCompleteCustomSource = ReadAuto(AppFolder + "\filter.auto")
        txSearch.AutoCompleteCustomSource = ReadAuto(AppFolder + "\archive.auto")
    End Sub

    Private Sub LoadRecordView()
        ' Each view's settings come from its own .view file in DataFolder, and its records are
        ' read separately afterwards.
        CurrData = ReadSerial(String.Format("{0}current.view", DataFolder))
        ' When ImportPrevious returns true, the previous file's records replace the current ones
        ' and are combined, indexed and saved to CurrFile at once, so the next load reads them
        ' from the normal current file.
        If ImportPrevious() Then
            CurrData.Records = ReadRecords(PrevFile)
            CombineAndIndexRecords(CurrData.Records)
            WriteRecords(CurrFile, CurrData.Records)
        Else
            ReadRecords(CurrFile, CurrData.Records)
        End If
        ' InitData runs after the records are in place, for both the current and archive views.
        CurrData.InitData()
        ArchData = ReadSerial(String.Format("{0}archive.view", DataFolder))
        ReadRecords(ArchFile, ArchData.Records)
        ArchData.InitData()
    End Sub

    Private Sub LoadScanOption()
        ' Off unless the Records section of the ini file turns it on.
        EnterSelects = Ini.Bool("Records", "ScanSelect", False)
    End Sub

    Public Sub LoadSearchSettings()
        DateMen.UseCollect = Ini.Bool("Records", "UseCollect", False)
        ' Stored dates are parsed with DateValue, and a missing key falls back to today's long
        ' date string, so an unset range covers only today.
        DateMen.FromDate = DateValue(Ini.Str("Records", "FromDate", Today.ToLongDateString))
        DateMen.ToDate = DateValue(Ini.Str("Records", "ToDate", Today.ToLongDateString))
        ' Any non-empty string compares greater than "", so Period is only overwritten when a
        ' value has actually been saved, leaving the control's own default otherwise.
        If Ini.Str("Records", "Period", "") > "" Then DateMen.Period = Ini.Str("Records", "Period", "")
    End Sub

    Private Sub LoadSortSettings()
        LastSort1 = Ini.Str("Records", "LastSort1", "")
        LastSort2 = Ini.Str("Records", "LastSort2", "")
        LastInvert = Ini.Bool("Records", "LastInvert", False)
    End Sub

    Private Sub PrintCustomsInvoice()

        ' StartAction and FinishAction bracket the work, and FinishAction runs only when
        ' StartAction succeeded.
        If StartAction() Then
            With LayoutPrinter.Printer
                .Records = CustomsRecords
                ' Only CustomsRecords are printed; an empty result shows a message and prints
                ' nothing.
                If .Records.Length = 0 Then
                    Msg.Show("There are no records in this view that require a customs invoice", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Else
                    .ShowInvoiceCount(True)
                    ' The Print64 ini flag picks both the layout file and its matching printset,
                    ' either 6x4 or A4, so the two always stay paired.
                    If Ini.Bool("Records", "Print64", False) Then
                        .Text = "Print 6x4 Customs Details"
                        .PrintDirect(PrintMod.Commercial64File, String.Format("{0}commercial64.printset", DataFolder), False)
                    Else
                        .Text = "Print A4 Customs Details"
                        .PrintDirect(PrintMod.CommercialA4File, String.Format("{0}commercialA4.printset", DataFolder), False)
                    End If
                End If
            End With
            FinishAction()
        End If
    End Sub

    ' Constructor
    Public Sub New()
        InitializeComponent()
        ' The row HTML template has its [margin] placeholder filled with TopMargin before it is
        ' loaded into the browser control.
        LoadBrowser(wbView, My.Resources.Rowbase_html.Replace("[margin]", TopMargin))
        LoadControls()
    End Sub

#End Region

#Region "Controls"

#Region "Incomplete menu items"

    ''' <summary>
    ''' Import event handler
    ''' </summary>
    ''' <param name="sender">Generic sender object added the handler</param>
    ''' <param name="e">Event specific parameter object</param>
    Private Sub mnImport_Click(sender As Object, e As EventArgs) Handles mnImport.Click
        ' The menu items in this region delegate straight to other modules and keep no state on
        ' the form.
        ImportRecords.ImportSalesFromCSV()
    End Sub

    Private Sub mnImportPDF_Click(sender As Object, e As EventArgs) Handles mnImportPDF.Click
        ImportCarrierPDF()
    End Sub

    Private Sub mnLabelPayments_Click(sender As Object, e As EventArgs) Handles mnLabelPayments.Click
        AccountTab.SelectAccountTab()
    End Sub

    Private Sub mnAmendCarrier_DropDownOpening(sender As Object, e As EventArgs) Handles mnAmendCarrier.DropDownOpening

        ' The preset list is rebuilt each time the submenu opens, so it reflects the current
        ' presets.
        ListPresetMenu(mnAmendCarrier.DropDownItems)
    End Sub

#End Region

    Private Sub IRecordFrm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' Sort and search settings are saved first, then the filter autocomplete list, then the
        ' record view, mirroring what the Load handler and LoadControls read.
        MainFrm.StatusGlobal = "Closing records..."
        SaveSortSettings()
        SaveSearchSettings()
        WriteAuto(AppFolder + "\filter.auto", txFilter.AutoCompleteCustomSource)
        SaveRecordView()
    End Sub

    Private Sub IRecordFrm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SplashState = "Loading records..."

        ' The settings loaders run before the filter rules are listed and before ShowPackingView,
        ' so the first view is built with the saved sort, search and scan options.
        TsMenu.SetCollapse()
        LoadSortSettings()
        LoadCarrierPresets()
        ParcelMetrics.LoadMetricPresets()
        LoadShipRules()
        RecordTags.LoadRecordTags()
        RecordTags.LoadTagginRules()
        LoadScanOption()
        LoadSearchSettings()
        HoldingSection.LoadSectionNames()

        ' Defaults to checked when the ini file has no FilterAll value.
        BtnFilterAll.Checked = Ini.Bool("Records", "FilterAll", True)

        Matching.ListFilterRules(btFilters, tsFilters, "records")

        ShowSearchToolbar(False)
        ShowPackingView()
    End Sub


#Region "Events"

    Private Sub Mouse_Down(sender As Object, e As EventArgs) Handles DateMen.MouseDown
        ' While the mouse is pressed on the date control, the dates dropdown stays open so a click
        ' inside it does not close it.
        btDates.DropDown.AutoClose = False
    End Sub

    Private Sub Mouse_Leave(sender As Object, e As EventArgs) Handles DateMen.MouseLeave
        ' Restores normal auto-closing once the pointer leaves the date control.
        btDates.DropDown.AutoClose = True
    End Sub

#End Region

#End Region

#Region "Shared methods"

    Private Sub PrintRecords(ByVal Preview As Boolean, ByVal NoDialog As Boolean)
        If StartAction() Then
            With LayoutPrinter.Printer
                ' The printer works from Cloned(FilterRecs), the filtered set, and the Selected
                ' option is only enabled when records are selected.
                .Records = Cloned(FilterRecs)
                .chSelected.Enabled = CheckSelected()
                .chReverse.Enabled = True
                ' The script hook Print_BeforeLayout defaults to True; if it returns false,
                ' nothing prints and the layout name is not saved.
                If CBool(InvokeReturn("Print_BeforeLayout", LayoutPrinter, True)) Then
                    If .PrintLayout(Ini.Str("Records", "Layout", ""), String.Format("{0}records.printset", DataFolder), Preview, NoDialog) Then
                        ' After a successful print, the user's choice decides the follow-up:
                        ' Printed confirms the printed records, Shipped also marks them shipped;
                        ' any other answer changes nothing.
                        Select Case DlgAfterPrint()
                            Case DlgAfterPrintEnum.Printed : ConfirmPrinted(.PrintRecs, True)
                            Case DlgAfterPrintEnum.Shipped : MarkPrintedConfirmShipped(.PrintRecs)
                        End Select
                    End If
                    ' Saved whenever the hook allowed printing, even if PrintLayout returned
                    ' false, so the last chosen layout is remembered.
                    Ini.Str("Records", "Layout", "") = .LayoutName
                End If
            End With
            FinishAction()
        End If
    End Sub

    Private Sub PrintList(ByVal ListType As PrintMod.PrintTypeEnum)
        If StartAction() Then
            Dim Lister As New PrintListCls
            Lister.PrintType = ListType
            ' Lists print from FilteredRecords, with CheckSelected passed so the list can limit
            ' itself to the selection.
            Lister.Printer.Records = FilteredRecords
            Lister.PrintList("", CheckSelected())
            FinishAction()
        End If
    End Sub

    Private Function IsComplete(ByVal Record As RecordStruct) As Boolean
        Return MarkDone
    End Function

    Private Function IsLabelImage() As Boolean
        ' True only for an IMG element whose src contains "labela".
        If ActiveElm.tagName = "IMG" Then
            Return ActiveElm.src.ToString.Contains("labela")
        Else
            Return False
        End If
    End Function

    Private Function IsMatch(Record As RecordMod.RecordStruct, Match As String, Type As InsertTrackingCls.MatchEnum) As Boolean

        ' Any MatchEnum value not listed falls through, and the function returns False, the
        ' default for Boolean.
        Select Case Type
            Case InsertTrackingCls.MatchEnum.Record : Return MatchRecord(Record, Match)
            Case InsertTrackingCls.MatchEnum.SaleId : Return MatchSaleID(Record, Match)
            Case InsertTrackingCls.MatchEnum.AddLine : Return MatchAddress(Record, Match)
            Case InsertTrackingCls.MatchEnum.Postcode : Return MatchPostCode(Record, Match)
        End Select
    End Function

    Private Function IsProductImage() As Boolean
        ' Any source not ending in the case-sensitive ".png" counts as a product image.
        Return Not ActiveElm.src.ToString.EndsWith(".png")
    End Function

    Private Function IsRecordCheckbox() As Boolean
        If ActiveElm.tagName = "INPUT" Then
            ' Only INPUT elements whose name is "check" count as record checkboxes.
            Return MSHTMLMod.Name(ActiveElm) = "check"
        Else
            Return False
        End If
    End Function

    Private Sub LblView_TextChanged(sender As Object, e As EventArgs) Handles LblView.TextChanged
        ' Normalises the label to exactly one trailing space, for example "Search   " becomes
        ' "Search ". Reapplying it to text that is already padded gives the same string.
        LblView.Text = LblView.Text.Trim() + " "
    End Sub

    Private Sub lbMarked_Click(sender As Object, e As EventArgs) Handles LbMarked.Click
        LbMarked.Text = ""
    End Sub

    Friend Sub MarkAllWaiting(ByVal Records As RecordMod.RecordStruct(), Optional ByVal Refresh As Boolean = False)
        ' Both MarkAll methods pass True as the third argument to UpdateAllStatus; MarkAllComplete
        ' only adds the despatch emails first.
        UpdateAllStatus(Records, Refresh, True)
    End Sub

    Friend Sub MarkAllComplete(ByVal Records As RecordMod.RecordStruct(), Optional ByVal Refresh As Boolean = False)
        ScheduleEmails(Records, EmailEnum.Despatched)
        UpdateAllStatus(Records, Refresh, True)
    End Sub

    Private Sub MarkPrintedConfirmShipped(ByVal Records As RecordMod.RecordStruct())
        ' One timestamp is taken so every record in the batch gets the same PrintDate.
        DateNow = Date.Now
        For Each Record In Records
            Record.Status.PrintDate = DateNow
            Record.Status.TrailState = TrailStateEnum.Printed
            ' The loop variable is a copy, so the changed Status is written back through
            ' Record.Index; this relies on each record's Index matching its array position.
            Records(Record.Index).Status = Record.Status
        Next
        ' The records now carry Printed state before ConfirmShipped receives them.
        ConfirmShipped(Records, False)
    End Sub

    Friend Sub MarkPrintedOnTransfer(ByRef Records() As RecordStruct)
        ' DateNow is refreshed first, as in MarkPrintedConfirmShipped, and the index loop hands
        ' EnumPrinted each array element directly rather than a For Each copy.
        DateNow = Date.Now
        For Index = 0 To UBound(Records)
            EnumPrinted(Records(Index), Nothing)
        Next
    End Sub

    Private Function MergeCurrentRecords(ByRef Records As RecordMod.RecordStruct()) As Integer
        ' Gets all records merge-matched to the incoming ones, and all record with further transfers
        ' Exclude any incoming records that match those with further transfers
        ' Exclude any duplicates in the incoming records themselves
        ' Exclude any incoming records that were transferred on to further records
        ' Delete all matching current records.

        On Error GoTo L0

        ' Maps each incoming MatchID to its MergeType; when a MatchID repeats, the first record's
        ' type wins.
        Dim MergeCodes As Dictionary(Of String, RecordSearch.MergeEnum) = New Dictionary(Of String, RecordSearch.MergeEnum)
        Dim ExcludeGUIDs As List(Of String)
        Dim ExcludeType As RecordSearch.MergeEnum
        Dim RecList As List(Of RecordStruct)
        Dim MatchIDs As List(Of String)

        For Each Record In Records          ' prepare for processing
            If Not MergeCodes.ContainsKey(Record.MatchID) Then
                MergeCodes.Add(Record.MatchID, Record.MergeType)
            End If
            ' Written through Record.Index because the loop variable is a copy; incoming records
            ' are reset to Transfer with their group text and despatch cleared.
            With Records(Record.Index)
                .MergeType = RecordSearch.MergeEnum.Transfer
                .GroupText = ""
                .Status.Despatch = ""
            End With
        Next

        ExcludeGUIDs = New List(Of String)
        For Each Record In CurrData.Records
            If MergeCodes.ContainsKey(Record.MatchID) Then
                ' A current record is tested with the merge type of the incoming record sharing
                ' its MatchID, or Transfer when none does.
                ExcludeType = MergeCodes(Record.MatchID)
            Else
                ExcludeType = RecordSearch.MergeEnum.Transfer
            End If
            If RecordMerging.ExcludeMerge(Record, ExcludeType) Then
                RecordMerging.AddAmendedRecord(Record)
                ' All of an excluded current record's Guids are collected, so any incoming record
                ' with one of those Guids is dropped next.
                ExcludeGUIDs.AddRange(Record.Guids)
            End If
        Next

        ' The capacity is the most the list can hold, one entry per incoming and current record.
        RecList = New List(Of RecordStruct)(Records.Count + CurrData.Records.Count)
        MatchIDs = New List(Of String)
        For Each Record In Records
            If ExcludeGUIDs.Contains(Record.Guid) Then
                RecordMerging.AddExcludedRecord(Record.Guid)
            Else
                ' Only the first incoming record per MatchID is kept, and Index is renumbered to
                ' its new position.
                If Not MatchIDs.Contains(Record.MatchID) Then
                    Record.Index = RecList.Count
                    RecList.Add(Record)
                    MatchIDs.Add(Record.MatchID)
                End If
            End If
        Next
        ' The return value counts only accepted incoming records. For example, incoming MatchIDs
        ' A, A, B and current B, C give A, B, C and return 2.
        MergeCurrentRecords = MatchIDs.Count
        For Each Record In CurrData.Records
            ' Current records whose MatchID was already taken by an incoming record are left out,
            ' so the incoming version replaces them.
            If Not MatchIDs.Contains(Record.MatchID) Then
                Record.Index = RecList.Count
                RecList.Add(Record)
                MatchIDs.Add(Record.MatchID)
            End If
        Next
        ' The caller's array is replaced with the merged list of incoming and remaining current
        ' records, then combined and indexed.
        Records = RecList.ToArray
        CombineAndIndexRecords(Records)
        RecordMerging.NotifyExcludedRecords()
        Exit Function
' Any runtime error in the method is logged here, and execution resumes after the failing
' statement, so one bad record does not stop the merge.
L0:     WriteError("")
        Resume Next
    End Function

    Friend Sub MergeWithCurrent(ByRef Channel As CollectCls)
        Dim NewRecs As Integer

        ' Channel.Records is replaced by the merged array, and the count shown is only the newly
        ' accepted records.
        NewRecs = MergeCurrentRecords(Channel.Records)
        ShowUserMessage(String.Format("Transferred {0} new records from {1}", NewRecs, Channel.Channel))
    End Sub

    Private Sub mnCancelDemand_Click(sender As Object, e As EventArgs) Handles mnCancelDemand.Click
        DemandLabel.QueryCancelLabels(Me(False))
    End Sub

    Private Sub mnCarrier_Click(sender As Object, e As EventArgs) Handles mnCarrier.Click, cmCarrier.Click
        QueryExportCarrier(Me(False))
    End Sub

    Private Sub mnDeviceAccess_Click(sender As Object, e As EventArgs) Handles mnDeviceAccess.Click
        MngDevices.Manage()
    End Sub

    Private Sub mnEditQuickMenu_Click(sender As Object, e As EventArgs) Handles mnEditQuickMenu.Click
        ShowAmendPresetMenu()
    End Sub

    Private Sub mnEditShipper_Click(sender As Object, e As EventArgs) Handles mnEditShipper.Click
        NonModal.ShowSettings("tpShipper", "")
    End Sub

    Private Sub mnEmail_Click(sender As Object, e As EventArgs) Handles mnEmail.Click
        If CheckSelected() Then
            ConfirmSendEmails(SelectedRecords)
        Else
            ' With no selection, the email goes to the active record alone.
            ConfirmSendEmails(RecordMod.ToArray(ActiveRecord))
        End If
    End Sub

    Private Sub mnEmailExclude_Click(sender As Object, e As EventArgs) Handles mnEmailExclude.Click
        EditMailExcluded()
    End Sub

    Private Sub mnEmailSetup_Click(sender As Object, e As EventArgs) Handles mnEmailSetup.Click
        NonModal.ShowSettings("tpEmail", "")
    End Sub

    Private Sub mnExport_Click(sender As Object, e As EventArgs) Handles mnExport.Click
    End Sub

    Private Sub mnExportFile_DropDownOpening(sender As Object, e As EventArgs) Handles mnExport.DropDownOpening

        ' The caption shows which set mnSelectedCSV_Click will export: the selection if there is
        ' one, otherwise the filtered records.
        If CheckSelected() Then
            mnSelectedCSV.Text = "Selected as CSV"
        Else
            mnSelectedCSV.Text = "Filtered as CSV"
        End If
        Dim Searching As Boolean = ViewMode = RecordMod.ViewModeEnum.Search

        ' The TradeBox item is shown only when TradeBox is enabled and is clickable only in search
        ' mode, where its caption carries the view count.
        mnTradeBox.Visible = Tradebox.TradeboxEnabled
        mnTradeBox.Enabled = Searching
        If Searching Then
            mnTradeBox.Text = ViewCount(ViewMode) & " for TradeBox"
        Else
            mnTradeBox.Text = "For TradeBox"
        End If
    End Sub

    Private Sub mnHold_Click(sender As Object, e As EventArgs) Handles mnHold.Click, cmHold.Click
        ConfirmHold(SelectedRecords, "holding")
    End Sub

    Private Sub mnHold_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnHold.DropDownItemClicked, cmHold.DropDownItemClicked
        If Not CheckEditSectionNames(e.ClickedItem.Text) Then
            ' EnumName is set only while ConfirmHold runs and is cleared afterwards on both paths.
            HoldData.EnumName = e.ClickedItem.Text
            ConfirmHold(SelectedRecords, e.ClickedItem.Text.ToLower)
        End If
        HoldData.EnumName = ""
    End Sub

    Private Sub mnHold_DropDownOpening(sender As Object, e As EventArgs) Handles mnHold.DropDownOpening, cmHold.DropDownOpening
        For Each Item As Object In sender.DropDownItems
            ' Disables the entry for the holding section currently being viewed, so records cannot
            ' be moved to where they already are. This uses late binding on the sender's items.
            Item.Enabled = Item.Text <> HoldData.ViewName
        Next
    End Sub

    Private Sub mnHolding_MouseDown(sender As Object, e As MouseEventArgs) Handles mnHolding.MouseDown
        ' Clears NextName and resets the icon, then toggles the holding dropdown beside the
        ' button.
        HoldData.NextName = ""
        mnHolding.Image = My.Resources.holding
        If cmHolding.Visible Then
            cmHolding.Hide()
        Else
            cmHolding.Show(TsMenu, New Point(mnHolding.Bounds.Right, mnHolding.Bounds.Top))
        End If
    End Sub

    Private Sub mnHolding_MouseEnter(sender As Object, e As EventArgs) Handles mnHolding.MouseEnter
        ' Opens on hover only when the dropdown has items.
        If cmHolding.Items.Count <> 0 Then cmHolding.Show(TsMenu, New Point(mnHolding.Bounds.Right, mnHolding.Bounds.Top))
    End Sub

    Private Sub mnHolding_MouseLeave(sender As Object, e As EventArgs) Handles mnHolding.MouseLeave
        ' Hides the dropdown unless the pointer has moved onto it, so moving from the button into
        ' the menu keeps it open.
        If Not cmHolding.Bounds.Contains(Cursor.Position) Then cmHolding.Hide()
    End Sub

    Private Sub mnInvoice_Click(sender As Object, e As EventArgs) Handles mnPrintInvoice.Click
        PrintCustomsInvoice()
    End Sub

    Private Sub mnMailHistory_Click(sender As Object, e As EventArgs) Handles mnMailHistory.Click
        ShowMailHistory()
    End Sub

    Private Sub mnManifests_DropDownOpening(sender As Object, e As EventArgs) Handles mnManifests.DropDownOpening
        DemandLabel.AddManifestMenu(mnManifests)
    End Sub

    Private Sub mnMarkCompleted_Click(sender As Object, e As EventArgs) Handles mnMarkCompleted.Click
        If CheckSelected() Then
            ConfirmCompleted()
        Else
            Msg.Show("Please select the records to mark As completed", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnMarkPrinted_Click(sender As Object, e As EventArgs) Handles mnMarkPrinted.Click
        StartConfirmPrinted(Me(False))
    End Sub

    Private Sub mnMarkShipped_Click(sender As Object, e As EventArgs) Handles mnMarkShipped.Click, cmMarkShipped.Click
        StartConfirmShipped(Me(False), False)
    End Sub

    Private Sub mnNote_Click(sender As Object, e As EventArgs) Handles mnNote.Click
        If CheckSelected() Then
            AddRecordNote(SelectedRecords)
        Else
            Msg.Show("Please select records to add a record note", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnPackerNote_Click(sender As Object, e As EventArgs) Handles mnPackerNote.Click, cmPackerNote.Click
        If CheckSelected() Then
            AddPackerNote(SelectedRecords)
        Else
            Msg.Show("Please select records to add a note to packers", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnPackerRefresh_Click(sender As Object, e As EventArgs) Handles mnPackerRefresh.Click, cmPackerRefresh.Click
        StartPackingCheck()
    End Sub

    Private Sub mnPackerSend_Click(sender As Object, e As EventArgs) Handles mnPackerSend.Click, cmPackerSend.Click
        If CheckSelected() Then
            ConfirmSendClient(SelectedRecords)
        Else
            Msg.Show("Please select the records to resend", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnPackingNote_Click(sender As Object, e As EventArgs) Handles mnPackingNote.Click, cmPackingNote.Click
        If CheckSelected() Then
            AddPackingNote(SelectedRecords)
        Else
            Msg.Show("Please select records to add a note to packers", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnPackingStatus_DropDownOpening(sender As Object, e As EventArgs) Handles mnPackingStatus.DropDownOpening
        ' Picking is gated by Gbl.Picking, while both Packing and Packed are gated by Gbl.Packing.
        mnStatusPicking.Enabled = Gbl.Picking
        mnStatusPacking.Enabled = Gbl.Packing
        mnStatusPacked.Enabled = Gbl.Packing
    End Sub

    Private Sub mnPackOptions_Click(sender As Object, e As EventArgs) Handles mnPackOptions.Click
        NonModal.ShowSettings("tpPacking", "")
    End Sub

    Private Sub mnPicking_Click(sender As Object, e As EventArgs) Handles mnPrintPicking.Click
        PrintList(PrintTypeEnum.PickingList)
    End Sub

    Private Sub mnPostal_Click(sender As Object, e As EventArgs) Handles mnPrintPostal.Click
        PrintList(PrintTypeEnum.PostalRecord)
    End Sub

    Private Sub mnPreview_Click(sender As Object, e As EventArgs) Handles mnPreview.Click
        ' Preview shows a preview with the dialog allowed, quick print skips the dialog, and the
        ' dialog item prints with the dialog.
        PrintRecords(True, False)
    End Sub

    Private Sub mnPrint_Click(sender As Object, e As EventArgs)
        PrintRecords(False, True)
    End Sub

    Private Sub mnPrintDialog_Click(sender As Object, e As EventArgs) Handles mnPrintDialog.Click
        PrintRecords(False, False)
    End Sub

    Private Sub mnPrintOptions_Click(sender As Object, e As EventArgs) Handles mnPrintOptions.Click
        NonModal.ShowSettings("tpPrinting", "")
    End Sub

    Private Sub mnPrintPacking_Click(sender As Object, e As EventArgs) Handles mnPrintPacking.Click
        PrintList(PrintTypeEnum.PackingList)
    End Sub

    Private Sub mnQuickPrint_Click(sender As Object, e As EventArgs) Handles mnQuickPrint.Click
        PrintRecords(False, True)
    End Sub

    Private Sub mnRelease_Click(sender As Object, e As EventArgs) Handles mnRelease.Click
        If CheckSelected() Then
            ConfirmRelease(SelectedRecords)
        Else
            Msg.Show("Please select the records to release from holding", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnRemove_Click(sender As Object, e As EventArgs) Handles mnRemoveRecs.Click
        If CheckSelected() Then
            ConfirmRemove(SelectedRecords)
        Else
            Msg.Show("Please select the records to be removed", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnResend_Click(sender As Object, e As EventArgs) Handles mnResend.Click
        If CheckSelected() Then
            ' With Yes/No/Cancel, the first button resets shipping details through ConfirmResend,
            ' the second reprints through ConfirmReprint, and Cancel does nothing.
            Select Case Msg.Show("Reset all shipping details before moving To collected?", "", "", ExtMsgBox.MsgButtons.YesNoCancel, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Case ExtMsgBox.MsgResult.Button1 : ConfirmResend(SelectedRecords)
                Case ExtMsgBox.MsgResult.Button2 : ConfirmReprint(SelectedRecords)
            End Select
        Else
            Msg.Show("Please select the records to move To collected", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnScanShipped_Click(sender As Object, e As EventArgs) Handles mnScanShipped.Click
        StartConfirmShipped(Me(False), True)
    End Sub

    Private Sub mnSelectedCSV_Click(sender As Object, e As EventArgs) Handles mnSelectedCSV.Click
        ' Exports the selection when there is one, otherwise every filtered record.
        If CheckSelected() Then
            ExportRecordsToFile(SelectedRecords)
        Else
            ExportRecordsToFile(FilteredRecords)
        End If
    End Sub

    Private Sub mnShipSetup_Click(sender As Object, e As EventArgs) Handles mnShipRules.Click
        EditShippingRules()
    End Sub

    Private Sub mnStatusPacked_Click(sender As Object, e As EventArgs) Handles mnStatusPacked.Click, cmStatusPacked.Click
        ConfirmPackingStatus(Me(False), RecordMod.PackingStateEnum.Packed)
    End Sub

    Private Sub mnStatusPacking_Click(sender As Object, e As EventArgs) Handles mnStatusPacking.Click, cmStatusPacking.Click
        ConfirmPackingStatus(Me(False), RecordMod.PackingStateEnum.Packing)
    End Sub

    Private Sub mnStatusPicking_Click(sender As Object, e As EventArgs) Handles mnStatusPicking.Click, cmStatusPicking.Click
        ConfirmPackingStatus(Me(False), RecordMod.PackingStateEnum.Picking)
    End Sub

    Private Sub mnStatusPrinted_Click(sender As Object, e As EventArgs) Handles mnStatusPrinted.Click, cmStatusPrinted.Click
        StartConfirmPrinted(Me(False))
    End Sub

    Private Sub mnStatusShipped_Click(sender As Object, e As EventArgs) Handles mnStatusShipped.Click, cmStatusShipped.Click
        StartConfirmShipped(Me(False), False)
    End Sub

    Private Sub mnTags_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnTags.DropDownItemClicked
        ' The two editing entries are handled before any selection check; every other tag entry
        ' needs selected records.
        Select Case e.ClickedItem.Text
            Case "Edit Record Tags", "Edit Tagging Rules"
                EditTagging(e.ClickedItem.Text)
                Exit Sub
        End Select

        If CheckSelected() Then
            ApplyRecordTags(e.ClickedItem.Text, SelectedRecords)
        ElseIf e.ClickedItem.Text = "Clear all tags" Then
            Msg.Show("Please select the records you want to clear tags from", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        Else
            Msg.Show("Please select the records you want to apply tags to", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnTradeBox_Click(sender As Object, e As EventArgs) Handles mnTradeBox.Click
        ' Exports FilterRecs, the set behind the view count shown on this item's caption.
        Tradebox.TradeboxExport(FilterRecs)
    End Sub

    Private Sub mnTransIn_Click(sender As Object, e As EventArgs) Handles mnTransIn.Click
        FolderSync.ConfirmTransferIn()
    End Sub

    Private Sub mnTransOut_Click(sender As Object, e As EventArgs) Handles mnTransOut.Click
        If CheckSelected() Then
            FolderSync.ConfirmTransferOut(SelectedRecords)
        Else
            Msg.Show("Please select the records to transfer out", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Exit Sub
        End If
    End Sub

    Private Sub mnUKMail_Click(sender As Object, e As EventArgs)
        NonModal.ShowSettings("tpsettings", "UKMail Label")
    End Sub

    Private Function MSDoc() As mshtml.HTMLDocument
        ' Casts the hosted browser's DOM document to the MSHTML document type.
        Return CType(HTBody.Document.DomDocument, mshtml.HTMLDocument)
    End Function

    Private Sub OrderRecords(ByRef Records() As RecordMod.RecordStruct)
        ' Uses the saved sort fields and direction, then groups the records only when Gbl.Group is
        ' on.
        OrderRecords(Records, LastSort1, LastSort2, LastInvert)
        If Gbl.Group Then GroupRecords(Records)
    End Sub

    Private Sub OrderRecords(ByRef Records As RecordStruct(), ByVal Order1 As String, ByVal Order2 As String, ByVal Invert As Boolean)

        On Error GoTo L0

        ' Captured once, so every record's date offset is measured from the same instant.
        Dim SortTicks As Long = Date.Now.Ticks
        For Each Record In Records
            ' Item order inside a record is rebuilt only when either sort field is item-based.
            If SortByItem(Order1) Or SortByItem(Order2) Then
                For Each Item In Record.Invoice.Items
                    ' Each item key ends with its index padded to three digits, for example 7
                    ' becomes "007", so items with equal sort text keep their original order.
                    Record.Invoice.Items(Item.Index).SortText = String.Concat(ItemSortText(Item, Order1, True, Invert),
                                                                                ItemSortText(Item, Order2, False, Invert),
                                                                                String.Format("{0:000}", Item.Index))
                Next
                SortItems(Record.Invoice.Items, Invert)
                ScriptEvents.Records_AfterOrderItems(Record)
            End If
            ' The key joins both sort texts, the download-date offset in ticks padded to 18
            ' digits, and the grouping padded to three, so the fixed widths keep later fields
            ' aligned when keys are compared as strings. It is written back through Record.Index
            ' because the loop variable is a copy.
            Records(Record.Index).SortText = _
                    String.Format("{0}{1}{2:000000000000000000}{3:000}",
                                  RecordSortText(Record, Order1, True, Invert),
                                  RecordSortText(Record, Order2, False, Invert),
                                  Record.Status.DownDate.Ticks - SortTicks,
                                  ToInt(Record.Grouping))
        Next
        ' The script hook sees the records only after they have been sorted.
        SortRecords(Records, True, Invert)
        ScriptEvents.Records_AfterOrderRecords(Records)
        Exit Sub
' Errors are logged and execution resumes at the next statement, so one bad record does not stop
' the sort.
L0:     WriteError("")
        Resume Next
    End Sub

#End Region

End Class
