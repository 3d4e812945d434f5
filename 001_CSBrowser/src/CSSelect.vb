' Wraps the option collection of a select element and the individual option elements. GetDOMList
' runs a script that sets up the collection and then checks its length in the same call. Indexing,
' namedItem and enumeration each build an expression from JSRef, and DOMHost returns a new element
' wrapper every time. CSOption forwards its simple properties by DOM name to Txt, Boolean and Int.
Imports System.Collections.Generic

Public Class CSOptionList
    Inherits CSScript
    Implements IEnumerable(Of CSOption)
    Friend Overloads Function GetDOMList(ByVal Script As String) As CSOptionList
        ' A result that is not a number means the script failed or the list does not exist,
        ' so Nothing is returned.
        Dim Result As Object = Eval(String.Format("{0};{1}.length", Script, [JSRef]))
        If IsNumeric(Result) AndAlso Val(Result) >= 0 Then Return Me
        Return Nothing
    End Function
    Public Function GetEnumerator() As IEnumerator(Of CSOption) Implements IEnumerable(Of CSOption).GetEnumerator
        Return Enumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Enumerator()
    End Function
    Default Public ReadOnly Property item(ByVal Index As Integer) As CSOption
        Get
            ' Uses the collection's item() method, while the enumerator uses bracket indexing;
            ' both count from 0. The index is not checked against length.
            Return DOMHost.NewElement(String.Format("={0}.item({1})", Me.JSRef, Index))
        End Get
    End Property
    'Property length As Integer Read-Only
    Public ReadOnly Property length As Integer
        Get
            Return [Int]("length")
        End Get
    End Property
    Public ReadOnly Property namedItem(ByVal Id As String) As CSHTMLElement
        Get
            ' EscapeS is applied because Id is placed inside single quotes. namedItem matches an
            ' option by its id or name attribute.
            Return DOMHost.NewElement(String.Format("={0}.namedItem('{1}')", Me.JSRef, Locals.EscapeS(Id)))
        End Get
    End Property
    Friend Sub New(ByVal browser As DOMBase)
        MyBase.New(browser)
    End Sub
    Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSOption)
        Get
            For i = 0 To length - 1
                ' length is read once at the start, so an empty collection yields nothing.
                Yield DOMHost.NewElement(String.Format("={0}[{1}]", [JSRef], i))
            Next
        End Get
    End Property
End Class
Public Class CSOption
    Inherits CSHTMLElement
    'Property defaultSelected  As Boolean()
    Public Property defaultSelected As Boolean
        Get
            Return [Boolean]("defaultSelected")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("defaultSelected") = value
        End Set
    End Property
    'Property disabled  As boolean()
    Public Property disabled As Boolean
        Get
            Return [Boolean]("disabled")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("disabled") = value
        End Set
    End Property
    'Property form  As CSForm() Read-Only
    Public ReadOnly Property form As CSForm
        Get
            ' Form is null in the DOM for an option outside any form. CType then requires the
            ' wrapper that DOMHost returns to be a CSForm.
            Return CType(DOMHost.NewElement(String.Format("={0}.form", [JSRef])), CSForm)
        End Get
    End Property
    'Property Index As Integer Read-Only
    Public ReadOnly Property index As Integer
        Get
            ' Index is the option's 0-based position in its select's option list, read through
            ' Int.
            Return [Int]("index")
        End Get
    End Property
    'Property label  As String Read-Only
    Public ReadOnly Property label As String
        Get
            Return [Txt]("label")
        End Get
    End Property
    Public Sub New(ByVal NewBrowser As DOMBase, ByVal Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub
    'Property selected  As boolean()
    Public Property selected As Boolean
        Get
            Return [Boolean]("selected")
        End Get
        Set(ByVal value As Boolean)
            ' Setting selected to true on an option in a single-choice select deselects the other
            ' options.
            [Boolean]("selected") = value
        End Set
    End Property
    'Property text  As String()
    Public Property text As String
        Get
            Return [Txt]("text")
        End Get
        Set(ByVal value As String)
            [Txt]("text") = value
        End Set
    End Property
    'Property value  As string()
    Public Property value As String
        Get
            Return [Txt]("value")
        End Get
        Set(ByVal value As String)
            [Txt]("value") = value
        End Set
    End Property
End Class
