' Buffers timestamped log entries in a locked queue. Every 5 seconds a timer starts a background
' task that drains the queue into a daily file under HistoryFolder, named from FileBase and the
' date. Continuation lines of multi-line text are tab-indented.
Imports GarteFen.PackingPartnerV3.FileMod
Imports System.IO
Imports System.Text

Friend Class LogWriter

    Friend FileBase As String
    Private LogQueue As New Queue(Of String)
    Private WithEvents LogTimer As Timer

    Sub AddLogItem(Text As String)
        SyncLock LogQueue
            LogQueue.Enqueue(LogText(Text))
        End SyncLock
    End Sub

    Private Sub AddLogMarker(Text As String)
        ' Pads the marker with asterisks to 100 characters; text longer than 100 gives a negative
        ' count and throws.
        AddLogItem(Text + New String("*", 100 - Text.Length))
    End Sub

    Private Function LogText(Text As String) As String
        ' Line breaks are normalised and indented, so "a" CRLF "b" becomes the timestamp, then
        ' "a", LF, tab, "b", LF.
        Dim Result As String = $"[{Now.ToString("HH:mm:ss:fff")}] {Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbLf + vbTab).Trim}{vbLf}"
        If IsDebug Then Console.WriteLine(Result)
        Return Result
    End Function

    Private Sub LogTimer_Tick(sender As Object, e As EventArgs) Handles LogTimer.Tick
        Task.Run(Sub() WriteLogQueue())
    End Sub

    Sub New()
        Me.LogTimer = New Timer
        LogTimer.Interval = 5000
        LogTimer.Start()
        LogQueue.Clear()
        If MainProgram.ProgramMode Then
            AddLogMarker($"Logging Started - {PPVersion} ")
        End If
    End Sub

    Private Sub WriteLogQueue()
        SyncLock LogQueue
        ' The check is needed because the Do loop dequeues before it tests, and Dequeue throws on
        ' an empty queue.
        If LogQueue.Count Then
            With New StringBuilder
                Do
                    .AppendLine(LogQueue.Dequeue)
                Loop Until LogQueue.Count = 0
                Dim File As String = $"{HistoryFolder}{FileBase} {Format(Today, "dd-MM-yyyy")}.txt"
                AppendText(File, .ToString)
            End With
        End If
        End SyncLock
    End Sub

End Class
