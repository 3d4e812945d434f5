Partial Public Module Utilities

    ''' <summary>
    ''' Blocks the caller through a WaitTask, with TimeOut in milliseconds (default 5000).
    ''' </summary>
    Public Function Await(Of T)(Task As Threading.Tasks.Task(Of T), Optional TimeOut As Integer = 5000) As T
        ' A new WaitTask is built on every call, so concurrent Await calls share no timeout or
        ' other state.
        Dim WaitTask As WaitTask = New WaitTask(Nothing) With {.TimeOut = TimeOut}
        Return WaitTask.Wait(Task)
    End Function

    ''' <summary>
    ''' When given a JavascriptResponse task, Visual Basic picks this non-generic overload over the
    ''' generic one, since it matches equally.
    ''' </summary>
    Public Function Await(Task As Threading.Tasks.Task(Of CefSharp.JavascriptResponse), Optional TimeOut As Integer = 5000) As CefSharp.JavascriptResponse
        Dim WaitTask As WaitTask = New WaitTask(Nothing) With {.TimeOut = TimeOut}
        Return WaitTask.Wait(Task)
    End Function

    ''' <summary>
    ''' Overload for tasks without a result; it returns nothing to the caller.
    ''' </summary>
    Public Sub Await(Task As Threading.Tasks.Task, Optional TimeOut As Integer = 5000)
        Dim WaitTask As WaitTask = New WaitTask(Nothing) With {.TimeOut = TimeOut}
        WaitTask.Wait(Task)
    End Sub

End Module
