' Asks whether to save an autofill entry and shows its user value and password. OK passes AutoItem
' to Callback and hides the dialog, while Cancel only hides it. AutoItem and Callback must be set
' before the buttons are used.
Imports System.Drawing.Drawing2D

''' <summary>A dialog form with a title and a message.</summary>
Friend Class AutoFillSaveDlg
    Private Path As GraphicsPath
    Friend AutoItem As Structures.AutoFillItem

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            cp.ClassStyle += &H20000
            Return cp
        End Get
    End Property

    Private Sub CanBtn_Click(sender As Object, e As EventArgs) Handles CanBtn.Click
        Hide()
    End Sub

    Private Sub LblHide_Click(sender As Object, e As EventArgs) Handles LblHide.Click
        If LblHide.ImageKey = "hide" Then
            LblHide.ImageKey = "show"
            LblInfo.Text = $"{AutoItem.UserValue}{vbLf}{ToDots(GetPassword(AutoItem))}"
        Else
            LblHide.ImageKey = "hide"
            LblInfo.Text = $"{AutoItem.UserValue}{vbLf}{GetPassword(AutoItem)}"
        End If
    End Sub

    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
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
        ' Computed once from the designer size, and Paint reuses Path on every redraw.
        Path = BorderPath(Size)
        Region = BorderRegion(Size)
    End Sub

    Friend Callback As EventHandler
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        ' AutoItem is passed as the sender, and Hide leaves the form undisposed.
        Callback.Invoke(AutoItem, New EventArgs)
        Hide()
    End Sub
End Class
