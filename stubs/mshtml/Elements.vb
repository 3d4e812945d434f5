' Stand-in for the element interfaces of the mshtml interop assembly (Internet Explorer's HTML
' renderer). Plain: interfaces with the members 006 calls, so that its code builds and runs. No
' renderer is to be had here; under Mono WebBrowser.Document is Nothing, so nothing implements
' them at run time. Every element interface here carries IHTMLElement's members, as the
' renderer's element objects do, and the coclass interfaces (HTMLTableRow, DispHTMLTableRow ...)
' join the element, node and tag interfaces the way the interop assembly's do.

''' <summary>
''' The members every HTML element has, with the table, node and layout members 006 calls on
''' plain elements (insertRow, removeChild, scrollTop ...).
''' </summary>
Public Interface IHTMLElement
    ReadOnly Property tagName As String
    Property id As String
    Property title As String
    Property innerText As String
    Property innerHTML As String
    Property outerHTML As String
    ReadOnly Property style As IHTMLStyle
    ReadOnly Property currentStyle As IHTMLCurrentStyle
    ReadOnly Property parentElement As IHTMLElement
    ReadOnly Property children As Object
    ReadOnly Property all As Object
    ReadOnly Property document As Object
    ReadOnly Property sourceIndex As Integer
    ReadOnly Property offsetTop As Integer
    ReadOnly Property offsetLeft As Integer
    ReadOnly Property offsetWidth As Integer
    ReadOnly Property offsetHeight As Integer
    Property contentEditable As String
    Property tabIndex As Short
    Property value As String
    Property src As String
    Property href As String
    Property checked As Boolean
    Property disabled As Boolean
    Property className As String
    Property outerText As String
    Property target As String
    Property scrollTop As Integer
    Property scrollLeft As Integer
    Function getAttribute(strAttributeName As String, Optional lFlags As Integer = 0) As Object
    Sub setAttribute(strAttributeName As String, AttributeValue As Object, Optional lFlags As Integer = 1)
    Function removeAttribute(strAttributeName As String, Optional lFlags As Integer = 1) As Boolean
    Sub insertAdjacentHTML(where As String, html As String)
    Sub scrollIntoView(Optional varargStart As Object = Nothing)
    Function contains(pChild As IHTMLElement) As Boolean
    Function getElementsByTagName(v As String) As IHTMLElementCollection
    Function removeChild(oldChild As Object) As IHTMLDOMNode
    Function insertBefore(newChild As Object, Optional refChild As Object = Nothing) As IHTMLDOMNode
    Function cloneNode(fDeep As Boolean) As IHTMLDOMNode
    Function insertRow(Optional index As Integer = -1) As Object
    Sub deleteRow(Optional index As Integer = -1)
    Function insertCell(Optional index As Integer = -1) As Object
    Sub deleteCell(Optional index As Integer = -1)
    Sub click()
    Sub focus()
End Interface

''' <summary> Layout and script members of an element. </summary>
Public Interface IHTMLElement2
    Inherits IHTMLElement
    ReadOnly Property runtimeStyle As IHTMLStyle
    ReadOnly Property clientHeight As Integer
    ReadOnly Property clientWidth As Integer
    ReadOnly Property scrollHeight As Integer
    ReadOnly Property scrollWidth As Integer
    ReadOnly Property isDisabled As Boolean
    Function getBoundingClientRect() As IHTMLRect
    Function insertAdjacentElement(where As String, insertedElement As IHTMLElement) As IHTMLElement
End Interface

''' <summary>
''' Tree members of a document node. First and last child may be text nodes, so they are late
''' bound; removeChild, insertBefore and cloneNode are on IHTMLElement, where 006 calls them.
''' </summary>
Public Interface IHTMLDOMNode
    ReadOnly Property firstChild As Object
    ReadOnly Property lastChild As Object
    ReadOnly Property parentNode As IHTMLDOMNode
    ReadOnly Property childNodes As Object
    ReadOnly Property nodeName As String
    Function appendChild(newChild As Object) As IHTMLDOMNode
    Function removeNode(Optional fDeep As Boolean = False) As IHTMLDOMNode
    Function swapNode(otherNode As IHTMLDOMNode) As IHTMLDOMNode
End Interface

Public Interface IHTMLDOMAttribute
    ReadOnly Property nodeName As String
    Property nodeValue As Object
    ReadOnly Property specified As Boolean
End Interface

''' <summary> A live list of elements; item takes an index or a name. </summary>
Public Interface IHTMLElementCollection
    Inherits IEnumerable
    Property length As Integer
    Default ReadOnly Property item(name As Object, Optional index As Object = Nothing) As Object
    Function tags(tagName As Object) As Object
End Interface

Public Interface IHTMLDOMChildrenCollection
    Inherits IEnumerable
    ReadOnly Property length As Integer
    Default ReadOnly Property item(index As Integer) As Object
End Interface

Public Interface IHTMLRect
    Property left As Integer
    Property top As Integer
    Property right As Integer
    Property bottom As Integer
End Interface

' ---------------------------------------------------------------------------------- Tag interfaces

Public Interface IHTMLTable
    Inherits IHTMLElement
    ReadOnly Property rows As IHTMLElementCollection
    ReadOnly Property tBodies As IHTMLElementCollection
    ReadOnly Property tHead As IHTMLTableSection
    ReadOnly Property tFoot As IHTMLTableSection
    Property width As Object
    Property cellSpacing As Object
    Property cellPadding As Object
End Interface

Public Interface IHTMLTableSection
    Inherits IHTMLElement
    ReadOnly Property rows As IHTMLElementCollection
End Interface

Public Interface IHTMLTableRow
    Inherits IHTMLElement
    ReadOnly Property cells As IHTMLElementCollection
    ReadOnly Property rowIndex As Integer
    ReadOnly Property sectionRowIndex As Integer
End Interface

Public Interface IHTMLTableCell
    Inherits IHTMLElement
    Property colSpan As Integer
    Property rowSpan As Integer
    ReadOnly Property cellIndex As Integer
End Interface

Public Interface IHTMLInputElement
    Inherits IHTMLElement
    Property type As String
    Sub [select]()
End Interface

Public Interface IHTMLTextAreaElement
    Inherits IHTMLElement
    Sub [select]()
End Interface

Public Interface IHTMLSelectElement
    Inherits IHTMLElement
    ReadOnly Property options As Object
    Property selectedIndex As Integer
End Interface

Public Interface IHTMLOptionElement
    Inherits IHTMLElement
    Property text As String
    Property selected As Boolean
End Interface

Public Interface IHTMLImgElement
    Inherits IHTMLElement
End Interface

Public Interface IHTMLAnchorElement
    Inherits IHTMLElement
End Interface

Public Interface IHTMLDivElement
    Inherits IHTMLElement
End Interface

Public Interface IHTMLSpanElement
    Inherits IHTMLElement
End Interface

Public Interface IHTMLBodyElement
    Inherits IHTMLElement
    Function createControlRange() As Object
    Function createTextRange() As IHTMLTxtRange
End Interface

Public Interface IHTMLStyleElement
    Inherits IHTMLElement
    ReadOnly Property styleSheet As IHTMLStyleSheet
End Interface

' ---------------------------------------------------------------------------- Coclass interfaces

Public Interface DispHTMLTable
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLTable
End Interface

Public Interface HTMLTable
    Inherits DispHTMLTable
End Interface

Public Interface DispHTMLTableSection
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLTableSection
End Interface

Public Interface HTMLTableSection
    Inherits DispHTMLTableSection
End Interface

Public Interface DispHTMLTableRow
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLTableRow
End Interface

Public Interface HTMLTableRow
    Inherits DispHTMLTableRow
End Interface

Public Interface DispHTMLTableCell
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLTableCell
End Interface

Public Interface HTMLTableCell
    Inherits DispHTMLTableCell
End Interface

Public Interface DispHTMLInputElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLInputElement
End Interface

Public Interface HTMLInputElement
    Inherits DispHTMLInputElement
End Interface

Public Interface DispHTMLTextAreaElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLTextAreaElement
End Interface

Public Interface HTMLTextAreaElement
    Inherits DispHTMLTextAreaElement
End Interface

Public Interface DispHTMLSelectElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLSelectElement
End Interface

Public Interface HTMLSelectElement
    Inherits DispHTMLSelectElement
End Interface

Public Interface DispHTMLOptionElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLOptionElement
End Interface

Public Interface HTMLOptionElement
    Inherits DispHTMLOptionElement
End Interface

Public Interface DispHTMLImg
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLImgElement
End Interface

Public Interface HTMLImg
    Inherits DispHTMLImg
End Interface

Public Interface DispHTMLDivElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLDivElement
End Interface

Public Interface HTMLDivElement
    Inherits DispHTMLDivElement
End Interface

Public Interface DispHTMLSpanElement
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLSpanElement
End Interface

Public Interface HTMLSpanElement
    Inherits DispHTMLSpanElement
End Interface

Public Interface DispHTMLBody
    Inherits IHTMLElement2, IHTMLDOMNode, IHTMLBodyElement
End Interface

Public Interface HTMLBody
    Inherits DispHTMLBody
End Interface
