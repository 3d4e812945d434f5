''' <summary>
''' Mirrors a WinForms progress bar on the Windows taskbar button through the Windows API Code Pack,
''' using one shared TaskBar instance. Start shows progress, Update copies the bar's value and
''' maximum, and Stop clears it.
''' </summary>
Public Module TaskBarMod
    Public TaskBar As New TaskbarCls

End Module
Public Class TaskbarCls
    Sub Start()
        Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance _
            .SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Normal)
    End Sub
    Sub [Stop]()
        Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance _
            .SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.NoProgress)
    End Sub
    Sub Update(pBar As ProgressBar)
        Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance _
            .SetProgressValue(pBar.Value, pBar.Maximum)
    End Sub
End Class
