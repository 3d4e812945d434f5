' Stand-in for CefSharp's handler interfaces (namespace CefSharp) and their base classes (namespace
' CefSharp.Handler), with the requests, downloads and context-menu data they are given. The
' stand-in browser calls IRequestHandler and IResourceRequestHandler on every load and
' ILifeSpanHandler when it closes; popups, downloads, page dialogs, sign-in prompts and context
' menus start in a page, so those handlers are called by whoever plays the page.

Imports System.Collections.Specialized

#Region "Requests"
Public Interface IPostDataElement
    ReadOnly Property Bytes As Byte()
End Interface

Public Interface IPostData
    ReadOnly Property Elements As IList(Of IPostDataElement)
    Sub AddData(Bytes As Byte())
End Interface

Friend Class PostDataElement
    Implements IPostDataElement

    Public ReadOnly Property Bytes As Byte() Implements IPostDataElement.Bytes

    Public Sub New(Bytes As Byte())
        Me.Bytes = Bytes
    End Sub
End Class

Friend Class PostData
    Implements IPostData

    Public ReadOnly Property Elements As IList(Of IPostDataElement) = New List(Of IPostDataElement) Implements IPostData.Elements

    Public Sub AddData(Bytes As Byte()) Implements IPostData.AddData
        Elements.Add(New PostDataElement(Bytes))
    End Sub
End Class

''' <summary>A request about to be sent.</summary>
Public Interface IRequest
    Property Url As String
    Property Method As String
    Property Flags As UrlRequestFlags
    ReadOnly Property ResourceType As ResourceType
    ReadOnly Property Headers As NameValueCollection
    ReadOnly Property PostData As IPostData
    Sub InitializePostData()
    Sub SetHeaderByName(Name As String, Value As String, Overwrite As Boolean)
    Function GetHeaderByName(Name As String) As String
End Interface

Public Class Request
    Implements IRequest

    Private _PostData As IPostData

    Public Property Url As String = "" Implements IRequest.Url
    Public Property Method As String = "GET" Implements IRequest.Method
    Public Property Flags As UrlRequestFlags Implements IRequest.Flags
    Public Property ResourceType As ResourceType Implements IRequest.ResourceType
    Public ReadOnly Property Headers As New NameValueCollection Implements IRequest.Headers

    Public ReadOnly Property PostData As IPostData Implements IRequest.PostData
        Get
            Return _PostData
        End Get
    End Property

    Public Sub InitializePostData() Implements IRequest.InitializePostData
        _PostData = New PostData
    End Sub

    Public Sub SetHeaderByName(Name As String, Value As String, Overwrite As Boolean) Implements IRequest.SetHeaderByName
        If Overwrite Then Headers.Set(Name, Value) Else If Headers(Name) Is Nothing Then Headers.Add(Name, Value)
    End Sub

    Public Function GetHeaderByName(Name As String) As String Implements IRequest.GetHeaderByName
        Return Headers(Name)
    End Function

    Public Shared Function Create() As IRequest
        Return New Request
    End Function
End Class

''' <summary>Lets a held request go on or stops it.</summary>
Public Interface IRequestCallback
    Sub [Continue](Allow As Boolean)
    Sub Cancel()
End Interface

''' <summary>Answers a sign-in prompt.</summary>
Public Interface IAuthCallback
    Sub [Continue](Username As String, Password As String)
    Sub Cancel()
End Interface

Public Interface IRequestHandler
    Function OnBeforeBrowse(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, UserGesture As Boolean, IsRedirect As Boolean) As Boolean
    Function GetResourceRequestHandler(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, IsNavigation As Boolean, IsDownload As Boolean, RequestInitiator As String, ByRef DisableDefaultHandling As Boolean) As IResourceRequestHandler
    Function GetAuthCredentials(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, IsProxy As Boolean, Host As String, Port As Integer, Realm As String, Scheme As String, Callback As IAuthCallback) As Boolean
    Sub OnRenderProcessTerminated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Status As CefTerminationStatus)
End Interface

Public Interface IResourceRequestHandler
    Function OnBeforeResourceLoad(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, Callback As IRequestCallback) As CefReturnValue
End Interface
#End Region

#Region "Pop-ups and closing"
Public Interface IPopupFeatures
    ReadOnly Property X As Integer?
    ReadOnly Property Y As Integer?
    ReadOnly Property Width As Integer?
    ReadOnly Property Height As Integer?
End Interface

Public Interface ILifeSpanHandler
    Function OnBeforePopup(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, TargetUrl As String, TargetFrameName As String, TargetDisposition As WindowOpenDisposition, UserGesture As Boolean, PopupFeatures As IPopupFeatures, WindowInfo As IWindowInfo, BrowserSettings As IBrowserSettings, ByRef NoJavascriptAccess As Boolean, ByRef NewBrowser As IWebBrowser) As Boolean
    Function DoClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser) As Boolean
    Sub OnBeforeClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser)
End Interface
#End Region

#Region "Context menu"
Public Interface IContextMenuParams
    ReadOnly Property XCoord As Integer
    ReadOnly Property YCoord As Integer
    ReadOnly Property LinkUrl As String
    ReadOnly Property SelectionText As String
    ReadOnly Property MisspelledWord As String
    ReadOnly Property DictionarySuggestions As List(Of String)
    ReadOnly Property IsEditable As Boolean
    ReadOnly Property EditStateFlags As ContextMenuEditState
    ReadOnly Property MediaType As ContextMenuMediaType
    ReadOnly Property MediaStateFlags As ContextMenuMediaState
End Interface

''' <summary>The items of the engine's own context menu.</summary>
Public Interface IMenuModel
    Function Clear() As Boolean
End Interface

Public Interface IContextMenuHandler
    Sub OnBeforeContextMenu(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Parameters As IContextMenuParams, Model As IMenuModel)
End Interface
#End Region

#Region "Downloads"
''' <summary>The state of one download.</summary>
Public Class DownloadItem
    Public Property Id As Integer
    Public Property OriginalUrl As String = ""
    Public Property ContentDisposition As String = ""
    Public Property FullPath As String = ""
    Public Property TotalBytes As Long
    Public Property ReceivedBytes As Long
    Public Property PercentComplete As Integer
    Public Property StartTime As Date
    Public Property IsInProgress As Boolean
    Public Property IsComplete As Boolean
    Public Property IsCancelled As Boolean
End Class

Public Interface IBeforeDownloadCallback
    Sub [Continue](DownloadPath As String, ShowDialog As Boolean)
End Interface

Public Interface IDownloadItemCallback
    Sub Cancel()
    Sub Pause()
End Interface

Public Interface IDownloadHandler
    Sub OnBeforeDownload(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IBeforeDownloadCallback)
    Sub OnDownloadUpdated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IDownloadItemCallback)
End Interface
#End Region

#Region "Page dialogs"
Public Interface IJsDialogCallback
    Sub [Continue](Success As Boolean, Optional UserInput As String = "")
End Interface

Public Interface IJsDialogHandler
    Function OnJSDialog(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, DialogType As CefJsDialogType, MessageText As String, DefaultPromptText As String, Callback As IJsDialogCallback, ByRef SuppressMessage As Boolean) As Boolean
End Interface
#End Region

Namespace Handler

    ''' <summary>Base for request handlers: allows every load and prompt by default.</summary>
    Public Class RequestHandler
        Implements IRequestHandler

        Protected Overridable Function OnBeforeBrowse(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, UserGesture As Boolean, IsRedirect As Boolean) As Boolean
            Return False
        End Function

        Protected Overridable Function GetResourceRequestHandler(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, IsNavigation As Boolean, IsDownload As Boolean, RequestInitiator As String, ByRef DisableDefaultHandling As Boolean) As IResourceRequestHandler
            Return Nothing
        End Function

        Protected Overridable Function GetAuthCredentials(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, IsProxy As Boolean, Host As String, Port As Integer, Realm As String, Scheme As String, Callback As IAuthCallback) As Boolean
            Return False
        End Function

        Protected Overridable Sub OnRenderProcessTerminated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Status As CefTerminationStatus)
        End Sub

        Private Function IRequestHandler_OnBeforeBrowse(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, UserGesture As Boolean, IsRedirect As Boolean) As Boolean Implements IRequestHandler.OnBeforeBrowse
            Return OnBeforeBrowse(ChromiumWebBrowser, Browser, Frame, Request, UserGesture, IsRedirect)
        End Function

        Private Function IRequestHandler_GetResourceRequestHandler(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, IsNavigation As Boolean, IsDownload As Boolean, RequestInitiator As String, ByRef DisableDefaultHandling As Boolean) As IResourceRequestHandler Implements IRequestHandler.GetResourceRequestHandler
            Return GetResourceRequestHandler(ChromiumWebBrowser, Browser, Frame, Request, IsNavigation, IsDownload, RequestInitiator, DisableDefaultHandling)
        End Function

        Private Function IRequestHandler_GetAuthCredentials(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, IsProxy As Boolean, Host As String, Port As Integer, Realm As String, Scheme As String, Callback As IAuthCallback) As Boolean Implements IRequestHandler.GetAuthCredentials
            Return GetAuthCredentials(ChromiumWebBrowser, Browser, OriginUrl, IsProxy, Host, Port, Realm, Scheme, Callback)
        End Function

        Private Sub IRequestHandler_OnRenderProcessTerminated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Status As CefTerminationStatus) Implements IRequestHandler.OnRenderProcessTerminated
            OnRenderProcessTerminated(ChromiumWebBrowser, Browser, Status)
        End Sub
    End Class

    ''' <summary>Base for handlers of single resource requests: lets each load go on.</summary>
    Public Class ResourceRequestHandler
        Implements IResourceRequestHandler

        Protected Overridable Function OnBeforeResourceLoad(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, Callback As IRequestCallback) As CefReturnValue
            Return CefReturnValue.Continue
        End Function

        Private Function IResourceRequestHandler_OnBeforeResourceLoad(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, Callback As IRequestCallback) As CefReturnValue Implements IResourceRequestHandler.OnBeforeResourceLoad
            Return OnBeforeResourceLoad(ChromiumWebBrowser, Browser, Frame, Request, Callback)
        End Function
    End Class

    ''' <summary>Base for life-span handlers: the engine opens pop-ups and closes browsers itself.</summary>
    Public Class LifeSpanHandler
        Implements ILifeSpanHandler

        Protected Overridable Function OnBeforePopup(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, TargetUrl As String, TargetFrameName As String, TargetDisposition As WindowOpenDisposition, UserGesture As Boolean, PopupFeatures As IPopupFeatures, WindowInfo As IWindowInfo, BrowserSettings As IBrowserSettings, ByRef NoJavascriptAccess As Boolean, ByRef NewBrowser As IWebBrowser) As Boolean
            Return False
        End Function

        Protected Overridable Function DoClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser) As Boolean
            Return False
        End Function

        Protected Overridable Sub OnBeforeClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser)
        End Sub

        Private Function ILifeSpanHandler_OnBeforePopup(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, TargetUrl As String, TargetFrameName As String, TargetDisposition As WindowOpenDisposition, UserGesture As Boolean, PopupFeatures As IPopupFeatures, WindowInfo As IWindowInfo, BrowserSettings As IBrowserSettings, ByRef NoJavascriptAccess As Boolean, ByRef NewBrowser As IWebBrowser) As Boolean Implements ILifeSpanHandler.OnBeforePopup
            Return OnBeforePopup(ChromiumWebBrowser, Browser, Frame, TargetUrl, TargetFrameName, TargetDisposition, UserGesture, PopupFeatures, WindowInfo, BrowserSettings, NoJavascriptAccess, NewBrowser)
        End Function

        Private Function ILifeSpanHandler_DoClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser) As Boolean Implements ILifeSpanHandler.DoClose
            Return DoClose(ChromiumWebBrowser, Browser)
        End Function

        Private Sub ILifeSpanHandler_OnBeforeClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser) Implements ILifeSpanHandler.OnBeforeClose
            OnBeforeClose(ChromiumWebBrowser, Browser)
        End Sub
    End Class

    ''' <summary>Base for context-menu handlers: leaves the engine's menu as it is.</summary>
    Public Class ContextMenuHandler
        Implements IContextMenuHandler

        Protected Overridable Sub OnBeforeContextMenu(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Parameters As IContextMenuParams, Model As IMenuModel)
        End Sub

        Private Sub IContextMenuHandler_OnBeforeContextMenu(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Parameters As IContextMenuParams, Model As IMenuModel) Implements IContextMenuHandler.OnBeforeContextMenu
            OnBeforeContextMenu(ChromiumWebBrowser, Browser, Frame, Parameters, Model)
        End Sub
    End Class

    ''' <summary>Base for download handlers: a download that is not continued does not start.</summary>
    Public Class DownloadHandler
        Implements IDownloadHandler

        Protected Overridable Sub OnBeforeDownload(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IBeforeDownloadCallback)
        End Sub

        Protected Overridable Sub OnDownloadUpdated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IDownloadItemCallback)
        End Sub

        Private Sub IDownloadHandler_OnBeforeDownload(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IBeforeDownloadCallback) Implements IDownloadHandler.OnBeforeDownload
            OnBeforeDownload(ChromiumWebBrowser, Browser, DownloadItem, Callback)
        End Sub

        Private Sub IDownloadHandler_OnDownloadUpdated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IDownloadItemCallback) Implements IDownloadHandler.OnDownloadUpdated
            OnDownloadUpdated(ChromiumWebBrowser, Browser, DownloadItem, Callback)
        End Sub
    End Class

    ''' <summary>Base for page-dialog handlers: the engine shows its own dialogs.</summary>
    Public Class JsDialogHandler
        Implements IJsDialogHandler

        Protected Overridable Function OnJSDialog(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, DialogType As CefJsDialogType, MessageText As String, DefaultPromptText As String, Callback As IJsDialogCallback, ByRef SuppressMessage As Boolean) As Boolean
            Return False
        End Function

        Private Function IJsDialogHandler_OnJSDialog(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, DialogType As CefJsDialogType, MessageText As String, DefaultPromptText As String, Callback As IJsDialogCallback, ByRef SuppressMessage As Boolean) As Boolean Implements IJsDialogHandler.OnJSDialog
            Return OnJSDialog(ChromiumWebBrowser, Browser, OriginUrl, DialogType, MessageText, DefaultPromptText, Callback, SuppressMessage)
        End Function
    End Class

End Namespace
