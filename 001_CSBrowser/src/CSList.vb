' Wraps an indexed DOM collection held in the page and exposes it as an enumerable of CSNode. Item
' and the iterator both index JSRef directly, and DOMHost returns a new node wrapper for each
' position.
Imports System.Collections.Generic

Public Class CSList
    Inherits CSScript
    Implements IEnumerable(Of CSNode)
    Public Function GetEnumerator() As IEnumerator(Of CSNode) Implements IEnumerable(Of CSNode).GetEnumerator
        Return Enumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Enumerator()
    End Function
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CSNode
        Get
            Return DOMHost.NewNode(String.Format("={0}[{1}]", [JSRef], Index))
        End Get
    End Property
    'Property length As Integer Read-Only
    Public ReadOnly Property length As Integer
        Get
            Return [Int]("length")
        End Get
    End Property
    Friend Sub New(ByVal browser As DOMBase)
        MyBase.New(browser)
    End Sub
    Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSNode)
        Get
            ' The upper bound, length - 1, is read once when the loop starts, so nodes added later
            ' are not yielded. An empty list gives 0 To -1, which yields nothing.
            For i = 0 To length - 1
                Yield DOMHost.NewNode(String.Format("={0}[{1}]", [JSRef], i))
            Next
        End Get
    End Property
End Class
