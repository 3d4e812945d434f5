''' <summary>
''' Signs a user in through an HTML login page shown in a browser control. Loading the form puts the
''' page into the browser, and when it finishes loading the document is captured for click handling.
''' The sign-in click resets the styling, compares the typed username with the stored setting and
''' the password with the value from `Ini.Enc`, marks any mismatch in red or sets the result to OK,
''' then clears both fields.
''' </summary>
Public Class SignInDlg
    Private WithEvents MSDoc As HtmlDocument

    Private Function CheckLogin() As Boolean

        ' Restores the default message and label classes so red styling from an earlier failed
        ' attempt does not linger.
        ResetForm()

        ' The username is checked first, so a password error shows only when the username matches.
        If ElemValue("user") <> Ini.Str("Account", "User") Then
            ElemById("msg").InnerText = "Username not recognised"
            ElemById("msg").SetAttribute("classname", "bc red")
            ElemById("user_lbl").SetAttribute("classname", "label red")
        ElseIf ElemValue("pass") <> Ini.Enc("Account", "Pass") Then
            ElemById("msg").InnerText = "Password not recognised"
            ElemById("pass_lbl").SetAttribute("classname", "label red")
            ElemById("msg").SetAttribute("classname", "bc red")
        Else
            DialogResult = DialogResult.OK
        End If

        ' Also runs on success, so both fields are empty when the dialog closes.
        ClearInput()

    End Function

    '
    ' Event handlers linked to the HTML controls
    '
    Private Sub Document_Click(sender As Object, e As HtmlElementEventArgs) Handles MSDoc.Click

        Select Case MSDoc.ActiveElement.Id
            Case "signin"
                CheckLogin()
            Case "reset"
                If MngDevices.QueryResetPassword Then
                    MSDoc.GetElementById("pass").SetAttribute("value", "")
                End If
        End Select

    End Sub

    Private Function ElemById(Id As String) As HtmlElement

        Return MSDoc.GetElementById(Id)

    End Function

    Private Function ElemValue(Id As String) As String

        Return ElemById(Id).GetAttribute("value")

    End Function
    Private Sub ResetForm()

        ElemById("msg").SetAttribute("classname", "bc")
        ElemById("msg").InnerText = "Please sign in to use Packing Partner"
        ElemById("user_lbl").SetAttribute("classname", "label")
        ElemById("pass_lbl").SetAttribute("classname", "label")

    End Sub

    Private Sub ClearInput()

        ElemById("pass").SetAttribute("value", "")
        ElemById("user").SetAttribute("value", "")

    End Sub

    '
    ' Load the login HTML file
    '
    Private Sub UserLoginDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

        WBView.DocumentText = My.Resources.login

    End Sub

    Private Sub WBView_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WBView.DocumentCompleted

        ' Assigning the WithEvents field attaches `Document_Click` to this document, so clicks are
        ' handled only after the page has loaded.
        MSDoc = WBView.Document
        MSDoc.GetElementById("user").Focus()

    End Sub

End Class
