''' <summary>
''' Runs a subscription purchase inside an AccountDlg: Subscribe opens the login page, a sign-in
''' moves it to the packing page, and when the page titled "Packing Station Subscription" finishes
''' loading its current element is filled from Current. Creating a payment reads the selected plan
''' code, asks the service for a subscription and navigates to the returned auth_url, or shows the
''' error on the page. Subscribe returns whether the dialog closed with OK, then disposes it.
''' </summary>
Module PayPacking
    Private Response As Object = ""
    Private WithEvents Ren As AccountDlg
    Friend Current As String

    Private Sub Ren_CreatePayment() _
    Handles Ren.CreatePayment
        Dim Plan As String = Ren.WebDoc.getElementById("sub_plan").DVSelect.SelectedItem.getAttribute("code")
        If AccountAPI.CreateSubscription("client_applications", Plan, Response) Then
            Ren.Navigate(JsonValue(Response, "auth_url"))
        Else
            Ren.WebDoc.getElementById("pay_error").textContent = $"Error: {Response}"
        End If
    End Sub

    Private Sub Ren_NavigationCompleted(Sender As DOMView2.DOMView) _
    Handles Ren.NavigationCompleted
        If Ren.WebDoc.Title = "Packing Station Subscription" Then
            Ren.WebDoc.getElementById("current").innerHTML = Current
        End If
    End Sub

    Private Sub Ren_UserSignedIn() _
    Handles Ren.UserSignedIn
        Ren.Navigate("packing.html")
    End Sub

    Friend Function Subscribe() As Boolean
        Response = ""
        Ren = New AccountDlg()
        Ren.Navigate("login.html")
        Subscribe = Ren.ShowDialog() = DialogResult.OK
        Ren.Dispose()
    End Function
End Module
