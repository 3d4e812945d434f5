' Exposes an XPath-style snapshot result as an enumerable of elements. GetSnapshot runs the
' caller's script and checks snapshotLength in the same call, so the script must leave a snapshot
' result under JSRef. Indexing and enumeration then build a fresh element wrapper for each
' snapshotItem(i).
Option Explicit On
Option Infer Off

Public Class CSEvaluateList
  Inherits CSScript
  Implements IEnumerable(Of CSHTMLElement)

  Public Function GetEnumerator() As IEnumerator(Of CSHTMLElement) Implements IEnumerable(Of CSHTMLElement).GetEnumerator

    Return Enumerator
  End Function

  ''' <summary>
  ''' Script must produce a snapshot result type, since only those have snapshotLength. A failed
  ''' read gives Nothing.
  ''' </summary>
  Friend Function GetSnapshot(ByVal Script As String) As CSEvaluateList

    ' If Eval yields Nothing, -1 is used and the list is rejected. A length of 0 still counts as
    ' success and returns Me.
    Select Case Val(If(Eval(String.Format("{0};{1}.snapshotLength", Script, JSRef)), -1))
      Case Is >= 0
        Return Me
      Case Else
        Return Nothing
    End Select
  End Function

  Private Function GetEnumeratorBase() As IEnumerator Implements IEnumerable.GetEnumerator

    Return GetEnumerator()
  End Function

  Private ReadOnly Iterator Property Enumerator() As IEnumerator(Of CSHTMLElement)

    Get
      ' Length is read once, when the loop starts. Each step makes its own snapshotItem call, so
      ' no items are cached between passes.
      For Index As Integer = 0 To Length - 1
        Yield DOMHost.NewElement(String.Format("={0}.snapshotItem({1})", JSRef, Index))
      Next
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal Index As Integer) As CSHTMLElement

    Get
      Return DOMHost.NewElement(String.Format("={0}.snapshotItem({1})", JSRef, Index))
    End Get
  End Property

  Public ReadOnly Property Length() As Integer

    Get
      Return [Int]("snapshotLength")
    End Get
  End Property

  Friend Sub New(ByVal browser As DOMBase)
    MyBase.New(browser)
  End Sub
End Class
