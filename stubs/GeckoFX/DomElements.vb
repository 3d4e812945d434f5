' Stand-in for the GeckoFX element types (namespace Gecko.DOM): form fields, anchors, frames and
' selects over the attributes of the in-memory tree.

Namespace DOM

    Public Class GeckoBodyElement
        Inherits GeckoHtmlElement

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

    End Class

    Public Class GeckoFormElement
        Inherits GeckoHtmlElement

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        ''' <summary>Nothing is sent: the stand-in navigates nowhere.</summary>
        Public Sub Submit()
        End Sub

    End Class

    Public Class GeckoInputElement
        Inherits GeckoHtmlElement

        Private _Value As String

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        Public Property Value As String
            Get
                Return If(_Value, If(GetAttribute("value"), ""))
            End Get
            Set(value As String)
                _Value = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return If(GetAttribute("name"), "")
            End Get
            Set(value As String)
                SetAttribute("name", value)
            End Set
        End Property

        Public Property Type As String
            Get
                Return If(GetAttribute("type"), "text")
            End Get
            Set(value As String)
                SetAttribute("type", value)
            End Set
        End Property

        Public Property Src As String
            Get
                Return If(GetAttribute("src"), "")
            End Get
            Set(value As String)
                SetAttribute("src", value)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return HasAttribute("checked")
            End Get
            Set(value As Boolean)
                If value Then SetAttribute("checked", "") Else RemoveAttribute("checked")
            End Set
        End Property

        Public Property Disabled As Boolean
            Get
                Return HasAttribute("disabled")
            End Get
            Set(value As Boolean)
                If value Then SetAttribute("disabled", "") Else RemoveAttribute("disabled")
            End Set
        End Property

        Public Property SelectionStart As Integer
        Public Property SelectionEnd As Integer

        ''' <summary>The form element that holds this field.</summary>
        Public ReadOnly Property Form As GeckoFormElement
            Get
                Dim Node As GeckoNode = ParentNode
                While Node IsNot Nothing AndAlso Not TypeOf Node Is GeckoFormElement
                    Node = Node.ParentNode
                End While
                Return DirectCast(Node, GeckoFormElement)
            End Get
        End Property

    End Class

    Public Class GeckoTextAreaElement
        Inherits GeckoHtmlElement

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        Public Property Value As String
            Get
                Return TextContent
            End Get
            Set(value As String)
                TextContent = value
            End Set
        End Property

        Public Property SelectionStart As Integer
        Public Property SelectionEnd As Integer

    End Class

    Public Class GeckoAnchorElement
        Inherits GeckoHtmlElement

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        ''' <summary>The href attribute resolved against the page address.</summary>
        Public Property Href As String
            Get
                Dim Value As String = GetAttribute("href")
                If Value Is Nothing Then Return ""
                Dim Base As Uri = OwnerDocument?.Url
                Dim Result As Uri = Nothing
                If Base IsNot Nothing AndAlso Uri.TryCreate(Base, Value, Result) Then Return Result.ToString
                Return Value
            End Get
            Set(value As String)
                SetAttribute("href", value)
            End Set
        End Property

    End Class

    Public Class GeckoIFrameElement
        Inherits GeckoHtmlElement

        Private ReadOnly Frame As GeckoWindow

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
            Frame = New GeckoWindow(Nothing)
        End Sub

        Public ReadOnly Property ContentWindow As GeckoWindow
            Get
                Return Frame
            End Get
        End Property

        Public ReadOnly Property ContentDocument As GeckoDocument
            Get
                Return Frame.Document
            End Get
        End Property

    End Class

    Public Class GeckoOptionElement
        Inherits GeckoHtmlElement

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        Public Property Text As String
            Get
                Return TextContent
            End Get
            Set(value As String)
                TextContent = value
            End Set
        End Property

        Public Property Value As String
            Get
                Return If(GetAttribute("value"), TextContent)
            End Get
            Set(value As String)
                SetAttribute("value", value)
            End Set
        End Property

    End Class

    Public Class GeckoOptionsCollection

        Private ReadOnly Items As List(Of GeckoOptionElement)

        Friend Sub New(Items As List(Of GeckoOptionElement))
            Me.Items = Items
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Integer) As GeckoOptionElement
            Get
                If Index < 0 OrElse Index >= Items.Count Then Return Nothing
                Return Items(Index)
            End Get
        End Property

    End Class

    Public Class GeckoSelectElement
        Inherits GeckoHtmlElement

        Private _SelectedIndex As Integer = -1

        Friend Sub New(Owner As GeckoDomDocument, TagName As String)
            MyBase.New(Owner, TagName)
        End Sub

        Public ReadOnly Property Options As GeckoOptionsCollection
            Get
                Return New GeckoOptionsCollection(Descendants.OfType(Of GeckoOptionElement).ToList)
            End Get
        End Property

        ''' <summary>The first option is selected until another is chosen.</summary>
        Public Property SelectedIndex As Integer
            Get
                If _SelectedIndex < 0 AndAlso Options.Length > 0 Then Return 0
                Return If(_SelectedIndex < Options.Length, _SelectedIndex, -1)
            End Get
            Set(value As Integer)
                _SelectedIndex = value
            End Set
        End Property

    End Class

End Namespace
