' Handles the user actions of a records tab: toolbar, menu and context-menu handlers that amend
' carriers, parcel metrics, delivery contacts, notes and tags, and that filter, sort, select,
' print and copy from an HTML record view. Most edits run between StartAction and FinishAction and
' skip all work when StartAction returns False. Records are struct copies, so each edit is written
' back with Records(Rec.Index) = Rec and then passed to UpdateAllStatus, or saved with
' SaveCurrentRecords and redrawn with RefreshFilterView. A background worker pushes records to
' picking apps or packing stations, or else polls packing status, and reports back through its
' completion handler.
Imports System.ComponentModel
Imports mshtml

Partial Public Class RecordFrm
    Inherits TabForm

    Private Sub AddRecordNote(Records() As RecordMod.RecordStruct)
        If StartAction() = False Then Exit Sub

        ' The prompt is prefilled with the active record's note. A result of Nothing leaves every
        ' record unchanged, while any string, even an empty one, replaces the note on each passed
        ' record.
        Dim notes = GetAnnotation("Record note", ActiveRecord.Status.Notation, "")

        If notes IsNot Nothing Then
            For Each Rec In Records
                ' Writes through the array by Rec.Index because Rec is only a loop copy, which
                ' relies on each record's Index matching its position in Records.
                Records(Rec.Index).Status.Notation = notes
            Next
            UpdateAllStatus(Records, False, True)
        End If
        FinishAction()
    End Sub

    Private Sub AddRowEnd(Rec As RecordMod.RecordStruct)
        InsertElement(MSView, "beforeEnd", RowElement(Rec))
        ' The row whose record index equals HighIndex becomes the active row as it is inserted.
        If Rec.Index = HighIndex Then SetActiveRow(LastChild(MSView))
    End Sub

    Private Sub AddRowStart(Rec As RecordMod.RecordStruct)
        InsertElement(MSView, "afterBegin", RowElement(Rec))
        If Rec.Index = HighIndex Then SetActiveRow(FirstChild(MSView))
    End Sub

    Private Function AddShippingToList(ByRef Record As RecordMod.RecordStruct) As Boolean
        Dim oldshipping = Record.Carrier.Detail
        Dim oldtags = Record.Status.Tags

        ' Reports True when the shipping and tag rules changed either the carrier detail or the
        ' tags, so callers can tell whether the record needs an update.
        Matching.ApplyShipAndTagRules(Record)

        Return oldshipping <> Record.Carrier.Detail Or oldtags <> Record.Status.Tags
    End Function

    Private Function AddTaggingToList(ByRef Record As RecordMod.RecordStruct) As Boolean
        Dim oldtags = Record.Status.Tags
        RecordTags.AddTagging(Record)

        Return oldtags <> Record.Status.Tags
    End Function

    Private Sub AmendCarrier(Records() As RecordMod.RecordStruct,
                             Carrier As RecordMod.CarrierStruct, UseMetrics As Boolean, ClearTracking As Boolean)

        For Each Rec In Records
            ' Marks each record as user-amended before its carrier fields are overwritten.
            Rec.Flags.Set(RecordMod.RecordFlagEnum.User)

            With Rec.Carrier
                ' A field holding the text (mixed) is left as it is on each record, so a
                ' multi-record edit overwrites only the string fields that were set. The flag and
                ' count fields below are always copied.
                If Carrier.Account <> "(mixed)" Then .Account = Carrier.Account
                If Carrier.Name <> "(mixed)" Then .Name = Carrier.Name
                If Carrier.Method <> "(mixed)" Then .Method = Carrier.Method
                If Carrier.Export <> "(mixed)" Then .Export = Carrier.Export
                If Carrier.Service <> "(mixed)" Then .Service = Carrier.Service
                If Carrier.FormatName <> "(mixed)" Then .FormatName = Carrier.FormatName
                If Carrier.FormatClass <> "(mixed)" Then .FormatClass = Carrier.FormatClass
                If Carrier.FormatCode <> "(mixed)" Then .FormatCode = Carrier.FormatCode
                .NoShipTax = Carrier.NoShipTax
                .NumParcels = Carrier.NumParcels
                .ExportTerm = Carrier.ExportTerm
                .Signature = Carrier.Signature

                If UseMetrics Then AmendUserMetrics(Carrier, Rec)

                If ClearTracking Then
                    ' Clearing tracking empties TrackNo and also calls ClearCarrierLabel for the
                    ' record.
                    .TrackNo = ""

                    ClearCarrierLabel(Rec)
                End If
            End With

            ' The script hook returns the carrier to keep, so a script can adjust the result after
            ' all the changes above.
            Rec.Carrier = ScriptEvents.Records_AmendShipping(Rec)

            ' Rec is a copy, so it has to be stored back at its own index or every change above is
            ' lost.
            Records(Rec.Index) = Rec
        Next

        UpdateAllStatus(Records, False, True)
    End Sub

    Private Sub AmendCarrier_DropDownItemClicked(sender As Object,
                                                 e As ToolStripItemClickedEventArgs) _
        Handles cmAmendCarrier.DropDownItemClicked, mnAmendCarrier.DropDownItemClicked

        Dim recs = Me(True)

        ' The two fixed entries open dialogs. Any other item text is taken as a preset name.
        Select Case e.ClickedItem.Text
            Case "Carrier Details"
                ShowAmendCarrier(recs)
            Case "Parcel Metrics"
                ShowAmendMetrics(recs)
            Case Else 'presets
                ApplyCarrierPreset(recs, e.ClickedItem.Text)
        End Select
    End Sub

    Private Sub AmendCarrierClick(Doc As HtmlDocument, e As HtmlElementEventArgs)

        If Doc.ActiveElement.TagName = "A" Then
            Using dlg As New CarrierSettingsDlg
                ' Finds the table row around the clicked link so the dialog can be filled from
                ' that row's fields, and its result written back to the same row.
                Dim row As IHTMLTableRow = MSHTMLMod.Parent(MSElement(Doc.ActiveElement), "tr")

                GetCarrierFields(dlg.GetCarrier, row)
                With dlg
                    If .ShowDialog = DialogResult.OK Then
                        SetCarrierFields(.GetCarrier, row)
                    End If
                End With
            End Using

            e.ReturnValue = False 'prevent default unwanted behaviour - link follow
        End If
    End Sub

    Public Sub AmendCurrentRecords()
        If StartAction() = False Then Exit Sub

        Prg.Caption = "Applying changes to records..."
        ' Calls CreateOldFile on the current file before the script changes any record.
        CreateOldFile(CurrFile, False)

        For Each Rec In CurrData.Records
            ' ScriptAmendRecord receives the loop copy, and the copy is then stored back by its
            ' Index.
            ScriptAmendRecord(Rec)

            CurrData.Records(Rec.Index) = Rec
        Next

        SaveCurrentRecords()
        RefreshFilterView(False)

        FinishAction()
    End Sub

    Private Sub AmendDelivery(Record As RecordMod.RecordStruct)

        If StartAction() = False Then Exit Sub

        Using dlg As New ContactDlg
            With dlg
                .Record = Record
                ' The splits option is enabled only when the record being edited is a split.
                .ChkSplits.Enabled = Record.IsSplit

                If .ShowDialog = DialogResult.OK Then
                    ChangeDelivery(.Record, .ChkShipping.Checked, .ChkSplits.Checked, .ChkArchive.Checked)
                End If
            End With
        End Using
        FinishAction()
    End Sub

    Private Sub AmendMetrics(Records() As RecordMod.RecordStruct, Carrier As RecordMod.CarrierStruct, ApplyRules As Boolean)
        Dim matches As New List(Of String)

        For Each Rec In Records
            AmendUserMetrics(Carrier, Rec)

            ' MatchIDs are collected so the shipping rules can be run again on exactly the amended
            ' records.
            matches.Add(Rec.MatchID)
            KeepStoredMetrics(Rec)

            Records(Rec.Index) = Rec
        Next

        If ApplyRules Then
            ' Only one of the two paths runs UpdateAllStatus: with rules off it is called
            ' directly, with rules on ReapplyShippingRules is given the MatchIDs.
            ReapplyShippingRules(matches.ToArray)
        Else
            UpdateAllStatus(Records, False, True)
        End If
        ' BGSaveStoredMetrics runs after every record has passed through KeepStoredMetrics.
        BGSaveStoredMetrics()
    End Sub

    ''' <summary>
    ''' Rec is ByRef, so the new values land in the caller's copy, which the caller must still store
    ''' back into its array.
    ''' </summary>
    Private Sub AmendUserMetrics(Carrier As RecordMod.CarrierStruct, ByRef Rec As RecordMod.RecordStruct)

        With Rec.Carrier

            .Weight = Carrier.Weight
            .Height = Carrier.Height
            .Width = Carrier.Width
            .Depth = Carrier.Depth
            ' The volume is derived from the three sizes divided by 1,000,000,000. For example,
            ' 300, 200 and 100 give 6,000,000 / 1,000,000,000 = 0.006.
            .Volume = .Width * .Depth * .Height / 1000000000
            .OriginS = RecordMod.OriginEnum.User
            .OriginW = RecordMod.OriginEnum.User
        End With
    End Sub

    Private Sub ApplyCarrierPreset(Records() As RecordMod.RecordStruct, Name As String)

        If StartAction() = False Then Exit Sub

        For Each Item In CarrierPresetMod.CarrierPresets
            ' Every preset whose name matches is applied, so duplicate names would each run
            ' QueryAmendCarrier.
            If Item.Name = Name Then QueryAmendCarrier(Records, Item.Carrier, True)
        Next

        FinishAction()
    End Sub

    Private Sub ApplyConversion()
        Dim Records As New List(Of RecordMod.RecordStruct)

        For Each Rec In GetRecords(CurrData.Records, RecordMod.ViewModeEnum.Packing, "")

            ' Only records in the packing view whose trail state is still below Shipped get a
            ' conversion.
            If Rec.Status.TrailState < TrailMod.TrailStateEnum.Shipped Then

                AddConversion(Rec.Invoice)
                ' Each record is given a new Index equal to its position in the new list, because
                ' the update code addresses records by Index. For example, the third kept record
                ' gets Index 2, whatever its index in CurrData was.
                Rec.Index = Records.Count

                Records.Add(Rec)
            End If
        Next
        UpdateAllStatus(Records.ToArray, False, True)
    End Sub

    Private Sub ApplyLookupToCurrent()

        ' The lookup must be loaded before it is applied, and the records saved before the view
        ' refreshes.
        LoadLookup()
        AddLookupToRecords()
        SaveCurrentRecords()
        RefreshFilterView(False)

    End Sub

    Private Sub ApplyRecordTags(Name As String, Records() As RecordMod.RecordStruct)

        If StartAction() = False Then Exit Sub

        ' This one menu text clears all tags through a query. Any other text is a tag name to
        ' toggle.
        If Name = "Clear all tags" Then
            QueryClearRecordTags(Records)
        Else
            ToggleRecordTags(Name, Records)
        End If
        FinishAction()
    End Sub

    Private Sub AutoChangeView()

        ' Walks the view modes in declaration order and switches to the first one for which
        ' ViewCount returns True. If none does, the view is left unchanged.
        For Each M In [Enum].GetValues(GetType(RecordMod.ViewModeEnum))

            If ViewCount(M) Then
                ChangeView(M)

                MainFrm.Status(Me) = $"Auto-changed view To {ViewMode.ToString.ToLower}"
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' DoWork runs off the UI thread. Only the first step that reports work sets the result, in
    ''' this order: upload picking orders, then copy packing files, then check packing status.
    ''' </summary>
    Private Sub bgCheck_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgCheck.DoWork
        'do package check and store if updated

        e.Result = CheckResult.None

        If ClientSharing.UploadPickingOrders() Then
            e.Result = CheckResult.Uploaded
        ElseIf ClientSharing.CopyPackingFiles() Then
            e.Result = CheckResult.Copied
        Else
            If CheckPackingStatus() Then e.Result = CheckResult.Checked

        End If
    End Sub

    Private Sub bgCheck_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgCheck.RunWorkerCompleted
        ' A run that did nothing sets the check timer's interval to 60000. Any other result shows
        ' a timed message instead.
        Select Case CType(e.Result, CheckResult)
            Case CheckResult.Uploaded
                ShowUserMessage($"{Now.ToShortTimeString}: Records sent to picking apps")

            Case CheckResult.Copied
                ShowUserMessage($"{Now.ToShortTimeString}: Records sent to packing stations")

            Case CheckResult.Checked
                ShowUserMessage($"{Now.ToShortTimeString}: Packing status updated")

            Case Else
                tCheck.[Interval] = 60000
        End Select
        ' Calls EnablePackingCheck(False) and FinishAction after every result.
        EnablePackingCheck(False)

        FinishAction()
    End Sub

    Private Sub btCheck_CheckedChanged(sender As Object, e As EventArgs) Handles btCheck.CheckedChanged
        RefreshFilterView(True)
    End Sub

    Private Sub btDates_MouseEnter(sender As Object, e As EventArgs) Handles btDates.MouseEnter
        ' Keeps the dates drop-down open while the pointer is over the button, and the leave
        ' handler lets it close again.
        btDates.DropDown.AutoClose = False
    End Sub

    Private Sub btDates_MouseLeave(sender As Object, e As EventArgs) Handles btDates.MouseLeave
        btDates.DropDown.AutoClose = True
    End Sub

    Private Sub btFilters_Click(sender As Object, e As EventArgs) Handles btFilters.Click

    End Sub

    Private Sub btFilters_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btFilters.DropDownItemClicked
        ' Items without a Tag open the filter rules editor. Tagged items are named filters.
        If e.ClickedItem.Tag Is Nothing Then
            ShowEditFilterRules()
            Exit Sub
        End If
        txFilter.Focus()

        ' The filter box gets the item text prefixed with "F:", and the item's Tag is stored on
        ' the box beside it.
        txFilter.Text = $"F:{e.ClickedItem.Text}"
        txFilter.Tag = e.ClickedItem.Tag
    End Sub

    Private Sub btInvert_CheckedChanged(sender As Object, e As EventArgs) Handles btInvert.CheckedChanged
        RefreshFilterView(True)
    End Sub

    Private Sub BtnEditFilters_Click(sender As Object, e As EventArgs) Handles BtnEditFilters.Click
        ShowEditFilterRules()
    End Sub

    Private Sub BtnFilter_Click(sender As Object, e As EventArgs) Handles BtnFilter.Click
        tsFilters.Visible = Not tsFilters.Visible
    End Sub

    Private Sub BtnFilterAll_Click(sender As Object, e As EventArgs) Handles BtnFilterAll.Click
        RefreshFilterView(True)
        ' Refreshes the view, then stores the new checked state under Records/FilterAll.
        Ini("Records", "FilterAll", False) = BtnFilterAll.Checked
    End Sub

    Private Sub btSearch_Click(sender As Object, e As EventArgs) Handles btSearch.Click
        QuerySearchArchive()
    End Sub

    Private Sub btSelect_Click(sender As Object, e As EventArgs) Handles btSelect.Click

    End Sub

    Private Sub btSelect_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btSelect.DropDownItemClicked
        ' Each other item's text is a number, converted with Int and passed as the count of
        ' filtered records to tick.
        If e.ClickedItem.Text = "Invert Selected" Then
            'invert all selected ticks in current view
            InvertFiltered()
        Else
            'tick all records up to specified index
            TickFiltered(True, Int(e.ClickedItem.Text))
        End If
        RefreshFilterView(False)
    End Sub

    Private Sub btSelect_DropDownOpening(sender As Object, e As EventArgs) Handles btSelect.DropDownOpening
        For Each mn In btSelect.DropDownItems.OfType(Of ToolStripMenuItem)
            ' An item is enabled only when its number is below the count of filtered records. For
            ' example, with 50 filtered records "25" is enabled and "100" is not. Val of "Invert
            ' Selected" is 0, so that item is enabled whenever any records are filtered.
            mn.Enabled = Val(mn.Text) < FilterRecs.Length
        Next
    End Sub

    Private Sub btSort_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                Handles btSort.DropDownItemClicked

        If e.ClickedItem Is mnSortCollect Then
            SetCollectOrder()
        ElseIf e.ClickedItem Is mnInvertSort Then
            ' Inverting keeps both current sort keys and flips only the direction.
            SetSortOrder(LastSort1, LastSort2, Not LastInvert)
        Else
            Dim Invert As Boolean = False

            ' Clicking the current primary sort flips its direction. Any other sort starts not
            ' inverted, with no secondary key.
            If e.ClickedItem.Text = LastSort1 Then Invert = Not LastInvert
            SetSortOrder(e.ClickedItem.Text, "None", Invert)
        End If
        ShowChangeView()
    End Sub

    Private Sub btSort_DropDownOpening(sender As Object, e As EventArgs) _
                Handles btSort.DropDownOpening

        ' The first three drop-down items are fixed. Everything after them is rebuilt on each
        ' opening, so sort names never pile up.
        While btSort.DropDownItems.Count > 3
            btSort.DropDownItems.RemoveAt(3)
        End While

        ' The script hook may change the list of sort names before it is shown. The current
        ' primary sort gets a tick image.
        For Each Name As String In ScriptEvents.Records_AddSortMenu(SortNames.ToList)
            With btSort.DropDownItems.Add(Name)
                .ImageScaling = ToolStripItemImageScaling.None

                If .Text = LastSort1 Then
                    .Image = My.Resources.tick
                Else
                    .Image = Nothing
                End If
            End With
        Next
    End Sub

    Private Function CanExtend(Index As Integer) As Boolean

        'test if shift-key and not two rows ticked or from same tick
        Return My.Computer.Keyboard.ShiftKeyDown And Not ExtIndex = Index
    End Function

    Private Function CanMark(MinState As RecordMod.ViewModeEnum) As Boolean
        ' Marking is allowed in any view below MinState, and always in the Holding and All views.
        Return ViewMode < MinState Or ViewMode = RecordMod.ViewModeEnum.Holding Or ViewMode = RecordMod.ViewModeEnum.All

    End Function

    Private Sub cbAll_Click(sender As Object, e As EventArgs) Handles cbAll.Click
        ' A limit of -1 is passed for all rows, where the select menu passes a number.
        TickFiltered(cbAll.Checked, -1) 'tick all rows in filtered view
        RefreshViewRows()
        ShowCheckCount()
    End Sub

    Private Sub ChangeDelivery(Record As RecordMod.RecordStruct, Shipping As Boolean,
                               Splits As Boolean, Archive As Boolean)

        ' The record is flagged as amended before any other change.
        Record.Flags.Set(RecordMod.RecordFlagEnum.Amended)

        If Shipping Then
            ' The mail sort data is loaded before the shipping extras and rules are applied again
            ' to the new address.
            LoadMailSort()

            AddShipExtra(Record)
            Matching.ApplyShipAndTagRules(Record)
        End If
        UpdateCurrentContact(Record, Splits)

        If Archive Then UpdateArchiveContact(Record)
        ' Appends the sale ID and the current time to a history file named for the current month
        ' and year.
        AppendLines($"{HistoryFolder}Amended {Now:MM-yyyy}.txt", {$"{Record.SaleID} {Now}"})

        RefreshViewRows()
        SaveCurrentRecords()
    End Sub

    Private Sub ChangeView(Mode As RecordMod.ViewModeEnum)

        ' View modes not listed here leave the checked menu item as it was. All maps to mnCurrent.
        Select Case Mode
            Case RecordMod.ViewModeEnum.Collected
                TsMenu.CheckedItem = mnCollected
            Case RecordMod.ViewModeEnum.Printed
                TsMenu.CheckedItem = mnPrinted
            Case RecordMod.ViewModeEnum.Picking
                TsMenu.CheckedItem = mnPicking
            Case RecordMod.ViewModeEnum.Packing
                TsMenu.CheckedItem = mnPacking
            Case RecordMod.ViewModeEnum.Packed
                TsMenu.CheckedItem = mnPacked
            Case RecordMod.ViewModeEnum.Notes
                TsMenu.CheckedItem = mnNotes
            Case RecordMod.ViewModeEnum.Issues
                TsMenu.CheckedItem = mnIssues
            Case RecordMod.ViewModeEnum.Holding
                TsMenu.CheckedItem = mnHolding
            Case RecordMod.ViewModeEnum.Shipped
                TsMenu.CheckedItem = mnShipped
            Case RecordMod.ViewModeEnum.Completed
                TsMenu.CheckedItem = mnCompleted
            Case RecordMod.ViewModeEnum.All
                TsMenu.CheckedItem = mnCurrent
        End Select
    End Sub

    Private Function CheckCarrierLabels(Records() As RecordMod.RecordStruct) As Boolean

        For Each Rec In Records

            ' Stops at the first record whose carrier IsAPI. An empty array gives False.
            If Rec.Carrier.IsAPI Then Return True
        Next

        Return False
    End Function

    Private Function CheckEditSectionNames(Name As String) As Boolean

        ' Returns True for the edit item whether or not the names changed, and the default False
        ' for any other text. Holding icon and view are refreshed only when EditSectionNames
        ' reports a change.
        If Name = "Edit Section Names" Then

            If EditSectionNames() Then
                UpdateHoldingIcon()
                RefreshFilterView(False)
            End If
            Return True
        End If
    End Function

    Private Function CheckPackingStatus() As Boolean
        Dim Recs() As RecordMod.RecordStruct = GetRecords(CurrData.Records, RecordMod.ViewModeEnum.Printed, "")

        ' Only printed records are checked for packing status. An empty set returns False at once.
        If Recs.Count Then
            If ClientSharing.GetRecordPackingStatus(Recs) Then
                ' Called from the background worker, so the status update and message are
                ' marshalled onto the UI thread with Invoke.
                Invoke(Sub()
                           UpdateAllStatus(Recs, False)
                           ShowUserMessage($"{Now.ToShortTimeString}: Packing status updated")
                       End Sub)
                Return True
            End If
        End If
    End Function

    Private Function CheckSelected() As Boolean

        Cursor.Current = Cursors.WaitCursor

        ' Stops at the first selected filtered record. The result stays False when none is
        ' selected.
        For Each Rec In FilterRecs
            If Rec.Selected Then
                CheckSelected = True
                Exit For
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

    Private Sub ClearRecordTags(Records() As RecordMod.RecordStruct)


        For Each Rec In Records
            Records(Rec.Index).Status.Tags = ""
        Next

        ' Unlike the other status updates here, this one passes True as the first argument.
        UpdateAllStatus(Records, True, True)
    End Sub

    Private Sub cmAmendCarrier_DropDownOpening(sender As Object, e As EventArgs) _
                Handles cmAmendCarrier.DropDownOpening

        ListPresetMenu(cmAmendCarrier.DropDownItems)

    End Sub

    Private Sub cmAmendContact_Click(sender As Object, e As EventArgs) Handles cmAmendContact.Click
        AmendDelivery(ActiveRecord)
    End Sub

    Private Sub cmCombine_Click(sender As Object, e As EventArgs) Handles cmCombine.Click

        If StartAction() Then

            ' The menu text decides the action: text starting with "Un" uncombines the active
            ' record, anything else recombines it.
            If cmCombine.Text.StartsWith("Un") Then
                UncombineActiveRecord()
            Else
                RecombineActiveRecord()
            End If
            SaveCurrentRecords()
            RefreshFilterView(False)

            FinishAction()
        End If
    End Sub

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        Copy()
    End Sub

    Private Sub cmCopyEmail_Click(sender As Object, e As EventArgs) Handles cmCopyEmail.Click
        ' The email is taken from the link's href with the "mailto:" prefix removed.
        CopyText(CObj(ActiveElm).href.replace("mailto:", ""))
    End Sub

    Private Sub cmCopyName_Click(sender As Object, e As EventArgs) Handles cmCopyName.Click
        CopyText(Fmt.GetName(ActiveElm.innerText))
    End Sub

    Private Sub cmCopyPostcode_Click(sender As Object, e As EventArgs) Handles cmCopyPostcode.Click
        CopyText(Fmt.GetPostcode(ActiveElm.innerText))
    End Sub

    Private Sub cmCopyShortcut_Click(sender As Object, e As EventArgs) Handles cmCopyShortcut.Click
        If ActiveElm.tagName = "IMG" Then
            CopyText(ActiveElm.title)
        Else
            CopyText(ActiveLink(ActiveElm).href)
        End If
    End Sub

    Private Sub cmFilter_Click(sender As Object, e As EventArgs) Handles cmFilter.Click

        ' A text selection in the view is used as the filter. Otherwise the whole text of the
        ' clicked element is used.
        If MSDoc().selection.type = "Text" Then
            txFilter.Text = MSDoc().selection.createRange.Text
        Else
            txFilter.Text = ActiveElm.innerText
        End If

        RefreshFilterView(True)
    End Sub

    Private Sub cmFolder_Click(sender As Object, e As EventArgs) Handles cmFolder.Click
        If ActiveElm.tagName = "A" Then
            ' Links open the folder in their path attribute. Other elements, such as images, open
            ' Explorer with their src file selected.
            Process.Start("explorer.exe", ActiveElm.getAttribute("path", 0))
        Else
            Process.Start("explorer.exe", "/select, " & ActiveElm.getAttribute("src", 0))
        End If
    End Sub


    Private Sub cmHolding_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmHolding.ItemClicked

        If CheckEditSectionNames(e.ClickedItem.Text) = False Then

            ' Choosing the section already being viewed clears NextName and restores the default
            ' holding icon. Any other section is stored as NextName with its icon, and clicking
            ' mnHolding then switches the view.
            If HoldData.ViewName = e.ClickedItem.Text Then
                HoldData.NextName = ""
                mnHolding.Image = My.Resources.holding
            Else
                mnHolding.Image = e.ClickedItem.Image
                HoldData.NextName = e.ClickedItem.Text
            End If
            mnHolding.PerformClick()
        End If
    End Sub

    Private Sub cmHolding_MouseLeave(sender As Object, e As EventArgs) Handles cmHolding.MouseLeave

        ' Hides the menu unless the pointer has moved back onto the mnHolding button's screen
        ' rectangle.
        If TsMenu.RectangleToScreen(mnHolding.Bounds).Contains(Cursor.Position) = False Then cmHolding.Hide()

    End Sub

    Private Sub cmHolding_Opening(sender As Object, e As CancelEventArgs) Handles cmHolding.Opening
        ' Normal opening is cancelled, and the menu window is shown directly through ShowWindow
        ' instead. user32 is Windows only: elsewhere the menu opens the WinForms way.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
        e.Cancel = True 'preview handler instead
        Interop.ShowWindow(cmHolding.Handle, 8)
    End Sub

    Private Sub cmPackingStatus_DropDownOpening(sender As Object, e As EventArgs) Handles cmPackingStatus.DropDownOpening
        ' The picking item follows the global Picking option, and both packing items follow
        ' Packing.
        cmStatusPicking.Enabled = Gbl.Picking
        cmStatusPacking.Enabled = Gbl.Packing
        cmStatusPacked.Enabled = Gbl.Packing
    End Sub

    Private Sub cmPackList_Click(sender As Object, e As EventArgs) Handles cmPackList.Click
        PrintList(PrintMod.PrintTypeEnum.PackingList)
    End Sub

    Private Sub cmPickList_Click(sender As Object, e As EventArgs) Handles cmPickList.Click
        PrintList(PrintMod.PrintTypeEnum.PickingList)
    End Sub

    Private Sub cmPostRecord_Click(sender As Object, e As EventArgs) Handles cmPostRecord.Click
        PrintList(PrintMod.PrintTypeEnum.PostalRecord)
    End Sub

    Private Sub cmPreview_Click(sender As Object, e As EventArgs) Handles cmPreview.Click
        PrintRecords(True, False)
    End Sub


    Private Sub cmPrint_Click(sender As Object, e As EventArgs) Handles cmPrint.Click
        PrintRecords(False, False)
    End Sub

    Private Sub cmRecordNote_Click(sender As Object, e As EventArgs) Handles cmNote.Click

        ' Ticked records are used when any are selected. Otherwise the note goes on the active
        ' record alone.
        If CheckSelected() Then
            AddRecordNote(SelectedRecords)
        Else
            AddRecordNote(RecordMod.ToArray(ActiveRecord))
        End If
    End Sub

    Private Sub cmRefresh_Click(sender As Object, e As EventArgs) Handles cmRefresh.Click
        Dim path As String = ActiveElm.getAttribute("src", 2).ToString

        ' The file is deleted and the element's src cleared before the rows are redrawn.
        If path.Contains("\image") = False Then 'not default image
            ActiveElm.setAttribute("src", "", 1)
            DeleteFile(path)
        End If
        RefreshViewRows()
    End Sub

    Private Sub cmRelease_Click(sender As Object, e As EventArgs) Handles cmRelease.Click

        If CheckSelected() Then
            ConfirmRelease(SelectedRecords)
        Else
            ReleaseActiveRecord()
        End If
    End Sub


    Private Sub cmShipping_DropDownOpening(sender As Object, e As EventArgs) Handles cmShipping.DropDownOpening
        cmCreateDemand.Enabled = DemandMenuEnabled
    End Sub

    Private Sub cmSplit_Click(sender As Object, e As EventArgs) Handles cmSplit.Click

        ' Unlike the combine handler, this does not go through StartAction, and cancelling the
        ' split dialog returns before anything is saved or refreshed.
        If cmSplit.Text.StartsWith("Un") Then
            UnSplitActiveRecord()
        Else
            Using dlg As New SplitParcelDlg
                dlg.Record = ActiveRecord

                If dlg.ShowDialog(Me) = DialogResult.OK Then

                    CreateSplitRecords(dlg.SplitList)
                Else
                    Exit Sub
                End If
            End Using
        End If
        SaveCurrentRecords()
        RefreshFilterView(False)
    End Sub

    Private Sub cmTags_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                Handles cmTags.DropDownItemClicked

        Select Case e.ClickedItem.Text
            Case "Edit Record Tags", "Edit Tagging Rules"
                ' The two editing entries open the tag editors. Any other text is a tag name
                ' toggled on the records.
                EditTagging(e.ClickedItem.Text)

            Case Else 'toggle tag on records
                ApplyRecordTags(e.ClickedItem.Text, Me(True))
        End Select
    End Sub

    Private Sub cmView_Opened(sender As Object, e As EventArgs) Handles cmView.Opened
        Dim Vis As Boolean = False
        Dim lastsep As ToolStripSeparator = Nothing

        ' Shows a separator only when a visible item has come since the last shown separator, so
        ' hidden groups leave no doubled separators. For example, with A visible, then sep1, sep2,
        ' B hidden and sep3, only sep1 is shown in the loop.
        For Each Item As ToolStripItem In cmView.Items

            If TypeOf Item Is ToolStripSeparator Then
                If Vis Then
                    Item.Visible = True
                    lastsep = CType(Item, ToolStripSeparator)
                    Vis = False
                Else
                    Item.Visible = False
                End If
            ElseIf Item.Visible Then
                Vis = True
            End If
        Next

        ' The last shown separator is kept only if visible items follow it. In the example above
        ' no visible item follows sep1, so it is hidden too.
        If lastsep IsNot Nothing Then lastsep.Visible = Vis
    End Sub

End Class
