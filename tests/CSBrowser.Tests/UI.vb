Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs each test body on one window thread with a message loop, as a WinForms program would, and
''' starts the browser engine once, as a program does before its first browser.
''' </summary>
Friend Module UI

    Private UIThread As Thread
    Private Context As SynchronizationContext
    Private ReadOnly Ready As New ManualResetEventSlim
    Friend CachePath As String = IO.Path.Combine(IO.Path.GetTempPath(), "csbrowser-" & Guid.NewGuid().ToString("N"))
    Friend FirstStart As Boolean

    Sub Run(Body As Action)
        SyncLock Ready
            If UIThread Is Nothing Then
                UIThread = New Thread(Sub()
                                          Context = New WindowsFormsSynchronizationContext
                                          SynchronizationContext.SetSynchronizationContext(Context)
                                          Ready.Set()
                                          Application.Run()
                                      End Sub) With {.IsBackground = True}
                UIThread.SetApartmentState(ApartmentState.STA)
                UIThread.Start()
                Ready.Wait()
                Run(Sub() FirstStart = InitializeDOMView(New DOMViewOptions With {.CachePath = CachePath}))
            End If
        End SyncLock
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim
            Context.Post(Sub(State)
                             Try
                                 Body()
                             Catch ex As Exception
                                 Failure = ex
                             Finally
                                 Done.Set()
                             End Try
                         End Sub, Nothing)
            If Not Done.Wait(120000) Then Throw New TimeoutException("The test body did not finish.")
        End Using
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>Handles messages until Condition holds; False after TimeOut ms.</summary>
    Function WaitFor(Condition As Func(Of Boolean), Optional TimeOut As Integer = 5000) As Boolean
        Dim Watch = Stopwatch.StartNew
        Do Until Condition()
            If Watch.ElapsedMilliseconds > TimeOut Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>The open form of that type, or Nothing.</summary>
    Function OpenForm(TypeName As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType.Name = TypeName)
    End Function

    ''' <summary>Clicks ButtonName on the first TypeName form that opens, from inside its modal loop.</summary>
    Sub ClickWhenOpen(TypeName As String, ButtonName As String, Optional Fill As Action(Of Form) = Nothing)
        Dim Clock As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Clock.Tick, Sub()
                                   Dim Frm = OpenForm(TypeName)
                                   If Frm Is Nothing OrElse Not Frm.Visible Then Return
                                   Clock.Stop()
                                   Fill?.Invoke(Frm)
                                   DirectCast(Frm.Controls.Find(ButtonName, True).First, Button).PerformClick()
                                   Clock.Dispose()
                               End Sub
        Clock.Start()
    End Sub

End Module
