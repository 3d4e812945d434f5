Imports System.ComponentModel
Imports System.Net
Imports CefSharp

''' <summary>
''' The browser control a user works with: address and title, history and going back and forward,
''' the page's security status and icon, find, editing commands, the page's mouse and input
''' events, downloads into a DownloadBar, saved logins (AutoFill), and the pop-up, sign-in and
''' alert windows the page opens.
''' </summary>
Public Class DOMView
    Inherits DOMBase

    Public Event AddressChanged(sender As DOMView, Address As String)
    Public Event TitleChanged(Browser As DOMView, Title As String)
    Public Event FaviconChanged()
    Public Event ContentStatusChanged(Browser As DOMView, Status As PageContentStatus)
    ''' <summary>The control took the focus, so the tab that holds it should become the active one.</summary>
    Public Event Activated()
    ''' <summary>The page's window took the focus.</summary>
    Public Event DOMActivated(Browser As DOMView)
    Public Event DOMDeactivated(Browser As DOMView)
    ''' <summary>The page asks for a new window; a handler may set e.Browser to load it there.</summary>
    Public Event NewWindowRequested(Browser As DOMView, ByRef e As NewWindowRequestedArgs)
    Public Event AutoListChanged(AutoItem As AutoFillItem, ChangeType As AutoListChangedType)
    Public Event DOMMouseEvent(Browser As DOMView, ByRef e As CSMouseEventArgs)
    Public Event DOMChangeEvent(Sender As DOMView, ByRef e As CSChangeEventArgs)
    ''' <summary>Before the context menu; e.Cancel keeps every menu away, else ContextMenuStrip shows when set.</summary>
    Public Event DOMContextMenu(Browser As DOMView, ByRef e As CSContextMenuArgs)
    ''' <summary>Before a page dialog; setting e.Status to OK or Cancel answers it without a dialog.</summary>
    Public Event DialogOpening(Browser As DOMView, ByRef e As CSDialogOpeningArgs)

    Private _ContentStatus As PageContentStatus = PageContentStatus.Unknown
    Private _FavImage As Image
    Private _FavIcon As Icon
    Private LastFind As String = ""
    Private ReadOnly Bar As New Panel With {.Dock = DockStyle.Top, .Height = 3, .Visible = False}
    Private WithEvents SearchBar As ToolStrip
    Private WithEvents SearchBox As ToolStripTextBox
    Private WithEvents SearchNext As ToolStripButton
    Private WithEvents SearchPrevious As ToolStripButton
    Private WithEvents SearchClose As ToolStripButton

    Public Sub New()
        Controls.Add(Bar)
        ProgressBarColor = Color.FromArgb(60, 125, 255)
    End Sub

#Region "Settings"
    Public Property AddChangeListener As Boolean
        Get
            Return DOMHost.ListenerArgs.Change
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.Change = value
        End Set
    End Property

    Public Property AddClickListener As Boolean
        Get
            Return DOMHost.ListenerArgs.Click
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.Click = value
        End Set
    End Property

    Public Property AddDblClickListener As Boolean
        Get
            Return DOMHost.ListenerArgs.DblClick
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.DblClick = value
        End Set
    End Property

    Public Property AddInputListener As Boolean
        Get
            Return DOMHost.ListenerArgs.Input
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.Input = value
        End Set
    End Property

    Public Property AddMouseDownListener As Boolean
        Get
            Return DOMHost.ListenerArgs.Down
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.Down = value
        End Set
    End Property

    Public Property AddMouseUpListener As Boolean
        Get
            Return DOMHost.ListenerArgs.Up
        End Get
        Set(value As Boolean)
            DOMHost.ListenerArgs.Up = value
        End Set
    End Property

    ''' <summary>With False, ShowDevTools does nothing.</summary>
    Public Property AllowDevTools As Boolean = True
    ''' <summary>Offers saved logins in the page's login fields and offers to save new ones.</summary>
    Public Property AutoFillEnabled As Boolean
    ''' <summary>Submits the login form once a saved login is chosen.</summary>
    Public Property AutoLoginEnabled As Boolean
    ''' <summary>Where downloads show; without one the engine asks where to save.</summary>
    Public Property DownloadBar As DownloadBar
    ''' <summary>What a new tab opens ("about:tab").</summary>
    Public Property NewTabUrl As String = "about:blank"
    ''' <summary>The search address, {0} standing for the words typed.</summary>
    Public Property SearchUrl As String = "https://www.google.com/search?q={0}"
    ''' <summary>Set by a host that must repaint this page when it is next shown.</summary>
    Public Property PaintNeeded As Boolean

    ''' <summary>A thin line at the top while the page loads.</summary>
    Public Property ShowProgressBar As Boolean

    Public Property ProgressBarColor As Color
        Get
            Return Bar.BackColor
        End Get
        Set(value As Color)
            Bar.BackColor = value
        End Set
    End Property

    Public Property ContentStatus As PageContentStatus
        Get
            Return _ContentStatus
        End Get
        Set(value As PageContentStatus)
            If value <> _ContentStatus Then
                _ContentStatus = value
                RaiseEvent ContentStatusChanged(Me, value)
            End If
        End Set
    End Property

    ''' <summary>The page's zoom in percent, 100 being normal size.</summary>
    Public Property ZoomLevel As Double
        Get
            Return Math.Round(100 * 1.2 ^ Utilities.Await(Browser.GetBrowser().GetHost().GetZoomLevelAsync()))
        End Get
        Set(value As Double)
            Browser.GetBrowser().GetHost().SetZoomLevel(Math.Log(value / 100) / Math.Log(1.2))
        End Set
    End Property
#End Region

#Region "Page state"
    Public ReadOnly Property FavIcon As Icon
        Get
            Return _FavIcon
        End Get
    End Property

    Public ReadOnly Property FavImage As Image
        Get
            Return _FavImage
        End Get
    End Property

    Public ReadOnly Property IsLoading As Boolean
        Get
            Return Browser.IsLoading
        End Get
    End Property

    Public ReadOnly Property CanGoBack As Boolean
        Get
            Return Browser.CanGoBack
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return Browser.CanGoForward
        End Get
    End Property

    ''' <summary>The pages before this one, the nearest first.</summary>
    Public ReadOnly Property HistoryBackEntries As List(Of AutoUrlItem)
        Get
            Dim Entries = NavigationEntries()
            Dim Current = Entries.FindIndex(Function(E) E.IsCurrent)
            Return Entries.Take(Math.Max(Current, 0)).Reverse.Select(AddressOf UrlItem).ToList
        End Get
    End Property

    ''' <summary>The pages after this one, the nearest first.</summary>
    Public ReadOnly Property HistoryForwardEntries As List(Of AutoUrlItem)
        Get
            Dim Entries = NavigationEntries()
            Dim Current = Entries.FindIndex(Function(E) E.IsCurrent)
            If Current < 0 Then Return New List(Of AutoUrlItem)
            Return Entries.Skip(Current + 1).Select(AddressOf UrlItem).ToList
        End Get
    End Property

    Private Function NavigationEntries() As List(Of NavigationEntry)
        Return If(Utilities.Await(Browser.GetBrowser().GetHost().GetNavigationEntriesAsync()), New List(Of NavigationEntry))
    End Function

    Private Shared Function UrlItem(Entry As NavigationEntry) As AutoUrlItem
        Return New AutoUrlItem With {.Url = Entry.Url, .Title = Entry.Title}
    End Function

    ''' <summary>The cookies the current page is sent.</summary>
    Public Function GetCookies() As CookieCollection
        Return Utilities.GetCookies(Address)
    End Function
#End Region

#Region "Navigation"
    ''' <summary>
    ''' "about:tab" opens NewTabUrl, an address without a scheme gets http://, and words that are no
    ''' address are searched for with SearchUrl.
    ''' </summary>
    Public Overrides Sub Navigate(Url As String)
        MyBase.Navigate(FullUrl(Url))
    End Sub

    Private Function FullUrl(Url As String) As String
        Url = If(Url, "").Trim
        If Url = "about:tab" Then Return If(NewTabUrl > "", NewTabUrl, "about:blank")
        If Url.Contains(":") And Not Url.Contains(" ") Then Return Url
        If Url.Contains(".") And Not Url.Contains(" ") Then Return "http://" & Url
        If SearchUrl > "" Then Return String.Format(SearchUrl, Uri.EscapeDataString(Url))
        Return Url
    End Function

    Public Sub GoBack()
        Browser.GetBrowser().GoBack()
    End Sub

    Public Sub GoForward()
        Browser.GetBrowser().GoForward()
    End Sub

    ''' <summary>Moves Offset pages through the history: -2 goes two pages back.</summary>
    Public Sub Go(Offset As Integer)
        ExecuteAsync($"history.go({Offset})")
    End Sub

    Public Sub Reload(Optional IgnoreCache As Boolean = False)
        Browser.GetBrowser().Reload(IgnoreCache)
    End Sub

    Public Sub [Stop]()
        Browser.GetBrowser().StopLoad()
    End Sub

    ''' <summary>Shows Html as the page.</summary>
    Public Sub LoadHTML(Html As String)
        MyBase.Navigate("data:text/html;base64," & ToBase64(System.Text.Encoding.UTF8.GetBytes(If(Html, ""))))
    End Sub

    ''' <summary>Saves the page as a PDF file; False when that failed.</summary>
    Public Function PrintToPDF(Path As String) As Boolean
        Return Utilities.Await(Browser.PrintToPdfAsync(Path), 30000)
    End Function

    Public Overrides Sub ShowDevTools()
        If AllowDevTools Then MyBase.ShowDevTools()
    End Sub
#End Region

#Region "Find and edit"
    Public Sub Find(Text As String, Optional Forward As Boolean = True, Optional MatchCase As Boolean = False)
        LastFind = If(Text, "")
        If LastFind = "" Then
            Browser.GetBrowser().GetHost().StopFinding(True)
        Else
            Browser.GetBrowser().GetHost().Find(LastFind, Forward, MatchCase, False)
        End If
    End Sub

    Public Sub FindNext()
        If LastFind > "" Then Browser.GetBrowser().GetHost().Find(LastFind, True, False, True)
    End Sub

    Public Sub FindPrevious()
        If LastFind > "" Then Browser.GetBrowser().GetHost().Find(LastFind, False, False, True)
    End Sub

    ''' <summary>Shows the find bar above the page.</summary>
    Public Sub ShowSearch()
        If SearchBar Is Nothing Then
            SearchBox = New ToolStripTextBox With {.Width = 200}
            SearchPrevious = New ToolStripButton With {.Image = My.Resources.left_24, .DisplayStyle = ToolStripItemDisplayStyle.Image, .ToolTipText = "Previous"}
            SearchNext = New ToolStripButton With {.Image = My.Resources.right_24, .DisplayStyle = ToolStripItemDisplayStyle.Image, .ToolTipText = "Next"}
            SearchClose = New ToolStripButton With {.Image = My.Resources.cross_24, .DisplayStyle = ToolStripItemDisplayStyle.Image, .ToolTipText = "Close"}
            SearchBar = New ToolStrip(SearchBox, SearchPrevious, SearchNext, SearchClose) With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .Renderer = ViewRender}
            Controls.Add(SearchBar)
        End If
        SearchBar.Visible = True
        SearchBox.Focus()
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged
        Find(SearchBox.Text)
    End Sub

    Private Sub SearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchBox.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If e.Shift Then FindPrevious() Else FindNext()
                e.SuppressKeyPress = True
            Case Keys.Escape
                SearchClose.PerformClick()
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub SearchNext_Click(sender As Object, e As EventArgs) Handles SearchNext.Click
        FindNext()
    End Sub

    Private Sub SearchPrevious_Click(sender As Object, e As EventArgs) Handles SearchPrevious.Click
        FindPrevious()
    End Sub

    Private Sub SearchClose_Click(sender As Object, e As EventArgs) Handles SearchClose.Click
        SearchBar.Visible = False
        Find("")
    End Sub

    Public Sub EditCopy()
        Browser.GetBrowser().FocusedFrame.Copy()
    End Sub

    Public Sub EditCut()
        Browser.GetBrowser().FocusedFrame.Cut()
    End Sub

    Public Sub EditPaste()
        Browser.GetBrowser().FocusedFrame.Paste()
    End Sub

    Public Sub EditSelectAll()
        Browser.GetBrowser().FocusedFrame.SelectAll()
    End Sub

    ''' <summary>Replaces the misspelled word under the context menu with Word.</summary>
    Public Sub EditReplaceWord(Word As String)
        Browser.GetBrowser().GetHost().ReplaceMisspelling(Word)
    End Sub

    Public Sub AddWordToDictionary(Word As String)
        Browser.GetBrowser().GetHost().AddWordToDictionary(Word)
    End Sub
#End Region

#Region "Monitor"
    ''' <summary>Raises DocumentUpdated when the page changes, at most once every Interval ms.</summary>
    Public Sub StartMonitor(Optional Interval As Integer = 1000)
        ExecuteAsync($"DOM.startMonitor({Interval})")
    End Sub

    Public Sub StopMonitor()
        ExecuteAsync("DOM.stopMonitor()")
    End Sub
#End Region

#Region "Status"
    ''' <summary>Shows what is known about the page's connection.</summary>
    Public Sub ShowStatusMenu()
        Dim Menu As New CSMenu With {.Renderer = AutoRender, .ShowImageMargin = False, .AutoClose = True}
        Menu.Items.Add(If(Url?.Host, Address))
        Select Case ContentStatus
            Case PageContentStatus.Secure : Menu.Items.Add("Connection is secure")
            Case PageContentStatus.Mixed : Menu.Items.Add("Parts of this page are not secure")
            Case PageContentStatus.Insecure : Menu.Items.Add("Connection is not secure")
            Case Else : Menu.Items.Add("No security information")
        End Select
        AddHandler Menu.Closed, Sub(sender, e) Menu.Dispose()
        Menu.ShowMenu(Cursor.Position)
    End Sub

    Private Sub UpdateContentStatus()
        Dim Page = Address
        Select Case Url?.Scheme
            Case Uri.UriSchemeHttp
                ContentStatus = PageContentStatus.Insecure
            Case Uri.UriSchemeHttps
                Task.Run(Function() GetSSLStatus(Page)).ContinueWith(
                    Sub(T) TryBeginInvoke(Sub() If Address = Page Then ContentStatus = StatusOf(T.Result)))
            Case Else
                ContentStatus = PageContentStatus.Unknown
        End Select
    End Sub

    Private Shared Function StatusOf(Status As SslStatus) As PageContentStatus
        If Not Status.IsSecureConnection Or Status.CertStatus <> CertStatus.None Then Return PageContentStatus.Insecure
        If Status.ContentStatus <> SslContentStatus.NormalContent Then Return PageContentStatus.Mixed
        Return PageContentStatus.Secure
    End Function

    ''' <summary>A web page's icon is fetched and cached by its domain; other pages show the globe.</summary>
    Private Sub UpdateFavicon()
        Dim Page = Address
        Select Case Url?.Scheme
            Case Uri.UriSchemeHttp, Uri.UriSchemeHttps
                Task.Run(Function() GetCachedFavicon(Page, 16)).ContinueWith(
                    Sub(T) TryBeginInvoke(Sub() If Address = Page Then SetFavicon(T.Result)))
            Case Else
                SetFavicon(New Bitmap(My.Resources.Internet, 16, 16))
        End Select
    End Sub

    Private Sub SetFavicon(Image As Image)
        _FavImage = Image
        _FavIcon = ToIcon(Image)
        RaiseEvent FaviconChanged()
    End Sub

    ''' <summary>Keeps a visited web page for the address box's suggestions.</summary>
    Private Sub AddAutoUrl()
        If Not {Uri.UriSchemeHttp, Uri.UriSchemeHttps}.Contains(Url?.Scheme) Then Return
        If AutoUrlList Is Nothing Then AutoUrlList = New List(Of AutoUrlItem)
        Dim Item As New AutoUrlItem With {.Url = Address, .Title = DocumentTitle, .Icon = FavImage, .Search = $"{DocumentTitle} {Address}".ToLower}
        Dim Index = AutoUrlList.IndexOf(Item)
        If Index < 0 Then AutoUrlList.Add(Item) Else AutoUrlList(Index) = Item
    End Sub

    Public Sub RaiseAutoListChange(AutoItem As AutoFillItem, ChangeType As AutoListChangedType)
        RaiseEvent AutoListChanged(AutoItem, ChangeType)
    End Sub
#End Region

#Region "Browser events"
    Protected Friend Overrides Sub OnAddressChanged()
        RaiseEvent AddressChanged(Me, Address)
    End Sub

    Protected Friend Overrides Sub OnTitleChanged()
        Text = DocumentTitle
        RaiseEvent TitleChanged(Me, DocumentTitle)
    End Sub

    Protected Friend Overrides Sub OnLoadingStateChanged(IsLoading As Boolean)
        Bar.Visible = ShowProgressBar And IsLoading
    End Sub

    Protected Friend Overrides Sub OnDocumentComplete(e As WindowLoadingArgs)
        UpdateContentStatus()
        UpdateFavicon()
        AddAutoUrl()
        MyBase.OnDocumentComplete(e)
    End Sub

    ''' <summary>
    ''' Besides DOMBase's events: activated and deactivated (the page's window), and the listened
    ''' mouse and input events, whose Data is the DOM.Ref key the page keeps the event under.
    ''' </summary>
    Protected Friend Overrides Sub OnDOMEvent(Name As String, Data As Object)
        MyBase.OnDOMEvent(Name, Data)
        Select Case Name.ToLowerInvariant
            Case "activated"
                RaiseEvent DOMActivated(Me)
                If AutoFillEnabled Then InstanceAuto.AttachBrowser(Me)
            Case "deactivated"
                RaiseEvent DOMDeactivated(Me)
            Case "mouseup", "mousedown", "click", "dblclick"
                Dim Args As New CSMouseEventArgs With {.Type = Name, .MouseEvent = New CSEvent(Me, CStr(Data))}
                RaiseEvent DOMMouseEvent(Me, Args)
                DOMHost.AddClean(CStr(Data))
            Case "input", "change"
                Dim Args As New CSChangeEventArgs With {.Type = Name, .ChangeEvent = New CSEvent(Me, CStr(Data))}
                RaiseEvent DOMChangeEvent(Me, Args)
                DOMHost.AddClean(CStr(Data))
        End Select
    End Sub

    Private Sub DOMView_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent Activated()
    End Sub
#End Region

#Region "Handlers"
    ''' <summary>
    ''' A page asks for a new window: NewWindowRequested may name a browser for it (the tab strip
    ''' gives a new tab); else a pop-up window opens. False leaves it to the engine.
    ''' </summary>
    Friend Function OpenPopup(TargetUrl As String, TargetName As String, Disposition As WindowOpenDisposition, Features As IPopupFeatures) As Boolean
        Dim e As New NewWindowRequestedArgs With {.Url = TargetUrl, .Target = TargetName, .Type = CType(Disposition, PopupType), .Rect = PopupRect(Features)}
        RaiseEvent NewWindowRequested(Me, e)
        If e.Browser IsNot Nothing Then
            e.Browser.Navigate(TargetUrl)
            Return True
        End If
        Select Case e.Type
            Case PopupType.CurrentTab
                Navigate(TargetUrl)
            Case PopupType.SingletonTab, PopupType.NewForegroundTab, PopupType.NewBackgroundTab, PopupType.NewPopup, PopupType.NewWindow
                Dim Frm As New PopupFrm
                If Not e.Rect.IsEmpty Then
                    Frm.StartPosition = FormStartPosition.Manual
                    Frm.Bounds = e.Rect
                End If
                Frm.DomView.DownloadBar = DownloadBar
                Frm.Show()
                Frm.DomView.Navigate(TargetUrl)
            Case Else
                Return False
        End Select
        Return True
    End Function

    Private Shared Function PopupRect(Features As IPopupFeatures) As Rectangle
        If Features Is Nothing OrElse Not (Features.Width.HasValue And Features.Height.HasValue) Then Return Rectangle.Empty
        Return New Rectangle(If(Features.X, 0), If(Features.Y, 0), Features.Width.Value, Features.Height.Value)
    End Function

    ''' <summary>Raises DOMContextMenu; True clears the engine's own menu.</summary>
    Friend Function OnContextMenu(Parameters As IContextMenuParams) As Boolean
        Dim e As New CSContextMenuArgs With {
            .Suggestions = Parameters.DictionarySuggestions,
            .MisspelledWord = Parameters.MisspelledWord,
            .SelectedText = Parameters.SelectionText,
            .LinkUrl = Parameters.LinkUrl,
            .IsTextEdit = Parameters.IsEditable,
            .EditState = CType(Parameters.EditStateFlags, ContextEditState),
            .MediaType = CType(Parameters.MediaType, ContextMediaType),
            .MediaState = CType(Parameters.MediaStateFlags, ContextMediaState),
            .MouseEvent = New CSEvent(Me, "contextmenu")}
        RaiseEvent DOMContextMenu(Me, e)
        If e.Cancel Then Return True
        If ContextMenuStrip Is Nothing Then Return False
        ContextMenuStrip.Show(Me, New Point(Parameters.XCoord, Parameters.YCoord))
        Return True
    End Function

    ''' <summary>
    ''' A page dialog: DialogOpening may answer it; an alert is shown in an AlertDlg and the
    ''' engine shows confirm and prompt itself (False).
    ''' </summary>
    Friend Function OnJSDialog(OriginUrl As String, Type As CefJsDialogType, Message As String, Prompt As String, Callback As IJsDialogCallback) As Boolean
        Dim e As New CSDialogOpeningArgs With {.Type = CType(Type, JSDialogType), .Message = Message, .Prompt = Prompt}
        RaiseEvent DialogOpening(Me, e)
        Select Case e.Status
            Case ReturnStatus.OK
                Callback.Continue(True, e.Response)
                Return True
            Case ReturnStatus.Cancel
                Callback.Continue(False)
                Return True
        End Select
        If e.Type <> JSDialogType.Alert Then Return False
        BeginInvoke(Sub() ShowAlert(OriginUrl, Message, Callback))
        Return True
    End Function

    Private Sub ShowAlert(OriginUrl As String, Message As String, Callback As IJsDialogCallback)
        Using Dlg As New AlertDlg
            Dlg.LblTitle.Text = Host(OriginUrl)
            Dlg.LblMessage.Text = Message
            Dlg.Location = PointToScreen(New Point((Width - Dlg.Width) \ 2, 2))
            Dlg.ShowDialog(Me)
        End Using
        Callback.Continue(True)
    End Sub

    ''' <summary>The server asks for a user name and password: AuthDlg asks the user.</summary>
    Friend Sub ShowAuth(Callback As IAuthCallback)
        Using Dlg As New AuthDlg With {.Web = Me}
            Dlg.Location = PointToScreen(New Point((Width - Dlg.Width) \ 2, 2))
            If Dlg.ShowDialog(Me) = DialogResult.OK Then
                Callback.Continue(Dlg.TxtUser.Text, Dlg.TxtPass.Text)
            Else
                Callback.Cancel()
            End If
        End Using
    End Sub
#End Region

End Class
