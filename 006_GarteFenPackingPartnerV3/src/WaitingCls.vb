Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Windows.Threading

Public Class WaitingCls
    Public Property TimeOut As Decimal = 5
    Private CountDown As Integer
    Private Frame As New DispatcherFrame With {.Continue = False}
    Private Watch As New Stopwatch
    Private WithEvents Timer As New Timer

    Public Sub Delay(Seconds As Decimal)
        Watch.Stop()
        If Watch.Elapsed.TotalSeconds < Seconds Then
            Pause(Seconds - Watch.Elapsed.TotalSeconds)
        End If
    End Sub

    Public Sub EndWaitEvent(Failed As Boolean)
        Frame.Continue = False
        If Failed Then CountDown = 0
    End Sub

    Public Function Pause(Seconds As Decimal) As Boolean
        CountDown = TimeOut * 1000
        Timer.Interval = Seconds * 1000
        StartTimer(Timer)
        Frame.Continue = True
        PushFrame(Frame)
        Timer.Enabled = False
        Return CountDown > 0
    End Function

    Public Sub Proceed()
        Frame.Continue = False
    End Sub
    Public Sub Reset()
        Watch.Restart() : TimeOut = 5
    End Sub
    Public Sub StartWaitEvent(TimeOut As Decimal)
        Timer.Interval = TimeOut * 1000 : CountDown = Timer.Interval : Frame.Continue = True
    End Sub

    Private Sub Timer_Tick() Handles Timer.Tick
        CountDown -= Timer.Interval : Frame.Continue = False
    End Sub

    Public Function WaitEvent() As Boolean
        StartTimer(Timer) : PushFrame(Frame) : Timer.Enabled = False : Return CountDown > 0
    End Function

    Public Sub WaitFinish(TimeOut As Decimal)
        Timer.Interval = TimeOut * 1000 : StartTimer(Timer) : PushFrame(Frame) : Timer.Enabled = False
    End Sub
    Public Sub WaitHere()
        Frame.Continue = True : PushFrame(Frame)
    End Sub

    ''' <summary>
    ''' Starts the timer on this thread. Mono keeps a timer in the message queue of the thread that
    ''' starts it only when that thread already has one (else the timer never ticks), and a thread
    ''' gets its queue when it first runs its messages: so they are run first. WorkingCls uses it too.
    ''' </summary>
    Friend Shared Sub StartTimer(Timer As Timer)
        Application.DoEvents()
        Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the program's messages (timer ticks, events) until Frame.Continue turns False.
    ''' Dispatcher.PushFrame would not run WinForms messages under Mono, so the wait never ended.
    ''' WorkingCls uses it too.
    ''' </summary>
    Friend Shared Sub PushFrame(Frame As DispatcherFrame)
        Do While Frame.Continue
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
        Loop
    End Sub

    Public Property Waiting As Boolean
        Get
            Return Frame.Continue
        End Get
        Set(Value As Boolean)
            Frame.Continue = Value
        End Set
    End Property

End Class 'WaitingCls
