Imports CefSharp
Imports CefSharp.WinForms

''' <summary>
''' Request handler shared by every browser: navigations raise BeforeNavigate, resources go through
''' the browser's filter or a FetchText rewrite, sign-in prompts show AuthDlg, and a crashed page
''' raises BrowserClose.
''' </summary>
Friend Class RequestHandler
    Inherits CefSharp.Handler.RequestHandler

    Protected Overrides Function OnBeforeBrowse(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, UserGesture As Boolean, IsRedirect As Boolean) As Boolean
        If Not Frame.IsMain Then Return False
        Return GetDOMBase(ChromiumWebBrowser).OnBeforeBrowse(Request)
    End Function

    Protected Overrides Function GetResourceRequestHandler(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, IsNavigation As Boolean, IsDownload As Boolean, RequestInitiator As String, ByRef DisableDefaultHandling As Boolean) As IResourceRequestHandler
        Return GetDOMBase(ChromiumWebBrowser).GetResourceHandler(Request)
    End Function

    Protected Overrides Function GetAuthCredentials(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, IsProxy As Boolean, Host As String, Port As Integer, Realm As String, Scheme As String, Callback As IAuthCallback) As Boolean
        Dim View = GetDOMView(ChromiumWebBrowser)
        If View Is Nothing Then Return False
        View.TryBeginInvoke(Sub() View.ShowAuth(Callback))
        Return True
    End Function

    Protected Overrides Sub OnRenderProcessTerminated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Status As CefTerminationStatus)
        OnBrowserClose(ChromiumWebBrowser, CType(Status, BrowserCloseReason))
    End Sub
End Class

''' <summary>The resource filter of a browser: ResourceRequested and the script, image and frame settings.</summary>
Friend Class ResourceFilter
    Inherits CefSharp.Handler.ResourceRequestHandler

    Protected Overrides Function OnBeforeResourceLoad(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Request As IRequest, Callback As IRequestCallback) As CefReturnValue
        Return If(GetDOMBase(ChromiumWebBrowser).OnResourceRequested(Request), CefReturnValue.Cancel, CefReturnValue.Continue)
    End Function
End Class

''' <summary>New windows go to NewWindowRequested, a tab or a PopupFrm; a closed browser raises BrowserClose.</summary>
Friend Class LifeSpanHandler
    Inherits CefSharp.Handler.LifeSpanHandler

    Protected Overrides Function OnBeforePopup(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, TargetUrl As String, TargetFrameName As String, TargetDisposition As WindowOpenDisposition, UserGesture As Boolean, PopupFeatures As IPopupFeatures, WindowInfo As IWindowInfo, BrowserSettings As IBrowserSettings, ByRef NoJavascriptAccess As Boolean, ByRef NewBrowser As IWebBrowser) As Boolean
        Dim View = GetDOMView(ChromiumWebBrowser)
        If View Is Nothing Then Return False
        Dim Handled = False
        View.TryInvoke(Sub() Handled = View.OpenPopup(TargetUrl, TargetFrameName, TargetDisposition, PopupFeatures))
        Return Handled
    End Function

    Protected Overrides Sub OnBeforeClose(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser)
        OnBrowserClose(ChromiumWebBrowser, BrowserCloseReason.BrowserClosed)
    End Sub
End Class

''' <summary>The page's context menu goes to DOMContextMenu and the view's ContextMenuStrip.</summary>
Friend Class MenuHandler
    Inherits CefSharp.Handler.ContextMenuHandler

    Protected Overrides Sub OnBeforeContextMenu(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, Frame As IFrame, Parameters As IContextMenuParams, Model As IMenuModel)
        Dim View = GetDOMView(ChromiumWebBrowser)
        If View Is Nothing Then Return
        Dim Clear = False
        View.TryInvoke(Sub() Clear = View.OnContextMenu(Parameters))
        If Clear Then Model.Clear()
    End Sub
End Class

''' <summary>Downloads show in the view's DownloadBar; without one the engine asks where to save.</summary>
Friend Class DownloadHandler
    Inherits CefSharp.Handler.DownloadHandler

    Protected Overrides Sub OnBeforeDownload(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IBeforeDownloadCallback)
        Dim Bar = GetDOMView(ChromiumWebBrowser)?.DownloadBar
        If Bar Is Nothing Then
            Callback.Continue("", True)
        Else
            Bar.OnBeforeDownload(DownloadItem, Callback)
        End If
    End Sub

    Protected Overrides Sub OnDownloadUpdated(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, DownloadItem As DownloadItem, Callback As IDownloadItemCallback)
        GetDOMView(ChromiumWebBrowser)?.DownloadBar?.OnDownloadUpdate(DownloadItem, Callback)
    End Sub
End Class

''' <summary>Page dialogs go to DialogOpening; an alert shows in an AlertDlg.</summary>
Friend Class JsDialogHandler
    Inherits CefSharp.Handler.JsDialogHandler

    Protected Overrides Function OnJSDialog(ChromiumWebBrowser As IWebBrowser, Browser As IBrowser, OriginUrl As String, DialogType As CefJsDialogType, MessageText As String, DefaultPromptText As String, Callback As IJsDialogCallback, ByRef SuppressMessage As Boolean) As Boolean
        Dim View = GetDOMView(ChromiumWebBrowser)
        If View Is Nothing Then Return False
        Dim Handled = False
        View.TryInvoke(Sub() Handled = View.OnJSDialog(OriginUrl, DialogType, MessageText, DefaultPromptText, Callback))
        Return Handled
    End Function
End Class
