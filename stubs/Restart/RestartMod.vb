' Stand-in for the restart helper installed beside Packing Partner V3: the packing station starts
' Restart.exe as it closes (Updates.CallRestart), with "restart" when the program is to start
' again (RestartNow). Given "restart", this waits for the copy that started it to end and starts
' Packing Partner V3.exe beside it again; without it there is nothing to do (no update can be
' downloaded from this machine) and it ends at once.
'
'   Restart.exe [restart]

Imports System.IO

Module RestartMod

  Sub Main(Args() As String)
    If Not Args.Contains("restart") Then Exit Sub
    ' Mono cannot wait on a process it did not start (and keeps finding it once asked for it), so
    ' the caller's /proc entry is looked for until it is gone.
    Dim Caller = CallerId(), Waited = Stopwatch.StartNew
    Do While Running(Caller) AndAlso Waited.Elapsed.TotalSeconds < 60
      Threading.Thread.Sleep(200)
    Loop
    Process.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Packing Partner V3.exe"))
  End Sub

  ''' <summary>
  ''' The id of the process that started this one (its parent, from /proc), 0 when not known. A
  ''' parent of 1 (init) means the caller has already ended.
  ''' </summary>
  Private Function CallerId() As Integer
    Try
      ' /proc/self/stat: "pid (name) state ppid …"; the name may hold spaces, so the fields are
      ' read after its closing bracket.
      Dim Stat = File.ReadAllText("/proc/self/stat")
      Return CInt(Stat.Substring(Stat.LastIndexOf(")"c) + 2).Split(" "c)(1))
    Catch ex As IOException
      Return 0
    End Try
  End Function

  Private Function Running(Id As Integer) As Boolean
    Return Id > 1 AndAlso Directory.Exists($"/proc/{Id}")
  End Function

End Module
