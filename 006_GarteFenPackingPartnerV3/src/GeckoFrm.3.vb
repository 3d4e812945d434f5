' Handles the browser form's Gecko events and the browsing helpers that sit behind them.
' Navigation is split between two engines: FXWeb (Gecko) and CSWeb (Chrome). IsChromeUrl decides
' which engine gets a URL, and the Navigating handler hands matching URLs over to Navigate. Page
' detection fills the shared Collect state, and ActiveChannel is set by GetActiveChannel; later
' calls such as GetActiveOrder, IsLastPage, MoveToNext and the mouse handlers read them, so
' GetActiveChannel must run first. Certificate errors work in two steps: NSSError stores ErrorMsg
' and ErrorUrl, NavigationError turns them into an error page, and a successful Navigated clears
' them. Developer mode adds an outline element, member lookups and an HTTP observer tree.
Imports System.IO
Imports System.Text
Imports Gecko
Imports Gecko.Events
Imports System.Web
Imports GarteFen.Extensions


Partial Public Class GeckoFrm
    Inherits Form

#Region "Events"

    ''' <summary>
    ''' Mouse down and mouse up both pass the event to the active channel together with the shared
    ''' Collect state. Nothing happens until GetActiveChannel has found a channel.
    ''' </summary>
    Private Sub FXWeb_DomMouseDown(sender As Object, e As Gecko.DomMouseEventArgs) Handles FXWeb.DomMouseDown

        If ActiveChannel IsNot Nothing Then
            ActiveChannel.MouseButton(Collect, FXWeb, e)
        End If

    End Sub

    Private Sub FXWeb_DomMouseOver(sender As Object, e As DomMouseEventArgs) Handles FXWeb.DomMouseOver

        ' IsDeveloper is true while the developer panel is expanded, so hover outlining needs both
        ' the open panel and HoverBtn checked.
        If IsDeveloper() And HoverBtn.Checked Then
            ShowElementBorder(ElementAtCursor)
        End If

    End Sub

    Private Sub FXWeb_DomMouseUp(sender As Object, e As Gecko.DomMouseEventArgs) Handles FXWeb.DomMouseUp

        If ActiveChannel IsNot Nothing Then
            ActiveChannel.MouseButton(Collect, FXWeb, e)
        End If

    End Sub

    Private Sub FXWeb_Load(sender As Object, e As Gecko.DomEventArgs) Handles FXWeb.Load
        ' Lets script in the page post "Open" and "Scroll" messages, which reach FXWeb_Open and
        ' FXWeb_Scroll.
        FXWeb.AddMessageEventListener("Open", AddressOf FXWeb_Open)
        FXWeb.AddMessageEventListener("Scroll", AddressOf FXWeb_Scroll)
    End Sub

    Private Sub FXWeb_Navigated(sender As Object, e As Gecko.GeckoNavigatedEventArgs) _
        Handles FXWeb.Navigated
        ' Only the navigation whose URI equals the browser's current Url is handled here.
        If e.Uri = FXWeb.Url Then
            ' Zoom is stored in the ini as a percentage, default 100, and turned into a factor:
            ' 150 becomes 1.5.
            SetZoom(Ini.Int("Browser", "Zoom", 100) / 100)
            If e.Uri.ToString() <> "file:///" Then
                AddressChanged(e.Uri.ToString)
            End If
            InvokeScript("Browser_Navigated", FXWeb)
            ' Clearing the message after a successful load stops a later NavigationError from
            ' showing an old certificate error.
            ErrorMsg = ""
            ShowFind()
        End If
    End Sub

    Private Sub FXWeb_Navigating(sender As Object, e As Gecko.Events.GeckoNavigatingEventArgs) Handles FXWeb.Navigating

        MoreBtn.Enabled = False
        FindNodes.Clear()
        ' The DOM window name copied into Name is what NavigatePopup matches windows by.
        Name = FXWeb.Window.Name
        Navigating()
        ' Blob URLs return before routing, so the context flags are not reset for them.
        If e.Uri.Scheme = "blob" Then Return
        ' The context flags choose the route: the Tab flag opens the URL in a tab, the Popup flag
        ' goes to NavigatePopup, and otherwise Chrome-listed URLs are sent to Navigate (which
        ' loads them in CSWeb) while Gecko stops its own load.
        If (FXWeb.GetContextFlagsAttribute() And ContextFlags.Tab) <> 0UL Then
            BrowseTab.NavigateTab(Me, e.Uri.ToString)
        ElseIf (FXWeb.GetContextFlagsAttribute() And ContextFlags.Popup) <> 0UL Then
            NavigatePopup(e.Uri.ToString)
        ElseIf IsChromeUrl(e.Uri.ToString) Then
            Navigate(e.Uri.ToString)
            FXWeb.Stop()
        End If
        ' Resets the flags so the next navigation is not routed the same way.
        FXWeb.SetContextFlagsAttribute(0)

    End Sub

    Private Sub FXWeb_NavigationError(sender As Object, e As Gecko.Events.GeckoNavigationErrorEventArgs) Handles FXWeb.NavigationError

        On Error Resume Next

        ' An error page is shown only when NSSError stored a message for this same URI.
        If ErrorMsg > "" And ErrorUrl = e.Uri Then
            UrlTxt.Text = ErrorUrl
            ' The stored message is placed as HTML in the {0} paragraph, and the Go Back button
            ' calls history.back().
            FXWeb.LoadHtml(String.Format("<html><title>Navigation Error</title>" &
                                        "<body style='font-family:Segoe UI'>" &
                                        "<h2>Navigation Cancelled</h2>" &
                                        "<p>{0}</p>" &
                                        "<p><button onclick=history.back()>Go Back</button></p></body></html>", ErrorMsg))
        End If

        ' Cleared in every case, so a stored message is used for at most one error page.
        ErrorMsg = ""

    End Sub

    Private Sub FXWeb_NSSError(sender As Object, e As Gecko.Events.GeckoNSSErrorEventArgs) Handles FXWeb.NSSError

        On Error Resume Next

        ' Marking the event handled and keeping the message lets FXWeb_NavigationError build the
        ' page for this URL.
        ErrorMsg = String.Format("<p><b>{0}</b></p>" &
                                 "The web site has a certificate error, it is not safe to proceed to this site.", e.Message)
        ErrorUrl = e.Uri.ToString()
        e.Handled = True

    End Sub

    Private Sub FXWeb_Open(Params As String)

        ' Params holds key/value text sent by the page. Any missing key falls back to a rectangle
        ' inset from this form: a form at (50,50) sized 1000x800 gives (150,150,800,600).
        Dim Dict As Generic.Dictionary(Of String, String) = ValuePairs(Params.TrimAll)
        Dim L = Dict.ToInt("left", Me.Left + 100)
        Dim T = Dict.ToInt("top", Me.Top + 100)
        Dim W = Dict.ToInt("width", Me.Width - 200)
        Dim H = Dict.ToInt("height", Me.Height - 200)
        PopupWindowRect = New Rectangle(L, T, W, H)

    End Sub

    Private Sub FXWeb_ProgressChanged(sender As Object, e As Gecko.GeckoProgressEventArgs) Handles FXWeb.ProgressChanged

        ' A maximum of 100 or less resets progress to 0. Otherwise it is a fraction, so 250 of
        ' 1000 gives 0.25.
        If e.MaximumProgress <= 100 Then
            MainFrm.ProgressGlobal = 0
        ElseIf e.MaximumProgress <> 0 Then
            MainFrm.ProgressGlobal = e.CurrentProgress / e.MaximumProgress
        End If

    End Sub

    Private Sub FXWeb_Scroll()
        If IsDeveloper() Then
            ' Redraws the outline around ActiveElement so it follows the element after the page
            ' scrolls.
            ShowElementBorder(ActiveElement)
        End If
    End Sub

    Private Sub FXWeb_SecurityStateChanged(sender As Object, e As EventArgs) Handles FXWeb.SecurityStateChanged

        If FXWeb.Url.ToString() = "file:///" Or FXWeb.SecurityState And Gecko.GeckoSecurityState.Secure Then
            SetSecureState(2)   'Secure
        ElseIf FXWeb.SecurityState = Gecko.GeckoSecurityState.Broken Then
            SetSecureState(1)
        Else
            SetSecureState(0)
        End If

    End Sub


    Private Sub GeckoFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        WriteState($"Form Closed - {Text}", "")

    End Sub

    Private Sub GeckoFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Loads empty HTML before closing, and DoEvents lets the message loop process that unload
        ' while the form still exists.
        FXWeb.LoadHtml("")
        Application.DoEvents()

    End Sub

    Private Sub GeckoFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AddHandler DevPanel.Panel2.Resize, AddressOf Visual.Tab_Resize
        ' Starting collapsed means IsDeveloper returns False until the dev tools are toggled.
        DevPanel.Panel2Collapsed = True
        ModeBtn.Tag = False
        tStrip.Renderer = Render
        FindBar.Renderer = Render
        DevBar.Renderer = Render
        NetBar.Renderer = Render
        EditMenu.Renderer = Render
        ContMenu.Renderer = Render
        HttpTree.Methods = False
        ' Borderless forms hide both strips and the address box, while bordered forms follow the
        ' Toolbar setting and get the URL box added to tStrip.
        If FormBorderStyle = FormBorderStyle.None Then
            tStrip.Visible = False
            sStrip.Visible = False
            UrlTxt.Visible = False
        Else
            tStrip.Visible = Toolbar
            sStrip.Visible = Toolbar
            AddUrlTextbox(UrlTxt, tStrip, 2)
        End If

        Call TextEdit.Init(FXWeb, EditMenu)      'Gecko
        With AutoAction
            .Init(FXWeb)
        End With

    End Sub

    Private Sub GeckoFrm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Dev tools can only be opened while the form is visible.
        MenDevTools.Enabled = Visible
    End Sub

#End Region

#Region "Browse"

    Private Function GetActiveChannel() As Boolean

        ' Collect is reset before each detection so values from the last page don't carry over.
        Collect.Channel = ""
        Collect.OrderId = ""
        Collect.NoQueue = False
        Collect.Despatch = True
        External.ExternalChannel = True
        If FXActive Then                                                    'Gecko
            ' Each channel of the active engine is asked in turn whether the current page belongs
            ' to it, and the first match becomes ActiveChannel. The result is True only when the
            ' matching channel left OrderId empty.
            For Each Channel In FXChannels()
                If Channel.GetChannel(Collect, FXWeb) Then
                    ActiveChannel = Channel
                    Return Collect.OrderId = ""
                End If
            Next
        Else                                                                'Chrome
            For Each Channel In CSChannels()
                If Channel.GetChannel(Collect, CSWeb) Then
                    ActiveChannel = Channel
                    Return Collect.OrderId = ""
                End If
            Next
        End If
        ' Reached only when no channel matched; the function then returns its default, False.
        ActiveChannel = Nothing

    End Function

    Private Function GetActiveOrder() As Boolean

        ' Depends on the OrderId set by GetActiveChannel. A found order becomes the single record
        ' 0, with the id used as both SaleID and SaleAlt and the URL taken from the active engine;
        ' without an id the result is False.
        If Collect.OrderId > "" Then
            Collect.Records.Resize(0, True)
            With Collect.Records(0)
                .SaleID = Collect.OrderId
                .SaleAlt = Collect.OrderId
                .SaleDate = Collect.SaleDate
                If FXActive Then                                            'Gecko
                    .SaleURL = FXWeb.Url.ToString
                Else                                                        'Chrome
                    .SaleURL = CSWeb.Url.ToString
                End If
            End With
            Return True
        End If

    End Function

    Private Sub GetFavIcon(Url As String)

        Try
            ' Any failure while getting or converting the favicon is ignored and the current icon
            ' stays. Invoke runs UpdateIcon on the form's thread.
            Dim Favicon = ImageToIcon(DOMView2.Globals.GetFavicon(Url, 16))
            Invoke(New Action(Sub()
                                  UpdateIcon(Favicon)
                              End Sub))
        Catch
        End Try

    End Sub

    Private Sub GetObjectNames(Name As String, Word As String, List As List(Of String))

        Word = Word.ToLower()
        ' Runs a for...in over the script expression Name in the page, joins the keys with spaces,
        ' and keeps those containing Word in any case: Name "document" with Word "Body" keeps
        ' "body".
        Dim Script As String() = Evaluate(ActiveElement,
                                $"let i='';for(r in {Name})i+=r+' ';return i").Split()
        For Each S In Script
            If S.ToLower().Contains(Word) Then
                List.Add(S)
            End If
        Next

    End Sub

    Private Sub GetPropertyNames(Name As String, Word As String, List As List(Of String))

        Word = Word.ToLower()
        ' Same filtering as GetObjectNames, but it lists own property names and splits the
        ' returned text on commas.
        Dim Script As String() = Evaluate(ActiveElement,
                                          $"Object.getOwnPropertyNames({Name})").Split(","c)
        For Each S In Script
            If S.ToLower().Contains(Word) Then
                List.Add(S)
            End If
        Next

    End Sub

    Private Function GetTickedSales(State As TickActionEnum) As Boolean

GetLoop:
        ' If nothing is ticked the user is asked whether to tick all. Yes retries with SelectAll,
        ' and this repeats until boxes are found or the user answers No.
        If WalkTickBoxes(State) Then
            Return True
        End If
        If Msg.Show("No sales selected, select all on this page?", "", "", ExtMsgBox.MsgButtons.YesNo,
                     ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Information, "", "") = ExtMsgBox.MsgResult.Yes Then
            State = TickActionEnum.SelectAll
            GoTo GetLoop
        End If
        Return False

    End Function

    Friend Sub GoBack()

        If FXActive Then               'Gecko
            FXWeb.GoBack()
        Else                                            'Chrome
            CSWeb.GoBack()
        End If

    End Sub

    Friend Sub GoForward()

        If FXActive Then                                'Gecko
            FXWeb.GoForward()
        Else                                            'Chrome
            CSWeb.GoForward()
        End If

    End Sub

    Private Function HeaderType(Text As String, Req As Gecko.GeckoObserveHttpModifyRequestEventArgs) As Boolean

        Try
            ' True when any request header value contains Text (case-sensitive). It is False when
            ' none does or when reading the headers throws.
            For Each Header In Req.RequestHeaders
                If Header.Value.Contains(Text) Then Return True
            Next
        Catch
            Return False
        End Try

    End Function

    Private Sub HideOutline()

        ' OutlineElement creates the outline div if it is missing, so hiding may also insert it.
        If OutlineElement() IsNot Nothing Then
            OutlineElement.Style.SetPropertyValue("display", "none")
        End If

    End Sub

    Private Sub HttpTree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles HttpTree.AfterSelect

    End Sub

    Private Sub HttpTree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles HttpTree.NodeMouseDoubleClick

        ' Replays a captured request only while it has a RequestBody and no ResponseBody yet, so
        ' once it succeeds the node is not replayed again. Cookies come from Gecko and the headers
        ' from the captured RequestHeaders node.
        If e.Node.Nodes.ContainsText("RequestBody") And Not e.Node.Nodes.ContainsText("ResponseBody") Then
            Using Http As New HTTPReqCls
                Http.UseCookies = HTTPReqCls.UseCookiesEnum.Gecko
                Http.BaseHeaders = CType(e.Node.Nodes.FindNode("RequestHeaders").Tag, System.Net.WebHeaderCollection)
                For Each Node As TreeNode In e.Node.Nodes
                    ' Removes errors from earlier attempts before trying again.
                    If Node.Text.StartsWith("ResponseError") Then
                        e.Node.Nodes.Remove(Node)
                    End If
                Next
                Try
                    ' The header from the original request is dropped so it is not sent with the
                    ' replayed body.
                    Http.BaseHeaders.Remove("Content-Length")
                    Dim R As Object
                    ' GET requests are downloaded. Other methods resend the stored body, as bytes
                    ' if the Tag holds a Byte array and as a string otherwise.
                    If e.Node.Nodes.FindNode("RequestMethod").Text.Contains("GET") Then
                        R = Http.DownloadString(e.Node.Text)
                    Else
                        Dim D = e.Node.Nodes.FindNode("RequestBody").Tag
                        If TypeOf D Is Byte() Then
                            R = Http.UploadData(e.Node.Text, CType(D, Byte()))
                        Else
                            R = Http.UploadString(e.Node.Text, CStr(D))
                        End If
                    End If
                    HttpTree.AddItem(Http.ResponseHeaders, "ResponseHeaders", e.Node)
                    HttpTree.AddItem(R, "ResponseBody", e.Node)
                Catch ex As Exception
                    ' The inner exception's message is preferred when there is one. It is added as
                    ' a ResponseError child that the next attempt removes.
                    If ex.InnerException IsNot Nothing Then
                        e.Node.Nodes.Add($"ResponseError : {ex.InnerException.Message}")
                    Else
                        e.Node.Nodes.Add($"ResponseError : {ex.Message}")
                    End If
                End Try
            End Using
        End If

    End Sub

    Private Sub IgnoreBtn_Click(sender As Object, e As EventArgs) Handles IgnoreBtn.Click

        AutoFailBar.Hide()

    End Sub

    Private Sub InsertOutline()

        If Document?.Body IsNot Nothing Then
            ' pointer-events:none lets mouse events pass through to the page elements under the
            ' outline, and the fixed id is how OutlineElement finds it again.
            Dim Ol As String = "<div id='pp_elem_pos' " &
                "style='border:1px dashed blue;border-radius:3px;" &
                        "z-index:10000;position:absolute;pointer-events:none'></div>"
            ' Placing it "afterend" of BODY makes the div a sibling of the body, not a child.
            Document.Body.InsertAdjacentHTML("afterend", Ol)
        End If

    End Sub

    Friend Sub InvokeUrlButton(Name As String)

        ' bt1 navigates to the typed text, bt2 reloads and bt3 shows the certificate; other names
        ' do nothing.
        Select Case Name
            Case "bt1"
                Navigate(UrlTxt.Text)
            Case "bt2"
                ReloadBrowser()
            Case "bt3"
                ShowCertificate()
        End Select

    End Sub

    Friend Function IsChannel() As Boolean

        Return ActiveChannel IsNot Nothing

    End Function

    Public Function IsChromeUrl(Url As String) As Boolean

        ' A Nothing URL compares as empty in VB, so it also returns False.
        If Url > "" Then                'bug in Gecko 17 causes and exception for no url
            If Url.StartsWith("chrome://") Or
                    Url.Contains("app.create.net") Or
                    Url.Contains("bigcommerce.com") Or
                    Url.Contains("channeladvisor.co") Or
                    Url.Contains("ebay.co") Or
                    Url.Contains("etsy.co") Or
                    Url.Contains("retailer.fruugo.com") Or
                    Url.Contains("shopify.co") Or
                    Url.Contains("//sellercentral") Or
                    Url.Contains("account.amazon") Or
                    Url.Contains("vendor-site.example") Or
                    Url.Contains("backmarket.co.uk") Or
                    Url.Contains("seller.onbuy.com") Or
                    Url.Contains("seller.walmart.com") Or
                    Url.Contains("partners.wayfair") Or
                    Url.Contains("parcel.royalmail.com") Or
                    Url.Contains("manage.wix.com") Then
                Return True
            End If
            If Url.Contains(".ekm.") Or
                    Url.Contains("/ekmps/") Or
                    Url.Contains("/staff?") Then
                Return True
            End If
        End If
        Return False

    End Function

    Private Function IsDeveloper() As Boolean

        Return Not DevPanel.Panel2Collapsed

    End Function

    Public Function IsGeckoUrl(Url As String) As Boolean

        ' The exact complement of IsChromeUrl, so an empty URL counts as a Gecko URL.
        Return Not IsChromeUrl(Url)

    End Function

    Private Function IsLastPage() As Boolean

        ' LastPage defaults to True, so a channel that doesn't change it reports the last page.
        ' ActiveChannel must already be set.
        Collect.LastPage = True
        ActiveChannel.GetLastPage(Collect, FXWeb)
        Return Collect.LastPage

    End Function

    Private Function IsValidFind(Elem As GeckoHtmlElement) As Boolean

        ' Tags listed in NOFIND are never find targets, and others count only if taller than 1 px;
        ' a failure reading the height counts as invalid.
        If NOFIND.Contains(Elem.TagName) Then Return False
        Try
            Return Elem.OffsetHeight > 1
        Catch
            Return False
        End Try

    End Function

    Private Function IsValidIFrame() As Boolean

        Try
            ' Decides whether ViewFrameMenu is shown: the active element must be an IFRAME with a
            ' content window.
            Return ActiveElement.TagName = "IFRAME" AndAlso DOMIFrame(ActiveElement).ContentWindow IsNot Nothing
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function IsValidUrl(Url As String) As Boolean

        ' In Like a backslash is literal, so "c:\docs\a.txt" passes. Text with no spaces and a
        ' dot, such as "example.com/x", also passes. "red shoes" or "shoes" fail and are treated
        ' as a search by Navigate.
        Return Url.StartsWith("about:") Or
            Url.StartsWith("file:") Or
            (Url Like "*\*.*" Or
             (Not Url.Contains(" ") AndAlso
             Url Like "*.*"))

    End Function

    Private Function LaunchCollectRecords() As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' When CheckSellerId fails nothing is collected and the result stays False. Otherwise
        ' Collect gets the main form handle and current URL, and collection runs externally or
        ' internally as External.LaunchExternal decides.
        If CheckSellerId() Then
            Collect.Handle = MainFrm.Handle
            Collect.Url = Url
            If External.LaunchExternal() Then
                LaunchCollectRecords = CollectExternal(Collect, ActiveChannel)
            Else
                LaunchCollectRecords = CollectInternal(Collect, ActiveChannel)
            End If
        End If
        Cursor.Current = Cursors.Default

    End Function

    Private Sub LoginBtn_Click(sender As Object, e As EventArgs) Handles LoginBtn.Click

        ' An empty login name is ignored and the bar stays open.
        If LoginBox.Text > "" Then
            AutoAction.DoAutoLogin(LoginBox.Text)
            AutoLoginBar.Hide()
        End If

    End Sub

    Private Sub MarkFind(Text As String, Find As String, Compare As StringComparison, ByRef Html As StringBuilder)

        ' Off starts at the point where Text is appended and grows by the length of each inserted
        ' tag, so positions found in Text stay aligned inside Html. Text "abcab" with Find "ab" on
        ' an empty builder gives "<hi>ab</hi>c<hi>ab</hi>".
        Dim Pos As Integer = -1
        Dim Off As Integer = Html.Length
        Html.Append(Text)
        Do
            Pos = Text.IndexOf(Find, Pos + 1, Compare)
            If Pos = -1 Then Exit Do
            Html.Insert(Off + Pos, "<hi>")
            Off += 4
            Html.Insert(Off + Pos + Find.Length, "</hi>")
            Off += 5
        Loop

    End Sub

    Private Sub MatchBtn_Click(sender As Object, e As EventArgs) Handles MatchBtn.Click
        Find()
    End Sub

    Private Sub MenDevTools_Click(sender As Object, e As EventArgs) Handles MenDevTools.Click
        ToggleDevTools()
    End Sub

    Private Sub MenuBtn_DropDownOpening(sender As Object, e As EventArgs) Handles MoreBtn.DropDownOpening
        ViewFrameMenu.Visible = IsValidIFrame()
    End Sub

    Private Sub MoveToNext()

        On Error Resume Next

        ' The Queue/Select setting, default True, decides whether the channel should tick all
        ' sales on the next page. The channel may change QueueNext, and the wait cursor shows only
        ' if queuing continues; errors are skipped.
        Select Case Ini("Queue", "Select", True)
            Case False : Collect.QueueNext = TickActionEnum.None
            Case True : Collect.QueueNext = TickActionEnum.SelectAll
        End Select

        ActiveChannel.MoveToNext(Collect, FXWeb)

        If Collect.QueueNext <> TickActionEnum.None Then
            Cursor.Current = Cursors.WaitCursor
        End If

    End Sub


    Friend Sub Navigate(Url As String)

        ' An empty URL is ignored.
        If Url > "" Then
            If IsChromeUrl(Url) Then    'Chrome
                CSWeb.Navigate(Url)
                CSWeb.BringToFront()
                MainFrm.Status(Me) = "Chrome"
            Else                        'Gecko 
                ' about:blank becomes an explicit page titled "Blank Page".
                If Url = "about:blank" Then
                    FXWeb.LoadHtml("<html>" &
                                    "<head><title>Blank Page</title></head>" &
                                    "<body></body></html>")
                ElseIf IsValidUrl(Url) Then
                    FXWeb.Navigate(Url)
                Else
                    ' Any other text is searched: "{1}" in the SearchUrl template is replaced by
                    ' the escaped text without leading "?", so "?red shoes" becomes "red%20shoes".
                    FXWeb.Navigate(Ini.Str("browser", "SearchUrl", "").Replace("{1}", Uri.EscapeDataString(Url.TrimStart("?"c))))
                End If
                DevPanel.BringToFront()
                MainFrm.Status(Me) = "Gecko"
            End If
        End If

    End Sub

    Private Sub NavigatePopup(Url As String)

        ' A named window reuses an open bordered GeckoFrm whose window has the same name.
        ' Otherwise this form is shown, owned by BrowseTab.
        If FXWeb.Window?.Name > "" Then
            For Each Win As GeckoFrm In Application.OpenForms.OfType(Of GeckoFrm)
                If Win.FormBorderStyle <> FormBorderStyle.None And Win.FXWeb.Window.Name = FXWeb.Window.Name Then
                    Win.FXWeb.Navigate(Url)
                    Win.Show()
                    Return
                End If
            Next
        End If
        Me.Owner = BrowseTab
        MyBase.Show()

    End Sub

    Private Sub Navigating()

        EnableButtons()
        ' bt2 gets the cross image and the icon becomes the generic internet image while the page
        ' loads.
        UrlTxt.bt2.Image = My.Resources.cross
        BrowseTab.UrlTxt.bt2.Image = My.Resources.cross
        UpdateIcon(ImageToIcon(My.Resources.internet))
        ' The shared toolbar is refreshed only when this form is the active tab.
        If BrowseTab.ActiveFrm Is Me Then
            ButtonsEnabled = False
            BrowseTab.EnableToolbarItems()
        End If

    End Sub

    Private Sub NetAjaxBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetAjaxBtn.CheckedChanged
        FilterNodes()
    End Sub

    Private Sub NetAllBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetAllBtn.CheckedChanged
        FilterNodes()
    End Sub

    Private Sub NetCSSBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetCSSBtn.CheckedChanged
        FilterNodes()
    End Sub

    Private Sub NetHTMLBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetHTMLBtn.CheckedChanged
        FilterNodes()
    End Sub

    Private Sub NetJSBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetJSBtn.CheckedChanged
        FilterNodes()
    End Sub

    Private Sub NetOnBtn_CheckedChanged(sender As Object, e As EventArgs) Handles NetOnBtn.CheckedChanged

        ' With NetworkBtn checked the observer starts with id 0, otherwise it watches only this
        ' browser's outer window.
        If NetOnBtn.Checked Then
            If NetworkBtn.Checked Then
                Observer.Start(0)  'network.windowIds
            Else
                Observer.Start(FXWeb.Window.WindowUtils.GetOuterWindowIDAttribute())  'single window
            End If
            NetOnBtn.Text = "Stop"
        Else
            Observer.Stop()
            NetOnBtn.Text = "Start"
        End If

    End Sub

    Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
        ChangeActiveElement(NextElement(ActiveElement))
    End Sub

    Private Sub Observe_HttpObserve(e As HttpObsCls.HttpObserveArgs) Handles Observer.HttpObserve

        Dim Node As New TreeNode(e.Url.ToString)
        Node.Tag = e
        Dim Image As String = ""
        'HTTP content
        Select Case e.Url.ToString().Split("?"c)(0).Split("."c).Last().ToLower()
            Case "css"
                Image = "CSS"
                Node.ToolTipText = "Style file"
            Case "js"
                Image = "JS"
                Node.ToolTipText = "Script file"
            Case "png", "jpg", "jpeg", "gif"
                Image = "IMG"
                Node.ToolTipText = "Image file"
            Case Else
                Image = e.RequestMethod
                Node.ToolTipText = e.RequestMethod
        End Select

        Node.ImageKey = Image
        Node.SelectedImageKey = Image
        ' Every node is kept in NetNodes, and FilterNode decides whether the current filter shows
        ' it.
        NetNodes.Add(Node)
        FilterNode(Node)

    End Sub

    Private Sub OpenDefMenu_Click(sender As Object, e As EventArgs) Handles OpenDefMenu.Click

        ' Process.Start opens the URL with the system's default handler.
        System.Diagnostics.Process.Start(ActiveUrl)

    End Sub

    Private Sub OpenTabMenu_Click(sender As Object, e As EventArgs) Handles OpenTabMenu.Click

        Dim Win As New GeckoFrm
        ' The new form's name is taken from the current time in file-time form.
        Win.Name = Now.ToFileTime
        BrowseTab.NavigateTab(Win, ActiveUrl)

    End Sub

    Private Sub OpenUrlMenu_Click(sender As Object, e As EventArgs) Handles OpenUrlMenu.Click

        Navigate(ActiveUrl)

    End Sub

    Private Function OutlineElement() As GeckoHtmlElement

        ' A missing outline is inserted. One found directly inside BODY is removed and inserted
        ' again after the body, so the outline stays outside BODY.
        Dim Oln As GeckoElement = Document.GetElementById("pp_elem_pos")
        If Oln Is Nothing Then
            InsertOutline()
        ElseIf Oln.ParentElement.TagName = "BODY" Then
            Document.Body.RemoveChild(Oln)
            InsertOutline()
        End If
        Return Document.GetElementById("pp_elem_pos")

    End Function

    Private Sub ParentBtn_Click(sender As Object, e As EventArgs) Handles ParentBtn.Click
        ChangeActiveElement(ActiveElement.ParentElement)    'Gecko
    End Sub

    Private Sub PasteMenu_Click(sender As Object, e As EventArgs) Handles PasteMenu.Click
        ' Sends Ctrl+V to whichever control has focus.
        SendKeys.SendWait("^v")
    End Sub

    Private Sub PrevBtn_Click(sender As Object, e As EventArgs) Handles PrevBtn.Click
        ChangeActiveElement(PreviousElement(ActiveElement))
    End Sub

    Friend Sub PrintPage()

        Try
            ' Gets the print interface from the DOM window and prints with the global settings,
            ' with the progress dialog turned off. Failures are logged.
            Dim Prt = Xpcom.QueryInterface(Of nsIWebBrowserPrint)(FXWeb.Window.DomWindow)
            Dim Pst = Prt.GetGlobalPrintSettingsAttribute()
            Pst.SetShowPrintProgressAttribute(False)
            Prt.Print(Pst, Nothing)
        Catch ex As Exception
            PrintLog(ex.Message)
        End Try

    End Sub

    Private Sub PrintPageMenu_Click(sender As Object, e As EventArgs) Handles PrintPageMenu.Click
        PrintPage()
    End Sub

    Friend Sub PrintPreview()

        ' The preview window takes the main form's bounds and is disposed when the preview call
        ' returns.
        Using Prt As New GeckoPrint
            Prt.Bounds = MainFrm.Bounds
            Prt.ShowPreview(Url.ToString)
        End Using

    End Sub

    Private Sub QueryDeleteQueue()

        On Error Resume Next

        ' Deletes Collect.QueueFile only on Yes, and any error is skipped.
        If Msg.Show("Do you also want to delete the queue?", "", "", ExtMsgBox.MsgButtons.YesNo,
                     ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Information, "", "") = ExtMsgBox.MsgResult.Yes Then
            DeleteFile(Collect.QueueFile)
        End If

    End Sub

#End Region

End Class
