' Shows help pages in a browser view whose page title becomes the window title. The window's
' position is loaded when its handle is created and saved when the handle is destroyed. A user's
' close only hides the window, and it keeps re-enabling itself whenever it is disabled.
Imports CSBrowser

Public Class HelpViewFrm

    Private Declare Function EnableWindow Lib "user32" (hWnd As IntPtr, fEnable As Boolean) As Integer

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub CefView_TitleChanged(Browser As DOMView, Title As String) Handles CefView.TitleChanged
        Me.Text = Title
    End Sub

    Private Sub HelpViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Close the form only when closing actions are triggered by the program.
        If e.CloseReason = CloseReason.UserClosing Then
            ' Hiding instead of closing keeps this form and its browser alive, so ViewerMod can
            ' show the same instance again.
            Visible = False
            e.Cancel = True
        End If
    End Sub

    Private Sub HelpViewFrm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        LoadFormPos(Me, False)
    End Sub

    Private Sub HelpViewFrm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        SaveFormPos(Me, False)
    End Sub

    Private Sub HelpViewFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        EditMenu.Renderer = Render
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' WM_ENABLE: keep the help window usable
        If m.Msg = 10 Then
            ' Deferred with BeginInvoke so EnableWindow runs after this message is handled,
            ' undoing the disable it carries.
            BeginInvoke(Sub()
                            EnableWindow(Me.Handle, True)
                        End Sub)
        End If
        MyBase.WndProc(m)
    End Sub
End Class
