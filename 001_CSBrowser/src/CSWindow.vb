' Represents a browser window or frame for .NET callers. Most members become script text run
' through the inherited Exec, Eval, Execute and ExecuteWait helpers, or reads of window properties
' by name. The three-argument constructor links a window to its owner and top and gives it a
' frames dictionary keyed by frame id. It also gives the window a document named after the same
' identifier, so document and location are reached through these fields rather than through
' script. The alert, confirm and prompt dialogs go through ExecuteWait, while print uses Execute
' and the move and resize calls use Exec.
Imports CefSharp
Public Class CSWindow
  Inherits CSEventTarget

  Public Delegate Sub RequestAnimationFrameCallBack(TimeStamp As Double)

  Public Sub alert(Optional Message As String = "")
    ExecuteWait($"alert('{EscapeS(Message)}')")
  End Sub
  Public Sub cancelAnimationFrame(RequestId As Object)
    [Exec]($".cancelAnimationFrame({RequestId})")
  End Sub
  Public ReadOnly Property [closed] As Boolean
    Get
      Return Me("closed")
    End Get
  End Property
  Public Function confirm(Optional Message As String = "") As Boolean
    ' The result is compared with the text "True", so only that exact string counts as confirmed.
    ' Any other result gives False.
    Return ExecuteWait($"confirm('{EscapeS(Message)}')") = "True"
  End Function
  Public ReadOnly Property console As CSConsole
    Get
      ' A Static local in an instance member is kept per instance. Each window therefore creates
      ' one console on first access and returns that same console afterwards; speechSynthesis
      ' works the same way.
      Static c As New CSConsole(DOMBase)
      Return c
    End Get
  End Property
  Public ReadOnly Property document As CSDocument
    Get
      Return _document
    End Get
  End Property
  Public ReadOnly Property frames As CSWindow()
    Get
      ' Copies the dictionary values into a new array, so frames added later do not appear in an
      ' array already returned.
      Return _frames.Values.ToArray
    End Get
  End Property
  Public ReadOnly Property [getComputedStyle](Element As CSHTMLElement) As CSStyle
    Get
      Return Element.ComputedStyle
    End Get
  End Property
  Public ReadOnly Property location As CSLocation
    Get
      Return _document.location
    End Get
  End Property
  Public Sub moveBy(xDelta As Integer, yDelta As Integer)
    [Exec]($".moveBy({xDelta},{yDelta})")
  End Sub
  Public Sub moveTo(width As Integer, height As Integer)
    [Exec]($".moveTo({width},{height})")
  End Sub
  Public Property name As String
    Get
      Return Txt("name")
    End Get
    Set(value As String)
      Txt("name") = value
    End Set
  End Property
  Public Sub New(Browser As DOMBase)
    MyBase.New(Browser)
  End Sub
  ''' <summary>
  ''' Without an owner, the window is its own top and owner. With an owner, it takes the owner's
  ''' top, so a chain of frames shares one top window. Identifier 3 gives the script names win_3 and
  ''' doc_3 and becomes FrameId.
  ''' </summary>
  Public Sub New(Browser As DOMBase, Owner As CSWindow, Identifier As Long)
    MyBase.New(Browser, $"win_{Identifier}")
    If Owner Is Nothing Then
      _top = Me
      _owner = Me
    Else
      _top = Owner.top
      _owner = Owner
    End If
    _frames = New Dictionary(Of Long, CSWindow)
    _document = New CSDocument(DOMBase, $"doc_{Identifier}")
    FrameId = Identifier
  End Sub
  Public Function open(Url As String, Optional Name As String = "", Optional Features As String = "") As CSWindow
    Return DOMHost.NewWindow($"=open('{EscapeS(Url)}','{EscapeS(Name)}','{EscapeS(Features)}')")
  End Function
  Public ReadOnly Property opener As CSWindow
    Get
      Return DOMHost.NewWindow($"={JSRef}.opener")
    End Get
  End Property
  Friend FrameId As Long
  Public ReadOnly Property outerHeight As Integer
    Get
      Return Int("outerHeight")
    End Get
  End Property
  Public ReadOnly Property outerWidth As Integer
    Get
      Return Int("outerWidth")
    End Get
  End Property
  Friend _owner As CSWindow
  Public ReadOnly Property owner As CSWindow
    Get
      Return _owner
    End Get
  End Property
  Public ReadOnly Property pageOffsetX As Integer
    Get
      Return Int("pageOffsetX")
    End Get
  End Property
  Public ReadOnly Property pageOffsetY As Integer
    Get
      Return Int("pageOffsetY")
    End Get
  End Property
  Public Sub print()
    [Execute]("print()")
  End Sub
  Public Function prompt(Optional Message As String = "", Optional DefaultText As String = "") As String
    Return ExecuteWait($"prompt('{EscapeS(Message)}','{EscapeS(DefaultText)}')")
  End Function
  ''' <summary>
  ''' The callback is stored in DOMHost before the script call. The script receives the
  ''' animationHandler of the DOM object named after DOMHost.Hash rather than the .NET delegate. The
  ''' returned id is what cancelAnimationFrame takes.
  ''' </summary>
  Public Function requestAnimationFrame(CallBack As RequestAnimationFrameCallBack) As Long
    DOMHost.CallBack = CallBack
    Return Eval($".requestAnimationFrame(DOM_{DOMHost.Hash}.animationHandler)")
  End Function
  Public Sub resizeBy(xDelta As Integer, yDelta As Integer)
    [Exec]($".resizeBy({xDelta},{yDelta})")
  End Sub
  Public Sub resizeTo(width As Integer, height As Integer)
    [Exec]($".resizeTo({width},{height})")
  End Sub
  Public ReadOnly Property screenX As Integer
    Get
      Return Int("screenX")
    End Get
  End Property
  Public ReadOnly Property screenY As Integer
    Get
      Return Int("screenY")
    End Get
  End Property
  Public ReadOnly Property scrollX As Integer
    Get
      Return Int("scrollX")
    End Get
  End Property
  Public ReadOnly Property scrollY As Integer
    Get
      Return Int("scrollY")
    End Get
  End Property
  Public ReadOnly Property speechSynthesis As CSSpeechSynthesis
    Get
      Static s As New CSSpeechSynthesis(DOMBase)
      Return s
    End Get
  End Property
  Public Property status As String
    Get
      Return Txt("status")
    End Get
    Set(value As String)
      Txt("status") = value
    End Set
  End Property
  Friend _top As CSWindow
  Public ReadOnly Property [top] As CSWindow
    Get
      Return _top
    End Get
  End Property
  Friend _document As CSDocument
  Friend _frames As Dictionary(Of Long, CSWindow)
  Public ReadOnly Property Uri As Uri
    Get
      ' Builds a new System.Uri from url on every call. A relative or empty url makes the Uri
      ' constructor throw UriFormatException.
      Return New Uri(url)
    End Get
  End Property
  Public ReadOnly Property url As String
    Get
      Return Txt("url")
    End Get
  End Property
End Class
