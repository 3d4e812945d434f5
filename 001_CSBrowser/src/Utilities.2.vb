Imports CefSharp

Partial Public Module Utilities

    ''' <summary>
    ''' Values are fixed explicitly, so the numbers stay stable if members are reordered.
    ''' </summary>
    Public Enum BrowserCloseReason
        AbnormalTermination = 0
        ProcessWasKilled = 1
        ProcessCrashed = 2
        OutOfMemory = 3
        BrowserClosed = 4
    End Enum

    Public Sub ApplicationExit(sender As Object, e As EventArgs)
        ' actions to do when Application exits
    End Sub

    Public Sub ThreadExit(sender As Object, e As EventArgs)
        ' actions to do when Current Thread exits
        SaveAutoUrlList()
    End Sub

    ''' <summary>
    ''' Attempts to terminate an instance of DOMHost
    ''' </summary>
    ''' <param name="WebBrowser"></param>
    ''' <param name="Reason"></param>
    ''' <returns></returns>
    Public Function OnBrowserClose(WebBrowser As IWebBrowser, Reason As BrowserCloseReason) As Boolean

        ' See GetDOMBase for the casts this relies on.
        Dim DOMBase As DOMBase = GetDOMBase(WebBrowser)

        ' Returns True only after the close event has been raised. Otherwise nothing is raised.
        If IsAvailable(DOMBase) Then

            DOMBase.RaiseBrowserCloseOnMain(Reason)
            Return True

        Else

            Return False

        End If

    End Function

End Module
