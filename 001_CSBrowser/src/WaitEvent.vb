' Uses a DispatcherFrame only for its Continue flag and never pushes it. Wait sets the flag, pumps
' messages until the flag is cleared, and returns whether Continue or the timer cleared it. The
' timer callback runs on a thread-pool thread. Complete is reset at each Wait, so a Continue made
' before Wait is lost.
Imports System.Threading
Imports System.Windows.Threading

''' <summary>
''' Wait keeps the calling thread handling window messages until Continue is called or the timeout
''' passes.
''' </summary>
Public Class WaitEvent
	Private Frame As New DispatcherFrame
	Private Timer As New System.Threading.Timer(AddressOf Tick)
	Private Complete As Boolean = False

	Private _TimeOut As Integer

	Public Sub New()
		TimeOut = 5000
	End Sub

	Public Property TimeOut As Integer
		Get
			Return _TimeOut
		End Get
		Set(Value As Integer)
			_TimeOut = Value
		End Set
	End Property

	Public Sub [Continue]()
		Complete = True
		Frame.Continue = False
	End Sub

	Private Sub Tick(state As Object)
		Frame.Continue = False
	End Sub

	Function Wait() As Boolean
		Complete = False
		' A period of -1 makes the timer fire once after TimeOut milliseconds (5000 by default),
		' and Change(-1, -1) afterward stops it.
		Timer.Change(TimeOut, -1)
		Frame.Continue = True
		Do While Frame.Continue
			Application.DoEvents()
			Thread.Sleep(1)
		Loop
		Timer.Change(-1, -1)
		Return Complete
	End Function

	Public ReadOnly Property IsWaiting As Boolean
		Get
			Return Frame.Continue
		End Get
	End Property
End Class
