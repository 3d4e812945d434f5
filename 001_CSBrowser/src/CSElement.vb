''' <summary>
''' Wraps a page element: attributes, markup, the elements around it and queries below it. Every
''' member goes to the page; only Cache, filled by the caller, is kept here.
''' </summary>
Public Class CSElement
    Inherits CSNode

    ''' <summary>Values a caller keeps with this wrapper, e.g. the input type read once.</summary>
    Friend ReadOnly Cache As New Dictionary(Of String, Object)

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public Sub New(Browser As DOMBase, Id As ULong)
        MyBase.New(Browser, CStr(Id))
    End Sub

    ''' <summary>This element as an input, or Nothing when it is not one.</summary>
    Public ReadOnly Property AsInput As CSInput
        Get
            Return TryCast(Me, CSInput)
        End Get
    End Property

    Public Property className As String
        Get
            Return Txt("className")
        End Get
        Set(value As String)
            Txt("className") = value
        End Set
    End Property

    Public Sub click()
        Exec(".click()")
    End Sub

    ''' <summary>The nearest element from this one upwards that matches Selector, or Nothing.</summary>
    Public Function closest(Selector As String) As CSHTMLElement
        Return DOMHost.NewElement($"={JSRef}.closest({ToJson(Selector)})")
    End Function

    Public Function getAttribute(Name As String) As String
        Return Txt($".getAttribute({ToJson(Name)})")
    End Function

    ''' <summary>The border box in viewport pixels.</summary>
    Public ReadOnly Property getBoundingClientRect As Rectangle
        Get
            Dim R As Dictionary(Of String, Object) = Dict($"{JSRef}.getBoundingClientRect()")
            If R Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(CInt(R("x")), CInt(R("y")), CInt(R("width")), CInt(R("height")))
        End Get
    End Property

    Public Property id As String
        Get
            Return Txt("id")
        End Get
        Set(value As String)
            Txt("id") = value
        End Set
    End Property

    Public Property innerHTML As String
        Get
            Return Txt("innerHTML")
        End Get
        Set(value As String)
            Txt("innerHTML") = value
        End Set
    End Property

    Public Property innerText As String
        Get
            Return Txt("innerText")
        End Get
        Set(value As String)
            Txt("innerText") = value
        End Set
    End Property

    ''' <summary>Position is beforebegin, afterbegin, beforeend or afterend.</summary>
    Public Sub insertAdjacentHTML(Position As String, Text As String)
        Exec($".insertAdjacentHTML({ToJson(Position)},{ToJson(Text)})")
    End Sub

    Public ReadOnly Property parentElement As CSHTMLElement
        Get
            Return DOMHost.NewElement($"={JSRef}.parentElement")
        End Get
    End Property

    ''' <summary>The element just before this one among its parent's children, or Nothing.</summary>
    Public ReadOnly Property previousElementSibling As CSHTMLElement
        Get
            Return DOMHost.NewElement($"={JSRef}.previousElementSibling")
        End Get
    End Property

    Public Function querySelector(Query As String) As CSHTMLElement
        Return DOMHost.NewElement($"={JSRef}.querySelector({ToJson(Query)})")
    End Function

    ''' <summary>The first node XPath finds from this element, or Nothing.</summary>
    Public Function queryXPath(XPath As String) As CSHTMLElement
        Return DOMHost.NewElement($"=document.evaluate({ToJson(XPath)},{JSRef},null,9).singleNodeValue")
    End Function

    ''' <summary>Every node XPath finds from this element, in document order.</summary>
    Public Function queryXPathAll(XPath As String) As CSEvaluateList
        Return DOMHost.NewEvaluateList($"=document.evaluate({ToJson(XPath)},{JSRef},null,7)")
    End Function

    ''' <summary>The element's shadow root, Nothing-like (no object) when it has none or it is closed.</summary>
    Public ReadOnly Property shadowRoot As CSDocumentFragment
        Get
            Return DOMHost.NewDocumentFragment($"={JSRef}.shadowRoot")
        End Get
    End Property

    Public ReadOnly Property tagName As String
        Get
            Return Txt("tagName")
        End Get
    End Property

End Class
