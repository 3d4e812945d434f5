' Wraps a DOM attribute held in the browser. Name and value go through the inherited Txt accessor,
' while ownerElement and the indexed lookup build script around JSRef.
Option Explicit On
Option Infer Off

Public Class CSAttribute
  Inherits CSNode

  Public ReadOnly Property ownerElement() As CSHTMLElement

    Get
      Return DOMHost.NewElement(String.Format("={0}.ownerElement", JSRef))
    End Get
  End Property

  Default Friend ReadOnly Property GetDOMRef(ByVal Ref As String, ByVal Index As Integer) As Object

    Get
      ' Binds this wrapper to Ref.attributes[Index] and reads its name in one call. An empty name
      ' gives Nothing instead of Me.
      If Eval(String.Format("={0}.attributes[{1}];{2}.name", Ref, Index, JSRef)) > "" Then
        Return Me
      Else
        Return Nothing
      End If
    End Get
  End Property

  Public ReadOnly Property name() As String

    Get
      Return Txt("name")
    End Get
  End Property

  Public Sub New(ByVal Browser As DOMBase, ByVal Ref As ULong)
    MyBase.New(Browser, Ref)
  End Sub

  Public Property value() As String

    Get
      Return Txt("value")
    End Get
    Set(ByVal value As String)
      Txt("value") = value
    End Set
  End Property
End Class
