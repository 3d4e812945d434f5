Imports DOMView2

''' <summary>
''' Buys Royal Mail 2D label credits ("rm_labels"): a subscription or a one-off top-up, paid
''' through the account pages in an AccountDlg, as PayOCLabels does for carrier labels.
''' </summary>
Module PayRMLabels
    ''' <summary>
    ''' This holds the "sub" or "top" mode until a payment call overwrites it with the server reply.
    ''' </summary>
    Private Response As String = ""
    Friend Values As String
    Friend Current As String

    Private WithEvents Ren As AccountDlg
    Private Sub Ren_CreatePayment() Handles Ren.CreatePayment
        If DVHTMLElement(Ren.WebDoc.getElementById("sub_form")).style.display = "" Then
            Dim Code As String = DVSelect(Ren.WebDoc.getElementById("sub_qty")).selectedOptions.First.getAttribute("code")
            If AccountAPI.CreateSubscription("rm_labels", Code, Response) Then
                Ren.Navigate(JsonValue(Response, "auth_url"))
            Else
                Ren.WebDoc.getElementById("pay_error").innerText = $"Error: {Response}"
            End If
        Else
            Dim Code As String = DVSelect(Ren.WebDoc.getElementById("top_qty")).selectedOptions.First.getAttribute("code")
            If AccountAPI.CreateSinglePayment(Code, Response) Then
                Ren.Navigate(JsonValue(Response, "auth_url"))
            Else
                Ren.WebDoc.getElementById("pay_error").innerText = $"Error: {Response}"
            End If
        End If
    End Sub

    Private Sub Ren_NavigationCompleted(ByVal Sender As DOMView) Handles Ren.NavigationCompleted
        If Ren.WebDoc.title = "Royal Mail Label Subscription" Then
            Ren.WebDoc.getElementById("current").innerHTML = Current
            Select Case Response
                Case "sub"
                    Ren.WebDoc.querySelector("#sub_form").style.display = ""
                Case "top"
                    Ren.WebDoc.querySelector("#top_form").style.display = ""
                    Ren.WebView.ExecuteAsync($"{Values};listTopups()")
            End Select
        End If
    End Sub

    Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
        Ren.Navigate("rmlabels.html")
    End Sub

    Public Function Subscribe() As Boolean
        Response = "sub"
        Ren = New AccountDlg
        Ren.Navigate("login.html")
        Subscribe = Ren.ShowDialog = DialogResult.OK
        Ren.Dispose()
    End Function
    Public Function TopUp() As Boolean
        Response = "top"
        Ren = New AccountDlg
        Ren.Navigate("login.html")
        TopUp = Ren.ShowDialog = DialogResult.OK
        Ren.Dispose()
    End Function

End Module
