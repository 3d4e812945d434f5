' Handles the events of a browser form that holds two engines, a Gecko control (FXWeb) and a
' CSBrowser view (CSWeb). Find, enabling and paging go to whichever engine FXActive reports. Sales
' work goes through the shared Collect object and ActiveChannel: the seller ID is read from the
' page, then records are queued, collected, transferred, despatched, emailed or printed. During
' this work folder sync is switched off and the browser is disabled. Gecko find wraps matches in
' hi elements, keeps them in FindNodes and steps through them with FindIndex, which each page load
' resets. In developer mode, clicks and arrow keys choose the ActiveElement to inspect.
Imports System.ComponentModel
Imports GarteFen.CodeMirror6.Net
Imports CSBrowser
Imports CSBrowser.Enums
Imports CSBrowser.Structures
Imports CSBrowser.Utilities
Imports GarteFen.Extensions
Imports DiffPlex.DiffBuilder.Model
Imports Gecko
Imports Gecko.DOM
Imports Gecko.Events
Imports ScintillaNET
Imports System.Text

Partial Public Class GeckoFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the feed submission check only when the active channel's name matches the one literal
    ''' compared here. It first refreshes Collect.SellerId from the page, because the check needs
    ''' that ID and the marketplace derived from the current Url.
    ''' </summary>
    Friend Sub CheckFeedSubmission()
        If ActiveChannel.Name = "Amazon English" Then
            ActiveChannel.GetSellerID(Collect, FXWeb)
            AmazonMod.AmazonCheckFeedSubmission(Collect.SellerId, AmazonMod.MarketplaceId(Url))
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the channel could read a non-empty seller ID from the page. Otherwise
    ''' it shows a message and returns the default False, so callers stop before despatching.
    ''' </summary>
    Private Function CheckSellerId() As Boolean
        On Error Resume Next

        CheckDebugKeys()

        MainFrm.StatusGlobal = "Getting Seller ID..."
        ' Clears the ID first, so a value left over from an earlier page cannot pass the non-empty
        ' test below.
        Collect.SellerId = ""
        ActiveChannel.GetSellerID(Collect, FXWeb)
        MainFrm.StatusGlobal = $"Channel: {ActiveChannel.GetType.Name} - {Collect.SellerId}"

        ' A string compared as greater than "" is true for any non-empty ID.
        If Collect.SellerId > "" Then Return True

        Msg.Show("Unable to get Seller Name from this page, please contact Gartefen Software")

    End Function

    Private Sub ChildBtn_Click(sender As Object, e As EventArgs) Handles ChildBtn.Click
        ChangeActiveElement(FirstElement(ActiveElement))
    End Sub

    ''' <summary>
    ''' Removes highlight markup by rewriting the parent's HTML without any hi open or close tags.
    ''' Any hi element that find placed in the body is unwrapped.
    ''' </summary>
    Private Sub ClearFindByTag(Body As GeckoBodyElement)

        Dim Nodes = XPathAll(Body, "descendant::hi")

        For Each Node In Nodes
            If Node.Parent?.InnerHtml.Contains("<hi") Then
                Node.Parent.InnerHtml = Node.Parent.InnerHtml.Replace("<hi>", "").Replace("<hi class=""s"">", "").Replace("</hi>", "")
            End If
        Next

    End Sub

    Private Sub CloseDev_Click(sender As Object, e As EventArgs) Handles DevCloseBtn.Click, NetCloseBtn.Click
        ToggleDevTools()
    End Sub

    Private Sub cmDirectEmail_Click(sender As Object, e As EventArgs) Handles cmDirectEmail.Click
        DirectEmail()
    End Sub

    Private Sub cmDirectPrint_Click(sender As Object, e As EventArgs) Handles cmDirectPrint.Click
        DirectPrint()
    End Sub

    ''' <summary>
    ''' Enter searches forward with the box text and suppresses the key, so no newline or beep
    ''' reaches the box.
    ''' </summary>
    Private Sub CodeFindBox_KeyDown(sender As Object, e As KeyEventArgs) Handles CodeFindBox.KeyDown

        If e.KeyCode = Keys.Enter Then
            CodeView.FindText = CodeFindBox.Text
            CodeView.FindNext()
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub CodeFindBox_TypingStopped() Handles CodeFindBox.TypingStopped
        CodeView.FindNew(CodeFindBox.Text)
    End Sub

    ''' <summary>
    ''' Collects the queued sales with the browser disabled. Under On Error Resume Next a failing
    ''' step goes on to the next statement, so the final re-enable still runs.
    ''' </summary>
    Private Sub CollectChannelSales()

        On Error Resume Next

        FXWeb.Enabled = False

        DisableFolderSync(True)

        If LaunchCollectRecords() Then
            TransferToCollected(Collect)
            ' After a logout the queue file is kept and the page is reloaded, bypassing the cache.
            ' The file is deleted only when collection finished while logged in.
            If Collect.LoggedOut Then
                FXWeb.Reload(GeckoLoadFlags.BypassCache)
            Else
                DeleteFile(Collect.QueueFile)
            End If
        Else
            ' All cancelled records share one timestamp taken before the loop.
            DateNow = Now
            For Each RecRef In Collect.Records
                ' Only records whose trail state is below Collected are marked Cancelled and
                ' saved. Records already collected or further along keep their state.
                If RecRef.Status.TrailState < TrailMod.TrailStateEnum.Collected Then
                    RecRef.Status.TrailState = TrailMod.TrailStateEnum.Cancelled
                    RecRef.Status.TrailDate = DateNow
                    SetTrailStatus(RecRef.Status, RecRef.TrailID)
                End If
            Next
            BrowseTab.TrailChanged()
            EnableFolderSync()
        End If

        FXWeb.Enabled = True

    End Sub

    Friend Sub CollectSales()
        ' Collection runs only after queueing succeeds.
        If Not QueueSales(False) Then Exit Sub
        CollectChannelSales()
    End Sub

    Private Sub CollectSalesMenu_Click(sender As Object, e As EventArgs) Handles CollectSalesMenu.Click
        CollectSales()
    End Sub

    Private Sub ContextMenu_Opening(sender As Object, e As CancelEventArgs) Handles ContMenu.Opening

        BackMenu.Enabled = CanGoBack()
        ForwardMenu.Enabled = CanGoForward()

        Dim CanOpen As Boolean = CanNavigate()
        OpenUrlMenu.Visible = CanOpen
        OpenDefMenu.Visible = CanOpen
        OpenTabMenu.Visible = CanOpen
        CopyUrlMenu.Visible = CanOpen
        spOpen.Visible = CanOpen

        ' A non-short-circuit And is used, so each Can check runs even when IsChannel is false.
        ' Every sales item needs a channel page.
        SelectSalesMenu.Visible = CanSelect() And IsChannel()
        QueueSalesMenu.Enabled = CanQueue() And IsChannel()
        CollectSalesMenu.Enabled = CanCollect() And IsChannel()
        DespatchSalesMenu.Enabled = CanDespatch() And IsChannel()
        UploadInvoiceMenu.Enabled = CanInvoice() And IsChannel()
        ' The Direct submenu follows the collect item, because direct email and print both begin
        ' with a collect.
        DirectMenu.Enabled = CollectSalesMenu.Enabled

    End Sub

    Private Sub CopyMenu_Click(sender As Object, e As EventArgs) Handles CopyMenu.Click
        SendKeys.SendWait("^c")
    End Sub

    Private Sub CopyPageMenu_Click(sender As Object, e As EventArgs) Handles CopyPageMenu.Click
        SendKeys.SendWait("^c")
    End Sub

    Private Sub CopyUrlMenu_Click(sender As Object, e As EventArgs) Handles CopyUrlMenu.Click
        ' Copies a link only when the element under the cursor is an anchor. Other elements leave
        ' the clipboard unchanged.
        If ElementAtCursor()?.TagName = "A" Then Clipboard.SetText(DOMAnchor(ElementAtCursor()).Href)
    End Sub

    Private Sub CSSBtn_Click(sender As Object, e As EventArgs) Handles CSSBtn.Click

        Dim Styles As String = ""
        ' Builds one "property: value" line for each computed style property, indexing 0 to
        ' Length-1. The text is shown with the Batch lexer.
        With ActiveElement.ComputedStyle
            For C As Long = 0 To .Length - 1
                Dim Item As String = .Item(CUInt(C))
                Styles &= $"{Item}: {.GetPropertyValue(Item)}{vbCrLf}"
            Next
        End With
        ShowMarkupViewer(Styles, "Computed Style", Lexer.Batch)
    End Sub

    Private Sub CSWeb_AddressChanged(Sender As DOMView, Address As String) Handles CSWeb.AddressChanged
    End Sub
    Private Sub CSWeb_AddressChanged(sender As Object, Address As String)
        AddressChanged(Address)
    End Sub

    Private Sub CSWeb_AutoListChanged(AutoItem As AutoFillItem, ChangeType As AutoListChangedType) Handles CSWeb.AutoListChanged
        ' Save the updated autofill list to settings
        BrowseTab.SaveAutoFill()
    End Sub

    ''' <summary>
    ''' Stops the page monitor before leaving, which DocumentComplete restarts. Navigating runs on
    ''' the UI thread through Invoke. URLs that IsGeckoUrl accepts are handed to Navigate, and
    ''' CSWeb's own load is cancelled.
    ''' </summary>
    Private Sub CSWeb_BeforeNavigate(sender As DOMBase, e As RequestArgs, ByRef Cancel As Boolean) Handles CSWeb.BeforeNavigate
        CSWeb.StopMonitor()
        Invoke(Sub() Navigating())
        If IsGeckoUrl(e.Url) Then
            Navigate(e.Url)
            Cancel = True
        End If
    End Sub

    Private Sub CSWeb_ConsoleMessage(sender As DOMBase, Message As String)
        LoggingMod.ScriptLog(Message)
    End Sub

    Private Sub CSWeb_ContentStatusChanged(Sender As DOMView, PageStatus As PageContentStatus) Handles CSWeb.ContentStatusChanged
    End Sub
    Private Sub CSWeb_ContentStatusChanged(sender As Object, PageStatus As PageContentStatus)
        ' Maps page security to SetSecureState codes: Insecure to 1, Secure to 2, and any other
        ' status to 0.
        Select Case PageStatus
            Case PageContentStatus.Insecure
                SetSecureState(1)
            Case PageContentStatus.Secure
                SetSecureState(2)
            Case Else
                SetSecureState(0)
        End Select
    End Sub
    Private Sub CSWeb_DocumentComplete(sender As DOMBase, e As WindowLoadingArgs) Handles CSWeb.DocumentComplete
        DocumentComplete()
        BGGetFavIcon()
        CSWeb.StartMonitor()
    End Sub

    Private Sub CSWeb_DocumentUpdated(Sender As DOMBase) Handles CSWeb.DocumentUpdated
        DocumentChanged()
    End Sub

    Private Sub CSWeb_DOMContextMenu(sender As Object, ByRef e As CSContextMenuArgs) Handles CSWeb.DOMContextMenu
        ' Inside editable text the edit menu is used, with Cut and Copy enabled only when there is
        ' a selection and Paste only when the clipboard holds text. Anywhere else the normal page
        ' menu is used.
        If e.IsTextEdit Then
            Dim HasText As Boolean = e.SelectedText > ""
            CutMenu.Enabled = HasText
            CopyMenu.Enabled = HasText
            PasteMenu.Enabled = Clipboard.ContainsText()
            CSWeb.ContextMenuStrip = EditMenu
        Else
            CSWeb.ContextMenuStrip = ContMenu
        End If
    End Sub

    Private Sub CSWeb_DOMMouseEvent(Sender As DOMView, ByRef e As CSMouseEventArgs) Handles CSWeb.DOMMouseEvent
        ' Clicking the element with id ppv3_selectAll on a channel page gives every input named
        ' ppv3_checkbox that element's checked state.
        If ActiveChannel IsNot Nothing AndAlso
           e.Type = "click" AndAlso
           e.MouseEvent.target IsNot Nothing AndAlso
           e.MouseEvent.target.id = "ppv3_selectAll" Then
            Dim ChkVal = Utilities.CSInput(e.MouseEvent.target).checked
            For Each Item As CSInput In Sender.document.queryXPathAll("//input[@name='ppv3_checkbox']")
                Item.checked = ChkVal
            Next
        End If

    End Sub

    Private Sub CSWeb_FindRequested(ByRef Cancel As Boolean)
        ShowFindBar()
        Cancel = True
    End Sub

    Private Sub CSWeb_FindUpdated(Count As Integer, Index As Integer)
        ' A non-zero Count is treated as True. For example, Count 5 at Index 2 shows "2 of 5"; at
        ' zero the step buttons are disabled.
        If Count Then
            FindCountLbl.Text = $"{Index} of {Count}"
        Else
            FindCountLbl.Text = "No matches"
        End If
        FindNextBtn.Enabled = Count <> 0
        FindPrevBtn.Enabled = Count <> 0
    End Sub

    Private Sub CSWeb_NewWindowRequested(Sender As DOMView, ByRef e As NewWindowRequestedArgs) Handles CSWeb.NewWindowRequested
        ' The popup becomes a new tab whose form name is the requested target.
        Dim Frm = New GeckoFrm()
        Frm.Name = e.Target
        BrowseTab.NavigateTab(Frm, e.Url)
    End Sub

    Private Sub CSWeb_ProgressChanged(Progress As Double)

        ' A progress of 1 means loading finished, so it is reported as 0 to clear the global bar.
        ' For example, 0.4 is passed on unchanged.
        If Progress = 1 Then
            MainFrm.ProgressGlobal = 0
        Else
            MainFrm.ProgressGlobal = Progress
        End If

    End Sub

    Private Sub CSWeb_TitleChanged(Sender As DOMView, Title As String) Handles CSWeb.TitleChanged
    End Sub
    Private Sub CSWeb_TitleChanged(sender As Object, Title As String)
        Text = Title
    End Sub

    Private Sub CutMenu_Click(sender As Object, e As EventArgs) Handles CutMenu.Click
        SendKeys.SendWait("^x")
    End Sub

    ''' <summary>
    ''' Despatches the collected sales for the seller ID read from the page. The browser is disabled
    ''' and a wait cursor shown until the end.
    ''' </summary>
    Friend Sub DespatchSales()

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        FXWeb.Enabled = False

        If CheckSellerId() Then

            DisableFolderSync(True)

            ' Folder sync is re-enabled either way. Only after a successful despatch is the page
            ' reloaded and SyncMode set to Updates.
            If DespatchChannel(Collect.Channel, Collect.SellerId, ActiveChannel) Then
                ReloadBrowser()
                SyncMode = SyncModeEnum.Updates
                EnableFolderSync()
            Else
                EnableFolderSync()
            End If

        End If

        FXWeb.Enabled = True
        FXWeb.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DespatchSalesMenu_Click(sender As Object, e As EventArgs) Handles DespatchSalesMenu.Click
        DespatchSales()
    End Sub

    Private Sub DevBar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles DevBar.ItemClicked
        ' Dev bar items carry their element in Tag; items with no Tag are ignored.
        If e.ClickedItem.Tag IsNot Nothing Then ChangeActiveElement(e.ClickedItem.Tag)
    End Sub

    ''' <summary>
    ''' Returns True only when records were queued and the collect launched. Shipping is then added
    ''' to each record, looked up by its own Index, and records are combined when the global Combine
    ''' setting is on. Any other path returns the default False.
    ''' </summary>
    Private Function DirectCollect() As Boolean
        On Error Resume Next

        If Not DirectQueue() Then Exit Function

        If LaunchCollectRecords() Then
            For Each Rec In Collect.Records
                AddShipping(Collect.Records(Rec.Index))
            Next
            If Gbl.Combine Then
                CombineAndIndexRecords(Collect.Records)
            End If
            DirectCollect = True
        End If
    End Function
    Friend Sub DirectEmail()
        On Error Resume Next

        'Start by queuing selected records

        If DirectCollect() Then
            Using ToForm As New SendMailDlg
                ' The last direct address is read from and written back to the ini file, so the
                ' dialog reopens with it. Mail is queued to a .eml file in the mail folder, named
                ' after that address.
                ToForm.cbEmail.Text = Ini.Str("Email", "LastDirect", "")
                ToForm.chSelected.Visible = False
                If ToForm.ShowDialog(MainFrm) = DialogResult.OK Then
                    Ini.Write("Email", "LastDirect", ToForm.cbEmail.Text)
                    Dim MailFile = $"{MailFolder()}{ToForm.cbEmail.Text}.eml"
                    QueueEmails(Collect.Records, MailFile, Now)
                End If
            End Using
        End If
        ' The records are cleared and the queue file deleted whether the send went ahead, was
        ' cancelled or collection failed.
        ExtensionMod.Clear(Collect.Records)
        DeleteFile(Collect.QueueFile)
    End Sub

    Friend Sub DirectPrint()
        On Error Resume Next

        If DirectCollect() Then

            ' Prints with the layout last used for direct printing. The printer settings are saved
            ' to direct.printset and the chosen layout name is written back to the ini file for
            ' next time.
            With New PrintLayoutCls
                .Printer.Records = Collect.Records
                .Printer.PrintLayout(Ini.Str("Collect", "Direct", ""), $"{DataFolder}direct.printset", False, False)
                WriteSettings($"{DataFolder}direct.printset", .Printer.Settings)
                Ini.Write("Collect", "Direct", .Printer.LayoutName)
                .Printer.Dispose()
            End With

        End If

        ExtensionMod.Clear(Collect.Records)
        DeleteFile(Collect.QueueFile)

    End Sub

    Private Function DirectQueue() As Boolean
        On Error Resume Next

        ' An active order on the page takes precedence. Only without one is the list cleared and
        ' rebuilt from the ticked sales.
        If GetActiveOrder() Then
            Return True
        End If

        ExtensionMod.Clear(Collect.Records)

        Return QueueTickedSales(True)

    End Function

    Private Sub DisableBtn_Click(sender As Object, e As EventArgs) Handles DisableBtn.Click
        AutoFailBar.Hide()
        ' Hides the failure bar and turns off auto login for the entry whose key is held in the
        ' bar's Tag.
        GarteFen.PackingPartnerV3.AutoAction.EnableAutoLogin(AutoFailBar.Tag, False)
    End Sub

    Friend ReadOnly Property Document As GeckoDocument
        Get
            Return FXWeb.Document
        End Get
    End Property

    ''' <summary>
    ''' Refreshes page state and back/forward buttons. The shared toolbar is updated only when this
    ''' form is the active tab.
    ''' </summary>
    Private Sub DocumentChanged()
        PrintLog(NameOf(DocumentChanged))
        CheckActivePage()
        EnableButtons()
        If BrowseTab.ActiveFrm Is Me Then
            ButtonsEnabled = True
            BrowseTab.EnableToolbarItems()
        End If
    End Sub

    Private Sub DocumentComplete()
        PrintLog(NameOf(DocumentChanged))
        CheckActivePage()
        EnableButtons()
        UrlTxt.bt2.Image = My.Resources.Refresh
        If BrowseTab.ActiveFrm Is Me Then
            ButtonsEnabled = True
            BrowseTab.EnableToolbarItems()
            BrowseTab.UrlTxt.bt2.Image = My.Resources.Refresh
        End If
    End Sub

    Private Sub EditBtn_CheckedChanged(sender As Object, e As EventArgs) Handles EditBtn.CheckedChanged

        ' Boolean.ToString gives "True" or "False", lowercased here to the "true"/"false" that
        ' contentEditable accepts.
        Document.Body.ContentEditable = EditBtn.Checked.ToString.ToLower

    End Sub

    Private Sub EditMenu_Opening(sender As Object, e As CancelEventArgs) Handles EditMenu.Opening

    End Sub

    ''' <summary>
    ''' Finds the element under the mouse in the Gecko document. When it ends in FRAME (FRAME or
    ''' IFRAME), the frame is kept in ActiveFrame and the same point is looked up in the frame's
    ''' content document. Otherwise ActiveFrame is cleared.
    ''' </summary>
    Private Function ElementAtCursor() As GeckoHtmlElement
        Dim Pt As Point = FXWeb.PointToClient(Cursor.Position)
        Dim Element As GeckoElement = FXWeb.Document.ElementFromPoint(Pt.X, Pt.Y)
        If Element?.TagName.EndsWith("FRAME") Then
            ActiveFrame = Element
            Return ActiveFrame.ContentDocument.ElementFromPoint(Pt.X, Pt.Y)
        Else
            ActiveFrame = Nothing
            Return Element
        End If
    End Function

    Private Sub EnableButtons()
        BackBtn.Enabled = CanGoBack()
        ForwardBtn.Enabled = CanGoForward()
    End Sub

    ''' <summary>
    ''' Passes the enabled state to whichever engine FXActive selects before setting the form's own
    ''' state.
    ''' </summary>
    Public Overloads Property Enabled As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set
            If FXActive Then
                FXWeb.Enabled = Value
            Else
                CSWeb.Enabled = Value
            End If
            MyBase.Enabled = Value
        End Set
    End Property
    Private Sub EvalText()

        ' $x("...") selects the element matched by the double-quoted XPath, relative to
        ' ActiveElement. $v("...") shows the XPath's value. Any other text is run as script in the
        ' Gecko window, and its result goes to CodeView.
        If EvalTxt.Text.StartsWith("$x(") Then
            Dim El = XPath(ActiveElement, Mid(EvalTxt.Text, """", """"))
            If El IsNot Nothing Then
                ChangeActiveElement(El)
            Else
                FormatBtn.Enabled = False
            End If
        ElseIf EvalTxt.Text.StartsWith("$v(") Then
            CodeView.Text = XValue(ActiveElement, Mid(EvalTxt.Text, """", """"))
        Else
            FormatBtn.Enabled = False
            CodeView.Text = ExecScript(FXWeb.Window, EvalTxt.Text)
        End If

    End Sub
    Private Sub EvalTxt_GotFocus(sender As Object, e As EventArgs) Handles EvalTxt.GotFocus

        'Change the autosuggestion textbox

        AutoSuggest.TextBox = EvalTxt
    End Sub
    Private Sub EvalTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles EvalTxt.KeyDown

        If e.KeyCode = Keys.Enter Then
            EvalText()
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' A node is listed only if its text contains the filter text, compared case-sensitively. The
    ''' checked type button then narrows the list: CSS and JS by file extension, HTML and Ajax by
    ''' the content type found through the node's Tag.
    ''' </summary>
    Private Sub FilterNode(Node As TreeNode)

        On Error Resume Next

        If Not Node.Text.Contains(txNetFind.Text) Then Exit Sub

        If NetAllBtn.Checked Then
            HttpTree.Nodes.Add(Node)
        ElseIf NetCSSBtn.Checked Then
            If Node.Text.ToLower.EndsWith(".css") Then HttpTree.Nodes.Add(Node)
        ElseIf NetJSBtn.Checked Then
            If Node.Text.ToLower.EndsWith(".js") Then HttpTree.Nodes.Add(Node)
        ElseIf NetHTMLBtn.Checked Then
            If HeaderType("/html", Node.Tag) Then HttpTree.Nodes.Add(Node)
        ElseIf NetAjaxBtn.Checked Then
            If HeaderType("/json", Node.Tag) Then HttpTree.Nodes.Add(Node)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the visible tree from the full NetNodes list, inside Begin/EndUpdate, so it
    ''' repaints once.
    ''' </summary>
    Private Sub FilterNodes()
        HttpTree.BeginUpdate()
        HttpTree.Nodes.Clear()
        For Each Node In NetNodes
            FilterNode(Node)
        Next
        HttpTree.EndUpdate()
    End Sub
    Private Sub Find()
        FindOnPage(FindBox.Text, MatchBtn.Checked)
    End Sub

    Private Sub FindBox_TypingStopped() Handles FindBox.TypingStopped
        Find()
    End Sub

    Private Sub FindCloseBtn_Click(sender As Object, e As EventArgs) Handles FindCloseBtn.Click
        ' An empty search clears the current highlights before the bar is hidden.
        FindOnPage("", False)
        FindBar.Hide()
    End Sub

    ''' <summary>
    ''' Adds the highlight stylesheet once per document, found by its id pp_hi. The match XPath
    ''' compares case-sensitively, or else lowercases A to Z in both the text and the term. For
    ''' example, "Order" becomes 'order' and matches the text "ORDER 5".
    ''' </summary>
    Private Sub FindInBody(Body As GeckoBodyElement, Find As String, Match As Boolean)

        Dim OwnerDoc = Body.OwnerDocument

        If Body.OwnerDocument.GetElementById("pp_hi") Is Nothing Then
            OwnerDoc.Head.InsertAdjacentHTML("beforeEnd", $"<style id='pp_hi'>hi{{background:orange}}hi.s{{background:orangered}}</style>")
        End If

        Dim XPath As String = "descendant::*[contains("
        If Match Then
            XPath &= $"text(),{XPathLiteral(Find)})]"
        Else
            XPath &= $"translate(text(),'ABCDEFGHIJKLMNOPQRSTUVWXYZ','abcdefghijklmnopqrstuvwxyz'),{XPathLiteral(Find.ToLower)})]"
        End If

        Dim Comp = If(Match, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)

        Dim Sb As New StringBuilder

        For Each ElementRef In XPathAll(Body, XPath)
            If IsValidFind(ElementRef) Then
                Sb.Clear()
                Dim IsText As Boolean = True
                ' The split pieces are taken as alternating text and tag. Even-position pieces are
                ' text and get find markup; odd-position pieces are put back inside angle
                ' brackets.
                For Each Elem As String In ElementRef.InnerHtml.Split(HTSPLIT)
                    If IsText Then
                        'Add find markup
                        MarkFind(Elem, Find, Comp, Sb)
                    Else
                        Sb.Append($"<{Elem}>")
                    End If
                    IsText = Not IsText
                Next
                ElementRef.InnerHtml = Sb.ToString
            End If
        Next

        ' Every hi element in this body is added to FindNodes, so the body and each iframe add to
        ' one shared list.
        FindNodes.AddRange(XPathAll(Body, "descendant::hi"))

    End Sub

    Private Sub FindNextBtn_Click(sender As Object, e As EventArgs) Handles FindNextBtn.Click
        If FXActive Then
            FXFindNext()
        Else
            CSWeb.FindNext()
        End If
    End Sub
    Private Sub FindOnPage(Find As String, Optional Match As Boolean = False)
        If FXActive Then
            FXFind(Find, Match)
        Else
            CSWeb.Find(Find, Match)
        End If
    End Sub
    Private Sub FindPrevBtn_Click(sender As Object, e As EventArgs) Handles FindPrevBtn.Click
        FindPrevious()
    End Sub
    Public Sub FindPrevious()
        If FXActive Then
            FXFindPrevious()
        Else
            CSWeb.FindPrevious()
        End If
    End Sub

    Private Sub FormatBtn_Click(sender As Object, e As EventArgs) Handles FormatBtn.Click
        ShowActiveHtml()
    End Sub

    Private Sub Forward_Click(sender As Object, e As EventArgs) Handles ForwardBtn.Click, ForwardMenu.Click
        GoForward()
    End Sub

    Private Sub ForwardBtn_EnabledChanged(sender As Object, e As EventArgs) Handles ForwardBtn.EnabledChanged
        BrowseTab.ForwardBtn.Enabled = CanGoForward()
    End Sub

    ''' <summary>
    ''' GetChildIndex returns CSWeb's position, and any non-zero index becomes True. So Gecko counts
    ''' as active unless CSWeb is at index 0. An exception, for example when CSWeb is not a child of
    ''' the form, also gives True.
    ''' </summary>
    Public ReadOnly Property FXActive As Boolean
        Get
            Try
                Return Me.Controls.GetChildIndex(CSWeb)
            Catch
                Return True
            End Try
        End Get
    End Property

    Private Sub FXFind(Find As String, Match As Boolean)

        'Reset any previous Find structures

        For Each Item In FindNodes
            ' Earlier highlights are removed from their parents' HTML before the new search.
            If Item.Parent?.InnerHtml.Contains("<hi") Then
                Item.Parent.InnerHtml = Item.Parent.InnerHtml.Replace("<hi>", "").Replace("<hi class=""s"">", "").Replace("</hi>", "")
            End If
        Next

        FindCountLbl.Text = "No matches"
        FindNodes.Clear()
        FindIndex = -1

        If Find > "" Then

            ' Search in the Body first then any iframes

            FindInBody(FXWeb.Document.Body, Find, Match)

            ' Searches only iframes with a rendered height and a content document. When anything
            ' matched, it moves to the first match.
            For Each Item As GeckoIFrameElement In FXWeb.Document.GetElementsByTagName("iframe")
                If Item.OffsetHeight > 0 And Item.ContentDocument IsNot Nothing Then
                    FindInBody(Item.ContentDocument.Body, Find, Match)
                End If
            Next

            If Not FindNodes.Count = 0 Then FXFindNext()

        End If

    End Sub
    Private Sub FXFindNext()
        ' Removes the current highlight class, then moves forward and wraps around. With 3
        ' matches, index 2 goes back to 0.
        If FindIndex > -1 Then FindNodes(FindIndex).ClassName = Nothing
        If FindIndex < FindNodes.Count - 1 Then
            FindIndex += 1
        Else
            FindIndex = 0
        End If
        ShowFind()
    End Sub
    Private Sub FXFindPrevious()

        ' Moving back from index 0, or from -1 when nothing is selected, wraps to the last match.
        ' With 3 matches that is index 2.
        If FindIndex > -1 Then FindNodes(FindIndex).ClassName = Nothing
        If FindIndex > 0 Then
            FindIndex -= 1
        Else
            FindIndex = FindNodes.Count - 1
        End If
        ShowFind()

    End Sub
    Private Sub FXWeb_ConsoleMessage(sender As Object, e As ConsoleMessageEventArgs) Handles FXWeb.ConsoleMessage
        ' Log messages from Javascript program in packing partner console box

        If Not (e.Message.StartsWith("[JavaScript Warning:") Or e.Message.Contains("omni.ja!")) Then ScriptLog(e.Message)
    End Sub

    Private Sub FXWeb_CreateWindow(sender As Object, e As GeckoCreateWindowEventArgs) Handles FXWeb.CreateWindow

        Dim Frm = New GeckoFrm()
        ' The file-time timestamp gives each new form a distinct name. Reading Handle makes the
        ' control create its native window before it is handed to Gecko.
        Frm.Name = Now.ToFileTime()
        Dim h = Frm.FXWeb.Handle
        ' A request with all flags opens as a tab. Any other request opens as a popup at
        ' PopupWindowRect, with the toolstrip shown only when the menu bar flag is set.
        If e.Flags = GeckoWindowFlags.All Then
            Frm.FXWeb.SetContextFlagsAttribute(ContextFlags.Tab)
        Else
            Frm.FXWeb.SetContextFlagsAttribute(ContextFlags.Popup)
            Frm.tStrip.Visible = (e.Flags And GeckoWindowFlags.MenuBar) <> 0
            Frm.Bounds = PopupWindowRect
        End If

        e.WebBrowser = Frm.FXWeb

        GeckoFile.OpenForm = Frm

    End Sub

    Private Sub FXWeb_DocumentChanged() Handles FXWeb.DocumentChanged
        DocumentChanged()
        InvokeScript("Browser_DocumentChanged", {FXWeb})
    End Sub

    Private Sub FXWeb_DocumentCompleted(sender As Object, e As GeckoDocumentCompletedEventArgs) Handles FXWeb.DocumentCompleted

        ' Completion events whose Uri differs from the page's Url are ignored. Find state is reset
        ' because the old hi nodes belong to the previous document.
        If e.Uri <> FXWeb.Url Then Exit Sub

        DocumentComplete()
        FindNodes.Clear()
        FindIndex = -1

        InvokeScript("Browser_DocumentCompleted", {FXWeb})

    End Sub

    Private Sub FXWeb_DocumentTitleChanged(sender As Object, e As EventArgs) Handles FXWeb.DocumentTitleChanged

        ' A page without a title shows the host name instead.
        If FXWeb.DocumentTitle = "" Then
            Text = FXWeb.Url.Host
        Else
            Text = FXWeb.DocumentTitle
        End If
    End Sub

    Private Sub FXWeb_DomClick(sender As Object, e As DomMouseEventArgs) Handles FXWeb.DomClick

        ' A middle click on a link opens ActiveUrl in a new tab. Any other click goes to the
        ' active channel, if there is one.
        If Document.ActiveElement?.TagName = "A" And e.Button = GeckoMouseButton.Middle Then
            BrowseTab.NavigateTab(New GeckoFrm, ActiveUrl())
        ElseIf ActiveChannel IsNot Nothing Then
            ActiveChannel.MouseButton(Collect, FXWeb, e)
        End If

        ShiftClickTickboxes(e)

        'Pass element at cursor to developer

        If IsDeveloper() Then
            ChangeActiveElement(ElementAtCursor)
            If Not e.CtrlKey Then
                e.StopPropagation()
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub FXWeb_DOMContentLoaded(sender As Object, e As DomEventArgs) Handles FXWeb.DOMContentLoaded

        ' Install the auto scroll functionality into each page.

        ExecScript(FXWeb.Window, My.Resources.Scroll_min)

        FXWeb.ObserveChange(True)

        FXWeb.Visible = True

        CheckActivePage()

        BGGetFavIcon()

        MoreBtn.Enabled = (Url.ToString <> "about:blank")

        InvokeScript("Browser_ContentLoaded", {FXWeb})

    End Sub
    Private Sub FXWeb_DomContextMenu(sender As Object, e As DomMouseEventArgs) Handles FXWeb.DomContextMenu
        If ActiveIsTextElement() Then
            ' Cut and Copy are hidden in password fields but remain in other text fields.
            Dim CutCopy As Boolean = Document.ActiveElement.GetAttribute("type") <> "password"
            CutMenu.Visible = CutCopy
            CopyMenu.Visible = CutCopy
            FXWeb.ContextMenuStrip = EditMenu
        Else
            FXWeb.ContextMenuStrip = ContMenu
        End If
    End Sub

    Private Sub FXWeb_DomKeyDown(sender As Object, e As DomKeyEventArgs) Handles FXWeb.DomKeyDown

        If Not IsDeveloper() Then Exit Sub

        ' In developer mode the arrow keys move through the DOM: Up to the parent, Left and Right
        ' to siblings, Down to the first child.
        Select Case e.KeyCode
            Case Keys.Up
                ChangeActiveElement(ActiveElement.ParentElement)
                e.Handled = True
            Case Keys.Right
                ChangeActiveElement(NextElement(ActiveElement))
                e.Handled = True
            Case Keys.Left
                ChangeActiveElement(PreviousElement(ActiveElement))
                e.Handled = True
            Case Keys.Down
                ChangeActiveElement(FirstElement(ActiveElement))
                e.Handled = True
        End Select
    End Sub

End Class
