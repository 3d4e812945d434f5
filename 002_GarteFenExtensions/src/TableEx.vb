''' <summary>
''' A table layout panel that fills and spaces each added control and repaints a child's area when
''' that child's back colour changes. ControlAdded docks undocked controls to Fill and, when the
''' margin is uniformly 0, gives text boxes 7 pixels, nested TableEx panels 0 and all other controls
''' 5. ControlRemoved detaches the colour handler.
''' </summary>
Public Class TableEx
Inherits TableLayoutPanel

Private Sub ControlBackColorChanged(sender As Object, e As EventArgs)
    Invalidate(CType(sender, Control).Bounds)
End Sub

Private Sub TableEx_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
    AddHandler e.Control.BackColorChanged, AddressOf ControlBackColorChanged
    If e.Control.Dock = DockStyle.None Then
        e.Control.Dock = DockStyle.Fill
    End If
    If e.Control.Margin.All = 0 Then
        If TypeOf (e.Control) Is TextBox Then
            e.Control.Margin = New Padding(7)
        ElseIf TypeOf (e.Control) Is TableEx Then
            e.Control.Margin = New Padding(0)
        Else
            e.Control.Margin = New Padding(5)
        End If
    End If
End Sub

Private Sub TableEx_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
    RemoveHandler e.Control.BackColorChanged, AddressOf ControlBackColorChanged
End Sub

Private Sub TableEx_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    DrawControls(Me)
End Sub

End Class
