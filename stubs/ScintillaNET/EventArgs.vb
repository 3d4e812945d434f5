' Stand-in for the ScintillaNET event argument classes that 006 handles: UpdateUIEventArgs,
' CharAddedEventArgs, DwellEventArgs and MarginClickEventArgs.

Public Class UpdateUIEventArgs
    Inherits EventArgs

    Public Sub New(Change As UpdateChange)
        Me.Change = Change
    End Sub

    ''' <summary> What changed since the last UpdateUI: content, selection or scrolling. </summary>
    Public ReadOnly Property Change As UpdateChange
End Class

Public Class CharAddedEventArgs
    Inherits EventArgs

    Friend Sub New(Ch As Integer)
        Me.Char = Ch
    End Sub

    ''' <summary> The character code just typed, e.g. 10 for a new line. </summary>
    Public ReadOnly Property [Char] As Integer
End Class

Public Class DwellEventArgs
    Inherits EventArgs

    Friend Sub New(X As Integer, Y As Integer)
        Me.X = X
        Me.Y = Y
    End Sub

    Public ReadOnly Property X As Integer
    Public ReadOnly Property Y As Integer
End Class

Public Class MarginClickEventArgs
    Inherits EventArgs

    Friend Sub New(Margin As Integer, Position As Integer)
        Me.Margin = Margin
        Me.Position = Position
    End Sub

    Public ReadOnly Property Margin As Integer
    Public ReadOnly Property Position As Integer
End Class
