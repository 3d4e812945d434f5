''' <summary>
''' Turns the ListView's selection changes into a FocusedItemChanged event raised from a short timer
''' tick, so that several changes from one action can arrive as a single notification.
''' </summary>
Public Class TTListView
    Inherits ListView

    Public Sub New()
        tChange = New Timer
        tChange.Interval = 10
    End Sub

    Private WithEvents tChange As Timer
    Public Event FocusedItemChanged(sender As Object, e As EventArgs)

    Private Sub tChange_Tick(sender As Object, e As EventArgs) Handles tChange.Tick
        tChange.Stop()
        RaiseEvent FocusedItemChanged(Me, New EventArgs)
    End Sub

    Private Sub TTListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        tChange.Start()
    End Sub

End Class
