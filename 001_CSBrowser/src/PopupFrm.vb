' Shows a browser view in its own window with a reduced navigation strip. On load, it attaches the
' view, turns off address editing and removes the first three strip items, which are back, forward
' and reload. Title and favicon changes update the window, and disposing the view disposes the
' form.
Imports System.Windows.Forms
Public Class PopupFrm
    Private Sub DomView_Disposed(sender As Object, e As EventArgs) Handles DomView.Disposed
        ' The popup disposes itself together with its browser, unless it is what disposes the
        ' browser.
        If Not (Disposing Or IsDisposed) Then MyBase.Dispose()
    End Sub
    Private Sub DomView_FaviconChanged() Handles DomView.FaviconChanged
        Me.Icon = DomView.FavIcon
    End Sub
    Private Sub DomView_TitleChanged(Sender As DOMView, Title As String) Handles DomView.TitleChanged
        Me.Text = Title
    End Sub
    Private Sub PopupFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NavStrip.SetBrowser(DomView)
        NavStrip.AddressEnabled = False
        For i = 1 To 3
            NavStrip.Items.RemoveAt(0)
        Next
        Me.Icon = DomView.FavIcon
    End Sub
End Class
