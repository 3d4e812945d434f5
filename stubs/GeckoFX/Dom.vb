' Stand-in for the GeckoFX DOM (namespace Gecko): nodes, elements, documents and styles as a small
' in-memory tree. Nothing is parsed or laid out: markup set through InnerHtml or InsertAdjacentHTML
' is kept as text, sizes and offsets are 0 and XPath finds nothing.

Public Enum NodeType
    Element = 1
    Attribute = 2
    Text = 3
    CDataSection = 4
    ProcessingInstruction = 7
    Comment = 8
    Document = 9
    DocumentType = 10
    DocumentFragment = 11
End Enum

Public Class DomEventTarget

    Private ReadOnly Node As GeckoNode

    Friend Sub New(Node As GeckoNode)
        Me.Node = Node
    End Sub

    Public Function CastToGeckoElement() As GeckoElement
        Return TryCast(Node, GeckoElement)
    End Function

End Class

Public Class GeckoNodeCollection
    Implements IEnumerable(Of GeckoNode)

    Private ReadOnly Items As List(Of GeckoNode)

    Friend Sub New(Items As List(Of GeckoNode))
        Me.Items = Items
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As GeckoNode
        Get
            If Index < 0 OrElse Index >= Items.Count Then Return Nothing
            Return Items(Index)
        End Get
    End Property

    Public ReadOnly Property Length As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public Function Contains(Node As GeckoNode) As Boolean
        Return Items.Contains(Node)
    End Function

    Public Function GetEnumerator() As IEnumerator(Of GeckoNode) Implements IEnumerable(Of GeckoNode).GetEnumerator
        Return Items.GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator
    End Function

End Class

Public Class GeckoElementCollection
    Implements IEnumerable(Of GeckoHtmlElement)

    Private ReadOnly Items As List(Of GeckoHtmlElement)

    Friend Sub New(Items As IEnumerable(Of GeckoHtmlElement))
        Me.Items = New List(Of GeckoHtmlElement)(Items)
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As GeckoHtmlElement
        Get
            If Index < 0 OrElse Index >= Items.Count Then Return Nothing
            Return Items(Index)
        End Get
    End Property

    Public ReadOnly Property Length As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of GeckoHtmlElement) Implements IEnumerable(Of GeckoHtmlElement).GetEnumerator
        Return Items.GetEnumerator
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator
    End Function

End Class

''' <summary>
''' A node of the tree: children, siblings and text.
''' </summary>
Public Class GeckoNode

    Friend ReadOnly Children As New List(Of GeckoNode)
    Friend ParentNodeField As GeckoNode
    Friend OwnerField As GeckoDomDocument
    Private ReadOnly _NodeType As NodeType
    Private ReadOnly _NodeName As String
    Private _NodeValue As String

    Friend Sub New(Owner As GeckoDomDocument, Type As NodeType, Name As String, Optional Value As String = Nothing)
        OwnerField = Owner
        _NodeType = Type
        _NodeName = Name
        _NodeValue = Value
    End Sub

    Public ReadOnly Property NodeType As NodeType
        Get
            Return _NodeType
        End Get
    End Property

    Public ReadOnly Property NodeName As String
        Get
            Return _NodeName
        End Get
    End Property

    Public Property NodeValue As String
        Get
            Return _NodeValue
        End Get
        Set(value As String)
            If _NodeType <> NodeType.Element Then _NodeValue = value
        End Set
    End Property

    Public ReadOnly Property ParentNode As GeckoNode
        Get
            Return ParentNodeField
        End Get
    End Property

    Public ReadOnly Property ParentElement As GeckoHtmlElement
        Get
            Return TryCast(ParentNodeField, GeckoHtmlElement)
        End Get
    End Property

    Public ReadOnly Property OwnerDocument As GeckoDocument
        Get
            Return TryCast(OwnerField, GeckoDocument)
        End Get
    End Property

    Public ReadOnly Property ChildNodes As GeckoNodeCollection
        Get
            Return New GeckoNodeCollection(New List(Of GeckoNode)(Children))
        End Get
    End Property

    Public ReadOnly Property FirstChild As GeckoNode
        Get
            Return If(Children.Count > 0, Children(0), Nothing)
        End Get
    End Property

    Public ReadOnly Property LastChild As GeckoNode
        Get
            Return If(Children.Count > 0, Children(Children.Count - 1), Nothing)
        End Get
    End Property

    Public ReadOnly Property NextSibling As GeckoNode
        Get
            If ParentNodeField Is Nothing Then Return Nothing
            Dim Index As Integer = ParentNodeField.Children.IndexOf(Me)
            Return If(Index + 1 < ParentNodeField.Children.Count, ParentNodeField.Children(Index + 1), Nothing)
        End Get
    End Property

    Public ReadOnly Property PreviousSibling As GeckoNode
        Get
            If ParentNodeField Is Nothing Then Return Nothing
            Dim Index As Integer = ParentNodeField.Children.IndexOf(Me)
            Return If(Index > 0, ParentNodeField.Children(Index - 1), Nothing)
        End Get
    End Property

    Public Property TextContent As String
        Get
            If _NodeType = NodeType.Text OrElse _NodeType = NodeType.Comment Then Return _NodeValue
            Dim Text As New System.Text.StringBuilder
            For Each Child In Children
                If Child.NodeType <> NodeType.Comment Then Text.Append(Child.TextContent)
            Next
            Return Text.ToString
        End Get
        Set(value As String)
            If _NodeType = NodeType.Text OrElse _NodeType = NodeType.Comment Then
                _NodeValue = value
            Else
                ClearChildren()
                If value > "" Then AppendChild(New GeckoNode(OwnerField, NodeType.Text, "#text", value))
            End If
        End Set
    End Property

    ''' <summary>The underlying object; the node itself here.</summary>
    Public ReadOnly Property DomObject As Object
        Get
            Return Me
        End Get
    End Property

    Public Function AppendChild(Node As GeckoNode) As GeckoNode
        Return InsertBefore(Node, Nothing)
    End Function

    Public Function InsertBefore(Node As GeckoNode, Before As GeckoNode) As GeckoNode
        If Node.ParentNodeField IsNot Nothing Then Node.ParentNodeField.RemoveChild(Node)
        Dim Index As Integer = If(Before Is Nothing, -1, Children.IndexOf(Before))
        If Index < 0 Then Children.Add(Node) Else Children.Insert(Index, Node)
        Node.ParentNodeField = Me
        Return Node
    End Function

    Public Function RemoveChild(Node As GeckoNode) As GeckoNode
        If Node IsNot Nothing AndAlso Children.Remove(Node) Then
            Node.ParentNodeField = Nothing
            Return Node
        End If
        Throw New InvalidOperationException("The node is not a child of this node.")
    End Function

    Friend Sub ClearChildren()
        For Each Child In Children
            Child.ParentNodeField = Nothing
        Next
        Children.Clear()
    End Sub

    ''' <summary>Elements below this node in document order.</summary>
    Friend Iterator Function Descendants() As IEnumerable(Of GeckoHtmlElement)
        For Each Child In Children
            Dim Element = TryCast(Child, GeckoHtmlElement)
            If Element IsNot Nothing Then Yield Element
            For Each Inner In Child.Descendants
                Yield Inner
            Next
        Next
    End Function

    Public Function GetElementsByTagName(TagName As String) As GeckoElementCollection
        Return New GeckoElementCollection(Descendants.Where(Function(E) TagName = "*" OrElse String.Equals(E.TagName, TagName, StringComparison.OrdinalIgnoreCase)))
    End Function

    ''' <summary>XPath needs the page engine: the result is always empty here.</summary>
    Public Function EvaluateXPath(Expression As String) As XPathResult
        Return New XPathResult
    End Function

    Friend Overridable Function Markup() As String
        Select Case _NodeType
            Case NodeType.Text : Return _NodeValue
            Case NodeType.Comment : Return $"<!--{_NodeValue}-->"
            Case NodeType.DocumentType : Return $"<!DOCTYPE {_NodeName}>"
        End Select
        Dim Text As New System.Text.StringBuilder
        For Each Child In Children
            Text.Append(Child.Markup)
        Next
        Return Text.ToString
    End Function

End Class

''' <summary>
''' Result of EvaluateXPath.
''' </summary>
Public Class XPathResult

    Private ReadOnly Nodes As New List(Of GeckoNode)

    Public Function GetSingleNodeValue() As GeckoNode
        Return Nodes.FirstOrDefault
    End Function

    Public Function GetNodes() As IEnumerable(Of GeckoNode)
        Return Nodes.ToArray
    End Function

End Class

''' <summary>
''' An element: tag name, attributes, markup.
''' </summary>
Public Class GeckoElement
    Inherits GeckoNode

    Friend ReadOnly Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly LocalName As String

    Friend Sub New(Owner As GeckoDomDocument, TagName As String)
        MyBase.New(Owner, NodeType.Element, TagName.ToUpperInvariant)
        LocalName = TagName.ToLowerInvariant
    End Sub

    Public ReadOnly Property TagName As String
        Get
            Return NodeName
        End Get
    End Property

    Public ReadOnly Property DOMElement As Object
        Get
            Return Me
        End Get
    End Property

    Public Property Id As String
        Get
            Return If(GetAttribute("id"), "")
        End Get
        Set(value As String)
            SetAttribute("id", value)
        End Set
    End Property

    Public Property ClassName As String
        Get
            Return If(GetAttribute("class"), "")
        End Get
        Set(value As String)
            SetAttribute("class", value)
        End Set
    End Property

    ''' <summary>Nothing when the attribute is absent.</summary>
    Public Function GetAttribute(Name As String) As String
        Dim Value As String = Nothing
        Attributes.TryGetValue(Name, Value)
        Return Value
    End Function

    Public Sub SetAttribute(Name As String, Value As String)
        Attributes(Name) = Value
    End Sub

    Public Function HasAttribute(Name As String) As Boolean
        Return Attributes.ContainsKey(Name)
    End Function

    Public Sub RemoveAttribute(Name As String)
        Attributes.Remove(Name)
    End Sub

    Public Property InnerHtml As String
        Get
            Return MyBase.Markup
        End Get
        Set(value As String)
            TextContent = value
        End Set
    End Property

    Public ReadOnly Property OuterHtml As String
        Get
            Return Markup()
        End Get
    End Property

    Friend Overrides Function Markup() As String
        Dim Text As New System.Text.StringBuilder("<" & LocalName)
        For Each Pair In Attributes
            Text.Append($" {Pair.Key}=""{System.Net.WebUtility.HtmlEncode(Pair.Value)}""")
        Next
        Text.Append(">")
        Text.Append(MyBase.Markup)
        Text.Append($"</{LocalName}>")
        Return Text.ToString
    End Function

End Class

''' <summary>
''' An HTML element: style, focus, click and the layout members (all 0, nothing is laid out).
''' </summary>
Public Class GeckoHtmlElement
    Inherits GeckoElement

    Friend Sub New(Owner As GeckoDomDocument, TagName As String)
        MyBase.New(Owner, TagName)
    End Sub

    Public ReadOnly Property Parent As GeckoHtmlElement
        Get
            Return ParentElement
        End Get
    End Property

    Public ReadOnly Property Style As GeckoStyle
        Get
            Return New GeckoStyle(Me)
        End Get
    End Property

    ''' <summary>The inline style; there are no style sheets here.</summary>
    Public ReadOnly Property ComputedStyle As WebIDL.CSSStyleDeclaration
        Get
            Return New WebIDL.CSSStyleDeclaration(Style)
        End Get
    End Property

    Public Property ContentEditable As String
        Get
            Return If(GetAttribute("contenteditable"), "inherit")
        End Get
        Set(value As String)
            SetAttribute("contenteditable", value)
        End Set
    End Property

    Public ReadOnly Property OffsetLeft As Integer
    Public ReadOnly Property OffsetTop As Integer
    Public ReadOnly Property OffsetWidth As Integer
    Public ReadOnly Property OffsetHeight As Integer
    Public ReadOnly Property ClientWidth As Integer
    Public ReadOnly Property ClientHeight As Integer

    Public ReadOnly Property OffsetParent As GeckoHtmlElement
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>One empty box: nothing is laid out.</summary>
    Public ReadOnly Property ClientRects As Rectangle()
        Get
            Return {Rectangle.Empty}
        End Get
    End Property

    Public ReadOnly Property Window As GeckoWindow
        Get
            Return OwnerDocument?.Window
        End Get
    End Property

    Public ReadOnly Property FirstElement As GeckoHtmlElement
        Get
            Return Children.OfType(Of GeckoHtmlElement).FirstOrDefault
        End Get
    End Property

    ''' <summary>An attribute read as a property value.</summary>
    Public Function GetValue(Of T)(Name As String) As T
        Dim Value As String = GetAttribute(Name)
        If Value Is Nothing Then Return Nothing
        Return CType(Convert.ChangeType(Value, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
    End Function

    ''' <summary>No page engine runs here: nothing reacts to the click.</summary>
    Public Sub Click()
    End Sub

    Public Sub Focus()
        If OwnerField IsNot Nothing Then OwnerField.ActiveElementField = Me
    End Sub

    Public Sub Blur()
        If OwnerField IsNot Nothing AndAlso OwnerField.ActiveElementField Is Me Then OwnerField.ActiveElementField = Nothing
    End Sub

    ''' <summary>The markup is kept as text at the position named.</summary>
    Public Sub InsertAdjacentHTML(Position As String, Html As String)
        Dim Node As New GeckoNode(OwnerField, NodeType.Text, "#text", Html)
        Select Case Position.ToLowerInvariant
            Case "beforebegin" : ParentNodeField?.InsertBefore(Node, Me)
            Case "afterbegin" : InsertBefore(Node, FirstChild)
            Case "beforeend" : AppendChild(Node)
            Case "afterend" : ParentNodeField?.InsertBefore(Node, NextSibling)
        End Select
    End Sub

End Class

''' <summary>
''' The inline style of an element, read from and written to its style attribute.
''' </summary>
Public Class GeckoStyle

    Private ReadOnly Element As GeckoElement

    Friend Sub New(Element As GeckoElement)
        Me.Element = Element
    End Sub

    Friend Function Declarations() As List(Of KeyValuePair(Of String, String))
        Dim Result As New List(Of KeyValuePair(Of String, String))
        For Each Part In If(Element.GetAttribute("style"), "").Split(";"c)
            Dim Colon As Integer = Part.IndexOf(":"c)
            If Colon > 0 Then Result.Add(New KeyValuePair(Of String, String)(Part.Substring(0, Colon).Trim.ToLowerInvariant, Part.Substring(Colon + 1).Trim))
        Next
        Return Result
    End Function

    Public Property CssText As String
        Get
            Return If(Element.GetAttribute("style"), "")
        End Get
        Set(value As String)
            Element.SetAttribute("style", value)
        End Set
    End Property

    Public Function GetPropertyValue(Name As String) As String
        For Each Pair In Declarations()
            If Pair.Key = Name.ToLowerInvariant Then Return Pair.Value
        Next
        Return ""
    End Function

    Public Sub SetPropertyValue(Name As String, Value As String)
        Dim Items = Declarations()
        Items.RemoveAll(Function(P) P.Key = Name.ToLowerInvariant)
        If Value > "" Then Items.Add(New KeyValuePair(Of String, String)(Name.ToLowerInvariant, Value))
        CssText = String.Join("; ", Items.Select(Function(P) $"{P.Key}: {P.Value}"))
    End Sub

End Class

Public Class GeckoDocumentType
    Inherits GeckoNode

    Friend Sub New(Owner As GeckoDomDocument, Name As String)
        MyBase.New(Owner, NodeType.DocumentType, Name)
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return NodeName
        End Get
    End Property

End Class

''' <summary>
''' A document: a doctype and html, head and body elements.
''' </summary>
Public Class GeckoDomDocument
    Inherits GeckoNode

    Friend ActiveElementField As GeckoHtmlElement
    Friend ReadOnly WindowField As GeckoWindow
    Friend UrlField As Uri

    Friend Sub New(Window As GeckoWindow, Url As Uri)
        MyBase.New(Nothing, NodeType.Document, "#document")
        OwnerField = Me
        WindowField = Window
        UrlField = Url
        AppendChild(New GeckoDocumentType(Me, "html"))
        Dim Html = CreateElement("html")
        AppendChild(Html)
        Html.AppendChild(CreateElement("head"))
        Html.AppendChild(CreateElement("body"))
    End Sub

    ''' <summary>Makes the element type that fits the tag name.</summary>
    Public Function CreateElement(TagName As String) As GeckoHtmlElement
        Select Case TagName.ToLowerInvariant
            Case "input" : Return New DOM.GeckoInputElement(Me, TagName)
            Case "textarea" : Return New DOM.GeckoTextAreaElement(Me, TagName)
            Case "a" : Return New DOM.GeckoAnchorElement(Me, TagName)
            Case "iframe" : Return New DOM.GeckoIFrameElement(Me, TagName)
            Case "form" : Return New DOM.GeckoFormElement(Me, TagName)
            Case "select" : Return New DOM.GeckoSelectElement(Me, TagName)
            Case "option" : Return New DOM.GeckoOptionElement(Me, TagName)
            Case "body" : Return New DOM.GeckoBodyElement(Me, TagName)
            Case Else : Return New GeckoHtmlElement(Me, TagName)
        End Select
    End Function

    Public ReadOnly Property Doctype As GeckoDocumentType
        Get
            Return Children.OfType(Of GeckoDocumentType).FirstOrDefault
        End Get
    End Property

    Public ReadOnly Property DocumentElement As GeckoHtmlElement
        Get
            Return Children.OfType(Of GeckoHtmlElement).FirstOrDefault
        End Get
    End Property

    Public ReadOnly Property Head As GeckoHtmlElement
        Get
            Return Descendants.FirstOrDefault(Function(E) E.TagName = "HEAD")
        End Get
    End Property

    Public ReadOnly Property Body As DOM.GeckoBodyElement
        Get
            Return Descendants.OfType(Of DOM.GeckoBodyElement).FirstOrDefault
        End Get
    End Property

    Public ReadOnly Property ActiveElement As GeckoHtmlElement
        Get
            Return If(ActiveElementField, Body)
        End Get
    End Property

    Public ReadOnly Property ReadyState As String
        Get
            Return "complete"
        End Get
    End Property

    Public ReadOnly Property Url As Uri
        Get
            Return UrlField
        End Get
    End Property

    Public Property Title As String
        Get
            Dim TitleElement = Descendants.FirstOrDefault(Function(E) E.TagName = "TITLE")
            Return If(TitleElement?.TextContent, "")
        End Get
        Set(value As String)
            Dim TitleElement = Descendants.FirstOrDefault(Function(E) E.TagName = "TITLE")
            If TitleElement Is Nothing Then
                TitleElement = CreateElement("title")
                Head.AppendChild(TitleElement)
            End If
            TitleElement.TextContent = value
        End Set
    End Property

    Public ReadOnly Property DefaultView As GeckoWindow
        Get
            Return WindowField
        End Get
    End Property

    Public ReadOnly Property Window As GeckoWindow
        Get
            Return WindowField
        End Get
    End Property

    Public ReadOnly Property Forms As GeckoElementCollection
        Get
            Return GetElementsByTagName("form")
        End Get
    End Property

    Public Function GetElementById(Id As String) As GeckoHtmlElement
        Return Descendants.FirstOrDefault(Function(E) E.GetAttribute("id") = Id)
    End Function

    ''' <summary>Nothing is laid out, so no element is found at a point.</summary>
    Public Function ElementFromPoint(X As Integer, Y As Integer) As GeckoHtmlElement
        Return Nothing
    End Function

    ''' <summary>The first element an XPath expression finds.</summary>
    Public Function XPath(Expression As String) As GeckoHtmlElement
        Return TryCast(EvaluateXPath(Expression).GetSingleNodeValue, GeckoHtmlElement)
    End Function

End Class

''' <summary>
''' An HTML document.
''' </summary>
Public Class GeckoDocument
    Inherits GeckoDomDocument

    Friend Sub New(Window As GeckoWindow, Url As Uri)
        MyBase.New(Window, Url)
    End Sub

End Class
