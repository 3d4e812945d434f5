Imports System.Text
Imports System.Threading
Imports CefSharp
Imports CefSharp.DevTools
Imports CefSharp.WinForms

''' <summary>
''' The control that holds the browser. It runs scripts in the page, keeps the page's windows and
''' frames (each a CSWindow with its document), and raises the document and frame events on the UI
''' thread, whatever thread the browser reports on. Its window is created on the first Navigate, so
''' a DOMBase that is never shown still loads pages.
''' </summary>
Public Class DOMBase
    Inherits UserControl

    Private WithEvents _Browser As ChromiumWebBrowser
    Friend ReadOnly DOMHost As CSDOMHost
    Private ReadOnly Windows As New Dictionary(Of Long, CSWindow)
    Private TopWindow As CSWindow
    Private ReadOnly Fetches As New Dictionary(Of String, ResourceHandler)
    Private ReadOnly Filter As New ResourceFilter
    Private DevToolsForm As DevToolsFrm
    Private _Address As String = ""
    Private _DocumentTitle As String = ""
    Private _StatusText As String = ""

    Public Event DocumentLoading(sender As DOMBase, e As WindowLoadingArgs)
    Public Event DocumentComplete(sender As DOMBase, e As WindowLoadingArgs)
    Public Event FrameLoading(sender As DOMBase, e As WindowLoadingArgs)
    Public Event FrameComplete(sender As DOMBase, e As WindowLoadingArgs)
    Public Event DOMContentLoaded(sender As DOMBase)
    Public Event DocumentUpdated(sender As DOMBase)
    Public Event JavascriptMessage(sender As DOMBase, ByRef e As JavascriptMessageArgs)
    Public Event BeforeNavigate(sender As DOMBase, e As RequestArgs, ByRef Cancel As Boolean)
    Public Event ResourceRequested(Request As RequestArgs, ByRef Cancel As Boolean)
    Public Event BrowserClose(sender As DOMBase, Reason As BrowserCloseReason)

    ''' <summary>With False, scripts the page loads are refused.</summary>
    Public Property ScriptEnabled As Boolean = True
    ''' <summary>With False, images are refused.</summary>
    Public Property ImagesEnabled As Boolean = True
    ''' <summary>With False, the documents of frames are refused.</summary>
    Public Property FramesEnabled As Boolean = True

    Public Sub New()
        _Browser = New ChromiumWebBrowser("") With {.Dock = DockStyle.Fill}
        _Browser.RequestHandler = Locals.RequestHandler
        _Browser.LifeSpanHandler = Locals.LifeSpanHandler
        _Browser.MenuHandler = Locals.MenuHandler
        _Browser.DownloadHandler = New DownloadHandler
        _Browser.JsDialogHandler = New JsDialogHandler
        Controls.Add(_Browser)
        DOMHost = New CSDOMHost(Me)
    End Sub

#Region "Page"
    Public ReadOnly Property Browser As ChromiumWebBrowser
        Get
            Return _Browser
        End Get
    End Property

    ''' <summary>The address shown, with a PDF viewer address given as the document's own.</summary>
    Public ReadOnly Property Address As String
        Get
            Return _Address
        End Get
    End Property

    ''' <summary>The address as a Uri, or Nothing before the first page.</summary>
    Public ReadOnly Property Url As Uri
        Get
            Dim Result As Uri = Nothing
            Uri.TryCreate(_Address, UriKind.Absolute, Result)
            Return Result
        End Get
    End Property

    Public ReadOnly Property DocumentTitle As String
        Get
            Return _DocumentTitle
        End Get
    End Property

    ''' <summary>The browser's status line, e.g. the address of the link under the pointer.</summary>
    Public ReadOnly Property StatusText As String
        Get
            Return _StatusText
        End Get
    End Property

    ''' <summary>The document of the top window.</summary>
    Public ReadOnly Property document As CSDocument
        Get
            Return TopWindow?.document
        End Get
    End Property

    Public ReadOnly Property DevTools As DevToolsClient
        Get
            Return _Browser.GetDevToolsClient()
        End Get
    End Property

    ''' <summary>True once the browser can take scripts.</summary>
    Public ReadOnly Property CanExecuteScript As Boolean
        Get
            Return IsAvailable(_Browser) AndAlso _Browser.IsBrowserInitialized
        End Get
    End Property

    Public Overridable Sub Navigate(Url As String)
        _Browser.Load(Url)
        If Not IsHandleCreated And Not IsDevEnv Then CreateControl()
    End Sub

    ''' <summary>Navigates and waits, handling messages, until the document is complete; False after TimeOut ms.</summary>
    Public Function NavigateWait(Url As String, Optional TimeOut As Integer = 30000) As Boolean
        Dim Wait As New WaitEvent With {.TimeOut = TimeOut}
        Dim Done As DocumentCompleteEventHandler = Sub(sender, e) Wait.Continue()
        AddHandler DocumentComplete, Done
        Try
            Navigate(Url)
            Return Wait.Wait()
        Finally
            RemoveHandler DocumentComplete, Done
        End Try
    End Function

    Public Overridable Sub ShowDevTools()
        If NeedsNew(DevToolsForm) Then
            DevToolsForm = New DevToolsFrm
            AddHandler DevToolsForm.FormClosed, Sub(sender, e) _Browser.GetBrowser().GetHost().CloseDevTools()
        End If
        DevToolsForm.Show()
        Dim Info As New WindowInfo
        Info.SetAsChild(DevToolsForm.Handle)
        _Browser.GetBrowser().GetHost().ShowDevTools(Info)
    End Sub

    Public Sub ClearBrowserCookies()
        Utilities.ClearAllCookies()
    End Sub

    Public Sub ClearBrowserCache()
        DevTools.ExecuteDevToolsMethodAsync("Network.clearBrowserCache")
    End Sub

    ''' <summary>Until ApplyDocumentLayout, changes made through the wrappers are kept and then sent as one script.</summary>
    Public Sub DeferDocumentLayout()
        DOMHost.DeferLayout()
    End Sub

    Public Sub ApplyDocumentLayout()
        DOMHost.ApplyLayout()
    End Sub

    ''' <summary>
    ''' Fetches Url from the page, with its cookies, as Method with Headers ("Name: Value") and Data
    ''' as the body; the request is rewritten on its way out by a ResourceHandler. "" when it fails
    ''' or takes longer than TimeOut ms.
    ''' </summary>
    Public Function FetchText(Url As String, Optional Method As String = "GET", Optional Headers As String() = Nothing, Optional Data As String = "", Optional TimeOut As Integer = 5000) As String
        Dim Handler As New ResourceHandler With {.Method = Method, .Headers = If(Headers, {}), .Bytes = Encoding.UTF8.GetBytes(If(Data, "")), .Creds = True}
        SyncLock Fetches
            Fetches(Url) = Handler
        End SyncLock
        Try
            Dim Response = New WaitTask(Me) With {.TimeOut = TimeOut}.Wait(EvaluateAsync($"fetch({ToJson(Url)},{{credentials:'include'}}).then(r=>r.text())"))
            Return If(Response.Success, CStr(Response.Result), "")
        Finally
            SyncLock Fetches
                Fetches.Remove(Url)
            End SyncLock
        End Try
    End Function
#End Region

#Region "Scripts"
    ''' <summary>The value of Script, waiting up to 5 s; Nothing when it fails.</summary>
    Public Function Evaluate(Script As String) As Object
        Dim Response = Utilities.Await(EvaluateAsync(Script))
        Return If(Response.Success, Response.Result, Nothing)
    End Function

    ''' <summary>The value of the function Script called with Args.</summary>
    Public Function Evaluate(Script As String, ParamArray Args As Object()) As Object
        Return Evaluate(ScriptCall(Script, Args))
    End Function

    Public Function EvaluateAsync(Script As String) As Task(Of JavascriptResponse)
        If Not CanExecuteScript Then Return Task.FromResult(New JavascriptResponse With {.Success = False, .Message = "The browser cannot run scripts yet."})
        Interlocked.Increment(ScriptsPending)
        Return _Browser.EvaluateScriptAsync(Script).ContinueWith(
            Function(T)
                Interlocked.Decrement(ScriptsPending)
                If T.Status = TaskStatus.RanToCompletion Then Return T.Result
                Return New JavascriptResponse With {.Success = False, .Message = T.Exception?.GetBaseException.Message}
            End Function)
    End Function

    Public Function EvaluateAsync(Script As String, ParamArray Args As Object()) As Task(Of JavascriptResponse)
        Return EvaluateAsync(ScriptCall(Script, Args))
    End Function

    ''' <summary>Runs Script without waiting for it.</summary>
    Public Sub ExecuteAsync(Script As String)
        EvaluateAsync(Script)
    End Sub

    Public Sub ExecuteAsync(Script As String, ParamArray Args As Object())
        EvaluateAsync(ScriptCall(Script, Args))
    End Sub

    ''' <summary>A call of the function Script with Args as JSON, e.g. (function(a){…})("x").</summary>
    Private Shared Function ScriptCall(Script As String, Args As Object()) As String
        Return $"({Script})({String.Join(",", Args.Select(Function(A) ToJson(A)))})"
    End Function

    Friend Sub LogEvent(Message As String)
        Console.WriteLine($"{Name}: {Message}")
    End Sub
#End Region

#Region "UI thread"
    ''' <summary>Runs Action on the UI thread and waits for it; nothing happens once the control is gone.</summary>
    Friend Sub TryInvoke(Action As Action)
        If Not IsAvailable(Me) Then Return
        Try
            If InvokeRequired Then Invoke(Action) Else Action()
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ''' <summary>Queues Action for the UI thread.</summary>
    Friend Sub TryBeginInvoke(Action As Action)
        If Not IsAvailable(Me) Then Return
        Try
            BeginInvoke(Action)
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        End Try
    End Sub
#End Region

#Region "Windows and frames"
    ''' <summary>
    ''' Keeps a window for FrameId below the window of ParentId; ParentId 0 starts a new page with
    ''' FrameId as its top window. False when the parent is not known, e.g. a frame of a page
    ''' already left.
    ''' </summary>
    Friend Function AddFrame(FrameId As Long, ParentId As Long) As Boolean
        SyncLock Windows
            If ParentId = 0 Then
                Windows.Clear()
                TopWindow = New CSWindow(Me, Nothing, FrameId)
                Windows.Add(FrameId, TopWindow)
                Return True
            End If
            If Windows.ContainsKey(FrameId) Then Return True
            Dim Parent As CSWindow = Nothing
            If Not Windows.TryGetValue(ParentId, Parent) Then Return False
            Dim Frame As New CSWindow(Me, Parent, FrameId)
            Parent._frames(FrameId) = Frame
            Windows.Add(FrameId, Frame)
            Return True
        End SyncLock
    End Function

    Private Function FindWindow(FrameId As Long) As CSWindow
        SyncLock Windows
            Dim Result As CSWindow = Nothing
            Windows.TryGetValue(FrameId, Result)
            Return Result
        End SyncLock
    End Function

    Friend Sub RaiseDocumentLoadingOnMain(FrameId As Long, e As WindowLoadingArgs)
        e.Window = FindWindow(FrameId)
        TryBeginInvoke(Sub() OnDocumentLoading(e))
    End Sub

    Friend Sub RaiseDocumentCompleteOnMain(e As WindowLoadingArgs)
        e.Window = TopWindow
        TryBeginInvoke(Sub() OnDocumentComplete(e))
    End Sub

    Friend Sub RaiseFrameLoadingOnMain(FrameId As Long, ParentId As Long, e As WindowLoadingArgs)
        e.Window = FindWindow(FrameId)
        TryBeginInvoke(Sub() RaiseEvent FrameLoading(Me, e))
    End Sub

    Friend Sub RaiseFrameCompleteOnMain(FrameId As Long, ParentId As Long, e As WindowLoadingArgs)
        e.Window = FindWindow(FrameId)
        TryBeginInvoke(Sub() RaiseEvent FrameComplete(Me, e))
    End Sub

    Friend Sub RaiseBrowserCloseOnMain(Reason As BrowserCloseReason)
        TryBeginInvoke(Sub() RaiseEvent BrowserClose(Me, Reason))
    End Sub

    ''' <summary>An event the page script reports, by name, with its data.</summary>
    Friend Sub RaiseDOMEventOnMain(Name As String, Data As Object)
        TryBeginInvoke(Sub() OnDOMEvent(Name, Data))
    End Sub
#End Region

#Region "Events on the UI thread"
    Protected Friend Overridable Sub OnDocumentLoading(e As WindowLoadingArgs)
        RaiseEvent DocumentLoading(Me, e)
    End Sub

    Protected Friend Overridable Sub OnDocumentComplete(e As WindowLoadingArgs)
        RaiseEvent DocumentComplete(Me, e)
    End Sub

    ''' <summary>message (from sendMessage), contentloaded and updated (from the document monitor).</summary>
    Protected Friend Overridable Sub OnDOMEvent(Name As String, Data As Object)
        Select Case Name.ToLowerInvariant
            Case "message"
                Dim Args As New JavascriptMessageArgs With {.Message = Data}
                RaiseEvent JavascriptMessage(Me, Args)
            Case "contentloaded"
                RaiseEvent DOMContentLoaded(Me)
            Case "updated"
                RaiseEvent DocumentUpdated(Me)
        End Select
    End Sub

    Protected Friend Overridable Sub OnAddressChanged()
    End Sub

    Protected Friend Overridable Sub OnTitleChanged()
    End Sub

    Protected Friend Overridable Sub OnLoadingStateChanged(IsLoading As Boolean)
    End Sub

    Private Sub Browser_AddressChanged(sender As Object, e As AddressChangedEventArgs) Handles _Browser.AddressChanged
        TryBeginInvoke(Sub()
                           _Address = PDFAmendedUrl(e.Address)
                           OnAddressChanged()
                       End Sub)
    End Sub

    Private Sub Browser_TitleChanged(sender As Object, e As TitleChangedEventArgs) Handles _Browser.TitleChanged
        TryBeginInvoke(Sub()
                           _DocumentTitle = e.Title
                           OnTitleChanged()
                       End Sub)
    End Sub

    Private Sub Browser_LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs) Handles _Browser.LoadingStateChanged
        TryBeginInvoke(Sub() OnLoadingStateChanged(e.IsLoading))
    End Sub

    Private Sub Browser_StatusMessage(sender As Object, e As StatusMessageEventArgs) Handles _Browser.StatusMessage
        TryBeginInvoke(Sub() _StatusText = e.Value)
    End Sub
#End Region

#Region "Requests"
    ''' <summary>Raises BeforeNavigate on the UI thread; True cancels the navigation.</summary>
    Friend Function OnBeforeBrowse(Request As IRequest) As Boolean
        Dim Args = RequestArgsOf(Request)
        Dim Cancel = False
        TryInvoke(Sub() RaiseEvent BeforeNavigate(Me, Args, Cancel))
        Return Cancel
    End Function

    ''' <summary>The handler of one request: a pending FetchText rewrite, else the resource filter.</summary>
    Friend Function GetResourceHandler(Request As IRequest) As IResourceRequestHandler
        SyncLock Fetches
            Dim Handler As ResourceHandler = Nothing
            If Fetches.TryGetValue(Request.Url, Handler) Then
                Fetches.Remove(Request.Url)
                Return Handler
            End If
        End SyncLock
        Return Filter
    End Function

    ''' <summary>Raises ResourceRequested, then refuses scripts, images and frames that are off; True cancels.</summary>
    Friend Function OnResourceRequested(Request As IRequest) As Boolean
        Dim Args = RequestArgsOf(Request)
        Dim Cancel = False
        TryInvoke(Sub() RaiseEvent ResourceRequested(Args, Cancel))
        If Not Cancel Then
            Select Case Request.ResourceType
                Case CefSharp.ResourceType.Script : Cancel = Not ScriptEnabled
                Case CefSharp.ResourceType.Image : Cancel = Not ImagesEnabled
                Case CefSharp.ResourceType.SubFrame : Cancel = Not FramesEnabled
            End Select
        End If
        Return Cancel
    End Function

    Private Shared Function RequestArgsOf(Request As IRequest) As RequestArgs
        Return New RequestArgs With {
            .Url = Request.Url,
            .Method = Request.Method,
            .RequestFlags = CType(Request.Flags, Enums.UrlRequestFlags),
            .ResourceType = ResourceTypeOf(Request.ResourceType)}
    End Function

    Private Shared Function ResourceTypeOf(Type As CefSharp.ResourceType) As Enums.ResourceType
        Select Case Type
            Case CefSharp.ResourceType.MainFrame, CefSharp.ResourceType.SubFrame : Return Enums.ResourceType.Document
            Case CefSharp.ResourceType.Stylesheet : Return Enums.ResourceType.Stylesheet
            Case CefSharp.ResourceType.Image, CefSharp.ResourceType.Favicon : Return Enums.ResourceType.Image
            Case CefSharp.ResourceType.Media : Return Enums.ResourceType.Media
            Case CefSharp.ResourceType.FontResource : Return Enums.ResourceType.Font
            Case CefSharp.ResourceType.Script : Return Enums.ResourceType.Script
            Case CefSharp.ResourceType.Xhr : Return Enums.ResourceType.XHR
            Case CefSharp.ResourceType.SubResource, CefSharp.ResourceType.Object, CefSharp.ResourceType.Ping : Return Enums.ResourceType.Other
        End Select
        Return Enums.ResourceType.Unknown
    End Function
#End Region

End Class
