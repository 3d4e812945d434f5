''' <summary>
''' Browser window for help pages, held as a single instance by HelpMod. Its caption follows the
''' page title. A user close only hides it, so the same instance can be shown again. Its position is
''' loaded when its handle is created and saved when the handle is destroyed.
''' </summary>
Public Class HelpView

    Private Declare Function EnableWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal fEnable As Boolean) As Integer

    Private Sub WebView_TitleChanged(ByVal Browser As DOMView2.DOMView, ByVal Title As String) Handles WebView.TitleChanged
        Me.Text = Title
    End Sub

    Private Sub HelpViewer_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only user closes become a hide. Any other close reason lets the form close, which
        ' destroys the handle and saves the position.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub HelpViewFrm_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HandleCreated
        LoadFormPos(Me, False)
    End Sub

    Private Sub HelpViewFrm_HandleDestroyed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HandleDestroyed
        SaveFormPos(Me, False)
    End Sub

    Private Sub HelpViewFrm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        EditMenu.Renderer = Render
    End Sub

    Private Sub LblLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblLaunch.Click
        ' Runs script in the page to get the first frame's address, cuts it at the first '?', and
        ' hands it to the shell to open.
        Process.Start(WebView.Execute("frames[0].location.href.split('?')[0]"))
    End Sub

    Private Sub RefreshMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshMenu.Click
        WebView.Reload()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Win32 value of WM_ENABLE, sent when the window's enabled state changes.
        Const WM_ENABLE As Integer = 10

        'For some reason, re-focusing can cause the search box to be greyed out (Windows 8)
        'It appears to be enabled but inactive. A workaround is to re-enable the window
        'whenever its enabled state changes.
        '---------------------------------------------------------------------------------------

        If m.Msg = WM_ENABLE Then Me.BeginInvoke(Sub() EnableWindow(Me.Handle, True))
        ' The re-enable is posted with BeginInvoke, so it runs after this message has been handled
        ' rather than inside it.
        MyBase.WndProc(m)
    End Sub

    Private Sub CopyMenu_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CopyMenu.Click
        WebView.EditCopy()
    End Sub
End Class
