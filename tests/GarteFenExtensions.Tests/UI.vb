Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the window tests one after another on one STA thread, as a program's UI thread would, and
''' types into controls through their window procedure (there is no window manager under Xvfb to
''' route SendKeys).
''' </summary>
Friend Module UI
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim T As New Thread(Sub()
                                For Each Job As Action In Jobs.GetConsumingEnumerable()
                                    Job()
                                Next
                            End Sub)
        T.IsBackground = True
        T.SetApartmentState(ApartmentState.STA)
        T.Start()
        Return T
    End Function

    Public Sub Run(Job As Action)
        Dim Failure As ExceptionDispatchInfo = Nothing
        Using Done As New ManualResetEventSlim
            Jobs.Add(Sub()
                         Try
                             Job()
                         Catch ex As Exception
                             Failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToList
                                 Close(Frm)
                             Next
                             Done.Set()
                         End Try
                     End Sub)
            Done.Wait()
        End Using
        Failure?.Throw()
    End Sub

    ''' <summary>
    ''' Lets the windows handle their messages and timers for about Milliseconds.
    ''' </summary>
    Public Sub Pump(Optional Milliseconds As Integer = 300)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < Until
    End Sub

    ''' <summary>
    ''' Disposes a form with the forms it owns.
    ''' </summary>
    Public Sub Close(Frm As Form)
        For Each Owned As Form In Frm.OwnedForms
            Owned.Dispose()
        Next
        Frm.Dispose()
    End Sub

    Public Function Host(Ctl As Control, Optional Width As Integer = 700, Optional Height As Integer = 400) As Form
        Dim Frm As New Form With {.Width = Width, .Height = Height, .StartPosition = FormStartPosition.Manual}
        Ctl.Dock = DockStyle.Fill
        Frm.Controls.Add(Ctl)
        Frm.Show()
        Pump(100)
        Return Frm
    End Function

    Private ReadOnly WindowProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

    ''' <summary>
    ''' Types Text into Ctl key by key (key down, character, key up); "\r" is Enter.
    ''' </summary>
    Public Sub Type(Ctl As Control, Text As String)
        For Each Ch As Char In Text
            Dim Key As Integer = AscW(Char.ToUpper(Ch))
            Select Case Ch
                Case vbCr : Key = Keys.Enter
                Case "."c : Key = Keys.OemPeriod
                Case "("c : Key = Keys.D9
                Case "'"c : Key = Keys.OemQuotes
            End Select
            Send(Ctl, &H100, Key)
            Send(Ctl, &H102, AscW(Ch))
            Send(Ctl, &H101, Key)
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Moves the mouse over Ctl to Pos (client coordinates).
    ''' </summary>
    Public Sub Move(Ctl As Control, Pos As Point)
        WindowProc.Invoke(Ctl, New Object() {Message.Create(Ctl.Handle, &H200, IntPtr.Zero, New IntPtr(Pos.Y << 16 Or Pos.X))})
    End Sub

    ''' <summary>
    ''' Clicks Ctl with the left mouse button at X, Y.
    ''' </summary>
    Public Sub Click(Ctl As Control, Optional X As Integer = 3, Optional Y As Integer = 3)
        Dim Pos As New IntPtr(Y << 16 Or X)
        WindowProc.Invoke(Ctl, New Object() {Message.Create(Ctl.Handle, &H201, New IntPtr(1), Pos)})
        WindowProc.Invoke(Ctl, New Object() {Message.Create(Ctl.Handle, &H202, IntPtr.Zero, Pos)})
        Application.DoEvents()
    End Sub

    Private Sub Send(Ctl As Control, Msg As Integer, Param As Integer)
        WindowProc.Invoke(Ctl, New Object() {Message.Create(Ctl.Handle, Msg, New IntPtr(Param), IntPtr.Zero)})
    End Sub

    ''' <summary>
    ''' Presses Button on the first open form of type name FormName once it is shown, after Prepare
    ''' has run on that form.
    ''' </summary>
    Public Function PressWhenShown(FormName As String, ButtonName As String, Optional Prepare As Action(Of Form) = Nothing) As System.Windows.Forms.Timer
        Dim Tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Tmr.Tick, Sub()
                                 Dim Frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType.Name = FormName AndAlso F.Visible)
                                 If Frm Is Nothing Then Exit Sub
                                 Tmr.Dispose()
                                 Prepare?.Invoke(Frm)
                                 CType(Frm.Controls.Find(ButtonName, True).First, Button).PerformClick()
                             End Sub
        Tmr.Start()
        Return Tmr
    End Function

    Public Function Find(Of T As Control)(Parent As Control, Name As String) As T
        Return CType(Parent.Controls.Find(Name, True).First, T)
    End Function
End Module
