Imports Windows = System.Windows.Forms
Imports System.Text
Imports CefSharp
Imports CefSharp.WinForms

''' <summary>
''' Hosts the page-side DOM bridge for one browser. It injects the DOM scripts into each frame and
''' exposes itself to script under a per-instance name. It routes script callbacks to registered
''' .NET delegates, wraps script references in typed wrapper objects, and periodically deletes
''' released references from the page's DOM.Ref table.
''' </summary>
Class CSDOMHost
''' <summary>
''' Serialized by initDOMHost and returned to the page script, so the field names become the JSON
''' keys that script sees.
''' </summary>
Friend Structure ListenerFlags
	Public Up As Boolean
	Public Down As Boolean
	Public Click As Boolean
	Public DblClick As Boolean
	Public [Input] As Boolean
	Public Change As Boolean
End Structure
Friend ProcessId As Integer
Private DOMBase As DOMBase
Private WithEvents Browser As ChromiumWebBrowser
''' <summary>
''' Captured once at construction. It names the bound object "DOM_{Hash}" and replaces "[hash]" in
''' the injected scripts, so the script and the binding always agree.
''' </summary>
Friend Hash As Integer = GetHashCode()

Friend IsDOMConnected As Boolean
Friend DeferDOM As Boolean
Dim Waiter As New WaitTask(Nothing)
''' <summary>
''' The Ref property pre-increments this, so the first reference handed out is 1000. A successful
''' main-frame injection resets it to 999, restarting numbering for the new document.
''' </summary>
Private RefIndex As ULong = 999
Friend Deferred As New StringBuilder
Friend CallBack As CSWindow.RequestAnimationFrameCallBack

''' <summary>
''' Keys of page references waiting to be deleted. It is filled by AddClean and drained by the clean
''' timer, and cleared when a new main document starts loading.
''' </summary>
Private DelQueue As New Queue(Of String)
Private WithEvents TmrClean As New Windows.Timer
''' <summary>
''' One dictionary holds both event handlers and mutation observer callbacks, keyed by reference. A
''' key holds only one delegate, and the dispatch methods cast it to the type they expect.
''' </summary>
Private Events As New Dictionary(Of String, [Delegate])
Friend ListenerArgs As ListenerFlags

Public Sub New(NewBrowser As DOMBase)
	DOMBase = NewBrowser
	Browser = NewBrowser.Browser
	' The timer is only given its interval here. It stays off until the main frame finishes
	' loading.
	TmrClean.Interval = 10000
End Sub
Private Sub Browser_Disposed(sender As Object, e As EventArgs) Handles Browser.Disposed
	IsDOMConnected = False
End Sub
Private Sub Browser_FrameLoadStart(sender As Object, e As FrameLoadStartEventArgs) _
Handles Browser.FrameLoadStart
	If IsAvailable(Browser) Then
		If e.Frame.IsValid Then
			' A new main document makes every old reference meaningless, so the host is marked
			' disconnected, the cleanup is stopped and its queue emptied before the main script is
			' injected.
			If e.Frame.IsMain Then
				IsDOMConnected = False
				DisableCleanTimer()
				ConnectHostToMain(e.Frame)
			Else
				ConnectHostToFrame(e.Frame)
			End If
		End If
	End If
End Sub
Private Sub Browser_FrameLoadEnd(ByVal sender As Object, ByVal e As FrameLoadEndEventArgs) _
Handles Browser.FrameLoadEnd
	Const limit As Integer = 200
	' Skips responses with a positive status outside 200..399. For example, 404 returns here,
	' while 301, 200 or a status of 0 continue.
	If e.HttpStatusCode > 0 And (e.HttpStatusCode < limit Or e.HttpStatusCode > 199 + limit) Then Return
	If e.Frame.IsValid Then
		Dim window As WindowLoadingArgs = WindowArgs(e.Frame)
		If e.Frame.IsMain Then
			EnableCleanTimer()
			DOMBase.RaiseDocumentCompleteOnMain(window)
		Else
			Dim parentid As Long = e.Frame.Parent.Identifier
			Dim frameid As Long = e.Frame.Identifier
			' The frame-complete event is raised only when AddFrame returns True.
			If DOMBase.AddFrame(frameid, parentid) = True Then
				DOMBase.RaiseFrameCompleteOnMain(frameid, parentid, window)
			End If
		End If
		Return
	End If
End Sub
Private Sub Browser_IsBrowserInitializedChanged(ByVal sender As Object, ByVal e As EventArgs) _
Handles Browser.IsBrowserInitializedChanged
	If Browser.IsBrowserInitialized Then
		Const name As String = "DOM_{0}"
		' Registers this object once per name, as an async binding, so the injected scripts can
		' call the public handler methods.
		If Not Browser.JavascriptObjectRepository.IsBound(String.Format(name, Hash)) Then _
			 Browser.JavascriptObjectRepository.Register(String.Format(name, Hash), Me, True, Nothing)
	End If
End Sub
Private Sub ConnectHostToMain(Frame As IFrame)
	Dim frameid As Long = Frame.Identifier
	Dim window As WindowLoadingArgs = WindowArgs(Frame)
	DOMBase.AddFrame(frameid, 0)
	DOMBase.RaiseDocumentLoadingOnMain(frameid, window)
	' The placeholders "[hash]" and "[id]" in the resource script are replaced before it runs.
	' IsDOMConnected becomes True only after the script completes without fault.
	Frame.EvaluateScriptAsync(My.Resources.DOM_Main_min.
	 Replace("[hash]", Hash).Replace("[id]", frameid), "about:blank").
	 ContinueWith(Sub(Res As Task(Of JavascriptResponse))
					If Res.IsFaulted Then
						DOMBase.LogEvent(Res.Exception.Message)
						IsDOMConnected = False
					Else
						RefIndex = 999
						IsDOMConnected = True
					End If
				End Sub)
End Sub
Private Sub ConnectHostToFrame(Frame As IFrame)
	Dim parentid As Long = Frame.Parent.Identifier
	Dim frameid As Long = Frame.Identifier
	Dim window As WindowLoadingArgs = WindowArgs(Frame)
	If DOMBase.AddFrame(frameid, parentid) = True Then
		DOMBase.RaiseFrameLoadingOnMain(frameid, parentid, window)
		Frame.EvaluateScriptAsync(My.Resources.DOM_Frame_min.
			Replace("[hash]", Hash).Replace("[id]", CStr(frameid)), "about:blank").
			ContinueWith(Sub(Res As Task(Of JavascriptResponse))
							If Res.IsFaulted Then
								DOMBase.LogEvent(Res.Exception.Message)
							End If
						End Sub)
	End If
End Sub
Public Sub animationHandler(TimeStamp As Double)
	' Runs the animation callback on the browser's UI thread. CallBack must already be set.
	If IsAvailable(Browser) Then Browser.Invoke(Sub() CallBack.Invoke(TimeStamp))
End Sub
''' <summary>
''' Called from script with a reference key. Keys that have no registered handler are ignored.
''' </summary>
Public Sub eventHandler(Ref As String, Type As String)
	If Browser.IsBrowserInitialized Then
		If Events.ContainsKey(Ref) Then
			CType(Events(Ref), CSEventTarget.EventHandler).Invoke(Type)
		End If
	End If
End Sub
Public Sub observeHandler(Ref As String)
	If IsAvailable(Browser) Then
		If Events.ContainsKey(Ref) Then
			' Builds a mutation list for the same reference before invoking the observer callback.
			Dim mutation As CSMutationList = New CSMutationList(DOMBase, Ref)
			CType(Events(Ref), CSMutationObserver.MutationObserverCallBack).Invoke(mutation)
		End If
	End If
End Sub
''' <summary>
''' Adds a handler or replaces an existing one. This replaces any mutation observer stored under the
''' same key.
''' </summary>
Public Sub AddEventTarget(Id As String, Target As CSEventTarget.EventHandler)
	If Events.ContainsKey(Id) Then
		Events(Id) = Target
	Else
		Events.Add(Id, Target)
	End If
End Sub
Public Sub RemoveEventTarget(Id As String)
	If Events.ContainsKey(Id) Then Events.Remove(Id)
End Sub
Public Sub AddMutationObserver(Id As String, Target As CSMutationObserver.MutationObserverCallBack)
	If Events.ContainsKey(Id) Then
		Events(Id) = Target
	Else
		Events.Add(Id, Target)
	End If
End Sub
''' <summary>
''' Called by the page script at startup: it records the process id and returns the listener flags
''' as JSON.
''' </summary>
Public Function initDOMHost(Id As Integer) As String
	ProcessId = Id
	Return ToJson(ListenerArgs)
End Function
''' <summary>
''' Forwards the data as a "Message" DOM event and returns the same object to the script.
''' </summary>
Public Function sendMessage(Data As Object) As Object
	DOMBase.RaiseDOMEventOnMain("Message", Data)
	Return Data
End Function
Public Sub raiseDOMEvent(Name As String, Data As Object)
	DOMBase.RaiseDOMEventOnMain(Name, Data)
End Sub
Public Sub AddClean(Key As String)
	' The comparison with "" passes only non-empty keys. The enqueue goes through the DOM base
	' invoker, the same route DisableCleanTimer uses to clear the queue.
	If Key > "" Then DOMBase.TryBeginInvoke(Sub() DelQueue.Enqueue(Key))
End Sub
Public Function EvaluateAsync(Script As String) As Task(Of JavascriptResponse)
	' Removes CR+LF pairs and tabs before evaluation.
	Return DOMBase.EvaluateAsync(Script.Replace(vbCrLf, "").Replace(vbTab, ""))
End Function
Public Function EvaluateSync(Script As String) As String
	' Blocks on the waiter until the script finishes, then returns the response's Result as a
	' String.
	Return Waiter.Wait(EvaluateAsync(Script)).Result
End Function
Public Function NewElement(Script As String) As CSHTMLElement

	' Reading Ref consumes a fresh id. With Script "=document.body" and id 1000, the evaluated
	' text is "DOM.Ref['1000']=document.body;DOM.Ref['1000'].tagName".
	Dim refId As ULong = Ref
	Dim vbr As String = $"DOM.Ref['{refId}']"
	Return NewElement(EvaluateSync($"{vbr}{Script};{vbr}.tagName"), refId)

End Function
Private Function NewElement(TagName As String, RefId As ULong) As CSHTMLElement
	' An empty tag name means nothing usable was stored, so the unused reference is queued for
	' deletion and Nothing is returned.
	Select Case TagName
		Case ""
			AddClean(RefId)
			Return Nothing
		Case "A" : Return New CSAnchor(DOMBase, RefId)
		Case "BUTTON" : Return New CSButton(DOMBase, RefId)
		Case "CANVAS" : Return New CSCanvas(DOMBase, CStr(RefId))
		Case "DIALOG" : Return New CSDialog(DOMBase, RefId)
		Case "IFRAME" : Return New CSIFrame(DOMBase, RefId)
		Case "IMG" : Return New CSImg(DOMBase, RefId)
		Case "FORM" : Return New CSForm(DOMBase, RefId)
		Case "INPUT" : Return New CSInput(DOMBase, RefId)
		Case "OPTION" : Return New CSOption(DOMBase, RefId)
		Case "SELECT" : Return New CSSelect(DOMBase, RefId)
		Case "TABLE" : Return New CSTable(DOMBase, RefId)
		Case "THEAD", "TFOOT", "TBODY" : Return New CSTableSection(DOMBase, RefId)
		Case "TR" : Return New CSTableRow(DOMBase, RefId)
		Case "TD", "TH" : Return New CSTableCell(DOMBase, RefId)
		Case Else : Return New CSHTMLElement(DOMBase, RefId)
	End Select
End Function
Public Function NewAttribute(JRef As String, Index As Integer) As CSAttribute
	' Reading Ref here allocates a new reference id for the attribute.
	Return New CSAttribute(DOMBase, Ref).GetDOMRef(JRef, Index)
End Function

Public Function NewCellList(Script As String) As CSCellList
	Return New CSCellList(DOMBase).GetDOMList(Script)
End Function
Public Function NewDocument(Script As String) As CSDocument
	Return New CSDocument(DOMBase).CreateJSRef(Script)
End Function
Public Function NewDocumentFragment(Script As String) As CSDocumentFragment
	Return New CSDocumentFragment(DOMBase).CreateJSRef(Script)
End Function
Public Function NewEvaluateList(Script As String) As CSEvaluateList
	Return New CSEvaluateList(DOMBase).GetSnapshot(Script)
End Function
Public Function NewHTMLList(Script As String) As CSHTMLList
	Return New CSHTMLList(DOMBase).GetDOMList(Script)
End Function
Public Function NewMutationRecord(Script As String) As CSMutationRecord
	Return New CSMutationRecord(DOMBase).CreateJSRef(Script)
End Function
Public Function NewNode(Script As String) As CSNode
	Dim refId As ULong = Ref
	' The key is unquoted here, but JavaScript turns numeric property keys into strings, so it
	' addresses the same slot as '1000'.
	Dim vbr As String = $"DOM.Ref[{refId}]"
	Select Case EvaluateSync($"{vbr}{Script};{vbr}.nodeType")
		' nodeType 1 needs a second evaluation to read the tag name and pick the element wrapper.
		Case "1"
			Return NewElement(EvaluateSync($"{vbr}.tagName"), refId)
		Case "2" : Return New CSAttribute(DOMBase, refId)
		Case "null" : Return Nothing
		Case Else : Return New CSNode(DOMBase, CStr(refId))
	End Select

End Function
Public Function NewNodeList(Script As String) As CSNodeList
	Return New CSNodeList(DOMBase).GetDOMList(Script)
End Function
Public Function NewOptionList(Script As String) As CSOptionList
	Return New CSOptionList(DOMBase).GetDOMList(Script)
End Function
Public Function NewRange(Script As String) As CSRange
	Return New CSRange(DOMBase).CreateJSRef(Script)
End Function
Public Function NewRowList(Script As String) As CSRowList
	Return New CSRowList(DOMBase).GetDOMList(Script)
End Function
Public Function NewSectionList(Script As String) As CSSectionList
	Return New CSSectionList(DOMBase).GetDOMList(Script)
End Function
Public Function NewVoice(Script As String) As CSSpeechSynthesisVoice
	Return New CSSpeechSynthesisVoice(DOMBase).CreateJSRef(Script)
End Function
Public Function NewVoiceList(Script As String) As CSVoiceList
	Return New CSVoiceList(DOMBase).GetVoiceList(Script)
End Function
Public Function NewWindow(Script As String) As CSWindow
	Return New CSWindow(DOMBase).CreateJSRef(Script)
End Function
Public Function NewWindowList(Script As String) As CSWindowList
	Return New CSWindowList(DOMBase).GetDOMList(Script)
End Function
Public Sub DeferLayout()
	' Sets the deferral flag and empties the buffer that ApplyLayout later flushes.
	DeferDOM = True
	Deferred.Clear()
End Sub
Public Sub ApplyLayout()
	DeferDOM = False
	' A non-zero length counts as True. The buffered script is sent without waiting, then the
	' buffer is emptied.
	If Deferred.Length Then
		EvaluateAsync(Deferred.ToString)
		Deferred.Clear()
	End If
End Sub
Private Sub EnableCleanTimer()
	DOMBase.TryInvoke(Sub() TmrClean.Enabled = True)
End Sub
Private Sub DisableCleanTimer()
	If IsAvailable(Browser) Then
		' Stopping the timer and clearing the queue happen together through the invoker, so no
		' tick can act on stale keys.
		DOMBase.TryInvoke(Sub()
							TmrClean.Enabled = False
							DelQueue.Clear()
						End Sub)
	End If
End Sub
Private Sub TmrClean_Tick(sender As Object, e As EventArgs) Handles TmrClean.Tick
	' Turns every queued key into one script. Each key's delegate is dropped and its DOM.Ref entry
	' deleted.
	If DelQueue.Count Then
		Dim script As New StringBuilder
		' Counted before draining, so empty keys that are skipped are still included in the
		' reported number.
		Dim deleted As Integer = DelQueue.Count
		Do While DelQueue.Count
			Dim key As String = DelQueue.Dequeue
			If key > "" Then
				If Events.ContainsKey(key) Then Events.Remove(key)
				script.Append($"delete DOM.Ref['{key}'];")
			End If
		Loop
		' The final expression gives the script's result: the number of references left in
		' DOM.Ref, which is written to the log report.
		script.Append("Object.keys(DOM.Ref).length")
		If DOMBase.CanExecuteScript Then
			Browser.EvaluateScriptAsync(script.ToString).ContinueWith(
			Sub(Tsk As Task(Of JavascriptResponse))
				If Tsk.IsFaulted Then
					DOMBase.LogEvent(Tsk.Exception.Message)
				Else
					Dim report As String = $"{DOMBase.Url.Host}: {ScriptsPending} scripts, {Events.Count} events, {deleted} deleted, {Tsk.Result.Result} refs"
					DOMBase.LogEvent(report)
				End If
			End Sub)
		End If
	End If
End Sub
''' <summary>
''' Every read increments the counter. Reading it even once, for example while debugging, uses up an
''' id.
''' </summary>
Public ReadOnly Property Ref As ULong
	Get
		RefIndex += 1 : Return RefIndex
	End Get
End Property
End Class
