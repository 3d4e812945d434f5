Imports DOMView2

Module PayUsage

    WithEvents Ren As AccountDlg

    Friend Values As String
    Friend Current As String

    ''' <summary>
    ''' Opens the account dialog at login, moves to the usage page after sign-in, and returns True
    ''' only when the dialog closes with OK.
    ''' </summary>
    Friend Function TopUp() As Boolean

        Ren = New AccountDlg
        Ren.Navigate("login.html")

        TopUp = Ren.ShowDialog = DialogResult.OK

        Ren.Dispose()

    End Function

    Private Sub Ren_CreatePayment() Handles Ren.CreatePayment

        Dim Value = Ren.WebDoc.getElementById("top_qty").SelectedItem.getAttribute("code")
        Dim Response = ""

        ' A checked monthly box turns the chosen quantity into a recurring top-up subscription;
        ' otherwise it is bought once. In both cases a success follows the response's auth_url and
        ' a failure shows the error on the page.
        If Ren.WebDoc.getElementById("monthly").Input.checked Then

            If AccountAPI.CreateSubscription("uc_topup", Value, Response) Then

                Ren.Navigate(JsonValue(Response, "auth_url"))

            Else

                Ren.WebDoc.getElementById("pay_error").textContent = $"Error: {Response}"

            End If

        Else

            If AccountAPI.CreateSinglePayment(Value, Response) Then

                Ren.Navigate(JsonValue(Response, "auth_url"))

            Else

                Ren.WebDoc.getElementById("pay_error").textContent = $"Error: {Response}"

            End If

        End If

    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn

        Ren.Navigate("usage.html")

    End Sub

End Module
