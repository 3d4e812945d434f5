''' <summary>
''' Wraps a script-side event object, named by the Ref given to the constructor, and exposes its
''' coordinates, key code, buttons and type by reading the matching member through the base Int and
''' Txt helpers. preventDefault sends a call to that object, and target builds one element wrapper
''' and keeps it.
''' </summary>
Public Class CSEvent
    Inherits CSScript

    Public ReadOnly Property clientX() As Integer
        Get
            Return Int("clientX")
        End Get
    End Property

    Public ReadOnly Property clientY() As Integer
        Get
            Return Int("clientY")
        End Get
    End Property

    Public ReadOnly Property keyCode() As Integer
        Get
            Return Int("keyCode")
        End Get
    End Property

    Public ReadOnly Property buttons() As Integer
        Get
            Return Int("buttons")
        End Get
    End Property

    Public Sub New(ByVal Browser As DOMBase, ByVal Ref As String)
        MyBase.New(Browser, Ref)
    End Sub

    Public ReadOnly Property offsetX() As Integer
        Get
            Return Int("offsetX")
        End Get
    End Property

    Public ReadOnly Property offsetY() As Integer
        Get
            Return Int("offsetY")
        End Get
    End Property

    Public ReadOnly Property pageX() As Integer
        Get
            Return Int("pageX")
        End Get
    End Property

    Public ReadOnly Property pageY() As Integer
        Get
            Return Int("pageY")
        End Get
    End Property

    Public Sub preventDefault()
        ' Only the member-call suffix is passed, as CSNode does for appendChild, so the call runs
        ' against this event's object and cancels the browser's default action.
        Exec(".preventDefault()")
    End Sub

    Public ReadOnly Property screenX() As Integer
        Get
            Return Int("screenX")
        End Get
    End Property

    Public ReadOnly Property screenY() As Integer
        Get
            Return Int("screenY")
        End Get
    End Property

    Public ReadOnly Property target() As CSHTMLElement
        Get
            ' Static keeps this value per CSEvent instance, so the element wrapper is built on the
            ' first read and the same object is returned afterwards, unlike the CSNode accessors,
            ' which build a new wrapper on every read.
            Static targetRet = DOMHost.NewElement(String.Format("={0}.target", JSRef))
            Return targetRet
        End Get
    End Property

    Public ReadOnly Property type() As String
        Get
            Return Txt("type")
        End Get
    End Property

End Class
