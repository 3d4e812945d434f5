' Stand-in for Microsoft.WindowsAPICodePack.Taskbar: the members 006 (TaskbarMod) calls. There is no
' Windows taskbar button here, so the progress it is given goes nowhere.
Namespace Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Normal = 2
    End Enum

    Public Class TaskbarManager

        Public Shared ReadOnly Property Instance As New TaskbarManager

        Public Sub SetProgressState(State As TaskbarProgressBarState)
        End Sub

        Public Sub SetProgressValue(CurrentValue As Integer, MaximumValue As Integer)
        End Sub

    End Class

End Namespace
