''' <summary>
''' Blocks a caller while still pumping messages. A DispatcherFrame's Continue flag marks work in
''' progress, and WaitWorking runs a nested loop until Clear, Working = False or a timer tick clears
''' that flag.
''' </summary>
Public Class WorkingCls
    Private _TimeOut As Decimal
    Private Frame As New System.Windows.Threading.DispatcherFrame
    WithEvents Timer As New System.Windows.Forms.Timer
    Public Sub Clear()
        Frame.Continue = False
    End Sub

    Public Sub New()
        Frame.Continue = False
    End Sub
    Public Property TimeOut() As Decimal
        Get
            Return _TimeOut / 1000
        End Get
        Set(ByVal value As Decimal)
            ' The value is stored in milliseconds for the timer interval, so 2.5 becomes 2500.
            _TimeOut = value * 1000
        End Set
    End Property
    Private Sub Timer_Tick() Handles Timer.Tick
        Timer.Enabled = False
        Frame.Continue = False
    End Sub

    Public Sub WaitWorking()
        If Frame.Continue Then
            Timer.Interval = _TimeOut
            WaitingCls.StartTimer(Timer)
            ' This runs the program's messages until Clear, Working = False or the timer tick sets
            ' Continue to False.
            WaitingCls.PushFrame(Frame)
            ' Stopping the timer keeps a pending tick from ending a later wait.
            Timer.Stop()
        Else
            ' When no work is pending, the call only sets the flag so that the next call waits.
            Frame.Continue = True
        End If
    End Sub

    Public Property Working As Boolean
        Get
            Working = Frame.Continue
        End Get
        Set(ByVal Value As Boolean)
            Frame.Continue = Value
        End Set
    End Property
End Class
