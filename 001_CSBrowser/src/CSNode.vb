' Wraps a DOM node for .NET code. Navigation properties give DOMHost an expression of the form
' =reference.member and get back a new wrapper on each read. appendChild and removeChild run the
' call through Exec with the child's script reference. Plain values are read and written as text
' through the base Txt accessor.
Imports System.Web.Script.Serialization

Public Class CSNode
    Inherits CSDOMEventTarget

    'Node

    Public Function appendChild(aChild As CSNode) As CSNode
        ' Returns the wrapper that was passed in, not the result of the script call, so the caller
        ' keeps the child's existing reference.
        Exec(String.Format(".appendChild({0})", aChild.JSRef))
        Return aChild
    End Function

    Public ReadOnly Property childNodes As CSNodeList
        Get
            Return DOMHost.NewNodeList($"={JSRef}.childNodes")
        End Get
    End Property

    ''' <summary>
    ''' Default property: node("id") reads or writes any named member as text, so node("id") = "a"
    ''' sets id to "a".
    ''' </summary>
    Default Public Property [Property](ByVal Name As String) As String
        Get
            Return MyBase.Txt(Name)
        End Get
        Set(value As String)
            MyBase.Txt(Name) = value
        End Set
    End Property

    Public ReadOnly Property firstChild As CSNode
        Get
            ' Nothing is cached here: each read asks DOMHost for a fresh wrapper, so two reads
            ' give two objects over the same expression.
            Return DOMHost.NewNode($"={JSRef}.firstChild")
        End Get
    End Property

    Public ReadOnly Property lastChild As CSNode
        Get
            Return DOMHost.NewNode($"={JSRef}.lastChild")
        End Get
    End Property

    Public Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public Sub New(ByVal Browser As DOMBase, ByVal RefId As String)
        MyBase.New(Browser, RefId)
    End Sub

    Public ReadOnly Property nextSibling As CSNode
        Get
            Return DOMHost.NewNode($"={JSRef}.nextSibling")
        End Get
    End Property

    Public ReadOnly Property nodeName As String
        Get
            Return MyBase.Txt("nodeName")
        End Get
    End Property

    Public ReadOnly Property nodeType As String
        Get
            ' The value is returned as a String through Txt, so callers must compare it as text
            ' rather than as a number.
            Return MyBase.Txt("nodeType")
        End Get
    End Property

    Public ReadOnly Property nodeValue As String
        Get
            Return MyBase.Txt("nodeValue")
        End Get
    End Property

    Public ReadOnly Property ownerDocument As CSDocument
        Get
            Return DOMHost.NewDocument($"={JSRef}.ownerDocument")
        End Get
    End Property

    Public ReadOnly Property parentNode As CSNode
        Get
            Return DOMHost.NewNode($"={JSRef}.parentNode")
        End Get
    End Property

    Public ReadOnly Property previousSibling As CSNode
        Get
            Return DOMHost.NewNode($"={JSRef}.previousSibling")
        End Get
    End Property

    Public Function removeChild(child As CSNode) As CSNode
        ' As with appendChild, the passed wrapper is returned unchanged after the script call.
        Exec(String.Format(".removeChild({0})", child.JSRef))
        Return child
    End Function

    Public Property textContent As String
        Get
            Return MyBase.Txt("textContent")
        End Get
        Set(value As String)
            MyBase.Txt("textContent") = value
        End Set
    End Property

End Class
