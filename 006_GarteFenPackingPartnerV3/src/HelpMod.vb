''' <summary>
''' Keeps a single help window for the program and shows the given URL in it, restoring it if
''' minimized.
''' </summary>
Friend Module HelpMod

    Private View As New HelpView

    Friend Sub ShowHelpView(ByVal Url As String)
        View.WebView.Navigate(Url)

        If View.WindowState = FormWindowState.Minimized Then
            View.WindowState = FormWindowState.Normal
        End If

        View.Show()
        View.BringToFront()
    End Sub
End Module
