Imports System.Threading
Imports CefSharp

''' <summary>
''' Waits for a task while the calling thread keeps handling window messages, so events the task
''' needs on the UI thread still run. The wait ends when the task finishes, after TimeOut
''' milliseconds (-1 waits without limit) or when the browser it belongs to is disposed.
''' </summary>
Public Class WaitTask

    Private ReadOnly Browser As DOMBase

    Public Property TimeOut As Integer = 5000

    ''' <summary>Browser may be Nothing for a wait that belongs to no browser.</summary>
    Public Sub New(Browser As DOMBase)
        Me.Browser = Browser
    End Sub

    ''' <summary>True when the task finished in time.</summary>
    Public Function Wait(Task As Tasks.Task) As Boolean
        Dim Watch = Diagnostics.Stopwatch.StartNew
        Do Until Task.IsCompleted
            If TimeOut >= 0 And Watch.ElapsedMilliseconds >= TimeOut Then Return False
            If Browser IsNot Nothing AndAlso Browser.IsDisposed Then Return False
            Application.DoEvents()
            Thread.Sleep(1)
        Loop
        Return True
    End Function

    ''' <summary>The task's result, or the default of T when it failed or did not finish in time.</summary>
    Public Function Wait(Of T)(Task As Tasks.Task(Of T)) As T
        If Wait(DirectCast(Task, Tasks.Task)) AndAlso Task.Status = TaskStatus.RanToCompletion Then Return Task.Result
        Return Nothing
    End Function

    ''' <summary>
    ''' A script's response; a script that failed or did not finish in time gives an unsuccessful
    ''' response with the reason as its message, never Nothing.
    ''' </summary>
    Public Function Wait(Task As Tasks.Task(Of JavascriptResponse)) As JavascriptResponse
        If Not Wait(DirectCast(Task, Tasks.Task)) Then
            Return New JavascriptResponse With {.Success = False, .Message = $"No answer within {TimeOut} ms"}
        ElseIf Task.Status <> TaskStatus.RanToCompletion Then
            Return New JavascriptResponse With {.Success = False, .Message = Task.Exception?.GetBaseException.Message}
        End If
        Return Task.Result
    End Function

End Class
