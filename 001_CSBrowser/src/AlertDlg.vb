' Shows a dialog clipped to a region and outlined by an antialiased gray path, both built from its
' size at construction.
Imports System.Drawing.Drawing2D

''' <summary>A dialog form with a title and a message.</summary>
Friend Class AlertDlg
    Private Path As GraphicsPath
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            ' Adds the Win32 drop-shadow class style, which is read before the window handle
            ' exists.
            cp.ClassStyle += &H20000
            Return cp
        End Get
    End Property

    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Top-most only while active; Deactivate clears it.
        TopMost = True
    End Sub

    Private Sub Me_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        TopMost = False
    End Sub

    Private Sub Me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.DrawPath(Pens.Gainsboro, Path)
    End Sub

    Public Sub New()
        InitializeComponent()
        Path = BorderPath(Size)
        Region = BorderRegion(Size)
    End Sub
End Class
