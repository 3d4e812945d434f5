Imports System.Dynamic
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports CefSharp
Imports Xunit

Public Class BrowserTests

    ' The engine starts once with the options given; it makes its cache folder, and a second
    ' start is refused.
    <Fact>
    Public Sub EngineStartsOnceWithOptions()
        Run(Sub()
                Assert.True(FirstStart)
                Assert.True(Directory.Exists(Path.Combine(CachePath, "DOMView")))
                Assert.False(InitializeDOMView(New DOMViewOptions With {.Incognito = True}))
            End Sub)
    End Sub

    ' The browser control navigates, goes back, loads HTML, and passes find and edit commands
    ' to the page.
    <Fact>
    Public Sub BrowserNavigatesAndPassesCommands()
        Run(Sub()
                Using Frm = BrowserForm.Open("about:first")
                    Dim View = Frm.View
                    Dim Page As New Page(View)
                    Dim Titles As New List(Of String)
                    AddHandler View.TitleChanged, Sub(Browser, Title) Titles.Add(Title)
                    Assert.True(View.NavigateWait("about:second"))
                    Assert.Equal("about:second", View.Address)
                    Assert.Contains("about:second", Titles)
                    View.GoBack()
                    Assert.True(WaitFor(Function() View.Address = "about:first"))
                    Assert.True(View.CanGoForward)
                    View.LoadHTML("<p>Hi</p>")
                    Assert.True(WaitFor(Function() View.Address.StartsWith("data:text/html;base64,")))
                    Assert.Equal("<p>Hi</p>", Encoding.UTF8.GetString(Convert.FromBase64String(View.Address.Split(","c)(1))))
                    View.Find("Hi")
                    View.EditCopy()
                    Assert.True(Page.Sent("window.find(""Hi"""))
                    Assert.True(Page.Sent("document.execCommand('copy')"))
                End Using
            End Sub)
    End Sub

    ' The tab strip adds a tab with its own browser, activates a tab (the navigation bar
    ' follows), closing the active tab activates the next one and disposes its browser, "+"
    ' opens a new active tab, and after closing all tabs a navigation opens a new one.
    <Fact>
    Public Sub TabsAddActivateAndClose()
        Run(Sub()
                Using Frm = BrowserForm.Open("about:one")
                    Frm.Tabs.CreateTab("about:two", True)
                    Dim Tabs = Frm.Tabs.TabItems.ToList
                    Assert.Equal(2, Tabs.Count)
                    Assert.Same(Tabs(1), Frm.Tabs.ActiveTab)
                    Assert.NotSame(Tabs(0).Browser, Tabs(1).Browser)
                    Tabs(0).Activate()
                    Assert.Same(Tabs(0), Frm.Tabs.ActiveTab)
                    Assert.Same(Tabs(0).Browser, Frm.Nav.Browser)
                    Dim Closed = Tabs(0).Browser
                    Frm.Tabs.CloseTab(Tabs(0))
                    Assert.Same(Tabs(1), Frm.Tabs.ActiveTab)
                    Assert.Same(Tabs(1).Browser, Frm.Nav.Browser)
                    Assert.Single(Frm.Tabs.TabItems)
                    Assert.True(Closed.IsDisposed)
                    Assert.True(WaitFor(Function() Tabs(1).Text = "about:two"))
                    DirectCast(Frm.Tabs.Items.OfType(Of AddButton).Single.Control, Button).PerformClick()
                    Assert.Equal(2, Frm.Tabs.TabItems.Count)
                    Assert.True(WaitFor(Function() Frm.Tabs.ActiveTab.Browser.Address = "about:blank"))
                    Frm.Tabs.CloseAllTabs()
                    Assert.Null(Frm.Tabs.ActiveTab)
                    Frm.Tabs.NavigateTab("about:three")
                    Assert.True(WaitFor(Function() Frm.Tabs.TabItems.Single.Browser.Address = "about:three"))
                End Using
            End Sub)
    End Sub

    ' The navigation bar follows the browser's history and address, and what is typed into its
    ' address box opens on Enter, plain words through the search address.
    <Fact>
    Public Sub NavigationBarFollowsHistoryAndOpensTypedText()
        Run(Sub()
                Using Frm = BrowserForm.Open("about:one")
                    Dim View = Frm.View
                    Dim Back = Frm.Nav.Items(0), Box = Frm.Nav.Items(3)
                    Assert.False(Back.Enabled)
                    Assert.True(View.NavigateWait("about:two"))
                    Assert.True(Back.Enabled)
                    Assert.Equal("about:two", Box.Text)
                    Assert.Equal({"about:one"}, View.HistoryBackEntries.Select(Function(E) E.Url))
                    Dim Txt = DirectCast(Box, ToolStripControlHost).Control.Controls.OfType(Of TextBox).First
                    Txt.Text = "plain words"
                    GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Txt, {New KeyEventArgs(Keys.Enter)})
                    Assert.True(WaitFor(Function() View.Address = "about:search?q=plain%20words"))
                End Using
            End Sub)
    End Sub

    ' A download shows on the download bar with its progress, and once complete it offers to
    ' open the file; Close clears the finished downloads and keeps the running ones.
    <Fact>
    Public Sub DownloadShowsProgressAndCompletes()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim Web = Frm.View.Browser
                    Dim Handler As IDownloadHandler = Web.DownloadHandler
                    Dim Item As New DownloadItem With {.Id = 7, .OriginalUrl = "https://files.example/report.pdf", .TotalBytes = 2048, .StartTime = Now.AddSeconds(-1)}
                    Dim Before As New BeforeDownload
                    Handler.OnBeforeDownload(Web, Web.GetBrowser, Item, Before)
                    Assert.True(Before.ShowDialog)
                    Item.FullPath = Path.Combine(Path.GetTempPath, "report.pdf")
                    Item.IsInProgress = True
                    Item.ReceivedBytes = 1024
                    Item.PercentComplete = 50
                    Dim Callback As New DownloadCallback
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, Callback)
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, Callback)
                    Dim Button = Frm.Downloads.Items.OfType(Of DownloadBtn).Single
                    Assert.True(Frm.Downloads.Visible)
                    Assert.StartsWith($"report.pdf{vbLf}1.0 / 2.0 Kb - ", Button.Text)
                    Item.IsInProgress = False
                    Item.IsComplete = True
                    Item.ReceivedBytes = 2048
                    Item.PercentComplete = 100
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, Callback)
                    Assert.Equal($"report.pdf{vbLf}2.0 Kb - Complete", Button.Text)
                    Assert.True(Button.DropDownItems.Cast(Of ToolStripItem).First(Function(I) I.Text = "Open").Enabled)
                    Assert.False(Callback.Cancelled)
                    Dim Running As New DownloadItem With {.Id = 9, .OriginalUrl = "https://files.example/big.zip", .FullPath = Path.Combine(Path.GetTempPath, "big.zip"), .TotalBytes = 4096, .IsInProgress = True, .StartTime = Now}
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Running, Callback)
                    Dim Kept = Frm.Downloads.Items.OfType(Of DownloadBtn).Last
                    Frm.Downloads.Items("BtnClose").PerformClick()
                    Assert.Same(Kept, Frm.Downloads.Items.OfType(Of DownloadBtn).Single)
                    Dim Unsized As New DownloadItem With {.Id = 11, .OriginalUrl = "https://files.example/feed.csv", .FullPath = Path.Combine(Path.GetTempPath, "feed.csv"), .ReceivedBytes = 512, .IsInProgress = True, .StartTime = Now.AddSeconds(-1)}
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Unsized, Callback)
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Unsized, Callback)
                    Assert.Equal($"feed.csv{vbLf}0.5 / 0.0 Kb - ", Frm.Downloads.Items.OfType(Of DownloadBtn).Last.Text)
                End Using
            End Sub)
    End Sub

    ' A download raised on the engine's thread reaches the bar on the window's thread, which
    ' shows its progress.
    <Fact>
    Public Sub DownloadFromEngineThreadShowsOnWindowThread()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim Web = Frm.View.Browser
                    Dim Handler As IDownloadHandler = Web.DownloadHandler
                    Dim Item As New DownloadItem With {.Id = 10, .OriginalUrl = "https://files.example/a.pdf", .FullPath = Path.Combine(Path.GetTempPath, "a.pdf"), .TotalBytes = 2048, .ReceivedBytes = 1024, .PercentComplete = 50, .IsInProgress = True, .StartTime = Now}
                    Dim Engine As New Threading.Thread(Sub()
                                                           Handler.OnBeforeDownload(Web, Web.GetBrowser, Item, New BeforeDownload)
                                                           Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, New DownloadCallback)
                                                           Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, New DownloadCallback)
                                                       End Sub) With {.IsBackground = True}
                    Engine.Start()
                    Assert.True(WaitFor(Function() Not Engine.IsAlive))
                    Assert.False(Frm.Downloads.InvokeRequired)
                    Assert.StartsWith($"a.pdf{vbLf}1.0 / 2.0 Kb - ", Frm.Downloads.Items.OfType(Of DownloadBtn).Single.Text)
                End Using
            End Sub)
    End Sub

    ' Cancel on a download's menu cancels it at its next update and takes it off the bar.
    <Fact>
    Public Sub CancelledDownloadStopsAtNextUpdate()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim Web = Frm.View.Browser
                    Dim Handler As IDownloadHandler = Web.DownloadHandler
                    Dim Item As New DownloadItem With {.Id = 8, .OriginalUrl = "https://files.example/big.zip", .FullPath = Path.Combine(Path.GetTempPath, "big.zip"), .TotalBytes = 4096, .ReceivedBytes = 100, .IsInProgress = True, .StartTime = Now}
                    Dim Callback As New DownloadCallback
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, Callback)
                    Dim Button = Frm.Downloads.Items.OfType(Of DownloadBtn).Single
                    Button.DropDownItems.Cast(Of ToolStripItem).First(Function(I) I.Text = "Cancel Download").PerformClick()
                    Handler.OnDownloadUpdated(Web, Web.GetBrowser, Item, Callback)
                    Assert.True(Callback.Cancelled)
                    Assert.Empty(Frm.Downloads.Items.OfType(Of DownloadBtn))
                    Assert.False(Frm.Downloads.Visible)
                End Using
            End Sub)
    End Sub

    ' A sign-in prompt shows AuthDlg; the login typed is passed on and offered for saving in
    ' AutoFillSaveDlg, whose Save stores it and raises AutoListChanged.
    <Fact>
    Public Sub SignInIsAnsweredAndSaved()
        Run(Sub()
                Using Frm = BrowserForm.Open("about:shop")
                    Dim View = Frm.View
                    Dim Changed As AutoListChangedType? = Nothing
                    AddHandler View.AutoListChanged, Sub(Item, Type) Changed = Type
                    ClickWhenOpen("AuthDlg", "OKBtn", Sub(Dlg)
                                                          Dlg.Controls.Find("TxtUser", True)(0).Text = "ann"
                                                          Dlg.Controls.Find("TxtPass", True)(0).Text = "secret"
                                                      End Sub)
                    Dim Auth As New AuthCallback
                    Dim Handler As IRequestHandler = View.Browser.RequestHandler
                    Assert.True(Handler.GetAuthCredentials(View.Browser, View.Browser.GetBrowser, "https://shop.example/", False, "shop.example", 443, "Shop", "basic", Auth))
                    Assert.True(WaitFor(Function() Auth.User IsNot Nothing))
                    Assert.Equal("ann", Auth.User)
                    Assert.Equal("secret", Auth.Password)
                    Assert.True(WaitFor(Function() If(OpenForm("AutoFillSaveDlg")?.Visible, False)))
                    Dim Save = DirectCast(OpenForm("AutoFillSaveDlg").Controls.Find("OKBtn", True)(0), Button)
                    Assert.Equal("Save", Save.Text)
                    Save.PerformClick()
                    Assert.Equal(AutoListChangedType.Added, Changed)
                    Assert.Contains(AutoFillList, Function(I) I.UserName = "basicauth" And I.UserValue = "ann" And I.PassValue = "secret")
                End Using
            End Sub)
    End Sub

    ' The saved-logins screen lists the logins with their passwords hidden, shows them
    ' decrypted on request, filters them as the filter box changes and deletes the selected ones
    ' from AutoFillList on OK.
    <Fact>
    Public Sub SavedLoginsAreListedShownAndDeleted()
        Run(Sub()
                Decrypter = AddressOf StrReverse
                AutoFillList = New List(Of AutoFillItem) From {
                    New AutoFillItem With {.Domain = "https://shop.example", .UserValue = "ann", .PassValue = "terces"},
                    New AutoFillItem With {.Domain = "https://news.example", .UserValue = "bob", .PassValue = "wp"}}
                Using Dlg As New AutoFillEditDlg
                    Dlg.Show()
                    Dim List = DirectCast(Dlg.Controls.Find("LVAuto", True)(0), ListView)
                    Dim Rows = Function() List.Items.Cast(Of ListViewItem).Select(Function(I) I.Text)
                    Assert.Equal({"ann •••••• ", "bob •• "}, List.Items.Cast(Of ListViewItem).Select(Function(I) $"{I.SubItems(1).Text} {I.SubItems(2).Text} "))
                    DirectCast(Dlg.Controls.Find("btShowPass", True)(0), Button).PerformClick()
                    Assert.Equal("secret", List.Items(0).SubItems(2).Text)
                    Dim Filter = DirectCast(Dlg.Controls.Find("tsFilter", True)(0), ToolStrip).Items("txFilter")
                    Filter.Text = "news"
                    Assert.Equal({"https://news.example"}, Rows())
                    List.Items(0).Selected = True
                    DirectCast(Dlg.Controls.Find("btDeletePass", True)(0), Button).PerformClick()
                    Filter.Text = ""
                    Assert.Equal({"https://shop.example"}, Rows())
                    DirectCast(Dlg.Controls.Find("btnOK", True)(0), Button).PerformClick()
                    Assert.Equal({"https://shop.example"}, AutoFillList.Select(Function(I) I.Domain))
                End Using
                Decrypter = Nothing
            End Sub)
    End Sub

    ' A pop-up the page asks for opens in a PopupFrm at its address, the developer tools open in
    ' a DevToolsFrm, and alert() shows an AlertDlg whose OK answers the page.
    <Fact>
    Public Sub PopupDevToolsAndAlertOpen()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim Web = Frm.View.Browser
                    Dim LifeSpan As ILifeSpanHandler = Web.LifeSpanHandler
                    Assert.True(LifeSpan.OnBeforePopup(Web, Web.GetBrowser, Web.GetBrowser.MainFrame, "about:popup", "", WindowOpenDisposition.NewPopup, True, Nothing, Nothing, Nothing, False, Nothing))
                    Dim Popup = Application.OpenForms.OfType(Of PopupFrm).Single
                    Dim PopupView = Popup.Controls.OfType(Of DOMView).Single
                    Assert.True(WaitFor(Function() PopupView.Address = "about:popup"))
                    Popup.Close()

                    Frm.View.ShowDevTools()
                    Assert.True(OpenForm("DevToolsFrm").Visible)
                    Assert.True(Web.GetBrowser.GetHost.HasDevTools)
                    OpenForm("DevToolsFrm").Close()
                    Assert.False(Web.GetBrowser.GetHost.HasDevTools)

                    Dim Shown As String = Nothing
                    ClickWhenOpen("AlertDlg", "OKBtn", Sub(Dlg) Shown = Dlg.Controls.Find("LblMessage", True)(0).Text)
                    Dim Answer As New DialogCallback
                    Dim Handler As IJsDialogHandler = Web.JsDialogHandler
                    Assert.True(Handler.OnJSDialog(Web, Web.GetBrowser, "https://shop.example/", CefJsDialogType.Alert, "Saved", "", Answer, False))
                    Assert.True(WaitFor(Function() Answer.Success.HasValue))
                    Assert.True(Answer.Success)
                    Assert.Equal("Saved", Shown)
                End Using
            End Sub)
    End Sub

    ' The DOM wrappers script the page and take its answers: an element found by id is wrapped
    ' by its tag, its value is read and written, text goes in with input events, a listened event
    ' comes back as DOMEventAsync, SetFiles reaches DevTools, and the page's messages arrive.
    <Fact>
    Public Sub WrappersScriptThePage()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim View = Frm.View
                    Dim Page As New Page(View)
                    Page.Answer = Function(Script)
                                      If Script.EndsWith(".tagName") Then Return "INPUT"
                                      If Script.EndsWith(".value") Then Return "bob"
                                      Return Nothing
                                  End Function
                    Dim Input = Utilities.CSInput(View.document.getElementById("user"))
                    Assert.True(Page.Sent($"{View.document.JSRef}.getElementById(""user"")"))
                    Assert.Equal("bob", Input.value)
                    Input.value = "ann"
                    Input.InsertText("ann")
                    Assert.True(WaitFor(Function() Page.Sent($"{Input.JSRef}.value=""ann""")))
                    Assert.True(Page.Sent($"{Input.JSRef}.dispatchEvent(new InputEvent('input'"))

                    Dim Events As New List(Of String)
                    AddHandler Input.DOMEventAsync, Sub(Type, e) Events.Add($"{Type} {e.JRef}")
                    Input.AddEventHandler("click")
                    Dim Host = Regex.Match(String.Join(vbLf, Page.Scripts), "DOM_(-?\d+)\.eventHandler").Groups(1).Value
                    Dim Call1 = View.Browser.JavascriptObjectRepository.Invoke($"DOM_{Host}", "eventHandler", $"{Input.JRef}_click", "click")
                    Assert.True(WaitFor(Function() Events.Count = 1))
                    Assert.Equal($"click {Input.JRef}_click_event", Events(0))

                    Input.SetFiles({"/tmp/a.txt"})
                    Assert.True(Page.Sent("DOM.setFileInputFiles {""files"":[""/tmp/a.txt""],""objectId"""))

                    Message = Nothing
                    AddHandler View.JavascriptMessage, AddressOf View_JavascriptMessage
                    Dim Data As Object = New ExpandoObject
                    Data.status = "ready"
                    View.Browser.JavascriptObjectRepository.Invoke($"DOM_{Host}", "sendMessage", Data)
                    Assert.True(WaitFor(Function() Message IsNot Nothing))
                    Assert.Equal("ready", Message.status)
                End Using
            End Sub)
    End Sub

    Private Message As Object

    Private Sub View_JavascriptMessage(sender As DOMBase, ByRef e As JavascriptMessageArgs)
        Message = e.Message
    End Sub

    ' A select's visible row count is read and written as a number, and its options are looked
    ' up by name as text; an image's position is read as a number.
    <Fact>
    Public Sub SelectScriptsSizeAndNamedOption()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim View = Frm.View
                    Dim Page As New Page(View)
                    Page.Answer = Function(Script)
                                      If Script.EndsWith(".tagName") Then Return If(Script.Contains("namedItem"), "OPTION", "SELECT")
                                      If Script.EndsWith(".size") Then Return 4
                                      If Script.EndsWith(".length") Then Return 3
                                      Return Nothing
                                  End Function
                    Dim List = Utilities.CSSelect(View.document.getElementById("colour"))
                    Assert.Equal(4, List.size)
                    List.size = 6
                    Assert.True(WaitFor(Function() Page.Sent($"{List.JSRef}.size=6")))
                    Assert.IsType(Of CSOption)(List.options.namedItem("red"))
                    Assert.True(Page.Sent(".namedItem('red')"))
                    Page.Answer = Function(Script) If(Script.EndsWith(".tagName"), "IMG", If(Script.EndsWith(".x"), 120, Nothing))
                    Assert.Equal(120, Utilities.CSImg(View.document.getElementById("logo")).x)
                End Using
            End Sub)
    End Sub

    ' Cookies are listed by domain and by address, and cleared by domain and in all.
    <Fact>
    Public Sub CookiesAreListedAndCleared()
        Run(Sub()
                Dim Manager = Cef.GetGlobalCookieManager
                Manager.DeleteCookies()
                Manager.SetCookie("https://shop.example/", New CefSharp.Cookie With {.Name = "cart", .Value = "3"})
                Manager.SetCookie("https://news.example/", New CefSharp.Cookie With {.Name = "seen", .Value = "1"})
                Assert.Equal({"shop.example", "news.example"}, GetAllCookieDomains)
                Assert.Equal("3", GetCookies("https://shop.example/basket")("cart").Value)
                ClearCookies("shop.example")
                Assert.Equal({"news.example"}, GetAllCookieDomains)
                ClearAllCookies()
                Assert.Equal(0, GetAllCookies.Count)
            End Sub)
    End Sub

    ' The favicon cache gives a site's stored icon at the size asked for.
    <Fact>
    Public Sub FaviconComesFromTheCache()
        Run(Sub()
                Dim Key = String.Concat(MD5.Create.ComputeHash(Encoding.ASCII.GetBytes("https://shop.example")).Select(Function(B) B.ToString("x2")))
                Using Icon As New Bitmap(16, 16)
                    Graphics.FromImage(Icon).Clear(Color.Red)
                    Icon.Save(Path.Combine(CachePath, "DOMView", Key), Imaging.ImageFormat.Png)
                End Using
                Using Image = CType(GetCachedFavicon("https://shop.example/basket", 20), Bitmap)
                    Assert.Equal(New Size(20, 20), Image.Size)
                    Assert.Equal(Color.Red.ToArgb, Image.GetPixel(10, 10).ToArgb)
                End Using
            End Sub)
    End Sub

    ' WaitEvent handles window messages while it waits, so a timer on the same thread ends the
    ' wait; without Continue it gives up after TimeOut.
    <Fact>
    Public Sub WaitEventHandlesMessagesAndTimesOut()
        Run(Sub()
                Dim Wait As New WaitEvent With {.TimeOut = 5000}
                Dim Clock As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler Clock.Tick, Sub()
                                           Clock.Stop()
                                           Wait.Continue()
                                       End Sub
                Clock.Start()
                Assert.True(Wait.Wait())
                Assert.False(New WaitEvent With {.TimeOut = 100}.Wait())
            End Sub)
    End Sub

    ' FetchText has the page fetch the address and rewrites that request on its way out with
    ' the method, headers and body given.
    <Fact>
    Public Sub FetchTextRewritesTheRequest()
        Run(Sub()
                Using Frm = BrowserForm.Open()
                    Dim Web = Frm.View.Browser
                    Dim Page As New Page(Frm.View)
                    Dim Sent As New Request With {.Url = "https://api.example/orders", .ResourceType = ResourceType.Xhr}
                    Page.Answer = Function(Script)
                                      If Not Script.StartsWith("fetch(""https://api.example/orders""") Then Return Nothing
                                      Dim Handler = Web.RequestHandler.GetResourceRequestHandler(Web, Web.GetBrowser, Web.GetBrowser.MainFrame, Sent, False, False, "", False)
                                      Handler.OnBeforeResourceLoad(Web, Web.GetBrowser, Web.GetBrowser.MainFrame, Sent, Nothing)
                                      Return "[1,2]"
                                  End Function
                    Assert.Equal("[1,2]", Frm.View.FetchText("https://api.example/orders", "POST", {"X-Token: abc", "X-Since: 10:30"}, "{""id"":1}"))
                    Assert.Equal("POST", Sent.Method)
                    Assert.Equal("abc", Sent.GetHeaderByName("X-Token"))
                    Assert.Equal("10:30", Sent.GetHeaderByName("X-Since"))
                    Assert.Equal(UrlRequestFlags.AllowStoredCredentials, Sent.Flags)
                    Assert.Equal("{""id"":1}", Encoding.UTF8.GetString(Sent.PostData.Elements(0).Bytes))
                End Using
            End Sub)
    End Sub

End Class

Friend Class BeforeDownload
    Implements IBeforeDownloadCallback
    Friend ShowDialog As Boolean

    Public Sub [Continue](DownloadPath As String, ShowDialog As Boolean) Implements IBeforeDownloadCallback.Continue
        Me.ShowDialog = ShowDialog
    End Sub
End Class

Friend Class DownloadCallback
    Implements IDownloadItemCallback
    Friend Cancelled As Boolean

    Public Sub Cancel() Implements IDownloadItemCallback.Cancel
        Cancelled = True
    End Sub

    Public Sub Pause() Implements IDownloadItemCallback.Pause
    End Sub
End Class

Friend Class AuthCallback
    Implements IAuthCallback
    Friend User As String
    Friend Password As String

    Public Sub [Continue](Username As String, Password As String) Implements IAuthCallback.Continue
        User = Username
        Me.Password = Password
    End Sub

    Public Sub Cancel() Implements IAuthCallback.Cancel
        User = ""
    End Sub
End Class

Friend Class DialogCallback
    Implements IJsDialogCallback
    Friend Success As Boolean?

    Public Sub [Continue](Success As Boolean, Optional UserInput As String = "") Implements IJsDialogCallback.Continue
        Me.Success = Success
    End Sub
End Class
