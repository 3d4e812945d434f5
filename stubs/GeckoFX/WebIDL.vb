' Stand-in for the GeckoFX script-object wrappers (namespace Gecko.WebIDL): style declarations and
' element, document and window objects over the in-memory tree.

Namespace WebIDL

    ''' <summary>
    ''' A list of style properties and their values.
    ''' </summary>
    Public Class CSSStyleDeclaration

        Private ReadOnly Items As List(Of KeyValuePair(Of String, String))

        Friend Sub New(Style As GeckoStyle)
            Items = Style.Declarations
        End Sub

        Public ReadOnly Property Length As UInteger
            Get
                Return CUInt(Items.Count)
            End Get
        End Property

        Public Function Item(Index As UInteger) As String
            Return If(Index < Items.Count, Items(CInt(Index)).Key, "")
        End Function

        Public Function GetPropertyValue(Name As String) As String
            For Each Pair In Items
                If Pair.Key = Name.ToLowerInvariant Then Return Pair.Value
            Next
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' An element seen as a script object: its properties are read from its attributes.
    ''' </summary>
    Public Class HTMLElement

        Private ReadOnly Element As GeckoHtmlElement

        Public Sub New(Window As GeckoWindow, DomObject As Object)
            Element = TryCast(DomObject, GeckoHtmlElement)
        End Sub

        Public Function GetProperty(Of T)(Name As String) As T
            If Element Is Nothing Then Return Nothing
            Return Element.GetValue(Of T)(Name)
        End Function

    End Class

    Public Class HTMLDocument

        Private ReadOnly Document As GeckoDomDocument

        Public Sub New(Window As GeckoWindow, DomObject As Object)
            Document = TryCast(DomObject, GeckoDomDocument)
        End Sub

        Public ReadOnly Property Title As String
            Get
                Return If(Document?.Title, "")
            End Get
        End Property

    End Class

    Public Class Window

        Private ReadOnly Frame As GeckoWindow

        Public Sub New(Window As Object, DomObject As Object)
            Frame = TryCast(DomObject, GeckoWindow)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return If(Frame?.Name, "")
            End Get
        End Property

    End Class

End Namespace
