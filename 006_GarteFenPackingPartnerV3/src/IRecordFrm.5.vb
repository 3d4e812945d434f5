' Handles the record form's lifecycle and its menu commands. It reacts to application change
' notifications, saves and restores view settings through Ini, reloads the current and archive
' views, and sends menu clicks to the confirm, print, export and email routines. Most commands
' first test a selection with CheckSelected or a feature with Features, then pass SelectedRecords,
' FilteredRecords or FilterRecs to a worker routine. Status edits copy each RecordStruct, change
' its Status and write it back at Rec.Index, so Index must match the record's array position.
' Sorting builds a text key for each record and item, and printing ends in ConfirmPrinted or
' MarkPrintedConfirmShipped depending on DlgAfterPrint.
Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox
Partial Public Class IRecordFrm
    Inherits HForm

    ''' <summary>
    ''' Type is a set of bit flags, and each group is tested on its own, so one notification can run
    ''' several steps. UpdateView collects the need to redraw so ShowRecordUpdate runs at most once.
    ''' For example, Options plus Files reapplies metrics if the box size differs, reloads both
    ''' views and redraws a single time.
    ''' </summary>
    Private Sub IRecordFrm_AppChanged(ByVal Type As NotifyChangeEnum) Handles Me.AppChanged
        If (Type And NotifyChangeEnum.Features) <> 0 Then
            mnArchive.Enabled = Features.ValidFeature("Archiving")
            ' If the archiving feature is withdrawn while the archive view is shown, the view
            ' falls back to Collected, since mnArchive can no longer reach the archive.
            If Not mnArchive.Enabled And ViewMode = ViewModeEnum.Archive Then
                ChangeView(ViewModeEnum.Collected)
            End If
        End If
        Dim UpdateView As Boolean
        ' Metrics are reapplied only when the box size in Gpr differs from Gbl. Other option
        ' changes alone cause no redraw here.
        If (Type And NotifyChangeEnum.Options) <> 0 AndAlso Gpr.BoxSize <> Gbl.BoxSize Then
            StartAction(False)
            ApplyMetrics()
            EndAction()
            UpdateView = True
        End If
        ' Either flag runs ShowCurrentDays and reloads the scan option. A redraw is requested only
        ' when one of the four display values differs between Gpr and Gbl.
        If ((Type And NotifyChangeEnum.Settings) Or (Type And NotifyChangeEnum.Display)) <> 0 Then
            ShowCurrentDays()
            If Gpr.ShowImages <> Gbl.ShowImages Or Gpr.CompactDisplay <> Gbl.CompactDisplay Or Gpr.ShowBilling <> Gbl.ShowBilling Or Gpr.ShowFilter <> Gbl.ShowFilter Then
                UpdateView = True
            End If
            LoadScanOption()
        End If
        ' A files change rereads both record views from disk, and the view is always redrawn
        ' afterwards.
        If (Type And NotifyChangeEnum.Files) <> 0 Then
            LoadRecordView()
            UpdateView = True
        End If
        If UpdateView Then
            ShowRecordUpdate()
        End If
    End Sub

    Private Sub IRecordFrm_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.EnabledChanged
        ' The browser document is enabled and disabled together with the form, and the cursor
        ' shows the busy state. Mono's WebBrowser loads no document, so HTBody stays Nothing there.
        If Me.Enabled Then
            BrowseMod.Enable(HTBody?.Document, True)
            Prg.MSDiv = Nothing
            Cursor.Current = Cursors.Default
        Else
            BrowseMod.Enable(HTBody?.Document, False)
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub IRecordFrm_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        ' Entering the form refreshes the main window text and moves keyboard focus into the
        ' browser document.
        SetMainText()
        wbView.Document.Focus()
    End Sub

    Private Sub IRecordFrm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Errors are ignored so that a failure in one save step neither skips the remaining steps
        ' nor blocks the form from closing.
        On Error Resume Next
        FileAsync.BeginWrite()
        Ini.Int("Records", "LastSort1", 0) = LastSort1
        Ini.Int("Records", "LastSort2", 0) = LastSort2
        Ini("Records", "UseCollect", False) = DateMen.UseCollect
        ' Dates are stored as long date strings, and IRecordFrm_Load parses them back with
        ' DateValue, so these two formats must stay paired.
        Ini.Str("Records", "FromDate", "") = DateMen.FromDate.ToLongDateString()
        Ini.Str("Records", "ToDate", "") = DateMen.ToDate.ToLongDateString()
        Ini.Str("Records", "Period", "") = DateMen.Period
        ' Only the filter autocomplete list is saved here; archive.auto is read in LoadControls
        ' but not written back by this form.
        WriteAuto(AppFolder & "\filter.auto", txFilter.AutoCompleteCustomSource)
        WriteState(String.Format("Form Closed - {0}", Me.Text), "")
    End Sub

    Private Sub IRecordFrm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            ' F5 asks to recover the current records, and Handled stops the key from being
            ' processed further.
            QueryRecoverCurrent()
            e.Handled = True
        End If
    End Sub

    Private Sub IRecordFrm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Errors are ignored, so a step that fails is skipped and the form still opens with
        ' whatever loaded.
        On Error Resume Next
        SplashState = "Loading records..."
        tsView.Renderer = Render
        tStrip.Renderer = Render
        cmView.Renderer = Render
        ' The row template's [margin] placeholder is replaced with TopMargin before the browser is
        ' loaded with the page.
        LoadBrowser(wbView, My.Resources.Rowbase_html.Replace("[margin]", TopMargin))
        LoadControls()
        CarrierQuickPresets.LoadQuickPresets()
        LoadScanOption()
        DemandLabel.GetDemandLabelStatus()
        DateMen.UseCollect = Ini("Records", "UseCollect", False)
        ' With no saved value, both date bounds default to today's date, written in the same long
        ' format that FormClosing saves.
        DateMen.FromDate = DateValue(Ini.Str("Records", "FromDate", Today.ToLongDateString()))
        DateMen.ToDate = DateValue(Ini.Str("Records", "ToDate", Today.ToLongDateString()))
        ' Any non-empty string compares greater than "", so a period is restored only when one was
        ' saved. Otherwise DateMen keeps its own default.
        If Ini.Str("Records", "Period", "") > "" Then
            DateMen.Period = Ini.Str("Records", "Period", "")
        End If
        ShowCurrentDays()
        ShowSearchView(False)
    End Sub

    Private Function IsLabelImage() As Boolean
        ' Detects the label image by the text "labela" in the active element's src, so ActiveElm
        ' must already be set.
        Return ActiveElm.src.ToString().Contains("labela")
    End Function

    Private Function IsMatch(ByVal Record As RecordStruct, ByVal Match As String, ByVal Type As InsertTrackingCls.MatchEnum) As Boolean
        ' Sends the test to one matcher per MatchEnum value. Any other value leaves the function
        ' result unassigned, so it returns False.
        Select Case Type
            Case InsertTrackingCls.MatchEnum.Record
                IsMatch = MatchRecord(Record, Match)
            Case InsertTrackingCls.MatchEnum.SaleId
                IsMatch = MatchSaleID(Record, Match)
            Case InsertTrackingCls.MatchEnum.AddLine
                IsMatch = MatchAddress(Record, Match)
            Case InsertTrackingCls.MatchEnum.Postcode
                IsMatch = MatchPostCode(Record, Match)
        End Select
    End Function

    Private Function KeepShipped(ByVal Rec As RecordStruct, ByVal Keep As Date) As Boolean
        ' The checks run in order and the first true one keeps the record. Unshipped records are
        ' kept, then held ones, then those shipped after Keep. A shipped record with no Holding
        ' flag and a ShipDate one day before Keep falls through and returns False.
        If Rec.Status.TrailState < TrailStateEnum.Shipped Then
            KeepShipped = True
        ElseIf IsSet(Rec.Status.TrailFlags, TrailFlagsEnum.Holding) Then
            KeepShipped = True
        ElseIf Rec.Status.ShipDate > Keep Then
            KeepShipped = True
        End If
    End Function

    Private Sub lbMarked_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbMarked.Click
        ' Clicking the marked-count label clears its text.
        lbMarked.Text = ""
    End Sub

    Private Sub LoadControls()
        On Error Resume Next
        txFilter.AutoCompleteCustomSource = ReadAuto(AppFolder & "\filter.auto")
        txFind.AutoCompleteCustomSource = ReadAuto(AppFolder & "\archive.auto")
        Dim SortItem As ToolStripMenuItem
        ' The loop starts at 1, so SortNames(0) never gets a menu entry. MergeIndex stores each
        ' entry's position in SortNames.
        For i As Integer = 1 To SortNames.Length - 1
            SortItem = CType(btSort.DropDownItems.Add(SortNames(i)), ToolStripMenuItem)
            SortItem.ImageScaling = ToolStripItemImageScaling.None
            SortItem.MergeIndex = i
        Next
    End Sub

    Private Sub LoadRecordView()
        On Error Resume Next
        ' The view state is deserialized from current.view and archive.view, but the records are
        ' read separately from CurrFile and ArchFile. InitData then runs on the combined data.
        ' DataFolder is joined without a separator, so it must already end with one.
        Me.CurrData = CType(ReadSerial(String.Format("{0}current.view", DataFolder)), RecordFrm.DataStruct)
        CurrData.Records = ReadRecords(CurrFile)
        CurrData.InitData()
        Me.ArchData = CType(ReadSerial(String.Format("{0}archive.view", DataFolder)), RecordFrm.DataStruct)
        ArchData.Records = ReadRecords(ArchFile)
        ArchData.InitData()
    End Sub

    Private Sub LoadScanOption()
        ' Reads the ScanSelect setting into EnterSelects, with False when the setting is absent.
        EnterSelects = Ini("Records", "ScanSelect", False)
    End Sub

    Friend Sub MarkAllComplete(ByVal Records As RecordStruct(), Optional ByVal Refresh As Boolean = False)
        ' Takes the same status update as MarkAllWaiting; the only difference is that completed
        ' records also get emails scheduled under "Mark Updated".
        UpdateAllStatus(Records, Refresh, True)
        ScheduleEmails(Records, "Mark Updated")
    End Sub

    Friend Sub MarkAllWaiting(ByVal Records As RecordStruct(), Optional ByVal Refresh As Boolean = False)
        UpdateAllStatus(Records, Refresh, True)
    End Sub

    Private Sub MarkPrinted()
        ConfirmPrinted(Me(False))
    End Sub

    Private Sub MarkPrintedConfirmShipped(ByVal Records As RecordStruct())
        ' All records share one print timestamp taken before the loop. Each edited status is
        ' written back at Records(Rec.Index), so Index must equal the position in Records. The
        ' stamped array is then passed to ConfirmShipped.
        DateNow = Now
        For Each Rec As RecordStruct In Records
            Rec.Status.PrintDate = DateNow
            Rec.Status.TrailState = TrailStateEnum.Printed
            Records(Rec.Index).Status = Rec.Status
        Next
        ConfirmShipped(Records, False)
    End Sub

    Private Sub MarkShipped()
        ConfirmShipped(Me(False), False)
    End Sub

    Friend Sub MergeWithCurrent(ByRef Records As RecordStruct())
        ' Builds a new array that holds the incoming records first, followed by the current
        ' records reindexed to carry on after them. For example, 3 incoming and 2 current records
        ' give the current ones Index 3 and 4. Incoming records keep their own Index values, so
        ' they should already be 0 to n-1. The ByRef argument is replaced by the new
        ' CurrData.Records array.
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Prg.Caption = "Merging current..."
        Dim Merged As New List(Of RecordStruct)(Records.Count + CurrData.Records.Count)
        Merged.AddRange(Records)
        For Each Rec As RecordStruct In CurrData.Records
            Rec.Index = Merged.Count
            Merged.Add(Rec)
        Next
        CurrData.Records = Merged.ToArray()
        Records = CurrData.Records
        Cursor.Current = Cursors.Default
    End Sub

    Private Function MetricsChanged(ByVal OldCarrier As CarrierStruct, ByVal NewCarrier As CarrierStruct) As Boolean
        ' Returns True at the first difference in weight, height, width or depth; when all four
        ' match, the result stays False.
        If NewCarrier.Weight <> OldCarrier.Weight Then
            MetricsChanged = True
        ElseIf NewCarrier.Height <> OldCarrier.Height Then
            MetricsChanged = True
        ElseIf NewCarrier.Width <> OldCarrier.Width Then
            MetricsChanged = True
        ElseIf NewCarrier.Depth <> OldCarrier.Depth Then
            MetricsChanged = True
        End If
    End Function

    Private Sub mnAmendCarrier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnAmendCarrier.Click
    End Sub

    Private Sub mnAmendCarrier_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles mnAmendCarrier.DropDownItemClicked
        ' The clicked item's text is passed as the preset to apply to the selected records.
        If CheckSelected() Then
            AmendCarrierClicked(SelectedRecords, e.ClickedItem.Text)
        Else
            Msg.Show("Please select the records to amend the carrier for", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub

    Private Sub mnAmendCarrier_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnAmendCarrier.DropDownOpening
        ' The dropdown is refilled from the quick presets every time it opens, so it shows the
        ' latest preset list.
        CarrierQuickPresets.ListQuickMenu(mnAmendCarrier.DropDownItems)
    End Sub

    Private Sub mnAnnotate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnAnnotate.Click
        On Error Resume Next
        If CheckSelected() Then
            AnnotateRecords(SelectedRecords)
        Else
            Msg.Show("Please select the records you want to annotate", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub

    Private Sub mnCarrier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnCarrier.Click, cmCarrier.Click
        QueryExportCarrier(Me(False))
    End Sub

    Private Sub mnEditCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEditCSV.Click
        EditResourceText(ResourceEditEnum.CSVExport)
    End Sub

    Private Sub mnEditQuickMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEditQuickMenu.Click
        ShowAmendPresetMenu()
    End Sub

    Private Sub mnEditShipper_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEditShipper.Click
        NonModal.ShowSettings("tpShipper", "")
    End Sub

    Private Sub mnEditXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEditXML.Click
        EditResourceText(ResourceEditEnum.XMLExport)
    End Sub

    Private Sub mnEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEmail.Click
        On Error Resume Next
        ' The Selected checkbox is enabled and ticked only when records are selected. The last
        ' address used is restored from Ini and saved back only when the dialog returns OK.
        If Features.CheckFeature("Emailing") Then
            Using MailDlg As New SendMailDlg
                If CheckSelected() Then
                    MailDlg.chSelected.Enabled = True
                    MailDlg.chSelected.Checked = True
                Else
                    MailDlg.chSelected.Enabled = False
                    MailDlg.chSelected.Checked = False
                End If
                MailDlg.cbEmail.Text = Ini.Str("Email", "LastSent", "")
                If MailDlg.ShowDialog(MainFrm) = DialogResult.OK Then
                    Ini.Write("Email", "LastSent", MailDlg.cbEmail.Text)
                    ' The mail file path is MailFolder() followed by the address text and ".eml",
                    ' so an entry of orders gives orders.eml in that folder. MailFolder() must
                    ' therefore end with a separator.
                    Dim MailFile As String = MailFolder() & MailDlg.cbEmail.Text & ".eml"
                    If MailDlg.chSelected.Checked Then
                        QueueEmails(SelectedRecords, MailFile, Now)
                    Else
                        QueueEmails(FilteredRecords, MailFile, Now)
                    End If
                    FinishAction()
                End If
            End Using
        End If
    End Sub

    Private Sub mnEmailExclude_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnEmailExclude.Click
        EditMailExcluded()
    End Sub

    Private Sub mnExportFile_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles mnExport.DropDownOpening
        On Error Resume Next
        ' The selected-record exports are enabled only when something is selected. mnTradeBox is
        ' shown only when its feature is valid, and is enabled only in the archive view.
        If CheckSelected() Then
            mnSelectedCSV.Enabled = True
            mnSelectedXML.Enabled = True
        Else
            mnSelectedCSV.Enabled = False
            mnSelectedXML.Enabled = False
        End If
        Dim Tradebox As Boolean = Features.ValidFeature("Tradebox Export")
        Dim Archived As Boolean = ViewMode = ViewModeEnum.Archive
        spTradebox.Visible = Tradebox
        mnTradeBox.Visible = Tradebox
        spTradebox.Enabled = Archived
        mnTradeBox.Enabled = Archived
        If Archived Then
            ' In the archive view the item's caption is prefixed with that view's record count.
            mnTradeBox.Text = ViewCount(ViewMode) & " for TradeBox"
        Else
            mnTradeBox.Text = "For TradeBox"
        End If
    End Sub

    Private Sub mnHold_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHold.Click
        If CheckSelected() Then
            ConfirmHold(SelectedRecords)
        Else
            Msg.Show("Please select the records to put on hold", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub

    Private Sub mnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnImport.Click
        ImportSales.ImportSalesFromCSV()
    End Sub

    Private Sub mnImportPDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnImportPDF.Click
        ImportCarrierPDF()
    End Sub

    Private Sub mnInvoice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnInvoice.Click
        ' Printing customs invoices needs the Customs feature.
        If Not CheckFeature("Customs") Then Exit Sub
        PrintCustomsInvoice()
    End Sub

    Private Sub mnMailHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnMailHistory.Click
        ShowMailHistory()
    End Sub

    Private Sub mnMarkCompleted_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnMarkCompleted.Click
        If CheckSelected() Then
            ' Each selected record has its Updating flag cleared, is set to Complete, and gets one
            ' shared update time. The edited copies are collected in Completed and then passed to
            ' MarkAllComplete with Refresh set to True.
            StartAction(False)
            Dim Completed As New List(Of RecordStruct)
            Dim UpdateTime As Date = Now
            For Each Rec As RecordStruct In SelectedRecords
                UnSet(Rec.Status.TrailFlags, TrailFlagsEnum.Updating)
                Rec.Status.TrailState = TrailStateEnum.Complete
                Rec.Status.UpdateDate = UpdateTime
                Completed.Add(Rec)
            Next
            MarkAllComplete(Completed.ToArray(), True)
        Else
            Msg.Show("Please select the records you want to mark as completed", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub

    Private Sub mnMarkPrinted_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnMarkPrinted.Click
        MarkPrinted()
    End Sub

    Private Sub mnMarkShipped_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnMarkShipped.Click
        MarkShipped()
    End Sub

    Private Sub mnPacking_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnPacking.Click
        ' All three print-list commands need the Print Lists feature.
        If Not CheckFeature("Print Lists") Then Exit Sub
        PrintList(PrintTypeEnum.PackingList)
    End Sub

    Private Sub mnPicking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnPicking.Click
        If Not CheckFeature("Print Lists") Then Exit Sub
        PrintList(PrintTypeEnum.PickingList)
    End Sub

    Private Sub mnPostal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnPostal.Click
        If Not CheckFeature("Print Lists") Then Exit Sub
        PrintList(PrintTypeEnum.PostalRecord)
    End Sub

    Private Sub mnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnPreview.Click
        PrintRecords(True, False)
    End Sub

    Private Sub mnPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        PrintRecords(False, True)
    End Sub

    Private Sub mnPrintDialog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnPrintDialog.Click
        PrintRecords(False, False)
    End Sub

    Private Sub mnPrintOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnPrintOptions.Click
        NonModal.ShowSettings("tpPrinting", "")
    End Sub

    Private Sub mnQuickPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnQuickPrint.Click
        PrintRecords(False, True)
    End Sub

    Private Sub mnRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRelease.Click
        ConfirmRelease(SelectedRecords)
    End Sub

    Private Sub mnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnRemoveRecs.Click
        ConfirmRemove(SelectedRecords)
    End Sub

    Private Sub mnResend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnResend.Click
        If CheckSelected() Then
            ' Yes resets the shipping details through ConfirmResend, No reprints the records
            ' without resetting them, and Cancel does nothing.
            Select Case Msg.Show("Reset all shipping details before moving to collected?", "", "", MsgButtons.YesNoCancel, MsgIcons.None, MsgBeeps.Beep, "", "")
                Case MsgResult.Yes
                    ConfirmResend(SelectedRecords)
                Case MsgResult.No
                    ConfirmReprint(SelectedRecords)
            End Select
        Else
            Msg.Show("Please select the records to move to collected", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
    End Sub

    Private Sub mnScanShipped_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnScanShipped.Click
        ScanShipped()
    End Sub

    Private Sub mnSelectedCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSelectedCSV.Click
        If Features.CheckFeature("Import Export") Then
            ExportToFile(RecordFrm.ExportTypeEnum.SelectedCSV)
        End If
    End Sub

    Private Sub mnSelectedXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSelectedXML.Click
        If Features.CheckFeature("Import Export") Then
            ExportToFile(RecordFrm.ExportTypeEnum.SelectedXML)
        End If
    End Sub

    Private Sub mnShipSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnShipRules.Click
        EditShippingRules()
    End Sub

    Private Sub mnSortCollect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSortCollect.Click
        On Error Resume Next
        ' Applies the collect ordering and then shows the changed view; any error in either call
        ' is ignored.
        SetCollectOrder()
        ShowViewChange(False)
    End Sub

    Private Sub mnTradeBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnTradeBox.Click
        ' Exports FilterRecs, bracketed by StartAction(True) and FinishAction.
        StartAction(True)
        ExportTradeBox(FilterRecs)
        FinishAction()
    End Sub

    Private Sub mnTransIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnTransIn.Click
        On Error Resume Next
        If Features.CheckFeature("Transfer Records") Then
            FolderSync.ConfirmTransferIn()
        End If
    End Sub

    Private Sub mnTransOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnTransOut.Click
        On Error Resume Next
        If Features.CheckFeature("Transfer Records") Then
            If CheckSelected() Then
                FolderSync.ConfirmTransferOut(SelectedRecords)
            Else
                Msg.Show("Please select the records to transfer out", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
            End If
        End If
    End Sub

    Private Sub mnUKMail_Click(ByVal sender As Object, ByVal e As EventArgs)
        NonModal.ShowSettings("tpsettings", "UKMail Label")
    End Sub

    Private Sub mnVisibleCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnVisibleCSV.Click
        If Features.CheckFeature("Import Export") Then
            ExportToFile(RecordFrm.ExportTypeEnum.VisibleCSV)
        End If
    End Sub

    Private Sub mnVisibleXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnVisibleXML.Click
        If Features.CheckFeature("Import Export") Then
            ExportToFile(RecordFrm.ExportTypeEnum.VisibleXML)
        End If
    End Sub

    Private Sub Mouse_Down(ByVal sender As Object, ByVal e As EventArgs)
        ' Keeps the date dropdown open while the mouse is pressed inside it, and Mouse_Leave
        ' restores the automatic close.
        btDates.DropDown.AutoClose = False
    End Sub

    Private Sub Mouse_Leave(ByVal sender As Object, ByVal e As EventArgs)
        btDates.DropDown.AutoClose = True
    End Sub

    Private Function MSDoc() As mshtml.HTMLDocument
        ' Casts the browser's DOM document to the mshtml document type, so HTBody must have a
        ' loaded document first.
        Return CType(HTBody.Document.DomDocument, mshtml.HTMLDocument)
    End Function

    Private Sub OrderRecords(ByRef Records As RecordStruct())
        ' Uses the last chosen pair of sort keys and the inversion setting, then groups the
        ' records when Gbl.Group is on.
        On Error Resume Next
        OrderRecords(Records, LastSort1, LastSort2, LastInvert)
        If Gbl.Group Then
            GroupRecords(Records)
        End If
    End Sub

    Private Sub OrderRecords(ByRef Records As RecordStruct(), ByVal Order1 As SortOrderEnum, ByVal Order2 As SortOrderEnum, ByVal Invert As Boolean)
        ' SortTime is taken once, so every record's age is measured from the same instant.
        SortTime = Now
        For Each Rec As RecordStruct In Records
            ' Items are sorted only when one of the two sort keys is item-based. Each item key
            ' ends with its index padded to three digits, so items with equal keys keep their
            ' original order as long as the index is 999 or below. The record is written back
            ' after the script hook runs.
            If SortByItem(SortNames(Order1)) Or SortByItem(SortNames(Order2)) Then
                For Each Item As ItemStruct In Rec.Invoice.Items
                    Rec.Invoice.Items(Item.Index).SortText = ItemSortText(Item, SortNames(Order1), True, Invert) & ItemSortText(Item, SortNames(Order2), False, Invert) & String.Format("{0:000}", Item.Index)
                Next
                SortItems(Rec.Invoice.Items, Invert)
                ScriptEvents.Records_AfterOrderItems(Rec) : Records(Rec.Index) = Rec
            End If
            Records(Rec.Index).SortText = RecordSortText(Rec, SortNames(Order1), True, Invert) & RecordSortText(Rec, SortNames(Order2), False, Invert)
            ' The key ends with the record's age in ticks, padded to 18 digits so that string
            ' order matches numeric order. A record downloaded one second before SortTime gives
            ' 000000000010000000, so records with equal sort keys are ordered by download time.
            Records(Rec.Index).SortText &= String.Format("{0:000000000000000000}", SortTime.Ticks - Rec.Status.DownDate.Ticks)
        Next
        SortRecords(Records, True, Invert)
        ScriptEvents.Records_AfterOrderRecords(Records)
    End Sub

    Private Sub PrintCustomsInvoice()
        ' Selected records are printed as they are. Otherwise only the filtered records that need
        ' customs are printed, reindexed from 0 in the order they are found.
        Dim Layout As New PrintLayoutCls
        Dim PlPrinter As PrintDlg = Layout.Printer
        If CheckSelected() Then
            PlPrinter.Records = SelectedRecords
        Else
            Dim Customs As New List(Of RecordStruct)
            For Each Rec As RecordStruct In FilteredRecords
                If IsCustomsNeeded(Rec) Then
                    Rec.Index = Customs.Count
                    Customs.Add(Rec)
                End If
            Next
            PlPrinter.Records = Customs.ToArray()
        End If
        If PlPrinter.Records.Length <> 0 Then
            Layout.Printer.ShowInvoiceCount(True)
            ' The Print64 setting chooses between the 6x4 and A4 layout files and their matching
            ' printset files.
            If Ini("Records", "Print64", False) Then
                Layout.Printer.Text = "Print 6x4 Customs Details"
                PlPrinter.PrintDirect(Commercial64File, String.Format("{0}commercial64.printset", DataFolder), False)
            Else
                Layout.Printer.Text = "Print A4 Customs Details"
                PlPrinter.PrintDirect(CommercialA4File, String.Format("{0}commercialA4.printset", DataFolder), False)
            End If
        Else
            Msg.Show("There are no records in this view that require a customs invoice", "", "", MsgButtons.OK, MsgIcons.None, MsgBeeps.Beep, "", "")
        End If
        PlPrinter = Nothing
    End Sub

    Private Sub PrintLabels(ByVal Preview As Boolean)
        Dim Layout As New PrintLayoutCls
        Dim PlPrinter As PrintDlg = Layout.Printer
        ' The printer works on Cloned(FilterRecs), and its Selected option is enabled only when
        ' there is a selection.
        PlPrinter.Records = Cloned(FilterRecs) : PlPrinter.chSelected.Enabled = CheckSelected()
        ' A Print_BeforeLabels script handler can cancel the print by returning False; when no
        ' handler answers, True is the default.
        If CBool(InvokeReturn("Print_BeforeLabels", Layout, True)) Then
            If PlPrinter.PrintLayout(Ini.Str("Records", "Labels", ""), String.Format("{0}labels.printset", DataFolder), Preview, True) Then
                ' The after-print choice runs only when PrintLayout returns True. Printed confirms
                ' the printed records, and Shipped marks them printed and then confirms them as
                ' shipped. Any other result changes nothing.
                Select Case DlgAfterPrint()
                    Case RecordFrm.DlgAfterPrintEnum.Printed
                        ConfirmPrinted(Layout.Printer.PrintRecs)
                    Case RecordFrm.DlgAfterPrintEnum.Shipped
                        MarkPrintedConfirmShipped(Layout.Printer.PrintRecs)
                End Select
            End If
        End If
        PlPrinter = Nothing
    End Sub

    Private Sub PrintList(ByVal ListType As PrintTypeEnum)
        With New PrintListCls
            .PrintType = ListType
            ' The list always receives the filtered records, and the selection state is passed on
            ' so PrintList can limit the output.
            .Printer.Records = FilteredRecords
            .PrintList("", CheckSelected())
        End With
    End Sub

    Private Sub PrintRecords(ByVal Preview As Boolean, ByVal NoDialog As Boolean)
        Dim Layout As New PrintLayoutCls
        Dim PlPrinter As PrintDlg = Layout.Printer
        PlPrinter.Records = Cloned(FilterRecs) : PlPrinter.chSelected.Enabled = CheckSelected() : PlPrinter.chReverse.Enabled = True
        ' The layout name is saved whenever the script hook allows the print, even when
        ' PrintLayout returns False.
        If CBool(InvokeReturn("Print_BeforeLayout", Layout, True)) Then
            If PlPrinter.PrintLayout(Ini.Str("Records", "Layout", ""), String.Format("{0}records.printset", DataFolder),
                                         Preview, NoDialog) Then
                Select Case DlgAfterPrint()
                    Case RecordFrm.DlgAfterPrintEnum.Printed
                        ConfirmPrinted(Layout.Printer.PrintRecs)
                    Case RecordFrm.DlgAfterPrintEnum.Shipped
                        MarkPrintedConfirmShipped(Layout.Printer.PrintRecs)
                End Select
            End If
            Ini.Write("Records", "Layout", PlPrinter.LayoutName)
        End If
        PlPrinter = Nothing
    End Sub

    Private Sub QueryAmendCarrier(ByVal Records() As RecordStruct, ByVal Carrier As CarrierStruct, ByVal Preset As Boolean)
        On Error Resume Next
        Using CrDlg As New CarrierQueryDlg
            With CrDlg
                'Check dimension change
                If Records.Count <> 0 AndAlso MetricsChanged(Records(0).Carrier, Carrier) Then
                    .chMetrics.Text = String.Format("Change  parcel dimensions ({0}H {1}W {2}D {3}Kg)", Carrier.Height, Carrier.Width, Carrier.Depth, Carrier.Weight)
                    .chMetrics.Checked = True : .chMetrics.Visible = True
                Else
                    .chMetrics.Visible = False
                End If
                ' The account panel is shown for presets whose Export value occurs within the
                ' fixed literal. Script handlers of Carrier_AddAccount can add extra accounts, and
                ' the default is an empty list.
                If Preset And "Click & Drop-2D Label".Contains(Carrier.Export) Then 'Check Account change
                    .cbAccount.Text = Carrier.Account
                    .cbAccount.Items.AddRange(CType(InvokeReturn("Carrier_AddAccount", Carrier.Export, New Object() {}), Object()))
                    .pnAccount.Visible = True
                End If
                .Text = String.Format("Amend carrier to {0}", Carrier.Account)
                If .ShowDialog(Me) = DialogResult.OK Then
                    ' A blank account box keeps the carrier's own account; otherwise the typed
                    ' account replaces it before the change is applied.
                    If .cbAccount.Text > "" Then Carrier.Account = .cbAccount.Text
                    AmendCarrier(Records, Carrier, .chMetrics.Checked, .chTrack.Checked)
                End If
            End With
        End Using
    End Sub

    Friend Sub QueryApplyLookup()
        ' Only a Yes answer applies the lookup changes to the current records.
        If Msg.Show("Apply any changes in the lookup to all unshipped records?", "", "", MsgButtons.YesNo, MsgIcons.None, MsgBeeps.Beep, "", "") = MsgResult.Yes Then
            ApplyLookupToCurrent()
        End If
    End Sub
End Class
