Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs each test body on one window thread with a message loop, as a WinForms program would.
''' Linked into the test projects that need it; a project that has something to start once on that
''' thread, before the first body, implements Started.
''' </summary>
Partial Friend Module UI

    Private UIThread As Thread
    Private Context As SynchronizationContext
    Private ReadOnly Ready As New ManualResetEventSlim

    ''' <summary>Run once on the window thread before the first test body.</summary>
    Partial Private Sub Started()
    End Sub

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
                Run(Sub() Started())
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

End Module
