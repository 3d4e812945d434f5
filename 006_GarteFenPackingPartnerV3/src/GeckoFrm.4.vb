' Hosts a browser form with two engines, FXWeb (Gecko) and CSWeb, and chooses between them through
' FXActive. It queues ticked sales, uploads invoices and provides developer tools for inspecting
' and editing the page. Queuing starts at QueueCollect, which calls QueueSales. QueueSales either
' finds an active order or loads the queue file and adds ticked sales through QueueTickedSales.
' QueueCollect then asks whether to collect now or move on, and collecting marks Collect.Records
' queued before CollectChannelSales runs. WalkTickBoxes fills the shared Sales object from the
' Gecko document, and ShiftClickTickboxes reads it; the dev tools share ActiveElement, ActiveFrame
' and the find state.
Imports Gecko
Imports Gecko.DOM
Imports GarteFen.PackingPartnerV3.ExtMsgBox

Partial Public Class GeckoFrm
  Inherits Form

  ''' <summary>
  ''' Filled by WalkTickBoxes from the channel's GetSales and read by ShiftClickTickboxes to map
  ''' clicked DOM elements back to sales.
  ''' </summary>
  Private Sales As SaleDataCls

  ''' <summary>
  ''' When set, ShowElementBorder shifts the outline by this frame's page position minus its scroll
  ''' offset, so elements inside the frame line up.
  ''' </summary>
  Private ActiveFrame As GeckoIFrameElement

  ''' <summary>
  ''' The values are distinct bits, so they can be combined with Or and tested with And.
  ''' </summary>
  Private Enum ContextFlags
    Popup = &H1
    Tab = &H2
  End Enum

  ''' <summary>
  ''' Matches for the find bar; FindIndex points at the current one, and ShowFind sets it to -1 when
  ''' there are no matches.
  ''' </summary>
  Private FindNodes As New List(Of GeckoHtmlElement)
  Private FindIndex As Integer

  ''' <summary>
  ''' The custom labels "Collect|Cancel" map to Button1 and Button2 by position. Collecting marks
  ''' every queued record Queued before the channel collection runs, and cancelling hands over to
  ''' QueryDeleteQueue.
  ''' </summary>
  Private Sub QueryLastPage()
    ' Any failing statement is skipped and execution continues with the next one.
    On Error Resume Next
    Select Case Msg.Show(Plural("{0} Record{1}  queued, what would you like to do now?", Collect.Records.Length, "s"),
                             "", "Collect|Cancel", MsgButtons.OK, MsgIcons.None, MsgBeeps.Default, "", "")
      Case MsgResult.Button1
        SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
        CollectChannelSales()
      Case MsgResult.Button2
        QueryDeleteQueue()
    End Select
  End Sub

  Private Sub QueryMoveNext()
    On Error Resume Next
    Select Case Msg.Show(Plural("{0} Record{1} queued, what would you like to do now?",
                                Collect.Records.Length, "s"), "", "Next Page|Collect|Cancel", MsgButtons.OK, MsgIcons.None, MsgBeeps.Default, "", "")
      Case MsgResult.Button1
        SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
        ' Next Page only navigates when the Queue/Navigate setting is true; it is true when the
        ' setting is absent.
        If Ini("Queue", "Navigate", True) Then MoveToNext()
      Case MsgResult.Button2
        SetTrailState(Collect.Records, TrailStateEnum.Queued, TrailFlagsEnum.None)
        CollectChannelSales()
      Case MsgResult.Button3
        QueryDeleteQueue()
    End Select
  End Sub

  ''' <summary>
  ''' The prompts appear only if the Queuing feature is enabled and QueueSales reports success; the
  ''' last page gets no Next Page option.
  ''' </summary>
  Friend Sub QueueCollect()
    On Error Resume Next
    If Features.CheckFeature("Queuing") Then
      If QueueSales(True) Then
        If IsLastPage() Then
          QueryLastPage()
        Else
          QueryMoveNext()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Returns True at once when an active order is found, without reading the queue file. Otherwise
  ''' it reloads Collect.Records from the queue file, or empties them, before queuing ticked sales.
  ''' </summary>
  Private Function QueueSales(Queue As Boolean) As Boolean
    'Returns True if completed queue
    On Error Resume Next
    If GetActiveOrder() Then
      QueueSales = True
    Else
      Prg.Start("Loading Queue...")
      If FileExists(Collect.QueueFile) Then
        Collect.Records = ReadRecords(Collect.QueueFile)
      Else
        ExtensionMod.Clear(Collect.Records)
      End If
      Prg.Finish()
      ' Not Queue becomes -1 or 0 when combined with the Integer Length, so the prompt appears
      ' only when Queue is False and records exist. QueueCollect passes True, so it never sees
      ' this prompt.
      If Not Queue And Collect.Records.Length Then
        Select Case Msg.Show(Plural("{0} sale{1} already queued for " & Collect.Channel & ", process the queue now?",
                                    Collect.Records.Length, "s"), "", "", MsgButtons.YesNoCancel, MsgIcons.None, MsgBeeps.Default, "", "")
          ' Yes treats the existing queue as ready; No discards the loaded records and queues
          ' ticked sales afresh.
          Case MsgResult.Button1
            Return True
          Case MsgResult.Button2
            ExtensionMod.Clear(Collect.Records)
          Case MsgResult.Button3
            QueryDeleteQueue()
            Return False
        End Select
      End If
      QueueSales = QueueTickedSales(Queue)
    End If
  End Function

  Private Sub QueueSalesMenu_Click(sender As Object, e As EventArgs) Handles QueueSalesMenu.Click
    QueueCollect()
  End Sub

  ''' <summary>
  ''' Collect.QueueNext overrides the tick action only when it is not None and Queue is True;
  ''' otherwise the Queue action is used. The queue file is rewritten only when GetTickedSales
  ''' succeeds.
  ''' </summary>
  Private Function QueueTickedSales(Queue As Boolean) As Boolean
    On Error Resume Next
    Dim State As TickActionEnum
    If Not Collect.QueueNext = TickActionEnum.None And Queue Then
      State = Collect.QueueNext
    Else
      State = TickActionEnum.Queue
    End If
    If GetTickedSales(State) Then
      WriteRecords(Collect.QueueFile, Collect.Records)
      QueueTickedSales = True
    End If
  End Function

  Private Sub Reload_Click(sender As Object, e As EventArgs) Handles ReloadBtn.Click, RefreshMenu.Click
    ReloadBrowser()
  End Sub

  Private Sub ReloadBrowser()
    If FXActive Then
      FXWeb.Reload(GeckoLoadFlags.BypassCache)
    Else
      CSWeb.Reload(True)
    End If
  End Sub

  Private Sub SaveAutoBar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles AutoFillBar.ItemClicked
    ' Any item click on the bar dismisses it.
    AutoFillBar.Hide()
  End Sub

  Private Sub SelectAllMenu_Click(sender As Object, e As EventArgs) Handles SelectAllMenu.Click
    ' Sends Ctrl+A to whichever control currently has focus.
    SendKeys.SendWait("^a")
  End Sub

  Private Sub SelectSalesMenu_Click(sender As Object, e As EventArgs) Handles SelectSalesMenu.Click
  End Sub

  Private Sub SelectSalesMenu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SelectSalesMenu.DropDownItemClicked
    SelectTickBoxes(e.ClickedItem)
  End Sub

  ''' <summary>
  ''' The menu item's shortcut display text is passed where WalkTickBoxes expects a TickActionEnum.
  ''' It must therefore hold text that converts to one of its values.
  ''' </summary>
  Friend Sub SelectTickBoxes(Item As ToolStripMenuItem)
    WalkTickBoxes(Item.ShortcutKeyDisplayString)
  End Sub

  ''' <summary>
  ''' 0, 1 and 2 select the icon and tint. Any other value leaves the current look unchanged, but it
  ''' is still copied to the tab's URL box.
  ''' </summary>
  Private Sub SetSecureState(State As Integer)
    Select Case State
      Case 0 'Not secure
        UrlTxt.bt3.Image = My.Resources.unsafe
        UrlTxt.BackColor = Color.FromArgb(255, 255, 240, 240)
      Case 1 'Mixed content
        UrlTxt.bt3.Image = My.Resources.mixed
        UrlTxt.BackColor = Color.FromArgb(255, 240, 240, 240)
      Case 2 'SSL connection
        UrlTxt.bt3.Image = My.Resources.safe
        UrlTxt.BackColor = Color.FromArgb(255, 240, 255, 240)
    End Select
    BrowseTab.UrlTxt.bt3.Image = UrlTxt.bt3.Image
    BrowseTab.UrlTxt.BackColor = UrlTxt.BackColor
  End Sub

  ''' <summary>
  ''' Value is a factor, where 1 is 100 percent.
  ''' </summary>
  Friend Sub SetZoom(Value As Single)
    With FXWeb.GetDocShellAttribute().GetContentViewerAttribute()
      .SetFullZoomAttribute(Value)
    End With
  End Sub

  ''' <summary>
  ''' OldSale and Bulk are Static, so they persist between clicks. While Bulk is True, further calls
  ''' do nothing, which prevents re-entry during a range update. A plain click records the clicked
  ''' sale as the anchor. A shift-click copies the anchor's tick state to every sale between the
  ''' anchor and the clicked sale in list order. For example, with the anchor at index 2 and a click
  ''' at index 5, sales 3 and 4 are set; 2 and 5 are set only when Sales.TickLast is true.
  ''' </summary>
  Private Sub ShiftClickTickboxes(e As DomMouseEventArgs)
    Static OldSale As SaleStruct = New SaleStruct
    Static Bulk = False

    If Not Bulk Then
      Bulk = True
      'Test element passed to hit test
      Dim FirstElem = HTMLElement(e.Target)
      'Was parent element clicked?
      For Each Sale As SaleStruct In Sales.Items
        If FirstElem.ChildNodes.Contains(Sale.Element) Then
          FirstElem = Sale.Element
          Exit For
        End If
      Next
      Dim FirstHash As Integer = FirstElem.GetHashCode()
      If e.ShiftKey And OldSale.Element IsNot Nothing Then
        Dim OldState As Boolean = Collect(OldSale)
        Dim TickingFlag As Boolean = False
        For Each Sale As SaleStruct In Sales.Items
          If Sale.Element.GetHashCode() = OldSale.Element.GetHashCode _
          Or Sale.Element.GetHashCode() = FirstHash Then
            'First or last sale clicked
            If Sales.TickLast Then Collect(Sale) = OldState
            ' The first endpoint met starts the range and the second ends the loop, so the range
            ' works in either direction.
            If TickingFlag Then Exit For Else TickingFlag = True
          ElseIf TickingFlag Then
            'Mid sales
            Collect(Sale) = OldState
          End If
        Next
      Else
        ' The anchor is reset to an empty sale when the click matched none; a later shift-click
        ' then does nothing, because its Element is Nothing.
        OldSale = New SaleStruct
        For Each Sale As SaleStruct In Sales.Items
          If Sale.Element.GetHashCode() = FirstHash Then
            OldSale = Sale
            Exit For
          End If
        Next
      End If
      Bulk = False
    End If
  End Sub

  Private Sub ShowActiveHtml()
    If ActiveElement IsNot Nothing Then
      ' With Format checked, the element's outer HTML is re-indented for display only.
      If FormatBtn.Checked Then
        CodeView.Html = Formatting.IndentHTML(ActiveElement.OuterHtml)
      Else
        CodeView.Html = ActiveElement.OuterHtml
      End If
      FormatBtn.Enabled = True
    End If
  End Sub

  Private Sub ShowCertificate()
    If FXActive Then
      ShowUrlCertificate(FXWeb.Url, Nothing)
    Else
      ShowUrlCertificate(CSWeb.Url, CSWeb.GetCookies)
    End If
  End Sub

  ''' <summary>
  ''' Moves the overlay outline over Elem using page coordinates. For example, an element at 100,50
  ''' inside a frame at 10,200 that is scrolled down 30 gets left 110 and top 220.
  ''' </summary>
  Private Sub ShowElementBorder(Elem As GeckoHtmlElement)
    If Elem IsNot Nothing And Document.Body IsNot Nothing Then
      ShowOutline()
      Dim FrameOffsetX As Integer = 0
      Dim FrameOffsetY As Integer = 0
      If ActiveFrame IsNot Nothing Then
        Dim FrameRect As Rectangle = AbsoluteRect(ActiveFrame)
        FrameOffsetX = FrameRect.X - ActiveFrame.ContentWindow.ScrollX
        FrameOffsetY = FrameRect.Y - ActiveFrame.ContentWindow.ScrollY
      End If
      Dim Rect As Rectangle = AbsoluteRect(Elem)
      OutlineElement().Style.SetPropertyValue("left", FrameOffsetX + Rect.Left & "px")
      OutlineElement().Style.SetPropertyValue("top", FrameOffsetY + Rect.Top & "px")
      OutlineElement().Style.SetPropertyValue("width", Rect.Width & "px")
      OutlineElement().Style.SetPropertyValue("height", Rect.Height & "px")
      ' When the element is more than 20px from the top, the label is pulled 12pt above the box;
      ' otherwise it sits inside the top edge.
      OutlineElement().InnerHtml =
        "<div style='white-space:nowrap;text-align:center" & If(Rect.Top > 20, ";margin-top:-12pt", "") & "'>" &
        "<span style='font:8pt tahoma;padding:2px;border-radius:2px;" &
        "background:rgba(200,200,200,0.7)'>" &
        Elem.TagName.ToLower() & ": " & Rect.Left & ", " & Rect.Top & ", " & Rect.Width & ", " & Rect.Height & "</span></div>"
    End If
  End Sub

  ''' <summary>
  ''' Gives the current match the class "s", replacing its other classes. It then centres the match
  ''' and shows a label such as "2 of 5", using FindIndex + 1.
  ''' </summary>
  Private Sub ShowFind()
    If FindNodes.Count Then
      FindNodes(FindIndex).ClassName = "s" 'Select
      ScrollIntoView(FindNodes(FindIndex), "center", "center")
      FindCountLbl.Text = $"{FindIndex + 1} of {FindNodes.Count}"
      FindNextBtn.Enabled = True
      FindPrevBtn.Enabled = True
    Else
      FindIndex = -1
      FindCountLbl.Text = ""
      FindNextBtn.Enabled = False
      FindPrevBtn.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Under FXActive the bar is placed inside the dev panel; otherwise it goes on the form itself.
  ''' </summary>
  Friend Sub ShowFindBar()
    If FXActive Then
      DevPanel.Panel1.Controls.Add(FindBar)
    Else
      Controls.Add(FindBar)
    End If
    FindBar.Show()
    FindBox.Focus()
  End Sub

  ''' <summary>
  ''' ActiveElement must be an iframe. The browser stays disabled while its document source is built
  ''' and shown.
  ''' </summary>
  Friend Sub ShowFrameSource()
    FXWeb.Enabled = False
    ShowHTMLSourceView(Source(DOMIFrame(ActiveElement).ContentDocument))
    FXWeb.Enabled = True
  End Sub

  Private Sub ShowOutline()
    If OutlineElement() IsNot Nothing Then
      OutlineElement().Style.SetPropertyValue("display", "")
    End If
  End Sub

  Friend Sub ShowPageSource()
    FXWeb.Enabled = False
    ShowHTMLSourceView(ViewSource(FXWeb.Url))
    FXWeb.Enabled = True
  End Sub

  ''' <summary>
  ''' Requires a DevBar item named CrumbStart; every item after it is removed first. Walking from
  ''' ActiveElement up to the root, each element is inserted at the same index, so ancestors end up
  ''' on the left. Every crumb except the active one gets " &gt;" appended, for example "body &gt;",
  ''' "div &gt;", "span".
  ''' </summary>
  Private Sub ShowParentCrumbs()
    Do Until DevBar.Items(DevBar.Items.Count - 1).Name = "CrumbStart"
      DevBar.Items.RemoveAt(DevBar.Items.Count - 1)
    Loop
    Dim Sel As GeckoHtmlElement = ActiveElement
    Dim Crumb As ToolStripItem = Nothing
    Dim CrumbCount As Integer = DevBar.Items.Count
    Dim Prefix As String = ""
    Do Until Sel Is Nothing
      Crumb = New ToolStripButton(Sel.TagName.ToLower() & Prefix)
      Crumb.ToolTipText = Sel.ClassName
      Crumb.Tag = Sel
      Crumb.DisplayStyle = ToolStripItemDisplayStyle.Text
      Crumb.Margin = New Padding(-2, 0, -4, 2)
      DevBar.Items.Insert(CrumbCount, Crumb)
      Sel = Sel.ParentElement
      Prefix = " >"
    Loop
  End Sub

  Private Sub StatusTmr_Tick(sender As Object, e As EventArgs) Handles StatusTmr.Tick
    StatusLbl.Text = ""
    sStrip.Visible = False
  End Sub

  ''' <summary>
  ''' Only acts under FXActive. If IsDeveloper is true the tools are closed and editing, networking
  ''' and the outline are reset; otherwise the panel opens with the body selected.
  ''' </summary>
  Private Sub ToggleDevTools()
    If FXActive Then
      If IsDeveloper() Then
        EditBtn.Checked = False
        NetOnBtn.Checked = False
        DevPanel.Panel2Collapsed = True
        ActiveElement = Nothing
        HideOutline()
      Else
        DevPanel.Panel2Collapsed = False
        ActiveElement = Document.Body
        ShowOutline()
        EvalTxt.Focus()
      End If
    End If
  End Sub

  Private Sub tStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles tStrip.ItemAdded
    ' Resizing is skipped until the form is visible.
    If Me.Visible Then UrlTxt.Spring()
  End Sub

  Private Sub tStrip_Resize(sender As Object, e As EventArgs) Handles tStrip.Resize
    If Me.Visible Then UrlTxt.Spring()
  End Sub

  Private Sub txNetFind_TypingStopped() Handles txNetFind.TypingStopped
    FilterNodes()
  End Sub

  ''' <summary>
  ''' Editing the root element reloads the whole document from the editor text and waits for the
  ''' "complete" state before selecting the new html element.
  ''' </summary>
  Private Sub UpdateBtn_Click(sender As Object, e As EventArgs) Handles UpdateBtn.Click
    If ActiveElement.TagName = "HTML" Then
      FXWeb.LoadHtml(CodeView.Text)
      WaitLoading(FXWeb, "complete")
      ChangeActiveElement(Document.GetElementsByTagName("html")(0))
    Else
      ' The new markup goes in before the old element, and the old element is then removed.
      ' PreviousSibling is read after the insert, so it is the last inserted node. It is selected
      ' if it is an element; otherwise the parent is selected.
      ActiveElement.InsertAdjacentHTML("beforebegin", CodeView.Text)
      Dim Parent As GeckoElement = ActiveElement.ParentElement
      Dim BeforeNode As GeckoNode = ActiveElement.PreviousSibling
      Parent.RemoveChild(ActiveElement)
      If BeforeNode IsNot Nothing AndAlso BeforeNode.NodeType = NodeType.Element Then
        ChangeActiveElement(BeforeNode)
      Else
        ChangeActiveElement(Parent)
      End If
    End If
  End Sub

  Private Sub UpdateIcon(Icon As Icon)
    Me.Icon = Icon
    UrlTxt.Icon.Image = Icon.ToBitmap()
    BrowseTab.UpdateTabIcon(Me)
  End Sub

  Private Sub UploadInvoiceMenu_Click(sender As Object, e As EventArgs) Handles UploadInvoiceMenu.Click
    UploadInvoices()
  End Sub

  ''' <summary>
  ''' Checks invoice details before any work, offering the tpInvoice settings page if they are
  ''' incomplete. The form is disabled and records are cleared, then filled from the active order or
  ''' from ticked sales, before uploading.
  ''' </summary>
  Friend Sub UploadInvoices()
    If PDFInvoice.CheckInvoiceDetails() Then
      Cursor.Current = Cursors.WaitCursor
      Enabled = False
      If CheckSellerId() Then
        ExtensionMod.Clear(Collect.Records)
        If GetActiveOrder() OrElse GetTickedSales(TickActionEnum.Queue) Then
          Dim Count = PDFInvoice.UploadPDFInvoices(ActiveChannel, Collect.Records)
          ' A count of zero skips the reload prompt; Yes reloads CSWeb, bypassing the cache.
          If Count Then If Msg.Show($"{Count} invoices uploaded to Amazon, reload the page now?\nIt can take up to 15 minutes for the invoices to show on Amazon",
                                    "", "", MsgButtons.YesNo, MsgIcons.None, MsgBeeps.Default, "", "") = MsgResult.Button1 Then CSWeb.Reload(True)
        End If
      End If
      Enabled = True
      Cursor.Current = Cursors.Default
    Else
      If Msg.Show("Some invoice details are missing, do you want to add them now?",
                  "", "", MsgButtons.YesNo, MsgIcons.None, MsgBeeps.Default, "", "") = MsgResult.Button1 Then NonModal.ShowSettings("tpInvoice", "")
    End If
  End Sub

  Private Sub UrlTxt_ButtonClick(sender As Button, e As EventArgs) Handles UrlTxt.ButtonClick
    InvokeUrlButton(sender.Name)
  End Sub

  Private Sub UrlTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles UrlTxt.KeyDown
    If e.KeyCode = Keys.Enter Then Navigate(UrlTxt.Text)
  End Sub

  Private Sub ViewFrameMenu_Click(sender As Object, e As EventArgs) Handles ViewFrameMenu.Click
    ShowFrameSource()
  End Sub

  Private Sub ViewSourceMenu_Click(sender As Object, e As EventArgs) Handles ViewSourceMenu.Click
    ShowPageSource()
  End Sub

  ''' <summary>
  ''' QueueNext acts once: it is reset to None before Select All and QueueCollect run.
  ''' QueueTickedSales then falls back to the plain Queue action.
  ''' </summary>
  Private Sub WalkCheckBoxes()
    On Error Resume Next
    If FXWeb.Visible Or CSWeb.Visible Then
      If Not Collect.QueueNext = TickActionEnum.None Then
        Collect.QueueNext = TickActionEnum.None
        WalkTickBoxes(TickActionEnum.SelectAll)
        QueueCollect()
        Cursor.Current = Cursors.Default
      Else
        WalkTickBoxes(TickActionEnum.Paint)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds Sales from the Gecko document for the current channel. Each sale is stamped with the
  ''' channel and a record GUID, and Collect.SetTickState applies State to it. Returns True if
  ''' SetTickState succeeded for any sale; with no sales it returns False.
  ''' </summary>
  Friend Function WalkTickBoxes(State As TickActionEnum) As Boolean
    On Error Resume Next
    Cursor.Current = Cursors.WaitCursor
    ExtensionMod.Clear(Sales.Items)
    Sales.Channel = Collect.Channel
    Sales.TickState = State
    Sales.Document = FXWeb.Document
    ActiveChannel.GetSales(Sales)
    If Sales.Items.Length Then
      For Each Sale As SaleStruct In Sales.Items
        Sale.Record.Channel = Collect.Channel
        CreateRecordGuid(Sale.Record)
        If Collect.SetTickState(Sale, State) Then WalkTickBoxes = True
      Next
    End If
    Cursor.Current = Cursors.Default
  End Function

  Friend ReadOnly Property Window As GeckoWindow
    Get
      Return FXWeb.Window
    End Get
  End Property

  Private Sub WrapBtn_CheckedChanged(sender As Object, e As EventArgs) Handles WrapBtn.CheckedChanged
    CodeView.WordWrap = WrapBtn.Checked
  End Sub

  Private Sub XPathButton_Click(sender As Object, e As EventArgs) Handles XPathBtn.Click
    ' Puts an $x("...") expression for the selected element into the eval box, ready to run.
    EvalTxt.Text = $"$x(""{CreateXPath(ActiveElement, "")}"")"
  End Sub

  Private Sub ZoomMnu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
    ' Val reads the leading number of the item text, so "150%" gives 150, which becomes a zoom
    ' factor of 1.5.
    SetZoom(Val(e.ClickedItem.Text) / 100)
  End Sub
End Class
