Imports System.Reflection

''' <summary>
''' A node of the page. The node itself lives in the engine; this object holds the script that
''' reaches it, and every member runs script through the view. Where the engine gives no answer,
''' texts read as empty, flags as False and nodes as Nothing.
''' </summary>
Public Class DVNode

    Friend ReadOnly View As DOMView
    Friend ReadOnly Ref As String

    Friend Sub New(View As DOMView, Ref As String)
        Me.View = View
        Me.Ref = Ref
    End Sub

    Public Property textContent As String
        Get
            Return GetText("textContent")
        End Get
        Set(value As String)
            SetValue("textContent", value)
        End Set
    End Property

    Public ReadOnly Property nodeValue As String
        Get
            Return CStr(GetValue("nodeValue"))
        End Get
    End Property

    Public ReadOnly Property firstChild As DVNode
        Get
            Return Node(Of DVNode)("firstChild")
        End Get
    End Property

    Public ReadOnly Property lastChild As DVNode
        Get
            Return Node(Of DVNode)("lastChild")
        End Get
    End Property

    Public ReadOnly Property previousSibling As DVNode
        Get
            Return Node(Of DVNode)("previousSibling")
        End Get
    End Property

    Public ReadOnly Property nextSibling As DVNode
        Get
            Return Node(Of DVNode)("nextSibling")
        End Get
    End Property

    Public ReadOnly Property parentElement As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("parentElement")
        End Get
    End Property

    '---------------
    ' Script access
    '---------------

    Friend Function GetValue(Member As String) As Object
        Return View.Evaluate($"{Ref}.{Member}")
    End Function

    Friend Function GetText(Member As String) As String
        Return If(CStr(GetValue(Member)), "")
    End Function

    Friend Sub SetValue(Member As String, Value As Object)
        View.Post($"{Ref}.{Member}={DOMView.Json(Value)}")
    End Sub

    Friend Sub Invoke(Method As String, ParamArray Args() As Object)
        View.Post($"{Ref}.{Method}({String.Join(",", Args.Select(Function(a) DOMView.Json(a)))})")
    End Sub

    ''' <summary>
    ''' The node a member or a call of this node gives.
    ''' </summary>
    Friend Function Node(Of T As DVNode)(Member As String) As T
        Return View.NodeOf(Of T)($"{Ref}.{Member}")
    End Function

    Public Function querySelector(Selector As String) As DVHTMLElement
        Return Node(Of DVHTMLElement)($"querySelector({DOMView.Json(Selector)})")
    End Function

    Public Function querySelectorAll(Selector As String) As DVHtmlElementCollection
        Return View.NodesOf(Of DVHTMLElement, DVHtmlElementCollection)($"{Ref}.querySelectorAll({DOMView.Json(Selector)})")
    End Function

    ''' <summary>
    ''' The first node the XPath expression finds, evaluated from this node.
    ''' </summary>
    Public Function QueryXPath(Path As String) As DVHTMLElement
        Return View.NodeOf(Of DVHTMLElement)($"document.evaluate({DOMView.Json(Path)},{Ref},null,9,null).singleNodeValue")
    End Function

    Public Function QueryXPathAll(Path As String) As DVHtmlElementCollection
        Return View.NodesOf(Of DVHTMLElement, DVHtmlElementCollection)($"__dvSnapshot(document.evaluate({DOMView.Json(Path)},{Ref},null,7,null))")
    End Function

    ''' <summary>
    ''' Node seen as T: itself when it is one, else a T over the same page node.
    ''' </summary>
    Friend Shared Function Recast(Of T As DVNode)(Node As DVNode) As T
        If Node Is Nothing Then Return Nothing
        If TypeOf Node Is T Then Return DirectCast(Node, T)
        Return Make(Of T)(Node.View, Node.Ref)
    End Function

    Friend Shared Function Make(Of T As DVNode)(View As DOMView, Ref As String) As T
        Return DirectCast(Make(GetType(T), View, Ref), T)
    End Function

    Friend Shared Function Make(Kind As Type, View As DOMView, Ref As String) As DVNode
        Return DirectCast(Activator.CreateInstance(Kind, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {View, Ref}, Nothing), DVNode)
    End Function

    ''' <summary>
    ''' The type that stands for an element of the given tag name.
    ''' </summary>
    Friend Shared Function KindOf(TagName As String) As Type
        Select Case TagName
            Case "" : Return GetType(DVNode)
            Case "INPUT", "TEXTAREA", "BUTTON" : Return GetType(DVInput)
            Case "SELECT" : Return GetType(DVSelect)
            Case "OPTION" : Return GetType(DVOption)
            Case "A" : Return GetType(DVAnchor)
            Case "IMG" : Return GetType(DVImg)
            Case "FORM" : Return GetType(DVForm)
            Case "TABLE" : Return GetType(DVTable)
            Case "TR" : Return GetType(DVTableRow)
            Case "TD", "TH" : Return GetType(DVTableCell)
            Case Else : Return GetType(DVHTMLElement)
        End Select
    End Function

End Class

Public Class DVElement
    Inherits DVNode

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property id As String
        Get
            Return GetText("id")
        End Get
        Set(value As String)
            SetValue("id", value)
        End Set
    End Property

    Public Property className As String
        Get
            Return GetText("className")
        End Get
        Set(value As String)
            SetValue("className", value)
        End Set
    End Property

    Public ReadOnly Property tagName As String
        Get
            Return GetText("tagName")
        End Get
    End Property

    Public Property innerHTML As String
        Get
            Return GetText("innerHTML")
        End Get
        Set(value As String)
            SetValue("innerHTML", value)
        End Set
    End Property

    Public Property innerText As String
        Get
            Return GetText("innerText")
        End Get
        Set(value As String)
            SetValue("innerText", value)
        End Set
    End Property

    Public ReadOnly Property firstElementChild As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("firstElementChild")
        End Get
    End Property

    Public ReadOnly Property nextElementSibling As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("nextElementSibling")
        End Get
    End Property

    Public ReadOnly Property previousElementSibling As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("previousElementSibling")
        End Get
    End Property

    Public ReadOnly Property shadowRoot As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("shadowRoot")
        End Get
    End Property

    Public Function getAttribute(Name As String) As String
        Return CStr(GetValue($"getAttribute({DOMView.Json(Name)})"))
    End Function

    Public Sub setAttribute(Name As String, Value As String)
        Invoke("setAttribute", Name, Value)
    End Sub

    Public Sub click()
        Invoke("click")
    End Sub

    Public Sub insertAdjacentHTML(Position As String, Html As String)
        Invoke("insertAdjacentHTML", Position, Html)
    End Sub

    Public Function closest(Selector As String) As DVHTMLElement
        Return Node(Of DVHTMLElement)($"closest({DOMView.Json(Selector)})")
    End Function

    Public ReadOnly Property DVAnchor As DVAnchor
        Get
            Return Globals.DVAnchor(Me)
        End Get
    End Property

    Public ReadOnly Property DVImg As DVImg
        Get
            Return Globals.DVImg(Me)
        End Get
    End Property

    Public ReadOnly Property DVInput As DVInput
        Get
            Return Globals.DVInput(Me)
        End Get
    End Property

    Public ReadOnly Property DVSelect As DVSelect
        Get
            Return Globals.DVSelect(Me)
        End Get
    End Property

End Class

Public Class DVHTMLElement
    Inherits DVElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public ReadOnly Property style As DVStyle
        Get
            Return New DVStyle(View, $"{Ref}.style")
        End Get
    End Property

    Public ReadOnly Property ComputedStyle As DVStyle
        Get
            Return New DVStyle(View, $"getComputedStyle({Ref})")
        End Get
    End Property

    ''' <summary>
    ''' A script property of the element (not an attribute).
    ''' </summary>
    Public Property [Property](Name As String) As Object
        Get
            Return GetValue($"[{DOMView.Json(Name)}]")
        End Get
        Set(value As Object)
            View.Post($"{Ref}[{DOMView.Json(Name)}]={DOMView.Json(value)}")
        End Set
    End Property

    ''' <summary>
    ''' The chosen option of a select element.
    ''' </summary>
    Public ReadOnly Property SelectedItem As DVOption
        Get
            Return Node(Of DVOption)("selectedOptions[0]")
        End Get
    End Property

    Public ReadOnly Property Input As DVInput
        Get
            Return Globals.DVInput(Me)
        End Get
    End Property

    ''' <summary>
    ''' The document of a frame element (same origin only); Nothing for other elements.
    ''' </summary>
    Public ReadOnly Property contentDocument As DVDocument
        Get
            Return Node(Of DVDocument)("contentDocument")
        End Get
    End Property

End Class

Public Class DVInput
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property value As String
        Get
            Return GetText("value")
        End Get
        Set(value As String)
            SetValue("value", value)
        End Set
    End Property

    Public Property checked As Boolean
        Get
            Return CBool(If(GetValue("checked"), False))
        End Get
        Set(value As Boolean)
            SetValue("checked", value)
        End Set
    End Property

    Public Property disabled As Boolean
        Get
            Return CBool(If(GetValue("disabled"), False))
        End Get
        Set(value As Boolean)
            SetValue("disabled", value)
        End Set
    End Property

    Public Property src As String
        Get
            Return GetText("src")
        End Get
        Set(value As String)
            SetValue("src", value)
        End Set
    End Property

    Public ReadOnly Property form As DVForm
        Get
            Return Node(Of DVForm)("form")
        End Get
    End Property

End Class

Public Class DVSelect
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public ReadOnly Property options As DVHtmlElementCollection(Of DVOption)
        Get
            Return View.NodesOf(Of DVOption)($"{Ref}.options")
        End Get
    End Property

    Public Property value As String
        Get
            Return GetText("value")
        End Get
        Set(value As String)
            SetValue("value", value)
        End Set
    End Property

    Public ReadOnly Property selectedOptions As DVHtmlElementCollection(Of DVOption)
        Get
            Return View.NodesOf(Of DVOption)($"{Ref}.selectedOptions")
        End Get
    End Property

    Public ReadOnly Property form As DVForm
        Get
            Return Node(Of DVForm)("form")
        End Get
    End Property

    Public Property selectedIndex As Integer
        Get
            Return CInt(If(GetValue("selectedIndex"), -1))
        End Get
        Set(value As Integer)
            SetValue("selectedIndex", value)
        End Set
    End Property

End Class

Public Class DVOption
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property text As String
        Get
            Return GetText("text")
        End Get
        Set(value As String)
            SetValue("text", value)
        End Set
    End Property

    Public Property value As String
        Get
            Return GetText("value")
        End Get
        Set(value As String)
            SetValue("value", value)
        End Set
    End Property

    Public Property selected As Boolean
        Get
            Return CBool(If(GetValue("selected"), False))
        End Get
        Set(value As Boolean)
            SetValue("selected", value)
        End Set
    End Property

End Class

Public Class DVAnchor
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property href As String
        Get
            Return GetText("href")
        End Get
        Set(value As String)
            SetValue("href", value)
        End Set
    End Property

End Class

Public Class DVImg
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property src As String
        Get
            Return GetText("src")
        End Get
        Set(value As String)
            SetValue("src", value)
        End Set
    End Property

End Class

Public Class DVForm
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Sub submit()
        Invoke("submit")
    End Sub

End Class

Public Class DVTable
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

End Class

Public Class DVTableRow
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public ReadOnly Property cells As DVHtmlElementCollection(Of DVTableCell)
        Get
            Return View.NodesOf(Of DVTableCell)($"{Ref}.cells")
        End Get
    End Property

End Class

Public Class DVTableCell
    Inherits DVHTMLElement

    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public ReadOnly Property cellIndex As Integer
        Get
            Return CInt(If(GetValue("cellIndex"), -1))
        End Get
    End Property

End Class

''' <summary>
''' The page's document.
''' </summary>
Public Class DVDocument
    Inherits DVNode

    Friend Sub New(View As DOMView)
        MyBase.New(View, "document")
    End Sub

    ''' <summary>The document of a frame of the page (Ref reaches it).</summary>
    Friend Sub New(View As DOMView, Ref As String)
        MyBase.New(View, Ref)
    End Sub

    Public Property title As String
        Get
            Return GetText("title")
        End Get
        Set(value As String)
            SetValue("title", value)
        End Set
    End Property

    Public ReadOnly Property URL As String
        Get
            Return GetText("URL")
        End Get
    End Property

    Public ReadOnly Property uri As System.Uri
        Get
            Dim Address As System.Uri = Nothing
            System.Uri.TryCreate(URL, UriKind.Absolute, Address)
            Return Address
        End Get
    End Property

    Public Property cookie As String
        Get
            Return GetText("cookie")
        End Get
        Set(value As String)
            SetValue("cookie", value)
        End Set
    End Property

    Public ReadOnly Property body As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("body")
        End Get
    End Property

    Public ReadOnly Property activeElement As DVHTMLElement
        Get
            Return Node(Of DVHTMLElement)("activeElement")
        End Get
    End Property

    Public Function getElementById(Id As String) As DVHTMLElement
        Return Node(Of DVHTMLElement)($"getElementById({DOMView.Json(Id)})")
    End Function

    Public Function getElementsByTagName(Name As String) As DVHtmlElementCollection
        Return View.NodesOf(Of DVHTMLElement, DVHtmlElementCollection)($"{Ref}.getElementsByTagName({DOMView.Json(Name)})")
    End Function

    ''' <summary>
    ''' Holds back the changes made to the page, and the ContentUpdated they would raise, until
    ''' ApplyLayout sends them in one go. Reads in between still see the page as changed.
    ''' </summary>
    Public Sub DeferLayout()
        View.BeginBatch()
    End Sub

    Public Sub ApplyLayout()
        View.EndBatch()
    End Sub

End Class

''' <summary>
''' The window a DOM event came from.
''' </summary>
Public Class DVWindow

    Friend ReadOnly View As DOMView

    Friend Sub New(View As DOMView)
        Me.View = View
    End Sub

End Class

''' <summary>
''' An element's inline style, or its computed style.
''' </summary>
Public Class DVStyle

    Private ReadOnly View As DOMView
    Private ReadOnly Ref As String

    Friend Sub New(View As DOMView, Ref As String)
        Me.View = View
        Me.Ref = Ref
    End Sub

    Public Property display As String
        Get
            Return getPropertyValue("display")
        End Get
        Set(value As String)
            setProperty("display", value)
        End Set
    End Property

    Public Property color As String
        Get
            Return getPropertyValue("color")
        End Get
        Set(value As String)
            setProperty("color", value)
        End Set
    End Property

    Public Property visibility As String
        Get
            Return getPropertyValue("visibility")
        End Get
        Set(value As String)
            setProperty("visibility", value)
        End Set
    End Property

    Public Function getPropertyValue(Name As String) As String
        Return If(CStr(View.Evaluate($"{Ref}.getPropertyValue({DOMView.Json(Name)})")), "")
    End Function

    Public Sub setProperty(Name As String, Value As String, Optional Priority As String = "")
        View.Post($"{Ref}.setProperty({DOMView.Json(Name)},{DOMView.Json(Value)},{DOMView.Json(Priority)})")
    End Sub

End Class

''' <summary>
''' The nodes a query found, in document order.
''' </summary>
Public Class DVHtmlElementCollection(Of T As DVNode)
    Inherits List(Of T)

    Public ReadOnly Property length As Integer
        Get
            Return Count
        End Get
    End Property

End Class

''' <summary>
''' The elements a query found.
''' </summary>
Public Class DVHtmlElementCollection
    Inherits DVHtmlElementCollection(Of DVHTMLElement)
End Class

''' <summary>
''' A click, key press or change on the page.
''' </summary>
Public Class DVAfterEventArgs
    Inherits EventArgs

    Public ReadOnly type As String
    Public ReadOnly target As DVHTMLElement
    Public ReadOnly KeyCode As Keys
    Public ReadOnly ctrlKey As Boolean
    Public ReadOnly shiftKey As Boolean
    Public ReadOnly altKey As Boolean

    Friend Sub New(type As String, target As DVHTMLElement, KeyCode As Keys, ctrlKey As Boolean, shiftKey As Boolean, altKey As Boolean)
        Me.type = type
        Me.target = target
        Me.KeyCode = KeyCode
        Me.ctrlKey = ctrlKey
        Me.shiftKey = shiftKey
        Me.altKey = altKey
    End Sub

End Class
