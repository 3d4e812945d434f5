' Runs the record viewer's context menu and the confirmation dialogs for bulk record actions such
' as hold, release, remove, reprint, resend, mark printed and mark shipped. When the menu opens,
' cmView_Opening reads the active HTML element (its tag, title and any text selection) and the
' current ViewMode, then sets which commands are visible and what their captions say. The click
' handlers later read those captions back: "Un…" and "…Selected" decide which branch runs, so
' Opening must have run before a click is handled. Each Confirm routine follows one pattern: it
' renders the records into ConfirmDlg.InnerHtml, sets a caption with a {0} placeholder and shows
' the dialog. On OK it usually calls StartAction, then GetConfirmed with a per-record callback,
' then UpdateAllStatus or another follow-up.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports System.Text
Imports GarteFen.Carriers
Imports GarteFen.CustomerExpress
Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtTreeView
Imports DiffPlex
Imports DiffPlex.DiffBuilder
Imports DiffPlex.DiffBuilder.Model
Imports mshtml

Partial Public Class IRecordFrm
    Inherits HForm

#Region "Confirm actions"

#Region "Menu handlers"

    Private Sub CreateDemand_Click(sender As Object, e As EventArgs) Handles mnCreateDemand.Click, cmCreateDemand.Click

        ' The value from the form's default indexer, Me(False), goes to QueryCreateLabels, and
        ' StartAction and FinishAction bracket the call.
        StartAction(False)
        QueryCreateLabels(Me(False))
        FinishAction()

    End Sub

    ''' <summary>
    ''' Viewer editor command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmCombine_Click(sender As Object, e As EventArgs) Handles cmCombine.Click

        StartAction(False)
        WaitUpdating()

        ' cmView_Opening sets this caption to "Uncombine Record" when the active record's Combined
        ' count is above 1, and to "Recombine Records" when the record has the NoCombine flag, so
        ' the "Un" prefix picks the branch.
        If cmCombine.Text.StartsWith("Un") Then
            UncombineActiveRecord()
        Else
            RecombineActiveRecord()
        End If
        ' The records are saved before ShowRecordUpdate redraws the view, so the view shows the
        ' combined or uncombined state as stored.
        SaveCurrentRecords()

        ShowRecordUpdate()

    End Sub

    ''' <summary>
    ''' Viewer copy command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        ' Copy works out from the element type, the text selection and the caption marker what
        ' goes to the clipboard.
        Copy()
    End Sub

    Private Sub cmCopyEmail_Click(sender As Object, e As EventArgs) Handles cmCopyEmail.Click

        On Error Resume Next
        ' The late-bound CObj call reaches the anchor's href, and the "mailto:" prefix is
        ' stripped, so "mailto:x" copies "x". On Error Resume Next means an element without an
        ' href makes the handler end with nothing copied.
        CopyText(CObj(ActiveElm).href.replace("mailto:", ""))

    End Sub

    Private Sub cmCopyName_Click(sender As Object, e As EventArgs) Handles cmCopyName.Click

        ' This item is only shown when the active title ends with "address", so Fmt.GetName works
        ' on the inner text of an address block.
        CopyText(Fmt.GetName(ActiveElm.innerText))

    End Sub

    Private Sub cmCopyPostcode_Click(sender As Object, e As EventArgs) Handles cmCopyPostcode.Click

        CopyText(Fmt.GetPostcode(ActiveElm.innerText))

    End Sub

    Private Sub cmCopyShortcut_Click(sender As Object, e As EventArgs) Handles cmCopyShortcut.Click

        ' Non-label images keep their shortcut in the title attribute, and links keep theirs in
        ' href.
        If ActiveElm.tagName = "IMG" Then
            CopyText(ActiveElm.title)
        Else
            CopyText(CObj(ActiveElm).href)
        End If

    End Sub

    ''' <summary>
    ''' Viewer filter command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmFilter_Click(sender As Object, e As EventArgs) Handles cmFilter.Click

        ' A text selection takes priority over the element under the cursor, which matches the
        ' "Filter by selected" caption set in cmView_Opening.
        If MSDoc.selection.type = "Text" Then
            txFilter.Text = MSDoc.selection.createRange.Text
        Else
            txFilter.Text = ActiveElm.innerText
        End If

    End Sub

    ''' <summary>
    ''' Viewer folder command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmFolder_Click(sender As Object, e As EventArgs) Handles cmFolder.Click

        ' Links carry a custom "path" attribute that Explorer opens as a folder. For images, the
        ' "/select," argument makes Explorer open the folder that holds the src file with that
        ' file highlighted.
        If ActiveElm.tagName = "A" Then
            Process.Start("explorer.exe", ActiveElm.getAttribute("path"))
        Else
            Process.Start("explorer.exe", "/select, " & ActiveElm.getAttribute("src"))
        End If

    End Sub

    ''' <summary>
    ''' Viewer hold command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmHold_Click(sender As Object, e As EventArgs) Handles cmHold.Click

        ' cmView_Opening sets the "Hold Selected" caption only when records are selected and Ctrl
        ' is not held, so otherwise just the active record is held, without a dialog.
        If cmHold.Text.Contains("Selected") Then
            ConfirmHold(SelectedRecords)
        Else
            With ActiveRecord
                ' The Holding flag is set on the in-memory record first, and UpdateAllStatus then
                ' receives it as a one-element array through ToArray.
                .Status.TrailFlags.Set(TrailFlagsEnum.Holding)
                StartAction(False)
                UpdateAllStatus(.ToArray, True, True)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Asks the user to confirm moving the given records to holding, and applies EnumHold to each
    ''' record that GetConfirmed passes back.
    ''' </summary>
    Private Sub ConfirmHold(Records() As RecordStruct)

        ' Any runtime error skips that statement and carries on with the next one, so a failure
        ' part-way leaves the dialog steps that ran before it in effect.
        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                ' GetConfirmList fills the dialog body and returns False when there is nothing to
                ' list, which leads to the prompt to select records.
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Move records to holding"
                    ' The {0} placeholder is left in the caption for ConfirmDlg to fill in.
                    .Caption = "Move {0} records to holding"
                    .HelpTopic = "Records.html#Holding records"
                    If .ShowDialog() = DialogResult.OK Then
                        StartAction(False)
                        ' Nothing is passed as the second argument, and EnumHold is the callback
                        ' that GetConfirmed applies to the records.
                        .GetConfirmed(Records, Nothing, AddressOf EnumHold)
                        UpdateAllStatus(Records, True, True)
                    End If
                Else
                    Msg.Show("Please select the records you want to move to holding")
                End If
            End With

        End Using

    End Sub

    ''' <summary>
    ''' View mark printed command clicked
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmMarkPrinted_Click(sender As Object, e As EventArgs) Handles cmMarkPrinted.Click
        MarkPrinted()
    End Sub

    ''' <summary>
    ''' View mark shipped command clicked
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmMarkShipped_Click(sender As Object, e As EventArgs) Handles cmMarkShipped.Click
        MarkShipped()
    End Sub

    ''' <summary>
    ''' Context menu print pack list
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmPackList_Click(sender As Object, e As EventArgs) Handles cmPackList.Click

        ' Each of the three list printouts is gated on the same "Print Lists" feature, and nothing
        ' happens when the check fails.
        If Features.CheckFeature("Print Lists") Then
            PrintList(PrintTypeEnum.PackingList)
        End If

    End Sub

    ''' <summary>
    ''' Context menu print pick list
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmPickList_Click(sender As Object, e As EventArgs) Handles cmPickList.Click

        If Features.CheckFeature("Print Lists") Then
            PrintList(PrintTypeEnum.PickingList)
        End If

    End Sub

    ''' <summary>
    ''' Context menu print postal record
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmPostRecord_Click(sender As Object, e As EventArgs) Handles cmPostRecord.Click

        If Features.CheckFeature("Print Lists") Then
            PrintList(PrintTypeEnum.PostalRecord)
        End If

    End Sub

    ''' <summary>
    ''' View preview command clicked
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmPreview_Click(sender As Object, e As EventArgs) Handles cmPreview.Click
        PrintRecords(True, False)
    End Sub

    ''' <summary>
    ''' View print command clicked
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmPrint_Click(sender As Object, e As EventArgs) Handles cmPrint.Click
        PrintRecords(False, False)
    End Sub

    ''' <summary>
    ''' View refresh picture command clicked
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmRefresh_Click(sender As Object, e As EventArgs) Handles cmRefresh.Click

        ' The cached picture file named by the image's src is deleted first, then GetCachePath is
        ' called with the image title (its shortcut), and the view is reloaded so the image is
        ' drawn again.
        DeleteFile(ActiveElm.getAttribute("src", 2))
        GetCachePath(ActiveElm.title)
        ReloadView()

    End Sub

    ''' <summary>
    ''' Viewer release command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmRelease_Click(sender As Object, e As EventArgs) Handles cmRelease.Click

        ' This follows the same caption rule as cmHold_Click. Without "Selected", the Holding flag
        ' is cleared on the active record only and the progress caption is set directly.
        If cmRelease.Text.Contains("Selected") Then
            ConfirmRelease(SelectedRecords)
        Else
            With ActiveRecord
                .Status.TrailFlags.UnSet(TrailFlagsEnum.Holding)
                Prg.Caption = "Releasing record..."
                UpdateAllStatus(.ToArray, True, True)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Shipping menu opening
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmShipping_DropDownOpening(sender As Object, e As EventArgs) Handles cmShipping.DropDownOpening
        ' The enabled state is worked out again each time the shipping submenu opens, so
        ' DemandMenuEnabled always reflects the current state.
        cmCreateDemand.Enabled = DemandMenuEnabled
    End Sub

    ''' <summary>
    ''' Shipping rules menu handler
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmShipRules_Click(sender As Object, e As EventArgs) Handles cmShipRules.Click
        EditShippingRules()
    End Sub

    ''' <summary>
    ''' Viewer editor command click
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmSplit_Click(sender As Object, e As EventArgs) Handles cmSplit.Click

        ' cmView_Opening sets "Unsplit Despatch" when the active record already has a ParcelID
        ' above 0, and "Split Despatch" when its invoice has more than one item.
        If cmSplit.Text.StartsWith("Un") Then
            UnSplitActiveRecord()
        Else
            SplitActiveRecord()
        End If
        SaveCurrentRecords()

        ShowRecordUpdate()

    End Sub

    ''' <summary>
    ''' Viewer editor opened
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmView_Opened(sender As Object, e As EventArgs) Handles cmView.Opened

        ' Opened fires after Opening has settled item visibility, so the separators only show when
        ' one of their items is visible.
        csDespatch.Visible = cmSplit.Visible Or cmCombine.Visible
        spAnnotate.Visible = cmHold.Visible Or cmRelease.Visible

    End Sub

    ''' <summary>
    ''' Viewer edit context menu opening
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Arguments</param>
    Private Sub cmView_Opening(sender As Object, e As CancelEventArgs) Handles cmView.Opening

        ' A right-click on the document background lands on the HTML root, and the menu is then
        ' cancelled.
        If ActiveElm.tagName = "HTML" Then
            e.Cancel = True
            Exit Sub
        End If

        ' The menu object is reused, so every item is reset to its default before the
        ' element-specific rules below apply.
        cmCopyShortcut.Visible = False
        cmCopyShortcut.Enabled = True
        cmCopyEmail.Visible = False
        cmCopyName.Visible = False
        cmCopyPostcode.Visible = False
        cmCopy.Visible = True
        spCopy.Visible = True
        cmRefresh.Visible = False
        cmViewLabel.Visible = False
        cmFolder.Visible = False
        cmFilter.Text = ""

        ' Label images only offer View Label. Other images offer refresh, copy shortcut and open
        ' folder.
        If ActiveElm.tagName = "IMG" Then
            If IsLabelImage() Then
                cmViewLabel.Visible = True
            Else
                cmRefresh.Visible = True
                cmCopyShortcut.Visible = True
                cmFolder.Visible = True
            End If
        End If

        Select Case ActiveElm.tagName
            Case "A"
                cmCopy.Text = "Copy Text"
                ' There are three kinds of link: mailto links offer Copy Email, links targeting
                ' "json" open a folder with the shortcut copy disabled, and all other links offer
                ' Copy Shortcut.
                If CObj(ActiveElm).href.startswith("mailto:") Then
                    cmCopyEmail.Visible = True
                ElseIf CObj(ActiveElm).target = "json" Then
                    cmCopyShortcut.Enabled = False
                    cmFolder.Visible = True
                Else
                    cmCopyShortcut.Visible = True
                End If
            Case "IMG"
                If IsLabelImage() Then
                    cmCopy.Text = "Copy Label"
                Else
                    cmCopy.Text = "Copy Image"
                End If
            Case Else
                If MSDoc.selection.type = "Text" Then
                    cmCopy.Text = "Copy selected"
                    cmFilter.Text = "Filter by selected"
                ElseIf ActiveTitle() > "" Then
                    ' For the "lang" element, a non-breaking space (ChrW(160)) is put into the
                    ' caption. Copy checks for that character to copy ActiveTitle instead of the
                    ' inner text.
                    If MSHTMLMod.Name(ActiveElm) = "lang" Then
                        cmCopy.Text = "Copy" & ChrW(160) & "native"
                    Else
                        ' The caption uses the title text before " (" in lower case, and the
                        ' filter command is offered with the same wording.
                        cmCopy.Text = "Copy " & ExtensionMod.Left(ActiveTitle(), " (", False).ToLower
                        cmFilter.Text = "Filter by " & ExtensionMod.Left(ActiveTitle(), " (", False).ToLower
                    End If
                    ' Address blocks offer name and postcode copying, and the filter caption is
                    ' cleared so filtering is hidden for them.
                    If ActiveTitle.EndsWith("address") Then
                        cmCopyName.Visible = True
                        cmCopyPostcode.Visible = True
                        cmFilter.Text = ""
                    End If
                Else
                    ' With no selection and no title there is nothing to copy, so the copy item
                    ' and its separator are hidden.
                    cmCopy.Visible = False
                    spCopy.Visible = False
                End If
        End Select

        Dim CanEdit As Boolean = CanAmendDetails()

        cmAmendCarrier.Visible = CanEdit
        cmAmendContact.Visible = CanEdit

        ' Mark Printed is enabled only in the Collected view and Mark Shipped only in the Printed
        ' view, and the edit section is hidden in Archive.
        cmMarkPrinted.Enabled = ViewMode = ViewModeEnum.Collected
        cmMarkShipped.Enabled = ViewMode = ViewModeEnum.Printed
        csEdit.Visible = Not (ViewMode = ViewModeEnum.Archive)
        ' This relies on the order of ViewModeEnum. Split and combine are offered only in modes up
        ' to Express, or in Holding.
        If ViewMode > ViewModeEnum.Express And ViewMode <> ViewModeEnum.Holding Then
            cmSplit.Visible = False
            cmCombine.Visible = False
            csDespatch.Visible = False
        Else
            With ActiveRecord
                ' A record built from more than one order can be uncombined. A record flagged
                ' NoCombine was split out earlier and can be recombined.
                If .Combined > 1 Then
                    cmCombine.Visible = True
                    cmCombine.Text = "Uncombine Record"
                ElseIf .Flags.IsSet(RecordFlagEnum.NoCombine) Then
                    cmCombine.Visible = True
                    cmCombine.Text = "Recombine Records"
                Else
                    cmCombine.Visible = False
                End If
                ' A ParcelID above 0 marks a despatch that is already split. Otherwise, a split is
                ' only offered when the invoice has at least two items.
                If ActiveRecord.Status.ParcelID > 0 Then
                    cmSplit.Text = "Unsplit Despatch"
                    cmSplit.Visible = True
                ElseIf .Invoice.ItemCount > 1 Then
                    cmSplit.Text = "Split Despatch"
                    cmSplit.Visible = True
                Else
                    cmSplit.Visible = False
                End If
            End With

        End If

        ' Hold is offered in every mode ordered before Holding, and Release only in Holding
        ' itself.
        cmHold.Visible = ViewMode < ViewModeEnum.Holding
        cmRelease.Visible = ViewMode = ViewModeEnum.Holding

        ' The filter item shows only when an earlier branch gave it a caption.
        cmFilter.Visible = cmFilter.Text > ""

        ' Holding Ctrl forces the single-record versions even when records are selected. The And
        ' operator does not short-circuit, so CheckSelected runs either way.
        If Not My.Computer.Keyboard.CtrlKeyDown And CheckSelected() Then
            cmAmendCarrier.Text = "Amend Selected"
            cmAnnotate.Text = "Annotate Selected"
            cmHold.Text = "Hold Selected"
            cmRelease.Text = "Release Selected"
        Else
            cmAmendCarrier.Text = "Amend Record"
            cmAnnotate.Text = "Annotate Record"
            cmHold.Text = "Hold Record"
            cmRelease.Text = "Release Record"
        End If

    End Sub

    Private Sub cmViewLabel_Click(sender As Object, e As EventArgs) Handles cmViewLabel.Click
        ShowCarrierLabel()
    End Sub

#End Region

    ''' <summary>
    ''' This is the DocumentClick handler wired up by ConfirmShipped. Clicking a link in a shipping
    ''' row opens CarrierSettingsDlg, filled from that row's carrier and method spans, and writes
    ''' the edited values back into the spans on OK.
    ''' </summary>
    Private Sub Confirm_Click(Doc As HtmlDocument, e As HtmlElementEventArgs)

        If Doc.ActiveElement.TagName = "A" Then
            ' The carrier and method spans are looked up within the enclosing table row, so each
            ' link edits only its own record's row.
            Dim tr As IHTMLElement = MSHTMLMod.Parent(MSElement(Doc.ActiveElement), "tr")
            Using dlg As New CarrierSettingsDlg
                dlg.Ctl.cbCarrier.Text = Query(tr, "span[id='carrier']").innerText
                dlg.Ctl.txMethod.Text = Query(tr, "span[id='method']").innerText
                If dlg.ShowDialog = DialogResult.OK Then
                    Query(tr, "span[id='carrier']").innerText = dlg.Ctl.cbCarrier.Text
                    Query(tr, "span[id='method']").innerText = dlg.Ctl.txMethod.Text
                End If
            End Using
            ' Setting ReturnValue to False stops the link's default navigation, whether the dialog
            ' was accepted or cancelled.
            e.ReturnValue = False
        End If

    End Sub

    ''' <summary>
    ''' Confirm the import of carrier labels
    ''' </summary>
    ''' <param name="Records">List of records to be confirmed</param>
    Friend Sub ConfirmCarrierLabel(Records() As RecordStruct)

        ' The main window switches to the Records tab before the update, so progress is visible
        ' there, and UpdateAllStatus is called with False as its second argument.
        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                ' The return value of GetCarrierLabelList is not checked, so the dialog is shown
                ' whatever list it produced.
                GetCarrierLabelList(Records, .InnerHtml)
                .HelpTopic = "Carrier_Integration.html"
                .Text = "Confirm import carrier labels"
                .Caption = "Confirm import of {0} carrier labels"
                If .ShowDialog = DialogResult.OK Then
                    MainFrm.SelectTab(IMainFrm.TabEnum.Records)
                    StartAction(False)
                    .GetConfirmed(Records, Nothing, Nothing)
                    UpdateAllStatus(Records, False, True)
                End If
            End With

        End Using

    End Sub

    ''' <summary>
    ''' This is the tracking-ID version of ConfirmCarrierLabel. It does not switch tabs or call
    ''' StartAction before updating.
    ''' </summary>
    Private Sub ConfirmCarrierTrackId(Records() As RecordStruct)

        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                GetCarrierTrackList(Records, .InnerHtml)
                .HelpTopic = "Carrier_Integration.html"
                .Text = "Confirm import tracking IDs"
                .Caption = "Confirm import of {0} tracking IDs"
                If .ShowDialog = DialogResult.OK Then
                    .GetConfirmed(Records, Nothing, Nothing)
                    UpdateAllStatus(Records, False, True)
                End If
            End With

        End Using

    End Sub

    ''' <summary>
    ''' Confirm the mark printed action
    ''' </summary>
    ''' <param name="Records">List of records to be confirmed</param>
    Public Function ConfirmPrinted(Records() As RecordStruct) As Boolean

        On Error Resume Next

        Using dlg As New ConfirmDlg

            ' Script hooks run before the dialog and again after a confirmed update, and both
            ' receive the same Records array.
            Call InvokeScript("Records_BeforeMarkPrinted", Records)
            With dlg
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Mark Records as Printed"
                    .Caption = "Mark {0} records as printed"
                    .HelpTopic = "Mark_Printed.html"
                    ' When the Emailing feature is available, the first option becomes a
                    ' mark-printed email checkbox that is ticked by default.
                    If Features.ValidFeature("Emailing") Then
                        .chOpt1.Text = "Schedule Mark Printed Emails"
                        .chOpt1.Checked = True
                    End If
                    If .ShowDialog(Me) = DialogResult.OK Then
                        ' DateNow is refreshed just before GetConfirmed runs the EnumPrinted
                        ' callback, so the whole confirmed batch shares one time value.
                        DateNow = Now
                        StartAction(False)
                        .GetConfirmed(Records, Nothing, AddressOf EnumPrinted)
                        If .chOpt1.Checked Then
                            ScheduleEmails(Records, "Mark Printed")
                        End If
                        UpdateAllStatus(Records, True, True)
                        Call InvokeScript("Records_AfterMarkPrinted", Records)
                        ' True is returned only on this path. A cancel, an empty list or an error
                        ' falls through to the end, and the function returns the Boolean default,
                        ' False.
                        Return True
                    Else
                        ' After a cancel, focus goes back to the viewer document.
                        wbView.Document.Focus()
                    End If
                Else
                    Msg.Show("There are no records to be marked printed")
                End If
            End With

        End Using

    End Function

    Private Sub ConfirmRelease(Records() As RecordStruct)

        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Release records from holding"
                    .Caption = "Release {0} records from holding"
                    .HelpTopic = "Records.html#Holding records"
                    If .ShowDialog() = DialogResult.OK Then
                        ' The state of the first checkbox is saved under Release/Clear before the
                        ' records are released.
                        Ini.Write("Release", "Clear", .chOpt1.Checked)
                        StartAction(False)
                        .GetConfirmed(Records, Nothing, AddressOf EnumRelease)
                        UpdateAllStatus(Records, True, True)
                    End If
                Else
                    Msg.Show("Please select the records you want to release from holding")
                End If
            End With

        End Using

    End Sub

    Private Sub ConfirmRemove(Records() As RecordStruct)

        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Confirm remove records"
                    .Caption = "Confirm removal of {0} records"
                    .HelpTopic = "Records.html#Remove records"
                    .chOpt1.Text = "Also remove from archive"
                    ' In Archive view the records are already archived, so "also remove from
                    ' archive" is forced on and cannot be changed.
                    .chOpt1.Checked = ViewMode = ViewModeEnum.Archive
                    .chOpt1.Enabled = ViewMode <> ViewModeEnum.Archive
                    ' The express option is set up only when the express account is active, and
                    ' otherwise chOpt2 keeps its dialog defaults.
                    If ExpressTab.Status.State = MngAccount.StatusEnum.Active Then
                        .chOpt2.Text = "Also remove from express"
                        .chOpt2.Checked = False
                        .chOpt2.Enabled = True
                    End If
                    If .ShowDialog() = DialogResult.OK Then
                        ' There is no callback here. RemoveRecords receives the two checkbox
                        ' choices directly.
                        .GetConfirmed(Records, Nothing, Nothing)
                        RemoveRecords(Records, .chOpt1.Checked, .chOpt2.Checked)
                    End If
                Else
                    Msg.Show("Please select the records you want to remove")
                End If
            End With

        End Using

    End Sub

    Private Sub ConfirmReprint(Records() As RecordStruct)

        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Mark records for reprinting"
                    .Caption = "Mark {0} records for reprinting"
                    .HelpTopic = "Records.html"
                    If .ShowDialog() = DialogResult.OK Then
                        StartAction(False)
                        .GetConfirmed(Records, Nothing, AddressOf EnumReprint)
                        ' Reprint and resend differ only in the callback passed to GetConfirmed,
                        ' and both then go through ResendRecords.
                        ResendRecords(Records)
                    End If
                Else
                    Msg.Show("Please select the records you want to reprint")
                End If
            End With

        End Using

    End Sub

    Private Sub ConfirmResend(Records() As RecordStruct)

        On Error Resume Next

        Using dlg As New ConfirmDlg

            With dlg
                If GetConfirmList(Records, .InnerHtml) Then
                    .Text = "Mark records for resending"
                    .Caption = "Mark {0} records for resending"
                    .HelpTopic = "Records.html#Resend records"
                    If .ShowDialog() = DialogResult.OK Then
                        StartAction(False)
                        .GetConfirmed(Records, Nothing, AddressOf EnumResend)
                        ResendRecords(Records)
                    End If
                Else
                    Msg.Show("Please select the records you want to resend")
                End If
            End With

        End Using

    End Sub

    ''' <summary>
    ''' Confirm the mark shipped action
    ''' </summary>
    ''' <param name="Records">List of records to be confirmed</param>
    Public Function ConfirmShipped(Records() As RecordStruct, Optional Scan As Boolean = False) As Boolean

        ' Unlike the other Confirm routines, this one has no On Error Resume Next, so runtime
        ' errors propagate to the caller.
        Using dlg As New ConfirmDlg

            ' Carrier details from the export are applied to the records before the shipping list
            ' is built from them.
            CarrierAPI.UpdateCarrierFromExport(Records)

            Call InvokeScript("Records_BeforeMarkShipped", Records)
            With dlg
                ' Scan mode changes the help topic and the dialog layout (ShowScanning instead of
                ' ShowTracking), and it is passed to GetShippingList.
                If GetShippingList(Records, "", False, Scan, .InnerHtml) Then
                    If Scan Then
                        .Text = "Scan Records"
                        .Caption = "Scan {0} records"
                        .HelpTopic = "Scan_Shipped.html"
                        .ShowScanning()
                    Else
                        .Text = "Mark Records"
                        .Caption = "Mark {0} records"
                        .HelpTopic = "Mark_Shipped.html"
                        .ShowTracking()
                    End If
                    ' The CompleteAfter option finishes the captions. With Scan and CompleteAfter
                    ' on, the title becomes "Scan Records Complete" and the caption "Scan {0}
                    ' records as complete". MarkDone keeps the choice for picking the email
                    ' template.
                    If Ini("Options", "CompleteAfter", False) Then
                        dlg.Text &= " Complete"
                        dlg.Caption &= " as complete"
                        MarkDone = True
                    Else
                        dlg.Text &= " Shipped"
                        dlg.Caption &= " as shipped"
                        MarkDone = False
                    End If
                    If Features.ValidFeature("Emailing") Then
                        .chOpt1.Text = "Schedule customer notification emails"
                        .chOpt1.Checked = True
                    End If
                    ' The express checkbox is visible only for an active express account, enabled
                    ' only when Express/Upload is on, and starts from the saved Express/Tracking
                    ' choice.
                    .chOpt2.Visible = ExpressTab.Status.State = MngAccount.StatusEnum.Active
                    .chOpt2.Enabled = Ini("Express", "Upload", False)
                    .chOpt2.Checked = Ini("Express", "Tracking", True)
                    .chOpt2.Text = "Include tracking with auto despatch upload"
                    ' This lets a click on a row's link edit its carrier and method through
                    ' Confirm_Click.
                    .DocumentClick = AddressOf Confirm_Click
                    If .ShowDialog(Me) = DialogResult.OK Then
                        DateNow = Now
                        StartAction(False)
                        .GetConfirmed(Records, Nothing, AddressOf EnumShipped)
                        If .chOpt1.Checked Then
                            ' Completed records are scheduled with the "Mark Updated" email, and
                            ' shipped records with "Mark Shipped".
                            If MarkDone Then
                                ScheduleEmails(Records, "Mark Updated")
                            Else
                                ScheduleEmails(Records, "Mark Shipped")
                            End If
                        End If
                        ' Only when auto upload is enabled is the tracking choice saved and the
                        ' despatch queued for the express account.
                        If .chOpt2.Enabled Then
                            Ini.Write("Express", "Tracking", .chOpt2.Checked)
                            ExpressTab.QueueDespatchFromShipped(Records, .chOpt2.Checked)
                        End If
                        UpdateAllStatus(Records, True, True)
                        Call InvokeScript("Records_AfterMarkShipped", Records)
                        Return True
                    End If
                Else
                    Msg.Show("There are no records to be marked shipped")
                End If
            End With

        End Using

    End Function

    ''' <summary>
    ''' The clipboard is cleared first, so if an error is skipped under On Error Resume Next, the
    ''' clipboard ends up empty rather than holding old content.
    ''' </summary>
    Private Sub Copy()

        On Error Resume Next

        Clipboard.Clear()
        If ActiveElm.tagName = "IMG" Then
            If IsLabelImage() Then
                ' The rendered file for a label image is PrintFolder plus the element id plus
                ' ".png". Other images are loaded through ImagePath from their src.
                Using img As Image = Image.FromFile(PrintFolder & ActiveElm.id & ".png")
                    Clipboard.SetImage(img)
                End Using
            Else
                Using img As Image = Image.FromFile(ImagePath(CObj(ActiveElm).src))
                    Clipboard.SetImage(img)
                End Using
            End If
        ElseIf MSDoc.selection.type = "Text" Then
            Clipboard.SetText(MSDoc.selection.createRange.Text)
        ElseIf cmCopy.Text.Contains(ChrW(160)) Then
            Clipboard.SetText(ActiveTitle)
        Else
            Clipboard.SetText(ActiveElm.innerText)
        End If

    End Sub

    Private Sub CopyText(Text As String)

        ' Empty or Nothing text leaves the clipboard unchanged, because Nothing compares equal to
        ' "" in VB string comparison.
        If Text > "" Then
            Clipboard.Clear()
            Clipboard.SetText(Text)
        End If

    End Sub

#End Region

End Class
