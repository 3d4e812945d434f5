' Stand-in for the GeckoFX browser control (namespace Gecko): a WinForms control that navigates
' nowhere. Navigate and LoadHtml give an empty document at the address asked for and raise the
' navigation events in order; no page is fetched, drawn or scripted.

Imports System.ComponentModel
Imports Gecko.Events

Public Enum GeckoLoadFlags As UInteger
    None = 0
    BypassCache = &H100
    BypassProxy = &H200
End Enum

<Flags>
Public Enum GeckoSecurityState
    Broken = 1
    Secure = 2
    Insecure = 4
End Enum

<Flags>
Public Enum GeckoWindowFlags As UInteger
    [Default] = 1
    WindowBorders = 2
    WindowClose = 4
    WindowResize = 8
    MenuBar = 16
    ToolBar = 32
    LocationBar = 64
    StatusBar = 128
    PersonalToolbar = 256
    ScrollBars = 512
    TitleBar = 1024
    Extra = 2048
    All = &HFFE
End Enum

Public Enum GeckoMouseButton
    None = -1
    Left = 0
    Middle = 1
    Right = 2
End Enum

''' <summary>
''' The window of a browser or frame: its document and scroll position.
''' </summary>
Public Class GeckoWindow

    Private _Document As GeckoDocument
    Private ReadOnly Utils As New GeckoWindowUtils

    Friend Sub New(Url As Uri)
        Reset(If(Url, New Uri("about:blank")))
    End Sub

    Friend Sub Reset(Url As Uri)
        _Document = New GeckoDocument(Me, Url)
        _ScrollX = 0
        _ScrollY = 0
    End Sub

    Public ReadOnly Property Document As GeckoDocument
        Get
            Return _Document
        End Get
    End Property

    ''' <summary>The window object handed to XPCOM calls.</summary>
    Public ReadOnly Property DomWindow As Object
        Get
            Return Me
        End Get
    End Property

    Public Property Name As String = ""
    Public ReadOnly Property ScrollX As Double
    Public ReadOnly Property ScrollY As Double

    Public ReadOnly Property WindowUtils As GeckoWindowUtils
        Get
            Return Utils
        End Get
    End Property

    ''' <summary>Nothing is laid out, so the position stays at the top left.</summary>
    Public Sub ScrollTo(X As Double, Y As Double)
    End Sub

End Class

Public Class GeckoWindowUtils

    Private Shared NextId As ULong
    Private ReadOnly Id As ULong

    Friend Sub New()
        NextId += 1UL
        Id = NextId
    End Sub

    Public Function GetOuterWindowIDAttribute() As ULong
        Return Id
    End Function

End Class

''' <summary>
''' Runs script in a window. There is no script engine here: every script gives "undefined".
''' </summary>
Public Class AutoJSContext
    Implements IDisposable

    Public Sub New(Window As GeckoWindow)
    End Sub

    Public Sub New(Window As Object)
    End Sub

    Public Function EvaluateScript(Script As String) As Object
        Return "undefined"
    End Function

    Public Function EvaluateScript(Script As String, ThisObject As Object, ByRef Result As String) As Boolean
        Result = "undefined"
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

''' <summary>
''' Captures a browser's page as an image: a blank white picture of the size asked for.
''' </summary>
Public Class ImageCreator

    Public Sub New(Browser As GeckoWebBrowser)
    End Sub

    Public Function CanvasGetPngImage(Width As UInteger, Height As UInteger) As Byte()
        Using Picture As New Bitmap(CInt(Math.Max(1UI, Width)), CInt(Math.Max(1UI, Height)))
            Using Graphic = Graphics.FromImage(Picture)
                Graphic.Clear(Color.White)
            End Using
            Using Data As New System.IO.MemoryStream
                Picture.Save(Data, Imaging.ImageFormat.Png)
                Return Data.ToArray
            End Using
        End Using
    End Function

End Class

''' <summary>
''' The browser control. It keeps the address, the history and an empty document; it fetches
''' nothing and runs no script.
''' </summary>
Public Class GeckoWebBrowser
    Inherits Control

    Public Event Navigating As EventHandler(Of GeckoNavigatingEventArgs)
    Public Event Navigated As EventHandler(Of GeckoNavigatedEventArgs)
    Public Event NavigationError As EventHandler(Of GeckoNavigationErrorEventArgs)
    Public Event NSSError As EventHandler(Of GeckoNSSErrorEventArgs)
    Public Event DOMContentLoaded As EventHandler(Of DomEventArgs)
    Public Event Load As EventHandler(Of DomEventArgs)
    Public Event DocumentCompleted As EventHandler(Of GeckoDocumentCompletedEventArgs)
    Public Event DocumentTitleChanged As EventHandler
    Public Event SecurityStateChanged As EventHandler
    Public Event ProgressChanged As EventHandler(Of GeckoProgressEventArgs)
    Public Event CreateWindow As EventHandler(Of GeckoCreateWindowEventArgs)
    Public Event ConsoleMessage As EventHandler(Of ConsoleMessageEventArgs)
    Public Event DomClick As EventHandler(Of DomMouseEventArgs)
    Public Event DomMouseDown As EventHandler(Of DomMouseEventArgs)
    Public Event DomMouseUp As EventHandler(Of DomMouseEventArgs)
    Public Event DomMouseOver As EventHandler(Of DomMouseEventArgs)
    Public Event DomContextMenu As EventHandler(Of DomMouseEventArgs)
    Public Event DomKeyDown As EventHandler(Of DomKeyEventArgs)
    Public Event DomKeyUp As EventHandler(Of DomKeyEventArgs)
    Public Event DomFocus As EventHandler(Of DomEventArgs)
    Public Event DomBlur As EventHandler(Of DomEventArgs)
    Public Event DomSubmit As EventHandler(Of DomEventArgs)

    Private ReadOnly _Window As New GeckoWindow(Nothing)
    Private ReadOnly History As New List(Of Uri)
    Private HistoryIndex As Integer = -1
    Private ContextFlags As UInteger
    Private ReadOnly Shell As New nsIDocShellImpl

    Public Sub New()
        BackColor = Color.White
    End Sub

    <DefaultValue(False)>
    Public Property ConsoleMessageEventReceivesConsoleLogCalls As Boolean
    <DefaultValue(False)>
    Public Property FrameEventsPropagateToMainWindow As Boolean
    <DefaultValue(False)>
    Public Property UseHttpActivityObserver As Boolean

    <Browsable(False)>
    Public ReadOnly Property Window As GeckoWindow
        Get
            Return _Window
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property Document As GeckoDocument
        Get
            Return _Window.Document
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property DomDocument As GeckoDomDocument
        Get
            Return _Window.Document
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property Url As Uri
        Get
            Return _Window.Document.Url
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property DocumentTitle As String
        Get
            Return _Window.Document.Title
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property StatusText As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>Nothing is fetched, so no connection is secure.</summary>
    <Browsable(False)>
    Public ReadOnly Property SecurityState As GeckoSecurityState
        Get
            Return GeckoSecurityState.Insecure
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property CanGoBack As Boolean
        Get
            Return HistoryIndex > 0
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return HistoryIndex >= 0 AndAlso HistoryIndex < History.Count - 1
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property IsBusy As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>An editor for the document (used to start a spell checker).</summary>
    <Browsable(False)>
    Public ReadOnly Property Editor As nsIEditor
        Get
            Return New nsIEditorImpl
        End Get
    End Property

    Public Function GetDocShellAttribute() As nsIDocShell
        Return Shell
    End Function

    Public Function GetContextFlagsAttribute() As UInteger
        Return ContextFlags
    End Function

    Public Sub SetContextFlagsAttribute(Value As UInteger)
        ContextFlags = Value
    End Sub

    ''' <summary>No page runs script here, so no message event is dispatched to the handler.</summary>
    Public Sub AddMessageEventListener(EventName As String, Action As Action(Of String))
    End Sub

    Public Function Navigate(Url As String) As Boolean
        Return Navigate(Url, GeckoLoadFlags.None)
    End Function

    Public Function Navigate(Url As String, LoadFlags As GeckoLoadFlags) As Boolean
        Dim Target As Uri = Nothing
        If String.IsNullOrEmpty(Url) Then Url = "about:blank"
        If Not Uri.TryCreate(Url, UriKind.Absolute, Target) AndAlso
            Not Uri.TryCreate("http://" & Url, UriKind.Absolute, Target) Then
            RaiseEvent NavigationError(Me, New GeckoNavigationErrorEventArgs(Url))
            Return False
        End If
        If Not LoadDocument(Target, Nothing) Then Return False
        If HistoryIndex < History.Count - 1 Then History.RemoveRange(HistoryIndex + 1, History.Count - HistoryIndex - 1)
        History.Add(Target)
        HistoryIndex = History.Count - 1
        Return True
    End Function

    ''' <summary>Gives an empty document; the markup is kept as the body's text.</summary>
    Public Sub LoadHtml(Content As String)
        LoadHtml(Content, "about:blank")
    End Sub

    Public Sub LoadHtml(Content As String, Url As String)
        LoadDocument(New Uri(Url), Content)
    End Sub

    Public Sub Reload()
        Reload(GeckoLoadFlags.None)
    End Sub

    Public Sub Reload(Flags As GeckoLoadFlags)
        LoadDocument(Url, Nothing)
    End Sub

    Public Sub [Stop]()
    End Sub

    Public Function GoBack() As Boolean
        If Not CanGoBack Then Return False
        HistoryIndex -= 1
        Return LoadDocument(History(HistoryIndex), Nothing)
    End Function

    Public Function GoForward() As Boolean
        If Not CanGoForward Then Return False
        HistoryIndex += 1
        Return LoadDocument(History(HistoryIndex), Nothing)
    End Function

    Private Function LoadDocument(Target As Uri, Content As String) As Boolean
        Dim Starting As New GeckoNavigatingEventArgs(Target)
        RaiseEvent Navigating(Me, Starting)
        If Starting.Cancel Then Return False
        Dim OldTitle As String = DocumentTitle
        _Window.Reset(Target)
        If Content > "" Then Document.Body.TextContent = Content
        RaiseEvent Navigated(Me, New GeckoNavigatedEventArgs(Target))
        If OldTitle <> DocumentTitle Then RaiseEvent DocumentTitleChanged(Me, EventArgs.Empty)
        RaiseEvent DOMContentLoaded(Me, New DomEventArgs(Document))
        RaiseEvent Load(Me, New DomEventArgs(Document))
        RaiseEvent DocumentCompleted(Me, New GeckoDocumentCompletedEventArgs(Target))
        Return True
    End Function

End Class

''' <summary>
''' The document shell's content viewer: nothing is drawn, so zoom and print preview mode change nothing.
''' </summary>
Public Interface nsIContentViewer
    Sub SetPageMode(PageMode As Boolean, PrintSettings As nsIPrintSettings)
    Sub SetFullZoomAttribute(Value As Single)
End Interface

Public Interface nsIDocShell
    Function GetContentViewerAttribute() As nsIContentViewer
End Interface

Public Interface nsIEditor
End Interface

Friend Class nsIEditorImpl
    Implements nsIEditor
End Class

Friend Class nsIDocShellImpl
    Implements nsIDocShell, nsIContentViewer

    Public Function GetContentViewerAttribute() As nsIContentViewer Implements nsIDocShell.GetContentViewerAttribute
        Return Me
    End Function

    Public Sub SetPageMode(PageMode As Boolean, PrintSettings As nsIPrintSettings) Implements nsIContentViewer.SetPageMode
    End Sub

    Public Sub SetFullZoomAttribute(Value As Single) Implements nsIContentViewer.SetFullZoomAttribute
    End Sub

End Class
