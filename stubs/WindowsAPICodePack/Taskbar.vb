' Stand-in for Microsoft.WindowsAPICodePack.Taskbar: the members 006 (TaskbarMod) calls. There is no
' Windows taskbar button here, so the manager only keeps the state and value it is given.
Namespace Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Normal = 2
    End Enum

    Public Class TaskbarManager

        Public Shared ReadOnly Property Instance As New TaskbarManager

        Private ProgressState As TaskbarProgressBarState
        Private ProgressValue, ProgressMaximum As Integer

        Public Sub SetProgressState(State As TaskbarProgressBarState)
            ProgressState = State
        End Sub

        Public Sub SetProgressValue(CurrentValue As Integer, MaximumValue As Integer)
            ProgressValue = CurrentValue
            ProgressMaximum = MaximumValue
        End Sub

    End Class

End Namespace
