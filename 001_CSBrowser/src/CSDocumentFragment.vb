''' <summary>
''' Wraps a document fragment held in the page. Each property and method makes a fresh call into
''' the page, and nothing is cached here.
''' </summary>
Public Class CSDocumentFragment
    Inherits CSNode
    'Property childElementCount As Integer Read-Only
    Public ReadOnly Property childElementCount As Integer
        Get
            Return [Int](".childElementCount")
        End Get
    End Property
    'Property children As CSHTMLList() Read-Only
    Public ReadOnly Property Children As CSHTMLList
        Get
            ' A live collection of element children only. Text and comment nodes are not part
            ' of it.
            Return DOMHost.NewHTMLList(String.Format("={0}.children", [JSRef]))
        End Get
    End Property
    'Property firstElementChild As CSHTMLElement() Read-Only
    Public ReadOnly Property firstElementChild As CSHTMLElement
        Get
            Return DOMHost.NewElement(String.Format("={0}.firstElementChild", [JSRef]))
        End Get
    End Property
    'Property lastElementChild As CSHTMLElement() Read-Only
    Public ReadOnly Property lastElementChild As CSHTMLElement
        Get
            Return DOMHost.NewElement(String.Format("={0}.lastElementChild", [JSRef]))
        End Get
    End Property
    Public Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
    End Sub
    'Sub append(DOMStrings As String)
    Public Sub append(ByVal DOMString As String)
        ' The string goes in as a quoted literal, so the fragment gets a text node with this
        ' text. Markup in it is not parsed into elements.
        Exec(String.Format(".append('{0}')", Locals.EscapeS(DOMString)))
    End Sub
    'Sub prepend(DOMStrings As String)
    Public Sub prepend(ByVal DOMString As String)
        Exec(String.Format(".prepend('{0}')", Locals.EscapeS(DOMString)))
    End Sub
    'Property querySelector(Query As String) As CSHTMLElement() Read-Only
    Default Public ReadOnly Property querySelector(ByVal Query As String) As CSHTMLElement
        Get
            ' This is the default property, so fragment("sel") returns the first match in
            ' document order. When nothing matches, the script yields null.
            Return DOMHost.NewElement(String.Format("={0}.querySelector({1})", [JSRef], ToJson(Query)))
        End Get
    End Property
    'Property querySelectorAll(Query As String) As CSHTMLList() Read-Only
    Public ReadOnly Property querySelectorAll(ByVal Query As String) As CSHTMLList
        Get
            Return DOMHost.NewHTMLList(String.Format("={0}.querySelectorAll({1})", [JSRef], ToJson(Query)))
        End Get
    End Property
    'Property queryXPath(XPath  as String) As CSHTMLElement() - not in standard!?
    Public ReadOnly Property queryXPath(ByVal XPath As String) As CSHTMLElement
        Get
            ' With no result type given, document.evaluate picks one from the expression.
            ' iterateNext then gives the first node of a node-set result.
            Return DOMHost.NewElement(String.Format("=document.evaluate({0},{1}).iterateNext()", ToJson(XPath), [JSRef]))
        End Get
    End Property
    'Property queryXPathAll(XPath  as String) As CSEvaluateList
    Public ReadOnly Property queryXPathAll(ByVal XPath As String) As CSEvaluateList
        Get
            ' Type 7 is the standard ordered node snapshot. Its nodes are in document order
            ' and fixed when taken, so later page changes do not alter the list.
            Return DOMHost.NewEvaluateList(String.Format("=document.evaluate({0},{1},null,7)", ToJson(XPath), [JSRef]))
        End Get
    End Property
    'Sub replaceChildren(DOMString  As String) 
    Public Sub replaceChildren(ByVal DOMString As String)
        ' Removes every current child and leaves a single text node holding DOMString.
        Exec(String.Format(".replaceChildren('{0}')", Locals.EscapeS(DOMString)))
    End Sub
End Class
