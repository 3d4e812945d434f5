''' <summary>
''' A tool-strip label that works as a check box. Each click flips Checked, and every set of Checked
''' raises CheckedChanged, even when the value stays the same. Paint draws a 16-pixel square and,
''' while checked, a tick image that Enabled chooses.
''' </summary>
Public Class TSCheckbox
Inherits ToolStripLabel

Public Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
Private _Checked As Boolean
Public Property Checked As Boolean
    Get
        Return _Checked
    End Get
    Set(value As Boolean)
        _Checked = value
        RaiseEvent CheckedChanged(Me, New EventArgs)
    End Set
End Property
Private Sub TSCheckbox_Click(sender As Object, e As EventArgs) Handles Me.Click
    Checked = Not Checked
End Sub

Private Sub TSCheckbox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    e.Graphics.DrawRectangle(Pens.Gainsboro, 2, 4, 16, 16)
    If Checked Then
        If Enabled Then
            e.Graphics.DrawImageUnscaled(My.Resources.tick_en, 4, 6)
        Else
            e.Graphics.DrawImageUnscaled(My.Resources.tick_dis, 4, 6)
        End If
    End If
End Sub

End Class
