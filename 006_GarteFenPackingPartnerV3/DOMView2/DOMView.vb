Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Web.Script.Serialization
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

''' <summary>
''' A browser control over the WebView2 engine. It hosts a WebView2 control, passes the engine's
''' events on in its own form and gives the page's DOM to the program synchronously (DVDocument):
''' every read runs script in the page and waits, pumping messages, for the engine's answer.
''' The engine starts when the view gets a handle or is first navigated; until it is ready the
''' WebView2 control stays hidden. Where the engine can't start (no WebView2 runtime) the view
''' stays blank, raises no page events, and script gets no answer.
''' </summary>
Public Class DOMView
    Inherits Control

    Public Event TitleChanged(Sender As DOMView, Title As String)
    Public Event SourceChanged(Sender As DOMView, Url As String)
    Public Event NavigationStarting(Sender As DOMView, Url As String)
    Public Event NavigationCompleted(Sender As DOMView)
    Public Event ContentLoading(Sender As DOMView)
    Public Event DOMContentLoaded(Sender As DOMView)
    Public Event ContentUpdated(Sender As DOMView)
    Public Event DOMEvent(Sender As DVWindow, e As DVAfterEventArgs)
    Public Event NewWindowRequested(Sender As DOMView, Url As String, ByRef NewDOMView As DOMView)
    Public Event ContextMenuRequested(Sender As DOMView, ByRef e As ContextMenuArgs)
    Public Event FaviconChanged(Sender As DOMView, FavImage As Image)
    Public Event AutoListChanged(AutoItem As AutoFillItem, ChangeType As AutoFillChangedType)
    Public Event AutoListEditRequested(Sender As DOMView)

    Private Enum EngineState
        Idle
        Starting
        Ready
        Failed
    End Enum

    ''' <summary>
    ''' How long a synchronous script call waits for the engine's answer, in milliseconds.
    ''' </summary>
    Private Const ScriptTimeout As Integer = 10000

    Private WithEvents WebView As New WebView2 With {.Dock = DockStyle.Fill, .Visible = False}
    Private Core As CoreWebView2
    Private State As EngineState
    Private PendingHtml As String
    Private Batch As StringBuilder
    Private Monitoring As Boolean
    Private Navigated As Boolean
    Private FetchId As Integer
    Private ReadOnly Fetched As New Dictionary(Of Integer, String)
    Private ReadOnly _Window As New DVWindow(Me)
    Private _Document As DVDocument
    Private _FavIcon As Image
    Private _IsLoading As Boolean

    Private _AllowScript As Boolean = True
    Private _AreDevToolsEnabled As Boolean = True
    Private _IsGeneralAutofillEnabled As Boolean = True
    Private _IsMuted As Boolean
    Private _IsPasswordAutosaveEnabled As Boolean
    Private _IsStatusBarEnabled As Boolean = True
    Private _ScriptDialogsEnabled As Boolean = True
    Private _UserAgent As String

    Public Property AutoFillEnabled As Boolean
    Public Property AutoFillEditText As String = ""
    Public Property SearchUrl As String = "https://google.co.uk/search?q={0}"

    Public Sub New()
        Controls.Add(WebView)
    End Sub

    '---------------
    ' Page state
    '---------------

    ''' <summary>
    ''' The address shown, or the one last asked for while the engine is not running.
    ''' </summary>
    Public ReadOnly Property Url As Uri
        Get
            Return If(WebView.Source, New Uri("about:blank"))
        End Get
    End Property

    Public ReadOnly Property Address As String
        Get
            Return Url.ToString
        End Get
    End Property

    Public ReadOnly Property DocumentTitle As String
        Get
            Return If(Core?.DocumentTitle, "")
        End Get
    End Property

    Public ReadOnly Property StatusText As String
        Get
            Return If(Core?.StatusBarText, "")
        End Get
    End Property

    Public ReadOnly Property IsLoading As Boolean
        Get
            Return _IsLoading
        End Get
    End Property

    Public ReadOnly Property CanGoBack As Boolean
        Get
            Return WebView.CanGoBack
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return WebView.CanGoForward
        End Get
    End Property

    Public ReadOnly Property FavIcon As Image
        Get
            Return _FavIcon
        End Get
    End Property

    Public ReadOnly Property Document As DVDocument
        Get
            If _Document Is Nothing Then _Document = New DVDocument(Me)
            Return _Document
        End Get
    End Property

    Public ReadOnly Property DOMView2Version As String
        Get
            Return GetType(DOMView).Assembly.GetName.Version.ToString
        End Get
    End Property

    ''' <summary>
    ''' The version of the installed WebView2 runtime, empty when there is none.
    ''' </summary>
    Public ReadOnly Property WebView2Version As String
        Get
            Try
                Return CoreWebView2Environment.GetAvailableBrowserVersionString()
            Catch
                Return ""
            End Try
        End Get
    End Property

    '---------------
    ' Settings
    '---------------

    Public Property AllowFetch As Boolean = True
    Public Property AllowFonts As Boolean = True
    Public Property AllowImages As Boolean = True
    Public Property AllowMedia As Boolean = True
    Public Property AllowStyles As Boolean = True

    Public Property AllowScript As Boolean
        Get
            Return _AllowScript
        End Get
        Set(value As Boolean)
            _AllowScript = value
            ApplySettings()
        End Set
    End Property

    Public Property AreDevToolsEnabled As Boolean
        Get
            Return _AreDevToolsEnabled
        End Get
        Set(value As Boolean)
            _AreDevToolsEnabled = value
            ApplySettings()
        End Set
    End Property

    Public Property IsGeneralAutofillEnabled As Boolean
        Get
            Return _IsGeneralAutofillEnabled
        End Get
        Set(value As Boolean)
            _IsGeneralAutofillEnabled = value
            ApplySettings()
        End Set
    End Property

    Public Property IsMuted As Boolean
        Get
            Return _IsMuted
        End Get
        Set(value As Boolean)
            _IsMuted = value
            ApplySettings()
        End Set
    End Property

    Public Property IsPasswordAutosaveEnabled As Boolean
        Get
            Return _IsPasswordAutosaveEnabled
        End Get
        Set(value As Boolean)
            _IsPasswordAutosaveEnabled = value
            ApplySettings()
        End Set
    End Property

    Public Property IsStatusBarEnabled As Boolean
        Get
            Return _IsStatusBarEnabled
        End Get
        Set(value As Boolean)
            _IsStatusBarEnabled = value
            ApplySettings()
        End Set
    End Property

    Public Property ScriptDialogsEnabled As Boolean
        Get
            Return _ScriptDialogsEnabled
        End Get
        Set(value As Boolean)
            _ScriptDialogsEnabled = value
            ApplySettings()
        End Set
    End Property

    Public Property UserAgent As String
        Get
            Return _UserAgent
        End Get
        Set(value As String)
            _UserAgent = value
            ApplySettings()
        End Set
    End Property

    ''' <summary>
    ''' Zoom in percent, 100 for none.
    ''' </summary>
    Public Property ZoomFactor As Decimal
        Get
            Return CDec(WebView.ZoomFactor * 100)
        End Get
        Set(value As Decimal)
            If value > 0 Then WebView.ZoomFactor = value / 100
        End Set
    End Property

    Private Sub ApplySettings()
        If Core Is Nothing Then Return
        With Core.Settings
            .IsScriptEnabled = _AllowScript
            .AreDevToolsEnabled = _AreDevToolsEnabled
            .IsGeneralAutofillEnabled = _IsGeneralAutofillEnabled
            .IsPasswordAutosaveEnabled = _IsPasswordAutosaveEnabled
            .IsStatusBarEnabled = _IsStatusBarEnabled
            .AreDefaultScriptDialogsEnabled = _ScriptDialogsEnabled
            If _UserAgent > "" Then .UserAgent = _UserAgent
        End With
        Core.IsMuted = _IsMuted
    End Sub

    ''' <summary>
    ''' Whether a resource of this kind may load under the Allow settings.
    ''' </summary>
    Private Function Allowed(Kind As CoreWebView2WebResourceContext) As Boolean
        Select Case Kind
            Case CoreWebView2WebResourceContext.Image : Return _AllowImages
            Case CoreWebView2WebResourceContext.Font : Return _AllowFonts
            Case CoreWebView2WebResourceContext.Media : Return _AllowMedia
            Case CoreWebView2WebResourceContext.Stylesheet : Return _AllowStyles
            Case CoreWebView2WebResourceContext.Script : Return _AllowScript
            Case CoreWebView2WebResourceContext.Fetch, CoreWebView2WebResourceContext.XmlHttpRequest : Return _AllowFetch
            Case Else : Return True
        End Select
    End Function

    '---------------
    ' Engine
    '---------------

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        StartEngine()
    End Sub

    Private Async Sub StartEngine()
        If State <> EngineState.Idle Then Return
        State = EngineState.Starting
        Try
            Await WebView.EnsureCoreWebView2Async(Await CoreOptions.Environment)
            Core = WebView.CoreWebView2
            ApplySettings()
            Core.AddWebResourceRequestedFilter("*", CoreWebView2WebResourceContext.All)
            AddHandler Core.NavigationStarting, AddressOf Core_NavigationStarting
            AddHandler Core.NavigationCompleted, AddressOf Core_NavigationCompleted
            AddHandler Core.SourceChanged, AddressOf Core_SourceChanged
            AddHandler Core.DocumentTitleChanged, AddressOf Core_DocumentTitleChanged
            AddHandler Core.ContentLoading, AddressOf Core_ContentLoading
            AddHandler Core.DOMContentLoaded, AddressOf Core_DOMContentLoaded
            AddHandler Core.FaviconChanged, AddressOf Core_FaviconChanged
            AddHandler Core.NewWindowRequested, AddressOf Core_NewWindowRequested
            AddHandler Core.ContextMenuRequested, AddressOf Core_ContextMenuRequested
            AddHandler Core.WebMessageReceived, AddressOf Core_WebMessageReceived
            AddHandler Core.WebResourceRequested, AddressOf Core_WebResourceRequested
            Await Core.AddScriptToExecuteOnDocumentCreatedAsync(PageScript)
            State = EngineState.Ready
            WebView.Visible = True
            If PendingHtml IsNot Nothing Then
                Core.NavigateToString(PendingHtml)
                PendingHtml = Nothing
            End If
        Catch ex As Exception
            ' No engine to be had: the view stays blank.
            Core = Nothing
            State = EngineState.Failed
        End Try
    End Sub

    ''' <summary>
    ''' Starts the engine if need be and waits while it starts. False when it could not start.
    ''' </summary>
    Private Function EngineReady() As Boolean
        StartEngine()
        WaitFor(Function() State <> EngineState.Starting, 30000)
        Return State = EngineState.Ready
    End Function

    ''' <summary>
    ''' Pumps messages until Done gives True or Timeout milliseconds pass (no limit when negative).
    ''' </summary>
    Private Shared Function WaitFor(Done As Func(Of Boolean), Timeout As Integer) As Boolean
        Dim Watch = Stopwatch.StartNew
        Do Until Done()
            If Timeout >= 0 AndAlso Watch.ElapsedMilliseconds > Timeout Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Runs Action after the current engine callback returns, so that handlers may call back into
    ''' the engine and wait for it.
    ''' </summary>
    Private Sub Later(Action As Action)
        If IsHandleCreated Then
            BeginInvoke(Action)
        Else
            Action()
        End If
    End Sub

    Private Sub WebView_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles WebView.PreviewKeyDown
        OnPreviewKeyDown(e)
    End Sub

    '---------------
    ' Navigation
    '---------------

    ''' <summary>
    ''' Loads Url. With a Timeout the call waits that many milliseconds (no limit when negative) for
    ''' the page to finish; an empty Url only starts the engine.
    ''' </summary>
    Public Sub Navigate(Url As String, Optional Timeout As Integer = 0)
        StartEngine()
        Navigated = False
        If Url > "" Then
            Dim Target As Uri = Nothing
            If Not Uri.TryCreate(Url, UriKind.Absolute, Target) Then Target = New Uri($"https://{Url}")
            If Core IsNot Nothing Then
                Core.Navigate(Target.AbsoluteUri)
            Else
                WebView.Source = Target
            End If
        End If
        If Timeout <> 0 Then WaitFor(Function() Navigated OrElse State = EngineState.Failed, Timeout)
    End Sub

    ''' <summary>
    ''' Shows Html as the page.
    ''' </summary>
    Public Sub LoadHTML(Html As String)
        StartEngine()
        If Core IsNot Nothing Then
            Core.NavigateToString(Html)
        Else
            PendingHtml = Html
        End If
    End Sub

    Public Sub Reload()
        Core?.Reload()
    End Sub

    Public Sub GoBack()
        Core?.GoBack()
    End Sub

    Public Sub GoForward()
        Core?.GoForward()
    End Sub

    Private Sub Core_NavigationStarting(sender As Object, e As CoreWebView2NavigationStartingEventArgs)
        _IsLoading = True
        Dim Url = e.Uri
        Later(Sub() RaiseEvent NavigationStarting(Me, Url))
    End Sub

    Private Sub Core_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs)
        _IsLoading = False
        Navigated = True
        Later(Sub() RaiseEvent NavigationCompleted(Me))
    End Sub

    Private Sub Core_SourceChanged(sender As Object, e As CoreWebView2SourceChangedEventArgs)
        Later(Sub() RaiseEvent SourceChanged(Me, Address))
    End Sub

    Private Sub Core_DocumentTitleChanged(sender As Object, e As Object)
        Later(Sub() RaiseEvent TitleChanged(Me, DocumentTitle))
    End Sub

    Private Sub Core_ContentLoading(sender As Object, e As CoreWebView2ContentLoadingEventArgs)
        Later(Sub() RaiseEvent ContentLoading(Me))
    End Sub

    Private Sub Core_DOMContentLoaded(sender As Object, e As CoreWebView2DOMContentLoadedEventArgs)
        Later(Sub() RaiseEvent DOMContentLoaded(Me))
    End Sub

    ''' <summary>
    ''' A page asks for a new window. A handler may give a view to show it in (which may be the
    ''' asking view itself); once any handler is attached the engine opens no window of its own.
    ''' </summary>
    Private Sub Core_NewWindowRequested(sender As Object, e As CoreWebView2NewWindowRequestedEventArgs)
        If NewWindowRequestedEvent Is Nothing Then Return
        Dim Deferral = e.GetDeferral
        Dim Url = e.Uri
        Later(Sub()
                  Dim NewView As DOMView = Nothing
                  RaiseEvent NewWindowRequested(Me, Url, NewView)
                  e.Handled = True
                  Deferral.Complete()
                  If NewView IsNot Nothing Then NewView.Navigate(Url)
              End Sub)
    End Sub

    Private Sub Core_ContextMenuRequested(sender As Object, e As CoreWebView2ContextMenuRequestedEventArgs)
        Dim Deferral = e.GetDeferral
        Dim Args As New ContextMenuArgs With {.Target = e.ContextMenuTarget}
        Later(Sub()
                  RaiseEvent ContextMenuRequested(Me, Args)
                  e.Handled = Args.Handled
                  Deferral.Complete()
              End Sub)
    End Sub

    Private Async Sub Core_FaviconChanged(sender As Object, e As Object)
        Try
            Using Stream = Await Core.GetFaviconAsync(CoreWebView2FaviconImageFormat.Png)
                If Stream Is Nothing OrElse Stream.Length = 0 Then
                    _FavIcon = Nothing
                Else
                    Dim Bytes As New MemoryStream
                    Stream.CopyTo(Bytes)
                    _FavIcon = Image.FromStream(New MemoryStream(Bytes.ToArray))
                    ' Kept per host for GetFavicon.
                    If Url.Host > "" Then
                        Directory.CreateDirectory(CoreOptions.FaviconFolder)
                        File.WriteAllBytes(Path.Combine(CoreOptions.FaviconFolder, Url.Host & ".png"), Bytes.ToArray)
                    End If
                End If
            End Using
        Catch ex As Exception
            _FavIcon = Nothing
        End Try
        RaiseEvent FaviconChanged(Me, _FavIcon)
    End Sub

    Private Sub Core_WebResourceRequested(sender As Object, e As CoreWebView2WebResourceRequestedEventArgs)
        If Not Allowed(e.ResourceContext) Then
            e.Response = Core.Environment.CreateWebResourceResponse(Nothing, 403, "Blocked", "")
        End If
    End Sub

    '---------------
    ' Script
    '---------------

    ''' <summary>
    ''' Runs Script in the page and gives its result as text (a string result unquoted), or
    ''' Nothing when the engine gives no answer.
    ''' </summary>
    Public Function Execute(Script As String) As String
        Dim Result = RunScript(Script)
        If Result Is Nothing OrElse Result = "null" Then Return Nothing
        If Result.StartsWith("""") Then Return CStr(Serializer.DeserializeObject(Result))
        Return Result
    End Function

    ''' <summary>
    ''' Starts Script in the page without waiting; the task gives its result as JSON.
    ''' </summary>
    Public Function ExecuteAsync(Script As String) As Task(Of String)
        Flush()
        Return Send(Script)
    End Function

    Private Function Send(Script As String) As Task(Of String)
        EngineReady()
        Dim Result As Task(Of String)
        Try
            Result = WebView.ExecuteScriptAsync(Script)
        Catch ex As Exception
            Dim Failed As New TaskCompletionSource(Of String)
            Failed.SetException(ex)
            Result = Failed.Task
        End Try
        ' Nobody waits for a failed script sent on its own; its error is taken here.
        Result.ContinueWith(Function(t) t.Exception, TaskContinuationOptions.OnlyOnFaulted)
        Return Result
    End Function

    ''' <summary>
    ''' Runs Script and waits for the engine's JSON answer; Nothing when none comes.
    ''' </summary>
    Private Function RunScript(Script As String) As String
        Flush()
        Dim Result = Send(Script)
        If WaitFor(Function() Result.IsCompleted, ScriptTimeout) AndAlso Result.Status = TaskStatus.RanToCompletion Then
            Return Result.Result
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The value Script gives, as the JSON reader makes it (String, Boolean, Integer, Decimal,
    ''' Object() or Dictionary), or Nothing.
    ''' </summary>
    Friend Function Evaluate(Script As String) As Object
        Dim Result = RunScript(Script)
        If Result Is Nothing Then Return Nothing
        Try
            Return Serializer.DeserializeObject(Result)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs Script that changes the page and gives nothing back; held while a batch is open.
    ''' </summary>
    Friend Sub Post(Script As String)
        If Batch IsNot Nothing Then
            Batch.Append(Script).Append(";"c)
        Else
            Send(Script)
        End If
    End Sub

    Friend Sub BeginBatch()
        If Batch IsNot Nothing Then Return
        Batch = New StringBuilder
        Post("__dvHold(true)")
    End Sub

    Friend Sub EndBatch()
        If Batch Is Nothing Then Return
        Post("__dvHold(false)")
        Dim Script = Batch.ToString
        Batch = Nothing
        Send(Script)
    End Sub

    ''' <summary>
    ''' Sends what the open batch holds, so that a read sees it; the batch stays open.
    ''' </summary>
    Private Sub Flush()
        If Batch Is Nothing OrElse Batch.Length = 0 Then Return
        Dim Script = Batch.ToString
        Batch.Clear()
        Send(Script)
    End Sub

    ''' <summary>
    ''' The node Expression gives in the page, as the type standing for its tag where that is a T.
    ''' </summary>
    Friend Function NodeOf(Of T As DVNode)(Expression As String) As T
        Return Wrap(Of T)(Evaluate($"__dvKeep({Expression})"))
    End Function

    Friend Function NodesOf(Of T As DVNode)(Expression As String) As DVHtmlElementCollection(Of T)
        Return NodesOf(Of T, DVHtmlElementCollection(Of T))(Expression)
    End Function

    ''' <summary>
    ''' The nodes of the list or array Expression gives in the page, in a collection of type L.
    ''' </summary>
    Friend Function NodesOf(Of T As DVNode, L As {DVHtmlElementCollection(Of T), New})(Expression As String) As L
        Dim List As New L
        Dim Items = TryCast(Evaluate($"__dvList({Expression})"), Object())
        If Items IsNot Nothing Then
            For Each Item In Items
                Dim Node = Wrap(Of T)(Item)
                If Node IsNot Nothing Then List.Add(Node)
            Next
        End If
        Return List
    End Function

    ''' <summary>
    ''' A node from the page's answer [index, tag name], or Nothing.
    ''' </summary>
    Private Function Wrap(Of T As DVNode)(Kept As Object) As T
        Dim Pair = TryCast(Kept, Object())
        If Pair Is Nothing OrElse Pair.Length < 2 Then Return Nothing
        Dim Ref = $"__dvNode({CInt(Pair(0))})"
        Dim Kind = DVNode.KindOf(CStr(Pair(1)))
        If Not GetType(T).IsAssignableFrom(Kind) Then Kind = GetType(T)
        Return DirectCast(DVNode.Make(Kind, Me, Ref), T)
    End Function

    Private Shared ReadOnly Serializer As New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}

    Friend Shared Function Json(Value As Object) As String
        Return Serializer.Serialize(Value)
    End Function

    ''' <summary>
    ''' Fetches Url from inside the page, with its cookies, and gives the response text; Nothing
    ''' when no answer comes within Timeout milliseconds. Headers are "Name:Value" lines.
    ''' </summary>
    Public Function FetchText(Url As String, Optional Method As String = "GET", Optional Headers() As String = Nothing, Optional Body As String = "", Optional Timeout As Integer = 5000) As String
        If Not EngineReady() Then Return Nothing
        FetchId += 1
        Dim Id = FetchId
        Dim Head As New Dictionary(Of String, String)
        For Each Line In If(Headers, {})
            Dim Colon = Line.IndexOf(":"c)
            If Colon > 0 Then Head(Line.Substring(0, Colon).Trim) = Line.Substring(Colon + 1).Trim
        Next
        Dim Options As New Dictionary(Of String, Object) From {{"method", Method}, {"headers", Head}, {"credentials", "include"}}
        If Method <> "GET" AndAlso Method <> "HEAD" Then Options("body") = Body
        Post($"__dvFetch({Id},{Json(Url)},{Json(Options)})")
        WaitFor(Function() Fetched.ContainsKey(Id), Timeout)
        Dim Text As String = Nothing
        Fetched.TryGetValue(Id, Text)
        Fetched.Remove(Id)
        Return Text
    End Function

    '---------------
    ' Page messages
    '---------------

    ''' <summary>
    ''' Messages of the page script: DOM events, content changes, fetch answers and logins.
    ''' </summary>
    Private Sub Core_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        Dim Message = TryCast(Serializer.DeserializeObject(e.WebMessageAsJson), Dictionary(Of String, Object))
        If Message Is Nothing Then Return
        Select Case CStr(Message("kind"))
            Case "event"
                Dim Args As New DVAfterEventArgs(CStr(Message("type")), Wrap(Of DVHTMLElement)(Message("target")),
                                                 CType(CInt(Message("keyCode")), Keys), CBool(Message("ctrlKey")),
                                                 CBool(Message("shiftKey")), CBool(Message("altKey")))
                Later(Sub() RaiseEvent DOMEvent(_Window, Args))
            Case "update"
                If Monitoring Then Later(Sub() RaiseEvent ContentUpdated(Me))
            Case "fetch"
                Fetched(CInt(Message("id"))) = CStr(Message("text"))
            Case "login"
                If AutoFillEnabled Then SaveLogin(CStr(Message("domain")), CStr(Message("user")), CStr(Message("pass")))
            Case "loginfocus"
                If AutoFillEnabled Then
                    Dim Field = Wrap(Of DVHTMLElement)(Message("target"))
                    Dim Domain = CStr(Message("domain"))
                    Later(Sub() ShowLogins(Domain, Field))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Raises ContentUpdated when the page's content changes, until StopMonitor.
    ''' </summary>
    Public Sub StartMonitor()
        Monitoring = True
        Post("__dvMonitor(true)")
    End Sub

    Public Sub StopMonitor()
        Monitoring = False
        Post("__dvMonitor(false)")
    End Sub

    '---------------
    ' Autofill
    '---------------

    ''' <summary>
    ''' A login sent from a page: a new user of the domain is added, a changed password replaces
    ''' the old one, and an unchanged one is left alone.
    ''' </summary>
    Friend Sub SaveLogin(Domain As String, User As String, Pass As String)
        Dim Item = AutoFillList.FirstOrDefault(Function(i) i.Domain = Domain AndAlso i.UserValue = User)
        If Item Is Nothing Then
            Item = New AutoFillItem With {.Domain = Domain, .UserValue = User, .PassValue = Helpers.Encrypt(Pass)}
            AutoFillList.Add(Item)
            RaiseEvent AutoListChanged(Item, AutoFillChangedType.Added)
        ElseIf Helpers.Decrypt(Item.PassValue) <> Pass Then
            Item.PassValue = Helpers.Encrypt(Pass)
            RaiseEvent AutoListChanged(Item, AutoFillChangedType.Changed)
        End If
    End Sub

    ''' <summary>
    ''' Offers the saved logins of the domain under the cursor when a login field is entered; the
    ''' last item, AutoFillEditText, asks for the list to be edited.
    ''' </summary>
    Private Sub ShowLogins(Domain As String, Field As DVHTMLElement)
        Dim Logins = AutoFillList.Where(Function(i) i.Domain = Domain).ToList
        If Logins.Count = 0 OrElse Field Is Nothing Then Return
        Dim Menu As New ContextMenuStrip
        For Each Login In Logins
            Dim Item = Login
            Menu.Items.Add(Item.UserValue, Nothing,
                           Sub() Post($"__dvFill({Field.Ref},{Json(Item.UserValue)},{Json(Helpers.Decrypt(Item.PassValue))})"))
        Next
        If AutoFillEditText > "" Then
            Menu.Items.Add(New ToolStripSeparator)
            Menu.Items.Add(AutoFillEditText, Nothing, Sub() RaiseEvent AutoListEditRequested(Me))
        End If
        AddHandler Menu.Closed, Sub() Menu.BeginInvoke(Sub() Menu.Dispose())
        Menu.Show(Cursor.Position)
    End Sub

    '---------------
    ' Commands
    '---------------

    Public Sub EditCopy()
        Dim Text = Execute("window.getSelection().toString()")
        If Text > "" Then Clipboard.SetText(Text)
    End Sub

    Public Sub EditCut()
        EditCopy()
        Post("document.execCommand('delete')")
    End Sub

    Public Sub EditPaste()
        If Clipboard.ContainsText Then Post($"document.execCommand('insertText',false,{Json(Clipboard.GetText)})")
    End Sub

    Public Sub EditSelectAll()
        Post("document.execCommand('selectAll')")
    End Sub

    Public Sub OpenDevTools()
        Core?.OpenDevToolsWindow()
    End Sub

    ''' <summary>
    ''' Opens the engine's find bar (runtimes older than the Find interface have none).
    ''' </summary>
    Public Sub ShowFind()
        If Core Is Nothing Then Return
        Try
            Core.Find.StartAsync(Core.Environment.CreateFindOptions)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ShowPrint()
        Core?.ShowPrintUI()
    End Sub

    Public Sub ShowDownload()
        Core?.OpenDefaultDownloadDialog()
    End Sub

    Public Sub DeleteAllCookies()
        If EngineReady() Then Core.CookieManager.DeleteAllCookies()
    End Sub

    Public Sub ClearBrowserCache()
        If EngineReady() Then
            Dim Clearing = Core.Profile.ClearBrowsingDataAsync(CoreWebView2BrowsingDataKinds.DiskCache)
            WaitFor(Function() Clearing.IsCompleted, ScriptTimeout)
        End If
    End Sub

    '---------------
    ' Page script
    '---------------

    ''' <summary>
    ''' Put into every document: keeps the nodes the program holds (__dvNode(i)), reports DOM
    ''' events, content changes, fetch answers and logins, and fills logins in.
    ''' </summary>
    Private Const PageScript As String = "(function () {
    if (window.__dvNode) return;
    var kept = [], observer = null, timer = 0, held = false;
    function post(m) { if (window.chrome && chrome.webview) chrome.webview.postMessage(m); }
    window.__dvNode = function (i) { return kept[i]; };
    window.__dvKeep = function (n) {
        if (n == null) return null;
        var i = kept.indexOf(n);
        if (i < 0) i = kept.push(n) - 1;
        return [i, n.nodeType == 1 ? n.tagName.toUpperCase() : ''];
    };
    window.__dvList = function (l) { return Array.prototype.map.call(l || [], function (n) { return __dvKeep(n); }); };
    window.__dvSnapshot = function (r) { var a = []; for (var i = 0; i < r.snapshotLength; i++) a.push(r.snapshotItem(i)); return a; };
    window.__dvMonitor = function (on) {
        if (observer) { observer.disconnect(); observer = null; }
        if (!on) return;
        observer = new MutationObserver(function () {
            if (held) return;
            clearTimeout(timer);
            timer = setTimeout(function () { post({ kind: 'update' }); }, 250);
        });
        observer.observe(document, { childList: true, subtree: true, characterData: true });
    };
    window.__dvHold = function (on) { held = on; if (!on && observer) observer.takeRecords(); };
    window.__dvFetch = function (id, url, options) {
        fetch(url, options).then(function (r) { return r.text(); })
            .then(function (t) { post({ kind: 'fetch', id: id, text: t }); }, function () { post({ kind: 'fetch', id: id, text: null }); });
    };
    function fields(f) {
        var pass = f ? f.querySelector('input[type=password]') : null, user = null;
        if (pass) f.querySelectorAll('input[type=text],input[type=email],input:not([type])').forEach(function (i) {
            if (i.compareDocumentPosition(pass) & 4) user = i;
        });
        return { user: user, pass: pass };
    }
    window.__dvFill = function (t, u, p) {
        var f = fields(t.form || document);
        [[f.user, u], [f.pass, p]].forEach(function (x) {
            if (!x[0]) return;
            x[0].value = x[1];
            x[0].dispatchEvent(new Event('input', { bubbles: true }));
            x[0].dispatchEvent(new Event('change', { bubbles: true }));
        });
    };
    function login(f) {
        var l = fields(f);
        if (l.pass && l.pass.value) post({ kind: 'login', domain: location.origin, user: l.user ? l.user.value : '', pass: l.pass.value });
    }
    ['click', 'keydown', 'change'].forEach(function (type) {
        document.addEventListener(type, function (e) {
            post({ kind: 'event', type: e.type, target: __dvKeep(e.target), keyCode: e.keyCode || 0, ctrlKey: !!e.ctrlKey, shiftKey: !!e.shiftKey, altKey: !!e.altKey });
            var t = e.target;
            if (type == 'click' && t.form && (t.type == 'submit' || t.tagName == 'BUTTON')) login(t.form);
        }, true);
    });
    document.addEventListener('submit', function (e) { login(e.target); }, true);
    document.addEventListener('focusin', function (e) {
        var t = e.target;
        if (t.tagName == 'INPUT' && fields(t.form).pass) post({ kind: 'loginfocus', domain: location.origin, target: __dvKeep(t) });
    }, true);
})();"

End Class
