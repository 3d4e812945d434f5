' Drives the record view's right-click menu and the confirmation dialogs that move selected
' records between states. cmView_Opening picks which menu items to show from the clicked HTML
' element, the active record and the form's ViewMode. Most Confirm methods follow one pattern: a
' StartAction guard, a ConfirmDlg filled with an HTML list by ConfirmLists, ShowDialog,
' GetConfirmed with an optional per-record callback, then UpdateAllStatus and FinishAction. The
' copy helpers put an element's image or text on the clipboard. CreateSplitRecords swaps the
' active record in CurrData.Records for one clone per split, and the CurrentRecords properties
' read filtered records back from CurrData.
Imports GarteFen.Api
Imports GarteFen.Api.Tray
Imports GarteFen.Order.Amazon
Imports GarteFen.Pdf

Partial Public Class RecordFrm
    Inherits TabForm

    Private Sub cmView_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmView.Opening

        ' A click on the document root means the page background, so the menu is cancelled rather
        ' than shown with nothing useful in it.
        If ActiveElm.tagName = "HTML" Then e.Cancel = True : Exit Sub

        ' Every item starts hidden and cmFilter starts with no text, so each branch below only
        ' turns on what applies; the filter item is shown at the end only if some branch gave it
        ' text.
        For Each Item As ToolStripItem In cmView.Items : Item.Visible = False : Next
        cmCopyShortcut.Enabled = True

        cmCopy.Visible = True
        cmFilter.Text = ""

        Select Case ActiveElm.tagName

            ' Links offer three things. A mailto link offers the e-mail copy. A link targeting
            ' "json" offers the folder item with the shortcut copy disabled. Any other link offers
            ' the shortcut copy.
            Case "A"
                cmCopy.Text = $"Copy {Title}"
                If ActiveElm.href.startswith("mailto:") Then
                    cmCopyEmail.Visible = True
                ElseIf ActiveElm.target = "json" Then
                    ' The shortcut item is re-enabled at the top of every opening, so this disable
                    ' lasts only for this menu.
                    cmCopyShortcut.Enabled = False
                    cmFolder.Visible = True
                Else
                    cmCopyShortcut.Visible = True
                End If

            Case "IMG"
                If IsLabelImage() Then
                    cmViewLabel.Visible = True
                    cmCopy.Text = "Copy Label"
                ElseIf IsProductImage() Then
                    cmRefresh.Visible = True
                    cmFolder.Visible = True
                    cmCopy.Text = "Copy Image"
                Else
                    cmCopy.Visible = False
                End If

            ' A text selection wins over the element's Title, so selected text is copied and
            ' filtered even inside a titled element.
            Case Else
                If MSDoc.selection.type = "Text" Then
                    cmCopy.Text = "Copy Selection"
                    cmFilter.Text = "Filter by Selection"
                ElseIf Title > "" Then
                    ' The non-breaking space ChrW(160) in these captions tells Copy to put Title
                    ' on the clipboard instead of the element's innerText. For example, the
                    ' caption "Copy" & ChrW(160) & "Native" contains character 160, so Copy sets
                    ' Title.
                    If MSHTMLMod.Name(ActiveElm) = "shipextra" Then
                        cmCopy.Text = "Copy" & ChrW(160) & "Shipextra"
                    ElseIf MSHTMLMod.Name(ActiveElm) = "lang" Then
                        cmCopy.Text = "Copy" & ChrW(160) & "Native"
                    Else
                        cmCopy.Text = $"Copy {Title}"
                        cmFilter.Text = $"Filter by {Title}"
                    End If
                    ' Address titles add the name and postcode copies and drop the filter item,
                    ' even when the caption branch above set one.
                    If Title.EndsWith("address") Then
                        cmCopyName.Visible = True
                        cmCopyPostcode.Visible = True
                        cmFilter.Text = ""
                    ElseIf ActiveElm.tagName = "SPAN" Then
                        ' A span gets the shortcut copy only when ActiveLink can resolve a link
                        ' for it.
                        cmCopyShortcut.Visible = ActiveLink(ActiveElm) IsNot Nothing
                    End If
                Else
                    cmCopy.Visible = False
                End If

        End Select

        spEdit.Visible = ViewMode <> ViewModeEnum.Search

        ' ViewMode is compared by its numeric value here, so split and combine are hidden for
        ' every mode numbered above 2 and for Holding.
        If ViewMode > 2 Or ViewMode = ViewModeEnum.Holding Then
            cmSplit.Visible = False
            cmCombine.Visible = False

        ElseIf ActiveRecord.IsSplit Then
            cmSplit.Text = "Unsplit Despatch"
            cmSplit.Visible = True
            cmCombine.Visible = False

        Else
            ' Splitting needs at least two invoice items. An invoice with ItemCount 1 gets no
            ' split item.
            If ActiveRecord.Invoice.ItemCount > 1 Then
                cmSplit.Text = "Split Despatch"
                cmSplit.Visible = True
            Else
                cmSplit.Visible = False
            End If
            If ActiveRecord.IsCombined Then
                cmCombine.Visible = True
                cmCombine.Text = "Uncombine Despatch"

            ElseIf ActiveRecord.Flags.IsSet(RecordFlagEnum.NoCombine) Then
                cmCombine.Visible = True
                cmCombine.Text = "Recombine Despatch"
            Else
                cmCombine.Visible = False
            End If
        End If

        Dim Update As Boolean = ViewMode = ViewModeEnum.Collected
        cmAmendCarrier.Visible = Update
        cmAmendContact.Visible = Update
        ' This enabled state is replaced two statements later by the ViewMode <= 3 test, and the
        ' Holding branch below can turn it on again.
        cmMarkPrinted.Enabled = Update

        Update = ViewMode <= 3
        cmShipping.Visible = Update
        cmMarkPrinted.Enabled = Update

        Update = ViewMode = ViewModeEnum.Printed
        cmMarkShipped.Enabled = Update

        ' Packing items appear only for modes numbered above 3 and below Packed, both bounds
        ' exclusive.
        Update = ViewMode > 3 And ViewMode < ViewModeEnum.Packed
        cmPacking.Visible = Update
        spPacking.Visible = Update

        ' DropDownItems.Count converts to True when it is nonzero, so "Change Section" replaces
        ' "Hold Records" only in Holding mode when at least one section entry exists.
        If (ViewMode = ViewModeEnum.Holding) And cmHold.DropDownItems.Count Then
            cmMarkPrinted.Enabled = True
            cmHold.Text = "Change Section"
            cmHold.Visible = True
        Else
            cmHold.Text = "Hold Records"
            ' Outside that case the hold item is shown only for modes below Holding.
            cmHold.Visible = ViewMode < ViewModeEnum.Holding
        End If

        cmRelease.Visible = (ViewMode = ViewModeEnum.Holding)

        Update = ViewMode = ViewModeEnum.Search
        cmPrinting.Visible = True
        cmNote.Visible = True
        cmTags.Visible = True

        cmFilter.Visible = cmFilter.Text > ""

    End Sub

    Private Sub cmViewLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmViewLabel.Click
        ShowCarrierLabel()
    End Sub

    ''' <summary>
    ''' Hooked up as the DocumentClick handler in ConfirmShipped. Clicking a link in a listed row
    ''' opens CarrierSettingsDlg, pre-filled from the carrier and method spans in the same table
    ''' row. On OK the edited values are written back into those spans, so only the dialog's HTML
    ''' changes here.
    ''' </summary>
    Private Sub Confirm_Click(ByVal Doc As HtmlDocument, ByVal e As HtmlElementEventArgs)
        If Doc.ActiveElement.TagName = "A" Then
            Dim Parent As mshtml.IHTMLElement = MSHTMLMod.Parent(MSElement(Doc.ActiveElement), "tr")
            Using Dlg As New CarrierSettingsDlg
                With Dlg.Ctl
                    .cbCarrier.Text = Query(Parent, "span[id='carrier']").innerText
                    .txMethod.Text = Query(Parent, "span[id='method']").innerText
                End With
                If Dlg.ShowDialog = DialogResult.OK Then
                    With Dlg.Ctl
                        Query(Parent, "span[id='carrier']").innerText = .cbCarrier.Text
                        Query(Parent, "span[id='method']").innerText = .txMethod.Text
                    End With
                End If
            End Using
            ' Setting ReturnValue to False stops the browser from following the clicked link.
            e.ReturnValue = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike most Confirm methods, this runs without StartAction/FinishAction. On OK it switches
    ''' to the Records tab before applying the confirmed records.
    ''' </summary>
    Friend Sub ConfirmCarrierLabel(ByVal Records() As RecordStruct)
        Using Dlg As New ConfirmDlg
            With Dlg
                ConfirmLists.GetCarrierLabelList(Records, .InnerHtml)
                .Text = "Confirm import carrier labels"
                .Caption = "Confirm import of {0} carrier labels"
                If .ShowDialog = DialogResult.OK Then
                    MainFrm.SelectTab(IMainFrm.TabEnum.Records)
                    .GetConfirmed(Records)
                    UpdateAllStatus(Records, False, True)
                End If
            End With
        End Using
    End Sub

    Private Sub ConfirmCarrierTrackId(ByVal Records() As RecordStruct)
        Using Dlg As New ConfirmDlg
            With Dlg
                ConfirmLists.GetCarrierTrackList(Records, .InnerHtml)
                .Text = "Confirm import tracking IDs"
                .Caption = "Confirm import of {0} tracking IDs"
                If .ShowDialog = DialogResult.OK Then
                    .GetConfirmed(Records)
                    UpdateAllStatus(Records, False, True)
                End If
            End With
        End Using
    End Sub

    ' Mark selected records complete
    Private Sub ConfirmCompleted()
        ' StartAction gates the whole action. FinishAction runs only when StartAction returned
        ' True.
        If StartAction() Then
            Dim cRecords As New List(Of RecordStruct)
            ' A single timestamp is taken so every completed record gets the same UpdateDate.
            Dim Now As DateTime = Date.Now
            For Each Record As RecordStruct In SelectedRecords
                With Record
                    .Status.TrailFlags.UnSet(TrailFlagsEnum.Updating)
                    .Status.TrailState = TrailStateEnum.Complete
                    .Status.UpdateDate = Now
                    ' The modified loop variable is what gets collected, so the changes reach
                    ' MarkAllComplete through cRecords rather than through SelectedRecords.
                    cRecords.Add(Record)
                End With
            Next
            MarkAllComplete(cRecords.ToArray, True)
            FinishAction()
        End If
    End Sub

    ' Confirm Hold selected
    Private Sub ConfirmHold(ByVal Records() As RecordStruct, ByVal Name As String)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ' GetConfirmList returns False when it produces no list, and the user is then
                    ' asked to select records instead of seeing an empty dialog.
                    If ConfirmLists.GetConfirmList(Records, .InnerHtml) Then
                        .Text = $"Move records to {Name}"
                        ' Doubled braces in the interpolated string produce a literal {0},
                        ' matching the plain Caption strings used by the other dialogs.
                        .Caption = $"Move {{0}} records to {Name}"
                        If .ShowDialog = DialogResult.OK Then
                            .GetConfirmed(Records, , AddressOf EnumHold)
                            UpdateAllStatus(Records, True, True)
                        End If
                    Else
                        Msg.Show($"Please select the records to move to {Name}")
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    ' Confirm changing packing state
    Private Sub ConfirmPackingStatus(ByVal Records() As RecordStruct, ByVal State As PackingStateEnum)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    If ConfirmLists.GetConfirmList(Records, .InnerHtml) Then
                        .Text = $"Change packing status to {State.ToString}"
                        .Caption = $"Change {{0}} records status to {State.ToString}"
                        .chOpt1.Text = "Clear packing notes"
                        ' The resend option is only labelled and pre-ticked for Picking and
                        ' Packing; for other states it is left as the dialog creates it.
                        If State = PackingStateEnum.Picking Or State = PackingStateEnum.Packing Then
                            .chOpt2.Text = "Resend records to packers"
                            .chOpt2.Checked = True
                        End If
                        If .ShowDialog = DialogResult.OK Then
                            .GetConfirmed(Records)
                            For Each Record As RecordStruct In Records
                                ' Writes go through Records(Record.Index) instead of the loop
                                ' variable, so Index must equal the record's position in this
                                ' array. A record with Index 2 updates Records(2). Inside this
                                ' nested With, dialog members need the explicit Dlg prefix.
                                With Records(Record.Index).Status.Packing
                                    .Status = State
                                    If State < PackingStateEnum.Picked Then
                                        ' In a single-line If, both statements after the colon are
                                        ' conditional, so both notes are cleared only when clearing
                                        ' packing notes is ticked. This happens only for states below Picked.
                                        If Dlg.chOpt1.Checked Then .FromNote = "" : .SendNote = ""
                                    End If
                                End With
                            Next
                            If Dlg.chOpt2.Checked Then
                                ' Queuing for packers happens after the new state has been written
                                ' into Records and before UpdateAllStatus runs.
                                ClientSharing.QueuePackingRecords(Records)
                            End If
                            UpdateAllStatus(Records, True, True)
                        End If
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms. Cancelling, or having nothing to list, leaves the
    ''' default False. The before-event is raised even if the dialog is later cancelled.
    ''' </summary>
    Public Function ConfirmPrinted(ByVal Records() As RecordStruct, Optional ByVal Email As Boolean = True) As Boolean
        Using Dlg As New ConfirmDlg
            ScriptEvents.Records_BeforeMarkPrinted(Records)
            With Dlg
                If ConfirmLists.GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Mark Records as Printed"
                    .Caption = "Mark {0} records as printed"
                    If Email Then
                        .chOpt1.Text = "Schedule mark printed emails"
                        .chOpt1.Checked = True
                    End If
                    ' The packers option exists only when picking or packing is enabled, and its
                    ' default comes from Gbl.OnPrinted.
                    If Gbl.Picking Or Gbl.Packing Then
                        .chOpt2.Text = "Send records to packers"
                        .chOpt2.Checked = Gbl.OnPrinted
                    End If
                    If .ShowDialog(Me) = DialogResult.OK Then
                        ' DateNow is stamped once before GetConfirmed runs the EnumPrinted
                        ' callback over the records.
                        DateNow = Date.Now
                        .GetConfirmed(Records, , AddressOf EnumPrinted)
                        ' The order is: schedule emails, save statuses, raise the after-event,
                        ' then queue for packers.
                        If .chOpt1.Checked Then ScheduleEmails(Records, EmailEnum.Printed)
                        UpdateAllStatus(Records, True, True)
                        ScriptEvents.Records_AfterMarkPrinted(Records)
                        If .chOpt2.Checked Then
                            ClientSharing.QueuePackingRecords(Records)
                            EnablePackingCheck(True)
                        End If
                        ConfirmPrinted = True
                        Exit Function
                    Else
                        ' On cancel, focus goes back to the record view.
                        wbView.Document.Focus()
                    End If
                Else
                    Msg.Show("There are no records to be marked printed")
                End If
            End With
        End Using
    End Function

    ' Confirm release records from holding
    Private Sub ConfirmRelease(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ' The list result is not checked here, so the dialog opens even when the list
                    ' is empty.
                    ConfirmLists.GetConfirmList(Records, .InnerHtml)
                    .Text = "Release records from holding"
                    .Caption = "Release {0} records from holding"
                    If .ShowDialog = DialogResult.OK Then
                        ' The clear option is saved to the ini before GetConfirmed runs
                        ' EnumRelease.
                        Ini("Release", "Clear") = .chOpt1.Checked
                        .GetConfirmed(Records, , AddressOf EnumRelease)
                        UpdateAllStatus(Records, True, True)
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    Private Sub ConfirmRemove(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ConfirmLists.GetConfirmList(Records, .InnerHtml)
                    .Text = "Confirm remove records"
                    .Caption = "Confirm removal of {0} records"
                    .chOpt1.Text = "Also remove from archive"
                    ' In Search mode, removal from the archive is forced on and locked. Otherwise
                    ' its default comes from the RemoveArchive ini value, which defaults to True.
                    .chOpt1.Enabled = ViewMode <> ViewModeEnum.Search
                    .chOpt1.Checked = (ViewMode = ViewModeEnum.Search) Or Ini("Options", "RemoveArchive", True)
                    ' The express option is only labelled and unticked when the express account is
                    ' active, yet its Checked value is always passed to RemoveRecords.
                    If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then
                        .chOpt2.Text = "Also remove from express"
                        .chOpt2.Checked = False
                    End If
                    If .ShowDialog = DialogResult.OK Then
                        .GetConfirmed(Records)
                        ' The choice is remembered for next time. In Search mode the forced tick
                        ' stores True.
                        Ini("Options", "RemoveArchive") = .chOpt1.Checked
                        RemoveRecords(Records, .chOpt1.Checked, .chOpt2.Checked)
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    Private Sub ConfirmReprint(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ' Differs from ConfirmResend in three ways: it refuses an empty list, uses the
                    ' EnumReprint callback, and its caption does not mention resetting the
                    ' carrier.
                    If ConfirmLists.GetConfirmList(Records, .InnerHtml) Then
                        .Text = "Change status to collected"
                        .Caption = "Change {0} records status to collected"
                        If .ShowDialog = DialogResult.OK Then
                            .GetConfirmed(Records, , AddressOf EnumReprint)
                            ResendRecords(Records)
                        End If
                    Else
                        Msg.Show("Please select the records to reprint")
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    Private Sub ConfirmResend(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ConfirmLists.GetConfirmList(Records, .InnerHtml)
                    .Text = "Change status to collected"
                    .Caption = "Reset carrier and change {0} records status to collected"
                    If .ShowDialog = DialogResult.OK Then
                        .GetConfirmed(Records, , AddressOf EnumResend)
                        ResendRecords(Records)
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    ' Confirm Send selected to client applications
    Private Sub ConfirmSendClient(ByVal Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New ConfirmDlg
                With Dlg
                    ' Statuses are saved after the records are queued, and the packing check is
                    ' enabled afterwards.
                    ConfirmLists.GetPackingList(Records, False, .InnerHtml)
                    .Text = "Send to apps for picking & packing"
                    .Caption = $"Send {Records.Count} records to apps"
                    If .ShowDialog(Me) = DialogResult.OK Then
                        .GetConfirmed(Records, , AddressOf EnumClient)
                        ClientSharing.QueuePackingRecords(Records)
                        UpdateAllStatus(Records, True, True)
                        EnablePackingCheck(True)
                    End If
                End With
            End Using
            FinishAction()
        End If

    End Sub

    Private Sub ConfirmSendEmails(Records() As RecordStruct)
        If StartAction() Then
            Using Dlg As New SendEmailDlg
                With Dlg
                    ' Emails are queued only if three gates pass: a non-empty list, OK, and
                    ' GetConfirmed returning True.
                    If ConfirmLists.GetSendEmailList(Records, .InnerHtml) Then
                        If .ShowDialog(Me) = DialogResult.OK Then
                            If .GetConfirmed(Records) Then
                                ' The template file name is built from the chosen template name.
                                ' Template "Thanks" gives MailFolder & "Thanks.eml".
                                Dim inPath As String = FileMod.MailFolder & .BoxTemplate.Text & ".eml"
                                QueueEmails(Records, inPath, Date.Now)
                                ' Record statuses are written only when the save box is ticked.
                                If .ChkSave.Checked Then UpdateAllStatus(Records, False, False)
                            End If
                        End If
                    End If
                End With
            End Using
            FinishAction()
        End If
    End Sub

    ' Confirm Shipped selected
    Public Function ConfirmShipped(ByVal Records() As RecordStruct, Optional ByVal Scan As Boolean = False) As Boolean
        Using Dlg As New ConfirmDlg
            ' Carrier data from the export is refreshed and the before-event raised before the
            ' list is built, so the dialog shows their results.
            UpdateCarrierFromExport(Records)
            ScriptEvents.Records_BeforeMarkShipped(Records)
            With Dlg
                ConfirmLists.GetShippingList(Records, "", False, Scan, .InnerHtml)
                If Scan Then
                    .Text = "Scan Records"
                    .Caption = "Mark {0} records"
                    .ShowScanning()
                Else
                    .Text = "Mark Records"
                    .Caption = "Mark {0} records"
                    .ShowTracking()
                End If
                ' The CompleteAfter ini option sets the shared MarkDone field and the wording.
                ' With Scan True and CompleteAfter on, the title reads "Scan Records Complete" and
                ' the caption "Mark {0} records as complete".
                If Ini("Options", "CompleteAfter") Then
                    .Text &= " Complete"
                    .Caption &= " as complete"
                    MarkDone = True
                Else
                    .Text &= " Shipped"
                    .Caption &= " as shipped"
                    MarkDone = False
                End If
                .chOpt1.Text = "Schedule customer notification emails"
                .chOpt1.Checked = True
                ' The tracking option is usable only with an active express account and the
                ' Express Upload ini setting. Its tick defaults to the Express Tracking ini value,
                ' which defaults to True.
                If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then
                    .chOpt2.Text = "Include tracking details with auto despatch"
                    .chOpt2.Enabled = Ini("Express", "Upload")
                    .chOpt2.Checked = Ini("Express", "Tracking", True)
                Else
                    .chOpt2.Enabled = False
                End If
                .DocumentClick = AddressOf Confirm_Click
                If .ShowDialog(Me) = DialogResult.OK Then
                    DateNow = Date.Now
                    .GetConfirmed(Records, , AddressOf EnumShipped)
                    If .chOpt1.Checked Then
                        ' MarkDone picks the email type: Despatched when marking complete, Shipped
                        ' otherwise.
                        If MarkDone Then
                            ScheduleEmails(Records, EmailEnum.Despatched)
                        Else
                            ScheduleEmails(Records, EmailEnum.Shipped)
                        End If
                    End If
                    ' The enabled state, not the tick, decides whether despatch is queued. The
                    ' tick only feeds QueryIncludeTracking.
                    If .chOpt2.Enabled Then
                        Dim Tracking As Boolean = QueryIncludeTracking(.chOpt2.Checked)
                        ExpressTab.QueueDespatchFromShipped(Records, Tracking)
                    End If
                    ScriptEvents.Records_AfterMarkShipped(Records)
                    UpdateAllStatus(Records, True, True)
                    ' Returns True only on OK. A cancelled dialog leaves the default False.
                    ConfirmShipped = True
                    Exit Function
                End If
            End With
        End Using
    End Function

    Private Sub Copy()
        ' The clipboard is cleared first, so if an image file cannot be loaded the clipboard is
        ' left empty.
        Clipboard.Clear()
        If ActiveElm.tagName = "IMG" Then
            If IsLabelImage() Then
                ' A label image is read from the print folder by element id. Id "123" loads
                ' PrintFolder & "123.png".
                Using Img As Image = Image.FromFile(PrintFolder & ActiveElm.id & ".png")
                    Clipboard.SetImage(Img)
                End Using
            Else
                Using Img As Image = Image.FromFile(ImagePath(ActiveElm.src))
                    Clipboard.SetImage(Img)
                End Using
            End If
        ElseIf MSDoc.selection.type = "Text" Then
            Clipboard.SetText(MSDoc.selection.createRange.Text.ToString.Trim)
        Else
            ' Captions built with ChrW(160) in cmView_Opening copy Title. All others copy the
            ' element's trimmed text.
            If cmCopy.Text.Contains(ChrW(160)) Then
                Clipboard.SetText(Title)
            Else
                Clipboard.SetText(ActiveElm.innerText.Trim)
            End If
        End If
    End Sub

    Private Sub CopyText(ByVal Text As String)
        ' Nothing compares as an empty string, so both "" and Nothing leave the current clipboard
        ' untouched.
        If Text > "" Then
            Clipboard.Clear()
            Clipboard.SetText(Text)
        End If
    End Sub

    Private Sub CreateDemand_Click(sender As System.Object, e As System.EventArgs) Handles mnCreateDemand.Click, cmCreateDemand.Click
        QueryCreateLabels(Me(False))
    End Sub

    ''' <summary>
    ''' Each split becomes a clone of the active record, and the clones replace the original at the
    ''' same place in the view.
    ''' </summary>
    Private Sub CreateSplitRecords(ByVal Splits() As SplitStruct)
        Dim lstUpdate As New List(Of ParcelStruct)
        Dim NewRecords() As RecordStruct = {}
        ' UBound of an empty array is -1, so with no splits the loop is skipped. The original is
        ' then removed and nothing is inserted in its place.
        For Index As Integer = 0 To UBound(Splits)
            Dim Record As RecordStruct = ActiveRecord.Cloned()
            ' NoCombine keeps the parts from being combined again automatically, and makes
            ' cmView_Opening offer "Recombine Despatch" for them.
            Record.Flags.Set(RecordFlagEnum.NoCombine)
            Record.Invoice = Splits(Index).Invoice
            Record.Carrier = Splits(Index).Carrier
            Record.Status.Despatch = "Split Despatch"
            ' Parcel IDs are 1-based. Two splits give ParcelID 1 and 2 with group texts "Split
            ' Despatch 1" and "Split Despatch 2".
            Record.Status.ParcelID = Index + 1
            Record.GroupText = $"Split Despatch {Record.Status.ParcelID}"
            ' VAT, carrier metrics and ship/tag rules are re-applied because each part now has its
            ' own invoice and carrier.
            ApplyVAT(Record)
            AddCarrierMetrics(Record)
            ApplyShipAndTagRules(Record)
            NewRecords.AddRecord(Record)
            ' A parcel summary of each part is kept so the original record can list all its parts
            ' in Status.Parcels.
            Dim UP As New ParcelStruct
            UP.Status = Record.Status
            UP.Items = Record.Invoice.Items
            UP.Carrier = Record.Carrier
            lstUpdate.Add(UP)
        Next
        ' The active record is added to the stored list and written back before the split parts
        ' are synced.
        Dim Stored() As RecordStruct = ReadStored()
        AddToStored(ActiveRecord, Stored)
        WriteStored(Stored)
        BGWriteSyncSplits(NewRecords)
        Dim Original As RecordStruct = ActiveRecord
        With Original
            .Status.Despatch = "Split Despatch"
            .Status.Parcels = lstUpdate.ToArray
            UpdateDespatchStatus(.ToArray)
            ' The view index is read before removal, so the new records are inserted exactly where
            ' the original sat. SetViewIndex then renumbers the list.
            Dim A As Integer = .ViewIndex
            CurrData.Records.Remove(A)
            CurrData.Records.Insert(NewRecords, A)
            CurrData.Records.SetViewIndex()
        End With
    End Sub

    ''' <summary>
    ''' Filters CurrData.Records by trail-state threshold and holding, and sorts by default.
    ''' </summary>
    Public ReadOnly Property CurrentRecords(Optional ByVal Below As TrailStateEnum = TrailStateEnum.All, Optional ByVal Holding As Boolean = True, Optional ByVal Sorted As Boolean = True) As RecordStruct()
        Get
            Dim Records() As RecordStruct = GetRecords(CurrData.Records, Below, Holding)
            If Sorted Then OrderRecords(Records)
            Return Records
        End Get
    End Property

    ''' <summary>
    ''' Filters by an explicit view mode. The parameter shadows the form's ViewMode property inside
    ''' this getter.
    ''' </summary>
    Public ReadOnly Property CurrentRecords(ByVal ViewMode As ViewModeEnum, Optional ByVal Sorted As Boolean = True) As RecordStruct()
        Get
            Dim Records() As RecordStruct = GetRecords(CurrData.Records, ViewMode)
            If Sorted Then OrderRecords(Records)
            Return Records
        End Get
    End Property

    ''' <summary>
    ''' Uses the form's own ViewMode and, unlike the CurrentRecords overloads, never sorts.
    ''' </summary>
    Public ReadOnly Property CurrentViewRecords() As RecordStruct()
        Get
            Return GetRecords(CurrData.Records, Me.ViewMode)
        End Get
    End Property


End Class
