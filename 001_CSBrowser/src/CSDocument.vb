''' <summary>
''' Wraps a page document: lookups, queries and the document's own properties. Each window keeps
''' its document as DOM.Ref['doc_id'].
''' </summary>
Public Class CSDocument
    Inherits CSNode

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public Sub New(Browser As DOMBase, RefId As String)
        MyBase.New(Browser, RefId)
    End Sub

    ''' <summary>The focused element, or the body when nothing is focused.</summary>
    Public ReadOnly Property activeElement As CSHTMLElement
        Get
            Return DOMHost.NewElement($"={JSRef}.activeElement")
        End Get
    End Property

    Public ReadOnly Property body As CSHTMLElement
        Get
            Return DOMHost.NewElement($"={JSRef}.body")
        End Get
    End Property

    Public Function getElementById(Id As String) As CSHTMLElement
        Return DOMHost.NewElement($"={JSRef}.getElementById({ToJson(Id)})")
    End Function

    Public ReadOnly Property location As CSLocation
        Get
            Return New CSLocation(DOMBase).CreateJSRef($"={JSRef}.location")
        End Get
    End Property

    Public Function querySelector(Query As String) As CSHTMLElement
        Return DOMHost.NewElement($"={JSRef}.querySelector({ToJson(Query)})")
    End Function

    ''' <summary>The first node XPath finds in the document, or Nothing.</summary>
    Public Function queryXPath(XPath As String) As CSHTMLElement
        Return DOMHost.NewElement($"={JSRef}.evaluate({ToJson(XPath)},{JSRef},null,9).singleNodeValue")
    End Function

    ''' <summary>Every node XPath finds in the document, in document order.</summary>
    Public Function queryXPathAll(XPath As String) As CSEvaluateList
        Return DOMHost.NewEvaluateList($"={JSRef}.evaluate({ToJson(XPath)},{JSRef},null,7)")
    End Function

    Public Property title As String
        Get
            Return Txt("title")
        End Get
        Set(value As String)
            Txt("title") = value
        End Set
    End Property

End Class
