' Stand-in for CefSharp's browser (namespaces CefSharp and CefSharp.WinForms): ChromiumWebBrowser is
' a plain WinForms control with no Chromium behind it. It becomes initialized when its window is
' created, keeps the address, title and back/forward history, and for every load it asks the
' request handlers first and then raises AddressChanged, LoadingStateChanged, FrameLoadStart,
' TitleChanged, FrameLoadEnd (status 200) and LoadingStateChanged on a worker thread, as Chromium
' does. Nothing is fetched or drawn, the title is the address, and there is one frame, the main
' frame.
' No script runs either: what the page would answer to a script (EvaluateScriptAsync), an editing
' or find command, or a DevTools method comes from the Renderer function, a member of this
' stand-in only (Nothing answers undefined). JavascriptObjectRepository.Invoke is the page calling
' a bound object, which Chromium would do from script.

Imports System.Reflection
Imports System.Threading
Imports CefSharp.WinForms

''' <summary>A browser control.</summary>
Public Interface IWebBrowser
End Interface

''' <summary>One browser instance with its history and frames.</summary>
Public Interface IBrowser
    ReadOnly Property MainFrame As IFrame
    ReadOnly Property FocusedFrame As IFrame
    ReadOnly Property CanGoBack As Boolean
    ReadOnly Property CanGoForward As Boolean
    ReadOnly Property IsLoading As Boolean
    ReadOnly Property IsDisposed As Boolean
    Sub GoBack()
    Sub GoForward()
    Sub Reload(Optional IgnoreCache As Boolean = False)
    Sub StopLoad()
    Function GetHost() As IBrowserHost
End Interface

''' <summary>The browser's host side: tools, find, zoom, spelling and history.</summary>
Public Interface IBrowserHost
    ReadOnly Property HasDevTools As Boolean
    Sub ShowDevTools(Optional WindowInfo As IWindowInfo = Nothing, Optional InspectElementAtX As Integer = 0, Optional InspectElementAtY As Integer = 0)
    Sub CloseDevTools()
    Sub Find(SearchText As String, Forward As Boolean, MatchCase As Boolean, FindNext As Boolean)
    Sub StopFinding(ClearSelection As Boolean)
    Sub AddWordToDictionary(Word As String)
    Sub ReplaceMisspelling(Word As String)
    Sub SetZoomLevel(ZoomLevel As Double)
    Function GetZoomLevelAsync() As Task(Of Double)
    Function GetNavigationEntriesAsync(Optional CurrentOnly As Boolean = False) As Task(Of List(Of NavigationEntry))
End Interface

''' <summary>A frame of a page.</summary>
Public Interface IFrame
    ReadOnly Property Identifier As Long
    ReadOnly Property Name As String
    ReadOnly Property Url As String
    ReadOnly Property IsValid As Boolean
    ReadOnly Property IsMain As Boolean
    ReadOnly Property Parent As IFrame
    Function EvaluateScriptAsync(Script As String, Optional ScriptUrl As String = "about:blank", Optional StartLine As Integer = 1, Optional Timeout As TimeSpan? = Nothing) As Task(Of JavascriptResponse)
    Sub Copy()
    Sub Cut()
    Sub Paste()
    Sub SelectAll()
End Interface

''' <summary>Where a new native window goes.</summary>
Public Interface IWindowInfo
    Sub SetAsChild(ParentHandle As IntPtr)
End Interface

Public Class WindowInfo
    Implements IWindowInfo

    ''' <summary>No native window is made here, so the parent is not kept.</summary>
    Public Sub SetAsChild(ParentHandle As IntPtr) Implements IWindowInfo.SetAsChild
    End Sub
End Class

''' <summary>Settings of a new browser.</summary>
Public Interface IBrowserSettings
End Interface

''' <summary>What a script gave back.</summary>
Public Class JavascriptResponse
    Public Property Success As Boolean
    Public Property Message As String
    Public Property Result As Object
End Class

''' <summary>One history entry.</summary>
Public Class NavigationEntry
    Public Property Url As String
    Public Property Title As String
    Public Property IsCurrent As Boolean
End Class

Public Class BindingOptions
End Class

''' <summary>.NET objects the page can call by name.</summary>
Public Interface IJavascriptObjectRepository
    Function IsBound(Name As String) As Boolean
    Sub Register(Name As String, ObjectToBind As Object, Optional IsAsync As Boolean = True, Optional Options As BindingOptions = Nothing)
    Function Invoke(Name As String, Method As String, ParamArray Args As Object()) As Task(Of Object)
End Interface

Friend Class JavascriptObjectRepository
    Implements IJavascriptObjectRepository

    Private ReadOnly Objects As New Dictionary(Of String, Object)

    Public Function IsBound(Name As String) As Boolean Implements IJavascriptObjectRepository.IsBound
        SyncLock Objects
            Return Objects.ContainsKey(Name)
        End SyncLock
    End Function

    Public Sub Register(Name As String, ObjectToBind As Object, Optional IsAsync As Boolean = True, Optional Options As BindingOptions = Nothing) Implements IJavascriptObjectRepository.Register
        SyncLock Objects
            If Objects.ContainsKey(Name) Then Throw New ArgumentException($"{Name} is already registered.")
            Objects.Add(Name, ObjectToBind)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Stand-in only: the page calling Method of the object bound as Name, as script would. The
    ''' method is found by name whatever its case and runs on a worker thread, as Chromium calls it;
    ''' the task stands for the promise the page gets.
    ''' </summary>
    Public Function Invoke(Name As String, Method As String, ParamArray Args As Object()) As Task(Of Object) Implements IJavascriptObjectRepository.Invoke
        Dim Target As Object
        SyncLock Objects
            If Not Objects.TryGetValue(Name, Target) Then Throw New ArgumentException($"{Name} is not bound.")
        End SyncLock
        Dim Info = Target.GetType.GetMethods(BindingFlags.Public Or BindingFlags.Instance).
            FirstOrDefault(Function(M) String.Equals(M.Name, Method, StringComparison.OrdinalIgnoreCase) And M.GetParameters.Length = Args.Length)
        If Info Is Nothing Then Throw New MissingMethodException(Name, Method)
        Return Task.Run(Function() Info.Invoke(Target, Args))
    End Function
End Class

#Region "Event arguments"
Public Class FrameLoadStartEventArgs
    Inherits EventArgs
    Public ReadOnly Property Frame As IFrame

    Public Sub New(Frame As IFrame)
        Me.Frame = Frame
    End Sub
End Class

Public Class FrameLoadEndEventArgs
    Inherits EventArgs
    Public ReadOnly Property Frame As IFrame
    Public ReadOnly Property HttpStatusCode As Integer

    Public Sub New(Frame As IFrame, HttpStatusCode As Integer)
        Me.Frame = Frame
        Me.HttpStatusCode = HttpStatusCode
    End Sub
End Class

Public Class AddressChangedEventArgs
    Inherits EventArgs
    Public ReadOnly Property Address As String

    Public Sub New(Address As String)
        Me.Address = Address
    End Sub
End Class

Public Class TitleChangedEventArgs
    Inherits EventArgs
    Public ReadOnly Property Title As String

    Public Sub New(Title As String)
        Me.Title = Title
    End Sub
End Class

Public Class LoadingStateChangedEventArgs
    Inherits EventArgs
    Public ReadOnly Property IsLoading As Boolean

    Public Sub New(IsLoading As Boolean)
        Me.IsLoading = IsLoading
    End Sub
End Class

Public Class StatusMessageEventArgs
    Inherits EventArgs
    Public ReadOnly Property Value As String

    Public Sub New(Value As String)
        Me.Value = Value
    End Sub
End Class
#End Region

#Region "Engine"
''' <summary>The main frame: scripts and editing commands go to the owner's Renderer.</summary>
Friend Class FrameCore
    Implements IFrame

    Private Shared LastId As Long
    Private ReadOnly Core As BrowserCore
    Friend _Url As String = ""

    Friend Sub New(Core As BrowserCore)
        Me.Core = Core
        Identifier = Interlocked.Increment(LastId)
    End Sub

    Public ReadOnly Property Identifier As Long Implements IFrame.Identifier
    Public ReadOnly Property Name As String = "" Implements IFrame.Name

    Public ReadOnly Property Url As String Implements IFrame.Url
        Get
            Return _Url
        End Get
    End Property

    Public ReadOnly Property IsValid As Boolean Implements IFrame.IsValid
        Get
            Return Not Core.IsDisposed
        End Get
    End Property

    Public ReadOnly Property IsMain As Boolean = True Implements IFrame.IsMain
    Public ReadOnly Property Parent As IFrame = Nothing Implements IFrame.Parent

    Public Function EvaluateScriptAsync(Script As String, Optional ScriptUrl As String = "about:blank", Optional StartLine As Integer = 1, Optional Timeout As TimeSpan? = Nothing) As Task(Of JavascriptResponse) Implements IFrame.EvaluateScriptAsync
        Return Task.Run(Function() Core.Answer(Script))
    End Function

    Public Sub Copy() Implements IFrame.Copy
        Core.Answer("document.execCommand('copy')")
    End Sub

    Public Sub Cut() Implements IFrame.Cut
        Core.Answer("document.execCommand('cut')")
    End Sub

    Public Sub Paste() Implements IFrame.Paste
        Core.Answer("document.execCommand('paste')")
    End Sub

    Public Sub SelectAll() Implements IFrame.SelectAll
        Core.Answer("document.execCommand('selectAll')")
    End Sub
End Class

''' <summary>History, loading state and host services of one ChromiumWebBrowser.</summary>
Friend Class BrowserCore
    Implements IBrowser, IBrowserHost

    Friend ReadOnly Owner As ChromiumWebBrowser
    Friend ReadOnly Frame As FrameCore
    Private ReadOnly History As New List(Of NavigationEntry)
    Private Index As Integer = -1
    Private Zoom As Double
    Friend Loading As Boolean
    Friend Disposed As Boolean
    Friend DevToolsShown As Boolean

    Friend Enum Move
    [New]
    Back
    Forward
    Reload
    End Enum

    Friend Sub New(Owner As ChromiumWebBrowser)
        Me.Owner = Owner
        Frame = New FrameCore(Me)
    End Sub

    ''' <summary>What the page answers to Script: the owner's Renderer, or undefined without one.</summary>
    Friend Function Answer(Script As String) As JavascriptResponse
        Dim Renderer = Owner.Renderer
        If Renderer Is Nothing Then Return New JavascriptResponse With {.Success = True}
        Try
            Return New JavascriptResponse With {.Success = True, .Result = Renderer(Script)}
        Catch ex As Exception
            Return New JavascriptResponse With {.Success = False, .Message = ex.Message}
        End Try
    End Function

    ''' <summary>
    ''' One load, on a worker thread: the request handlers may cancel it; otherwise the history
    ''' moves and the load events follow in Chromium's order.
    ''' </summary>
    Friend Sub Navigate(Url As String, Kind As Move)
        Dim Target As Integer
        SyncLock History
            Select Case Kind
                Case Move.Back : Target = Index - 1
                Case Move.Forward : Target = Index + 1
                Case Move.Reload : Target = Index
                Case Else : Target = -1
            End Select
            If Kind <> Move.New Then
                If Target < 0 Or Target >= History.Count Then Return
                Url = History(Target).Url
            End If
        End SyncLock

        Dim Request As New Request With {.Url = Url, .Method = "GET", .ResourceType = ResourceType.MainFrame}
        Dim Handler = Owner.RequestHandler
        If Handler IsNot Nothing Then
            If Handler.OnBeforeBrowse(Owner, Me, Frame, Request, False, False) Then Return
            Dim Resource = Handler.GetResourceRequestHandler(Owner, Me, Frame, Request, True, False, "", False)
            If Resource IsNot Nothing AndAlso Resource.OnBeforeResourceLoad(Owner, Me, Frame, Request, New RequestCallback) = CefReturnValue.Cancel Then Return
        End If

        SyncLock History
            If Kind = Move.New Then
                If Index + 1 < History.Count Then History.RemoveRange(Index + 1, History.Count - Index - 1)
                History.Add(New NavigationEntry With {.Url = Url, .Title = Url})
                Index = History.Count - 1
            Else
                Index = Target
            End If
            Loading = True
        End SyncLock

        Owner.OnAddressChanged(New AddressChangedEventArgs(Url))
        Owner.OnLoadingStateChanged(New LoadingStateChangedEventArgs(True))
        Frame._Url = Url
        Owner.OnFrameLoadStart(New FrameLoadStartEventArgs(Frame))
        Owner.OnTitleChanged(New TitleChangedEventArgs(Url))
        Owner.OnFrameLoadEnd(New FrameLoadEndEventArgs(Frame, 200))
        Loading = False
        Owner.OnLoadingStateChanged(New LoadingStateChangedEventArgs(False))
    End Sub

    Public ReadOnly Property MainFrame As IFrame Implements IBrowser.MainFrame
        Get
            Return Frame
        End Get
    End Property

    Public ReadOnly Property FocusedFrame As IFrame Implements IBrowser.FocusedFrame
        Get
            Return Frame
        End Get
    End Property

    Public ReadOnly Property CanGoBack As Boolean Implements IBrowser.CanGoBack
        Get
            SyncLock History
                Return Index > 0
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean Implements IBrowser.CanGoForward
        Get
            SyncLock History
                Return Index + 1 < History.Count
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property IsLoading As Boolean Implements IBrowser.IsLoading
        Get
            Return Loading
        End Get
    End Property

    Public ReadOnly Property IsDisposed As Boolean Implements IBrowser.IsDisposed
        Get
            Return Disposed
        End Get
    End Property

    Public Sub GoBack() Implements IBrowser.GoBack
        Owner.Queue("", Move.Back)
    End Sub

    Public Sub GoForward() Implements IBrowser.GoForward
        Owner.Queue("", Move.Forward)
    End Sub

    Public Sub Reload(Optional IgnoreCache As Boolean = False) Implements IBrowser.Reload
        Owner.Queue("", Move.Reload)
    End Sub

    ''' <summary>Loads finish at once here, so there is only the loading flag to clear.</summary>
    Public Sub StopLoad() Implements IBrowser.StopLoad
        Loading = False
    End Sub

    Public Function GetHost() As IBrowserHost Implements IBrowser.GetHost
        Return Me
    End Function

    Public ReadOnly Property HasDevTools As Boolean Implements IBrowserHost.HasDevTools
        Get
            Return DevToolsShown
        End Get
    End Property

    ''' <summary>Chromium would put its tools window into WindowInfo's parent; here nothing is drawn.</summary>
    Public Sub ShowDevTools(Optional WindowInfo As IWindowInfo = Nothing, Optional InspectElementAtX As Integer = 0, Optional InspectElementAtY As Integer = 0) Implements IBrowserHost.ShowDevTools
        DevToolsShown = True
    End Sub

    Public Sub CloseDevTools() Implements IBrowserHost.CloseDevTools
        DevToolsShown = False
    End Sub

    Public Sub Find(SearchText As String, Forward As Boolean, MatchCase As Boolean, FindNext As Boolean) Implements IBrowserHost.Find
        Answer($"window.find({Json(SearchText)},{Json(MatchCase)},{Json(Not Forward)},true)")
    End Sub

    Public Sub StopFinding(ClearSelection As Boolean) Implements IBrowserHost.StopFinding
        If ClearSelection Then Answer("getSelection().removeAllRanges()")
    End Sub

    ''' <summary>There is no spell checker here to take the word.</summary>
    Public Sub AddWordToDictionary(Word As String) Implements IBrowserHost.AddWordToDictionary
    End Sub

    Public Sub ReplaceMisspelling(Word As String) Implements IBrowserHost.ReplaceMisspelling
        Answer($"document.execCommand('insertText',false,{Json(Word)})")
    End Sub

    Public Sub SetZoomLevel(ZoomLevel As Double) Implements IBrowserHost.SetZoomLevel
        Zoom = ZoomLevel
    End Sub

    Public Function GetZoomLevelAsync() As Task(Of Double) Implements IBrowserHost.GetZoomLevelAsync
        Return Task.FromResult(Zoom)
    End Function

    Public Function GetNavigationEntriesAsync(Optional CurrentOnly As Boolean = False) As Task(Of List(Of NavigationEntry)) Implements IBrowserHost.GetNavigationEntriesAsync
        Dim Entries As New List(Of NavigationEntry)
        SyncLock History
            For n = 0 To History.Count - 1
                If CurrentOnly And n <> Index Then Continue For
                Entries.Add(New NavigationEntry With {.Url = History(n).Url, .Title = History(n).Title, .IsCurrent = n = Index})
            Next
        End SyncLock
        Return Task.FromResult(Entries)
    End Function

    Friend Shared Function Json(Value As Object) As String
        Return New Web.Script.Serialization.JavaScriptSerializer().Serialize(Value)
    End Function
End Class

''' <summary>Lets a held request go on; the stand-in never holds one.</summary>
Friend Class RequestCallback
    Implements IRequestCallback

    Public Sub [Continue](Allow As Boolean) Implements IRequestCallback.Continue
    End Sub

    Public Sub Cancel() Implements IRequestCallback.Cancel
    End Sub
End Class
#End Region

Namespace WinForms

    ''' <summary>The browser control.</summary>
    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IWebBrowser

        Friend ReadOnly Core As BrowserCore
        Private _Address As String
        Private _IsBrowserInitialized As Boolean
        Private _DevTools As DevTools.DevToolsClient
        Private LoadChain As Task = Task.FromResult(0)

        Public Event IsBrowserInitializedChanged As EventHandler
        Public Event AddressChanged As EventHandler(Of AddressChangedEventArgs)
        Public Event TitleChanged As EventHandler(Of TitleChangedEventArgs)
        Public Event LoadingStateChanged As EventHandler(Of LoadingStateChangedEventArgs)
        Public Event FrameLoadStart As EventHandler(Of FrameLoadStartEventArgs)
        Public Event FrameLoadEnd As EventHandler(Of FrameLoadEndEventArgs)
        Public Event StatusMessage As EventHandler(Of StatusMessageEventArgs)

        Public Property RequestHandler As IRequestHandler
        Public Property LifeSpanHandler As ILifeSpanHandler
        Public Property MenuHandler As IContextMenuHandler
        Public Property DownloadHandler As IDownloadHandler
        Public Property JsDialogHandler As IJsDialogHandler
        Public ReadOnly Property JavascriptObjectRepository As IJavascriptObjectRepository = New JavascriptObjectRepository

        ''' <summary>
        ''' Stand-in only: what the page answers to a script, an editing or find command (as the
        ''' equivalent script) or a DevTools method ("Domain.method" and its parameters as JSON).
        ''' Nothing answers undefined; an exception fails the evaluation with its message.
        ''' </summary>
        Public Property Renderer As Func(Of String, Object)

        Public Sub New(Optional Address As String = "about:blank")
            If Not Cef.IsInitialized Then Cef.Initialize(New CefSettings)
            _Address = Address
            Core = New BrowserCore(Me)
        End Sub

        Public ReadOnly Property Address As String
            Get
                Return _Address
            End Get
        End Property

        Public ReadOnly Property IsBrowserInitialized As Boolean
            Get
                Return _IsBrowserInitialized
            End Get
        End Property

        Public ReadOnly Property IsLoading As Boolean
            Get
                Return Core.IsLoading
            End Get
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return Core.CanGoBack
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return Core.CanGoForward
            End Get
        End Property

        ''' <summary>The browser is created with the control's window, and then loads its address.</summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Not _IsBrowserInitialized Then
                _IsBrowserInitialized = True
                RaiseEvent IsBrowserInitializedChanged(Me, EventArgs.Empty)
                ' As Chromium's, the first page starts once the control is created (Created set).
                If _Address > "" Then BeginInvoke(Sub() Queue(_Address, BrowserCore.Move.New))
            End If
        End Sub

        ''' <summary>Before the browser exists the address is kept and loaded when it is created.</summary>
        Public Sub Load(Url As String)
            If _IsBrowserInitialized Then Queue(Url, BrowserCore.Move.New) Else _Address = Url
        End Sub

        ''' <summary>Loads run one after another on a worker thread.</summary>
        Friend Sub Queue(Url As String, Kind As BrowserCore.Move)
            SyncLock Core
                LoadChain = LoadChain.ContinueWith(Sub(T) Core.Navigate(Url, Kind), TaskScheduler.Default)
            End SyncLock
        End Sub

        Public Function GetBrowser() As IBrowser
            Return Core
        End Function

        Public Function EvaluateScriptAsync(Script As String, Optional Timeout As TimeSpan? = Nothing) As Task(Of JavascriptResponse)
            If Not _IsBrowserInitialized Then Throw New Exception("The browser is not yet initialized.")
            Return Core.Frame.EvaluateScriptAsync(Script)
        End Function

        Public Function GetDevToolsClient() As DevTools.DevToolsClient
            If _DevTools Is Nothing Then _DevTools = New DevTools.DevToolsClient(Me)
            Return _DevTools
        End Function

        ''' <summary>Writes the page as a PDF; with nothing drawn here that is one blank A4 page.</summary>
        Public Function PrintToPdfAsync(Path As String) As Task(Of Boolean)
            Return Task.Run(Function()
                                Try
                                    IO.File.WriteAllBytes(Path, BlankPdf())
                                    Return True
                                Catch
                                    Return False
                                End Try
                            End Function)
        End Function

        Private Shared Function BlankPdf() As Byte()
            Dim Objects = {"<< /Type /Catalog /Pages 2 0 R >>",
                           "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                           "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] >>"}
            Dim Pdf As New Global.System.Text.StringBuilder("%PDF-1.4" & vbLf)
            Dim Offsets As New List(Of Integer)
            For n = 0 To Objects.Length - 1
                Offsets.Add(Pdf.Length)
                Pdf.Append($"{n + 1} 0 obj{vbLf}{Objects(n)}{vbLf}endobj{vbLf}")
            Next
            Dim XRef = Pdf.Length
            Pdf.Append($"xref{vbLf}0 {Objects.Length + 1}{vbLf}0000000000 65535 f {vbLf}")
            For Each Offset In Offsets
                Pdf.Append($"{Offset:0000000000} 00000 n {vbLf}")
            Next
            Pdf.Append($"trailer{vbLf}<< /Size {Objects.Length + 1} /Root 1 0 R >>{vbLf}startxref{vbLf}{XRef}{vbLf}%%EOF{vbLf}")
            Return Global.System.Text.Encoding.ASCII.GetBytes(Pdf.ToString)
        End Function

        Friend Sub OnAddressChanged(e As AddressChangedEventArgs)
            _Address = e.Address
            RaiseEvent AddressChanged(Me, e)
        End Sub

        Friend Sub OnTitleChanged(e As TitleChangedEventArgs)
            RaiseEvent TitleChanged(Me, e)
        End Sub

        Friend Sub OnLoadingStateChanged(e As LoadingStateChangedEventArgs)
            RaiseEvent LoadingStateChanged(Me, e)
        End Sub

        Friend Sub OnFrameLoadStart(e As FrameLoadStartEventArgs)
            RaiseEvent FrameLoadStart(Me, e)
        End Sub

        Friend Sub OnFrameLoadEnd(e As FrameLoadEndEventArgs)
            RaiseEvent FrameLoadEnd(Me, e)
        End Sub

        ''' <summary>Closing the browser asks the life-span handler first, as Chromium does.</summary>
        Protected Overrides Sub Dispose(Disposing As Boolean)
            If Disposing And Not Core.Disposed Then
                If _IsBrowserInitialized AndAlso LifeSpanHandler IsNot Nothing Then
                    LifeSpanHandler.DoClose(Me, Core)
                    LifeSpanHandler.OnBeforeClose(Me, Core)
                End If
                Core.Disposed = True
            End If
            MyBase.Dispose(Disposing)
        End Sub
    End Class

End Namespace
