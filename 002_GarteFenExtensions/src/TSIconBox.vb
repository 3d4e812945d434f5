''' <summary>
''' A tool-strip text box that draws an icon and a border to the left of its text, raises
''' EnterPressed on Enter and IconClicked on clicks near the icon, and can stretch to fill its
''' strip. When the item is placed, the inner text box is shifted right and the frame rectangle is
''' worked out. Paint fills and outlines that rectangle. With Spring set, the width is recomputed
''' whenever the parent strip resizes.
''' </summary>
Public Class TSIconBox
Inherits ToolStripTextBox

Public Event EnterPressed()

Public Event IconClicked()

Public Property Spring As Boolean = False

Public Property Icon As Image

Private WithEvents TStrip As ToolStrip
Private Rect As Rectangle
Private BGBrush As Brush
Private Last As Integer
Private Focusing As Boolean

<System.Diagnostics.DebuggerNonUserCode()>
Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    BGBrush = New SolidBrush(BackColor)
End Sub

Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
    Copy()
End Sub

Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
    Cut()
End Sub

Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
    Paste()
End Sub

Private Sub TSIconBox_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
    If BGBrush IsNot Nothing Then BGBrush.Dispose()
    BGBrush = New SolidBrush(BackColor)
End Sub

Private Sub TSIconBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    SelectAll()
    ' Focusing records that focus arrived during a mouse press, so that the following MouseDown
    ' selects all the text again.
    Focusing = System.Windows.Forms.Control.MouseButtons <> MouseButtons.None
End Sub

Private Sub TSIconBox_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
    ' The frame reaches 6 pixels above and below the inner text box; a text box at Top 4 with
    ' Height 16 gives a frame from y -2 with height 28.
    Rect = New Rectangle(0, TextBox.Top - 6, Width - 1, TextBox.Height + 12)
    ' Last holds the shifted left edge, so the 18-pixel shift and 12-pixel narrowing happen once:
    ' a box at Left 2 moves to 20, and later moves that leave it at 20 skip this.
    If TextBox.Left <> Last Then
        Last = TextBox.Left + 18
        TextBox.Left = Last
        TextBox.Width -= 12
    End If
    ' The parent strip is kept so that its Resize event drives the Spring width.
    TStrip = Parent
End Sub

Private Sub TSIconBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
    If Focusing Then
        Focusing = False
        SelectAll()
    End If
End Sub

Private Sub TSIconBox_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
    ' The click counts only when it lands left of x 28 and the current cursor differs from the
    ' inner text box's cursor.
    If Cursor.Current.Handle <> TextBox.Cursor.Handle And e.Location.X < 28 Then
        RaiseEvent IconClicked()
    End If
End Sub

Private Sub TSIconBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    On Error Resume Next
    If Enabled Then
        e.Graphics.FillRectangle(BGBrush, Rect)
    Else
        e.Graphics.FillRectangle(DisableFill, Rect)
    End If
    e.Graphics.DrawImage(Icon, Rect.Left + 4, Rect.Top + 4)
    e.Graphics.DrawRectangle(ShadowLine, Rect)
End Sub

Private Sub TSIconBox_ReadOnlyChanged(sender As Object, e As EventArgs) Handles Me.ReadOnlyChanged
    ' Read-only also disables the item, which switches Paint to the disabled fill.
    Enabled = Not [ReadOnly]
    TextBox.Enabled = Enabled
End Sub

Private Sub TSTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If Focused AndAlso e.KeyCode = Keys.Enter Then
        RaiseEvent EnterPressed()
        ' Suppressing the key press keeps Enter from reaching the text box as input.
        e.SuppressKeyPress = True
    End If
End Sub

Private Sub TStrip_Resize(sender As Object, e As EventArgs) Handles TStrip.Resize
    On Error Resume Next
    Dim Width As Integer
    If Spring Then
        ' The width is zeroed first, so the sum counts only this item's margins; with a 300-pixel
        ' strip and a total of 120, the width becomes 300 - 120 - 8 = 172.
        Me.Width = 0
        For Each i As ToolStripItem In TStrip.Items
            Width += i.Width + i.Margin.Left + i.Margin.Right
        Next
        Me.Width = Parent.Width - Width - 8
    End If
End Sub

End Class
