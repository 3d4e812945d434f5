''' <summary>
''' Keeps one help window for the program, navigating only when the URL differs from the last one,
''' then restoring, showing and raising it.
''' </summary>
Module ViewerMod

    Private View As New HelpViewFrm

    Private LastUrl As String

    Friend Sub ShowHelpView(Url As String)
        If LastUrl <> Url Then
            LastUrl = Url
            View.CefView.Navigate(Url)
        End If

        If View.WindowState = FormWindowState.Minimized Then
            View.WindowState = FormWindowState.Normal
        End If
        View.Show()
        View.BringToFront()
    End Sub

End Module
