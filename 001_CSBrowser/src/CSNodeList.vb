Imports System.Collections.Generic

''' <summary>
''' Wraps a node list held in the page. The length and each item are read from the page on
''' demand, one call each.
''' </summary>
Public Class CSNodeList
    Inherits CSScript
    Implements IEnumerable(Of CSNode)
    Friend Overloads Function GetDOMList(ByVal Script As String) As CSNodeList
        ' Runs Script first, then reads the length of JSRef. An empty list with length 0 still
        ' returns Me; a failed read returns Nothing.
        If Val(If(Eval(String.Format("{0};{1}.length", Script, [JSRef])), -1)) >= 0 Then Return Me
        Return Nothing
    End Function
    Public Function GetEnumerator() As IEnumerator(Of CSNode) Implements IEnumerable(Of CSNode).GetEnumerator
        Return Enumerator()
    End Function
    ''' <summary>
    ''' Both enumerators share one iterator, so typed and untyped loops see the same items.
    ''' </summary>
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
            ' The end bound is read once, on the first MoveNext. Nodes added while looping are
            ' not visited, and a removed node leaves a later index past the end.
            For i = 0 To length - 1
                Yield DOMHost.NewNode(String.Format("={0}[{1}]", [JSRef], i))
            Next
        End Get
    End Property
End Class
