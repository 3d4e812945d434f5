' A tooltip window that shows HTML in an embedded WebBrowser. The constructor loads an empty page
' whose body carries the tip's style. SetTipText hides the window, puts the HTML into that body
' and sizes the form to the rendered content. ShowNA then places the window without activating it,
' and any focus the browser takes goes back to the owner.
Imports GarteFen.HelpViewer
Imports System.Drawing
Imports System.Windows.Forms

Public Class CtlWinTool
    Inherits HForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        wbTip.DocumentText =
            "<html><body style='margin:0;padding:2px;" &
            "border:1px solid gray; border-radius:2px;" &
            "font:9pt Segoe UI;background:whitesmoke;" &
            "color:#202020'></body></html>"

    End Sub

    Public Sub SetTipText(Html As String)

        Me.Hide()
        ' No document under Mono, whose WebBrowser has no engine: the tip stays blank.
        If wbTip.Document Is Nothing Then Exit Sub
        ' The form is enlarged first, so the span lays out at a known width before it is measured.
        Me.Size = New Size(600, 200)
        wbTip.Document.Body.InnerHtml = "<span>" & Html & "</span>"
        Dim [OR] As Drawing.Rectangle = wbTip.Document.Body.FirstChild.OffsetRectangle
        ' The extra 8 pixels leave room for the body's 2px padding and 1px border on each side.
        Me.Size = New Size([OR].Width + 8, [OR].Height + 8)
        ' Tag keeps the content height plus one for callers.
        Me.Tag = [OR].Height + 1

    End Sub

    Private Sub wbTip_GotFocus(sender As Object, e As EventArgs) Handles wbTip.GotFocus
        ' Passing focus back means the tip never keeps keyboard focus away from its owner.
        Owner.Focus()
    End Sub

    Public Sub ShowNA(Pos As Point)

        Location = Pos
        Interop.ShowWindow(Handle, Interop.ShowWindowCommands.ShowNoActivate)

    End Sub

End Class
