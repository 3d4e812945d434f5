' Wraps the page's MutationObserver so .NET code can watch DOM changes. CSMutationObserver builds
' the script observer and registers a delegate with the host, CSMutationList indexes a batch of
' changes, and CSMutationRecord reads the fields of one change. When the script observer fires, it
' stores the record array in DOM.Ref under a key derived from the observer's reference, then calls
' observeHandler on the host with that key.
#Region "CS Browser"
Public Class CSMutationList
	Inherits CSScript
	Implements IEnumerable(Of CSMutationRecord)

	Public Function GetEnumerator() As IEnumerator(Of CSMutationRecord) Implements IEnumerable(Of CSMutationRecord).GetEnumerator
		Return Enumerator
	End Function

	Private ReadOnly Iterator Property Enumerator As IEnumerator(Of CSMutationRecord)
		Get
			' length is read once when the loop starts. For a length of 3 the records wrap [0],
			' [1] and [2], and a length of 0 yields nothing.
			For iInv = 0 To length - 1
				Yield DOMHost.NewMutationRecord($"={JSRef}[{iInv}]")
			Next
		End Get
	End Property

	Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
		Return GetEnumerator()
	End Function

	Default Public ReadOnly Property Item(Index As Integer) As CSMutationRecord
		Get
			' Each access builds a new record wrapper, with the index placed in the expression as
			' given.
			Return DOMHost.NewMutationRecord($"={JSRef}[{Index}]")
		End Get
	End Property

	Public ReadOnly Property length As Integer
		Get
			Return Int("length")
		End Get
	End Property

	Sub New(Browser As DOMBase, RefId As String)
		MyBase.New(Browser, RefId)
	End Sub
End Class

Public Class CSMutationRecord
	Inherits CSScript

	ReadOnly Property addedNodes As CSNodeList
		Get
			Return DOMHost.NewNodeList($"={JSRef}.addedNodes")
		End Get
	End Property
	ReadOnly Property attributeName As String
		Get
			Return Txt("attributeName")
		End Get
	End Property
	ReadOnly Property attributeNamespace As String
		Get
			Return Txt("attributeNamespace")
		End Get
	End Property

	Sub New(Browser As DOMBase)
		MyBase.New(Browser)
	End Sub
	ReadOnly Property nextSibling As CSNode
		Get
			Return DOMHost.NewNode($"={JSRef}.nextSibling")
		End Get
	End Property
	ReadOnly Property oldValue As String
		Get
			Return Txt("oldValue")
		End Get
	End Property
	ReadOnly Property previousSibling As CSNode
		Get
			Return DOMHost.NewNode($"={JSRef}.previousSibling")
		End Get
	End Property
	ReadOnly Property removedNodes As CSNodeList
		Get
			Return DOMHost.NewNodeList($"={JSRef}.removedNodes")
		End Get
	End Property
	ReadOnly Property target As CSNode
		Get
			Return DOMHost.NewNode($"={JSRef}.target")
		End Get
	End Property
	ReadOnly Property type As String
		Get
			Return Txt("type")
		End Get
	End Property
End Class

Public Class CSMutationObserver
	Inherits CSScript
	Sub disconnect()
		Exec($".disconnect()")
	End Sub

	Delegate Sub MutationObserverCallBack(List As CSMutationList)

	Structure MutationObserverInit
		Public subtree As Boolean
		Public childList As Boolean
		Public attributes As Boolean
		Public characterData As Boolean
	End Structure

	Sub New(Browser As DOMBase, Callback As MutationObserverCallBack)
		MyBase.New(Browser)
		' The key is registered with the delegate before the script observer exists, so a callback
		' that arrives right after creation can be matched to it. Doubled braces in the script are
		' literal braces.
		Dim sRef = $"{JRef}_list"
		Browser.DOMHost.AddMutationObserver(sRef, Callback)

		Exec($"=new MutationObserver(function(r,o){{DOM.Ref['{sRef}']=r;DOM_{Browser.DOMHost.Hash}.observeHandler('{sRef}')}})")
	End Sub

	Sub observe(targetNode As CSNode, Options As MutationObserverInit)
		Exec($".observe({targetNode.JSRef},{Locals.ToJson(Options)})")
	End Sub
End Class
#End Region
