Imports System.Windows.Forms.Design

<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
Public Class TSComboBox
Inherits ToolStripControlHost

Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

Private WithEvents ComboBox As ComboBoxEx
Private Path As Drawing2D.GraphicsPath

Public Property SelectedIndex As Integer
    Get
        Return ComboBox.SelectedIndex
    End Get
    Set(value As Integer)
        ComboBox.SelectedIndex = value
    End Set
End Property

Public Property DropDownStyle As ComboBoxStyle
    Get
        Return ComboBox.DropDownStyle
    End Get
    Set(value As ComboBoxStyle)
        ComboBox.DropDownStyle = value
    End Set
End Property

Private Sub ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox.SelectedIndexChanged
    ' Re-raised with the inner combo box as sender, not this host item.
    RaiseEvent SelectedIndexChanged(sender, e)
End Sub

Private Sub ComboBox_SizeChanged(sender As Object, e As EventArgs) Handles ComboBox.SizeChanged
    ' Height is pinned to 26 on every resize. The border path is rebuilt from Width - 2 and this
    ' height; New builds the first one.
    Height = 26
    Dim Rect As New Rectangle(0, 0, Width - 2, Height)
    If Path IsNot Nothing Then Path.Dispose()
    Path = BorderPath(Rect)
End Sub

Protected Overrides Sub Dispose(disposing As Boolean)
    ' Mono's ToolStripControlHost throws when it is disposed from the finalizer, which ends the
    ' process; the base is disposed by Dispose only.
    If disposing Then MyBase.Dispose(disposing)
End Sub

Public Function FindStringExact(Find As String) As Integer
    Return ComboBox.FindStringExact(Find)
End Function

Public ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
    Get
        Return ComboBox.Items
    End Get
End Property

Public Sub New()
    MyBase.New(New ComboBoxEx)
    ' Control is the ComboBoxEx passed to the base constructor, so this cast always succeeds.
    ComboBox = DirectCast(Control, ComboBoxEx)
    ComboBox.FlatStyle = FlatStyle.Flat
    ComboBox.Font = Font
    ' Builds the border path, which Paint needs even when the size never changes (Mono).
    ComboBox_SizeChanged(ComboBox, EventArgs.Empty)
End Sub

Private Sub TSComboBox_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    If Enabled Then
        e.Graphics.FillPath(Brushes.White, Path)
    Else
        e.Graphics.FillPath(DisableFill, Path)
    End If
    e.Graphics.DrawPath(ShadowLine, Path)
End Sub

End Class

Class ComboBoxEx
Inherits ComboBox

Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    MyBase.WndProc(m)
    If Not Enabled Then
        ' The border is drawn after MyBase.WndProc so the native paint does not
        ' cover it. It is only drawn while disabled.
        If m.Msg = MESSAGES.WM_PAINT Then
            Using g As Graphics = Graphics.FromHwnd(Handle)
                g.DrawRectangle(DisablePen, New Rectangle(0, 0, Width - 1, Height - 1))
            End Using
        End If
    End If
End Sub

End Class
