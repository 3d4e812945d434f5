Imports System.Runtime.CompilerServices

''' <summary>
''' The program log (HistoryFolder "Program Log dd-MM-yyyy.txt"), the script log, the UI click log
''' and the network traffic log that the network monitor shows.
''' </summary>
Public Module LoggingMod

  Private AppLog As LogWriter
  Private ScriptLogger As LogWriter
  Friend UILogger As UILogCls

  ''' <summary>
  ''' While this file exists, HTTP traffic is written to NetworkLogFile.
  ''' </summary>
  Friend ReadOnly Property NetworkSignal As String
    Get
      Return TempFolder() & "network.signal"
    End Get
  End Property

  Friend ReadOnly Property NetworkLogFile As String
    Get
      Return TempFolder() & "network.log"
    End Get
  End Property

  Friend ReadOnly Property ProgramLogFile As String
    Get
      Return $"{HistoryFolder()}Program Log {Format(Today, "dd-MM-yyyy")}.txt"
    End Get
  End Property

  Private ReadOnly Property Log As LogWriter
    Get
      If AppLog Is Nothing Then AppLog = New LogWriter With {.FileBase = "Program Log"}
      Return AppLog
    End Get
  End Property

  ''' <summary>
  ''' Starts the program log and the UI click log.
  ''' </summary>
  Friend Sub StartAppLogging()
    Log.AddLogItem($"Application Startup - Version: {My.Application.Info.Version}")
    If UILogger Is Nothing Then
      UILogger = New UILogCls
      Application.AddMessageFilter(UILogger)
    End If
  End Sub

  Friend Sub WriteState(Text As String, Optional Detail As String = "")
    Log.AddLogItem(If(Detail > "", $"{Text}{vbLf}{Detail}", Text))
  End Sub

  ''' <summary>
  ''' Logs the error held in Err, if any; for use in On Error handlers.
  ''' </summary>
  Friend Sub WriteError(Optional Text As String = "", <CallerMemberName> Optional Caller As String = "")
    If Err.Number <> 0 Then
      Log.AddLogItem($"Error {Err.Number} in {Caller}{If(Text > "", $" ({Text})", "")}: {Err.Description}{If(Erl() <> 0, $" at line {Erl()}", "")}")
    End If
  End Sub

  Friend Sub WriteCatch(Ex As Exception, Optional Text As String = "", <CallerMemberName> Optional Caller As String = "")
    If Ex Is Nothing Then Exit Sub
    Log.AddLogItem($"Exception in {Caller}{If(Text > "", $" ({Text})", "")}: {Ex.Message}{vbLf}{Ex.StackTrace}")
  End Sub

  ''' <summary>
  ''' Logs a reply or item that a task did not accept.
  ''' </summary>
  Friend Sub WriteFail(Data As Object, <CallerMemberName> Optional Caller As String = "")
    Log.AddLogItem($"Failed in {Caller}: {Data}")
  End Sub

  Friend Sub WriteLeave(Optional Text As String = "", <CallerMemberName> Optional Caller As String = "")
    Log.AddLogItem($"Leave {Caller} {Text}".Trim)
  End Sub

  ''' <summary>
  ''' Logs the record counts shown on the items of a view menu.
  ''' </summary>
  Friend Sub LogCounts(Name As String, View As ToolStripDropDownItem)
    Dim Counts As New List(Of String)
    For Each Item As ToolStripItem In View.DropDownItems
      If Item.ToolTipText > "" Then Counts.Add(Item.ToolTipText)
    Next
    Log.AddLogItem($"{Name} - Record counts{vbLf}{String.Join(", ", Counts)}")
  End Sub

  ''' <summary>
  ''' Debug output.
  ''' </summary>
  Friend Sub PrintLog(Text As String)
    Debug.WriteLine(Text)
  End Sub

  Friend Sub ScriptLog(Text As String)
    If ScriptLogger Is Nothing Then ScriptLogger = New LogWriter With {.FileBase = "Script Log"}
    ScriptLogger.AddLogItem(Text)
  End Sub

  ''' <summary>
  ''' The status bar text for an error the program caught.
  ''' </summary>
  Friend Function CatchStatus(Ex As Exception) As String
    Return $"Error: {Ex.Message}"
  End Function

  ''' <summary>
  ''' Adds one exchange to the network log while the network monitor is open.
  ''' </summary>
  Friend Sub NetworkLog(Text As String, Detail As String)
    If FileExists(NetworkSignal) Then
      AppendText(NetworkLogFile, $"[{Now:HH:mm:ss:fff}] {Text}{vbLf}{vbTab}{Detail.Replace(vbCrLf, vbLf).Replace(vbLf, vbLf & vbTab)}{vbLf}")
    End If
  End Sub

End Module
