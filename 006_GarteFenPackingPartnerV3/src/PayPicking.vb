Imports System.Windows.Forms.Timer
Imports DOMView2

Module PayPicking

    Dim WithEvents Ren As AccountDlg

    Friend Current As String

    Dim Response = ""

    ''' <summary>
    ''' Opens the account dialog at login and returns True only if it closes with OK. After sign-in
    ''' the dialog moves to the picking page, and its CreatePayment event starts the payment.
    ''' </summary>
    Friend Function Subscribe() As Boolean

        Response = ""

        Ren = New AccountDlg

        Ren.Navigate("login.html")

        Subscribe = Ren.ShowDialog = DialogResult.OK

        Ren.Dispose()

    End Function

    Private Sub Ren_CreatePayment() Handles Ren.CreatePayment

        ' The selected plan's code attribute chooses the plan. On success the dialog follows the
        ' auth_url in the response; otherwise the error text appears on the page.
        Dim SubPlan = Ren.WebDoc.getElementById("sub_plan").SelectedItem.getAttribute("code")

        If AccountAPI.CreateSubscription("mobile_picking", SubPlan, Response) Then

            Ren.Navigate(JsonValue(Response, "auth_url"))

        Else

            Ren.WebDoc.getElementById("pay_error").textContent = $"Error: {Response}"

        End If

    End Sub

    Private Sub Ren_NavigationCompleted(Sender As DOMView) Handles Ren.NavigationCompleted

        ' Only the subscription page receives the Current value.
        If Ren.WebDoc.title = "Mobile Picking Subscription" Then

            Ren.WebDoc.getElementById("current").innerHTML = Current

        End If

    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn

        Ren.Navigate("picking.html")

    End Sub

End Module
