' Stand-in for CefSharp's process-wide parts (namespace CefSharp): Cef, CefSettings, the cookie
' manager and the enumerations and small types the browser code uses. There is no Chromium here:
' Initialize only records the settings, and the cookie manager is an in-memory store that matches
' cookies to URLs by domain and path.

Imports System.Security.Cryptography.X509Certificates

''' <summary>Start-up and shared services of the engine.</summary>
Public NotInheritable Class Cef

    Private Shared _Settings As CefSettings
    Private Shared ReadOnly Manager As New CookieManager

    Private Sub New()
    End Sub

    ''' <summary>True once Initialize has run.</summary>
    Public Shared ReadOnly Property IsInitialized As Boolean
        Get
            Return _Settings IsNot Nothing
        End Get
    End Property

    ''' <summary>Starts the engine once per process; a second call returns False and changes nothing.</summary>
    Public Shared Function Initialize(Settings As CefSettings) As Boolean
        If IsInitialized Then Return False
        _Settings = If(Settings, New CefSettings)
        Return True
    End Function

    ''' <summary>The cookie store shared by every browser.</summary>
    Public Shared Function GetGlobalCookieManager(Optional Callback As ICompletionCallback = Nothing) As ICookieManager
        Return Manager
    End Function

End Class

''' <summary>Told when an asynchronous engine call has finished.</summary>
Public Interface ICompletionCallback
End Interface

Public Enum LogSeverity
    [Default] = 0
    Verbose = 1
    Info = 2
    Warning = 3
    [Error] = 4
    Fatal = 5
    Disable = 99
End Enum

''' <summary>Command-line switches, a switch without a value kept with an empty one.</summary>
Public Class CommandLineArgDictionary
    Inherits Dictionary(Of String, String)

    Public Overloads Sub Add(Name As String)
        Add(Name, "")
    End Sub
End Class

''' <summary>Settings read once by Cef.Initialize.</summary>
Public Class CefSettings
    Public Property BrowserSubprocessPath As String = ""
    Public Property CachePath As String = ""
    Public Property Locale As String = "en-US"
    Public Property LocalesDirPath As String = ""
    Public Property LogFile As String = ""
    Public Property LogSeverity As LogSeverity = LogSeverity.Default
    Public Property UserAgent As String = ""
    Public Property UserAgentProduct As String = ""
    Public ReadOnly Property CefCommandLineArgs As New CommandLineArgDictionary

    Public Sub DisableGpuAcceleration()
        If Not CefCommandLineArgs.ContainsKey("disable-gpu") Then CefCommandLineArgs.Add("disable-gpu")
    End Sub

    Public Sub EnablePrintPreview()
        If Not CefCommandLineArgs.ContainsKey("enable-print-preview") Then CefCommandLineArgs.Add("enable-print-preview")
    End Sub

    ''' <summary>No engine requests pages here, so the scheme is not kept.</summary>
    Public Sub RegisterScheme(Scheme As CefCustomScheme)
    End Sub
End Class

''' <summary>Handle on the engine's native library, which the stand-in has no use for.</summary>
Public Class CefLibraryHandle
    Public ReadOnly Property Path As String

    Public Sub New(Path As String)
        Me.Path = Path
    End Sub
End Class

''' <summary>A custom URL scheme served by a handler factory.</summary>
Public Class CefCustomScheme
    Public Property SchemeName As String
    Public Property DomainName As String
    Public Property SchemeHandlerFactory As ISchemeHandlerFactory
End Class

''' <summary>Makes the handlers that answer requests of a custom scheme.</summary>
Public Interface ISchemeHandlerFactory
End Interface

#Region "Cookies"
''' <summary>One cookie.</summary>
Public Class Cookie
    Public Property Name As String = ""
    Public Property Value As String = ""
    Public Property Domain As String = ""
    Public Property Path As String = "/"
    Public Property Secure As Boolean
    Public Property HttpOnly As Boolean
End Class

''' <summary>The cookie store.</summary>
Public Interface ICookieManager
    Function SetCookie(Url As String, Cookie As Cookie, Optional Callback As ICompletionCallback = Nothing) As Boolean
    Function DeleteCookies(Optional Url As String = Nothing, Optional Name As String = Nothing, Optional Callback As ICompletionCallback = Nothing) As Boolean
    Function VisitAllCookiesAsync() As Task(Of List(Of Cookie))
    Function VisitUrlCookiesAsync(Url As String, IncludeHttpOnly As Boolean) As Task(Of List(Of Cookie))
End Interface

Friend Class CookieManager
    Implements ICookieManager

    Private ReadOnly Store As New List(Of Cookie)

    ''' <summary>A cookie without a domain takes the URL's host; one of the same domain, path and name is replaced.</summary>
    Public Function SetCookie(Url As String, Cookie As Cookie, Optional Callback As ICompletionCallback = Nothing) As Boolean Implements ICookieManager.SetCookie
        Dim Target As Uri = Nothing
        If Not Uri.TryCreate(Url, UriKind.Absolute, Target) Then Return False
        If String.IsNullOrEmpty(Cookie.Domain) Then Cookie.Domain = Target.Host
        If String.IsNullOrEmpty(Cookie.Path) Then Cookie.Path = "/"
        SyncLock Store
            Store.RemoveAll(Function(C) C.Name = Cookie.Name And C.Path = Cookie.Path And C.Domain.TrimStart("."c) = Cookie.Domain.TrimStart("."c))
            Store.Add(Cookie)
        End SyncLock
        Return True
    End Function

    ''' <summary>No URL deletes every cookie; a URL deletes the cookies it would be sent, or only those of Name.</summary>
    Public Function DeleteCookies(Optional Url As String = Nothing, Optional Name As String = Nothing, Optional Callback As ICompletionCallback = Nothing) As Boolean Implements ICookieManager.DeleteCookies
        SyncLock Store
            If String.IsNullOrEmpty(Url) Then
                Store.Clear()
            Else
                Dim Target As Uri = Nothing
                If Not Uri.TryCreate(Url, UriKind.Absolute, Target) Then Return False
                Store.RemoveAll(Function(C) Matches(C, Target, True) And (String.IsNullOrEmpty(Name) OrElse C.Name = Name))
            End If
        End SyncLock
        Return True
    End Function

    Public Function VisitAllCookiesAsync() As Task(Of List(Of Cookie)) Implements ICookieManager.VisitAllCookiesAsync
        SyncLock Store
            Return Task.FromResult(New List(Of Cookie)(Store))
        End SyncLock
    End Function

    Public Function VisitUrlCookiesAsync(Url As String, IncludeHttpOnly As Boolean) As Task(Of List(Of Cookie)) Implements ICookieManager.VisitUrlCookiesAsync
        Dim Target As Uri = Nothing
        If Not Uri.TryCreate(Url, UriKind.Absolute, Target) Then Return Task.FromResult(New List(Of Cookie))
        SyncLock Store
            Return Task.FromResult(Store.Where(Function(C) Matches(C, Target, IncludeHttpOnly)).ToList)
        End SyncLock
    End Function

    ''' <summary>Host equal to the domain or below it, path under the cookie's path, secure only over https.</summary>
    Private Shared Function Matches(C As Cookie, Target As Uri, IncludeHttpOnly As Boolean) As Boolean
        Dim Domain = C.Domain.TrimStart("."c).ToLowerInvariant
        Dim Host = Target.Host.ToLowerInvariant
        If Not (Host = Domain Or Host.EndsWith("." & Domain)) Then Return False
        If Not Target.AbsolutePath.StartsWith(If(C.Path, "/")) Then Return False
        If C.Secure And Target.Scheme <> Uri.UriSchemeHttps Then Return False
        Return IncludeHttpOnly Or Not C.HttpOnly
    End Function
End Class
#End Region

#Region "Security"
<Flags>
Public Enum CertStatus
    None = 0
    CommonNameInvalid = 1
    DateInvalid = 2
    AuthorityInvalid = 4
    Revoked = 128
    Invalid = 256
End Enum

Public Enum SslVersion
    Unknown = 0
    Ssl2 = 1
    Ssl3 = 2
    Tls1 = 3
    Tls1_1 = 4
    Tls1_2 = 5
    Tls1_3 = 6
End Enum

<Flags>
Public Enum SslContentStatus
    NormalContent = 0
    DisplayedInsecureContent = 1
    RanInsecureContent = 2
End Enum

''' <summary>The security state of a connection.</summary>
Public Class SslStatus
    Public ReadOnly Property IsSecureConnection As Boolean
    Public ReadOnly Property CertStatus As CertStatus
    Public ReadOnly Property ContentStatus As SslContentStatus

    Public Sub New(IsSecureConnection As Boolean, CertStatus As CertStatus, SslVersion As SslVersion, ContentStatus As SslContentStatus, X509Certificate As X509Certificate2)
        Me.IsSecureConnection = IsSecureConnection
        Me.CertStatus = CertStatus
        Me.ContentStatus = ContentStatus
    End Sub
End Class
#End Region

#Region "Enumerations"
<Flags>
Public Enum UrlRequestFlags
    None = 0
    SkipCache = 1
    OnlyFromCache = 2
    DisableCache = 4
    AllowStoredCredentials = 8
    ReportUploadProgress = 16
    NoDownloadData = 32
    NoRetryOnNetworkChange = 64
    StopOnRedirect = 128
End Enum

Public Enum ResourceType
    MainFrame = 0
    SubFrame = 1
    Stylesheet = 2
    Script = 3
    Image = 4
    FontResource = 5
    SubResource = 6
    [Object] = 7
    Media = 8
    Worker = 9
    SharedWorker = 10
    Prefetch = 11
    Favicon = 12
    Xhr = 13
    Ping = 14
    ServiceWorker = 15
    CspReport = 16
    PluginResource = 17
End Enum

Public Enum CefReturnValue
    Cancel = 0
    [Continue] = 1
    ContinueAsync = 2
End Enum

Public Enum WindowOpenDisposition
    Unknown = 0
    CurrentTab = 1
    SingletonTab = 2
    NewForegroundTab = 3
    NewBackgroundTab = 4
    NewPopup = 5
    NewWindow = 6
    SaveToDisk = 7
    OffTheRecord = 8
    IgnoreAction = 9
End Enum

Public Enum CefJsDialogType
    Alert = 0
    Confirm = 1
    Prompt = 2
End Enum

Public Enum CefTerminationStatus
    AbnormalTermination = 0
    ProcessWasKilled = 1
    ProcessCrashed = 2
    OutOfMemory = 3
End Enum

<Flags>
Public Enum ContextMenuEditState
    None = 0
    CanUndo = 1
    CanRedo = 2
    CanCut = 4
    CanCopy = 8
    CanPaste = 16
    CanDelete = 32
    CanSelectAll = 64
    CanTranslate = 128
End Enum

Public Enum ContextMenuMediaType
    None = 0
    Image = 1
    Video = 2
    Audio = 3
    Canvas = 4
    File = 5
    Plugin = 6
End Enum

<Flags>
Public Enum ContextMenuMediaState
    None = 0
    [Error] = 1
    Paused = 2
    Muted = 4
    [Loop] = 8
    CanSave = 16
    HasAudio = 32
    CanToggleControls = 64
    Controls = 128
    CanPrint = 256
    CanRotate = 512
End Enum
#End Region
