' Stand-in for the GeckoFX event arguments (namespaces Gecko and Gecko.Events).

Imports System.ComponentModel

Public Class DomEventArgs
    Inherits EventArgs

    Private ReadOnly _Target As DomEventTarget

    Public Sub New(Target As GeckoNode)
        _Target = New DomEventTarget(Target)
    End Sub

    Public ReadOnly Property Target As DomEventTarget
        Get
            Return _Target
        End Get
    End Property

    Public Property Handled As Boolean
    Public Property Type As String = ""

    ''' <summary>Events go to no other element here, so there is nothing to stop.</summary>
    Public Sub StopPropagation()
    End Sub

End Class

Public Class DomMouseEventArgs
    Inherits DomEventArgs

    Public Sub New(Target As GeckoNode)
        MyBase.New(Target)
    End Sub

    Public Property ClientX As Integer
    Public Property Button As GeckoMouseButton = GeckoMouseButton.None
    Public Property CtrlKey As Boolean
    Public Property ShiftKey As Boolean

End Class

Public Class DomKeyEventArgs
    Inherits DomEventArgs

    Public Sub New(Target As GeckoNode)
        MyBase.New(Target)
    End Sub

    Public Property KeyCode As UInteger
    Public Property CtrlKey As Boolean
    Public Property ShiftKey As Boolean

End Class

Public Class GeckoProgressEventArgs
    Inherits EventArgs

    Public Sub New(Current As Long, Maximum As Long)
        CurrentProgress = Current
        MaximumProgress = Maximum
    End Sub

    Public ReadOnly Property CurrentProgress As Long
    Public ReadOnly Property MaximumProgress As Long

End Class

Public Class GeckoNavigatedEventArgs
    Inherits EventArgs

    Public Sub New(Uri As Uri)
        Me.Uri = Uri
    End Sub

    Public ReadOnly Property Uri As Uri

End Class

Public Class GeckoCreateWindowEventArgs
    Inherits CancelEventArgs

    Public Sub New(Flags As GeckoWindowFlags, Uri As String)
        Me.Flags = Flags
        Me.Uri = Uri
    End Sub

    Public ReadOnly Property Flags As GeckoWindowFlags
    Public ReadOnly Property Uri As String
    ''' <summary>The browser that shows the new window, set by the handler.</summary>
    Public Property WebBrowser As GeckoWebBrowser

End Class

Public Class ConsoleMessageEventArgs
    Inherits EventArgs

    Public Sub New(Message As String)
        Me.Message = Message
    End Sub

    Public ReadOnly Property Message As String

End Class

Public Class GeckoObserveHttpModifyRequestEventArgs
    Inherits CancelEventArgs

    Public Sub New(Uri As Uri, Headers As IEnumerable(Of KeyValuePair(Of String, String)))
        Me.Uri = Uri
        RequestHeaders = Headers
    End Sub

    Public ReadOnly Property Uri As Uri
    Public ReadOnly Property RequestHeaders As IEnumerable(Of KeyValuePair(Of String, String))

End Class

''' <summary>
''' A file the page asks to download.
''' </summary>
Public Class LauncherDialogEvent
    Inherits EventArgs

    Public Sub New(Url As String, Filename As String)
        Me.Url = Url
        Me.Filename = Filename
    End Sub

    Public ReadOnly Property Url As String
    Public ReadOnly Property Filename As String
    Public ReadOnly Property Cancelled As Boolean

    Public Sub Cancel()
        _Cancelled = True
    End Sub

End Class

Namespace Events

    Public Class GeckoDocumentCompletedEventArgs
        Inherits EventArgs

        Public Sub New(Uri As Uri)
            Me.Uri = Uri
        End Sub

        Public ReadOnly Property Uri As Uri

    End Class

    Public Class GeckoNavigatingEventArgs
        Inherits CancelEventArgs

        Public Sub New(Uri As Uri)
            Me.Uri = Uri
        End Sub

        Public ReadOnly Property Uri As Uri

    End Class

    Public Class GeckoNavigationErrorEventArgs
        Inherits EventArgs

        Public Sub New(Uri As String)
            Me.Uri = Uri
        End Sub

        Public ReadOnly Property Uri As String

    End Class

    Public Class GeckoNSSErrorEventArgs
        Inherits EventArgs

        Public Sub New(Uri As Uri, Message As String)
            Me.Uri = Uri
            Me.Message = Message
        End Sub

        Public ReadOnly Property Uri As Uri
        Public ReadOnly Property Message As String
        Public Property Handled As Boolean

    End Class

End Namespace
