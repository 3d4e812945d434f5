' Wraps a list of windows, such as frames, as an enumerable of CSWindow. GetDOMList runs the setup
' script and reads the length in one Eval. Item and the iterator index JSRef directly, and DOMHost
' wraps each result as a new CSWindow.
Imports System.Collections.Generic

Public Class CSWindowList
    Inherits CSScript
    Implements IEnumerable(Of CSWindow)
    Friend Overloads Function GetDOMList(ByVal Script As String) As CSWindowList
        ' A failed read returns Nothing.
        If Val(If(Eval(String.Format("{0};{1}.length", Script, [JSRef])), -1)) >= 0 Then Return Me
        Return Nothing
    End Function
    Public Function GetEnumerator() As IEnumerator(Of CSWindow) Implements IEnumerable(Of CSWindow).GetEnumerator
        Return Enumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Enumerator()
    End Function
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CSWindow
        Get
            Return DOMHost.NewWindow(String.Format("{0}[{1}]", Me.JSRef, Index))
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
    Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSWindow)
        Get
            For i = 0 To length - 1
                ' The loop bound is read once. Unlike the node lists, this expression has no
                ' leading "=" before JSRef.
                Yield DOMHost.NewWindow(String.Format("{0}[{1}]", [JSRef], i))
            Next
        End Get
    End Property
End Class
