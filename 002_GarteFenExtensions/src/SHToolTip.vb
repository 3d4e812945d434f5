''' <summary>
''' Shows HTML tips in an embedded browser. SetTipText loads the markup and records its kind, and
''' ShowTip then sizes the window to the rendered text and places it on screen. A timer hides the
''' tip once the cursor leaves the spot where it was shown.
''' </summary>
Public Class SHToolTip
    Public Enum TipTypeEnum
        None = 0
        Hover = 1
        Param = 2
        Markers = 3
    End Enum
    Public Property TipType As TipTypeEnum
    Private LastHtml As String
    Private MouseRect As Rectangle

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        wbTip.DocumentText = "<!doctype html><html><body style='padding:2px 4px;border:1px solid gainsboro;border-radius:2px;margin:0;background:ghostwhite;color:#203040'></body></html>"
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub SetTipText(Html As String, Type As TipTypeEnum)
        ' Identical markup is ignored, so a repeated call neither hides a visible tip nor changes
        ' TipType.
        If LastHtml <> Html Then
            Me.Hide()
            ' No document under Mono, whose WebBrowser has no engine: the tip stays blank.
            If wbTip.Document IsNot Nothing Then
                ' The browser is widened first so the span lays out at its natural width, up to
                ' 600 pixels, before ShowTip measures it.
                wbTip.Size = New Size(600, 600)
                wbTip.Document.Body.InnerHtml = "<span style='font:8pt Segoe UI;max-width:600px'>" & Html & "</span>"
            End If
            LastHtml = Html
            TipType = Type
        End If
    End Sub
    Public Sub ShowTip(Pos As Point, Optional FromTop As Boolean = False)
        SuspendLayout()
        If wbTip.Document IsNot Nothing Then
            ' The width is the span's width plus 12 pixels for body padding and border.
            wbTip.Width = wbTip.Document.Body.FirstChild.OffsetRectangle.Width + 12
            wbTip.Height = wbTip.Document.Body.ScrollRectangle.Height + 2
        End If
        ResumeLayout()
        If FromTop Then Pos.Y -= Height
        ' If the tip would run past the right edge of the screen holding Pos, it moves left: with
        ' edge 1920, width 300 and X 1800, X becomes 1619.
        If Screen.GetBounds(Pos).Right < Pos.X + Width Then Pos.X = Screen.GetBounds(Pos).Right - Width - 1
        Location = Pos
        Interop.ShowWindow(Handle, Interop.ShowWindowCommands.ShowNA)
        ' Any cursor move outside this 2x2 box lets the timer hide the tip.
        MouseRect = New Rectangle(Cursor.Position.X - 1, Cursor.Position.Y - 1, 2, 2)
    End Sub

    Private Sub SHToolTip_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            TmrHide.Enabled = True
        Else
            TmrHide.Enabled = False
            TipType = TipTypeEnum.None
        End If
    End Sub

    Private Sub TmrHide_Tick(sender As Object, e As EventArgs) Handles TmrHide.Tick
        If Not MouseRect.Contains(Cursor.Position) Then Hide()
    End Sub
End Class
