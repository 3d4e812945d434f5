' Opens an embedded browser dialog where the user signs in and then buys carrier labels, either as
' a subscription or as a one-off top-up. Subscribe or TopUp stores the mode, shows the login page
' modally and returns whether the dialog closed with OK. After sign-in the dialog moves to the
' label page, and on load the form for the stored mode is revealed. Clicking pay sends the chosen
' quantity code to the payment call, then goes to the returned authorisation page or shows the
' error.
Imports CSBrowser

Module PayDemand
  ''' <summary>
  ''' Holds the mode ("sub" or "top") until the page loads, then is overwritten with the reply from
  ''' a payment call.
  ''' </summary>
  Private Response As String = ""
  Friend Values As String
  Friend Current As String
  Private WithEvents Ren As AccountCEF
  Private Sub Ren_CreatePayment() Handles Ren.CreatePayment
    Ren.CEFView.Enabled = False
    ' An empty display value means the subscription form is the one shown, so its quantity list is
    ' read.
    If Utilities.CSHTMLElement(Ren.CEFDoc.getElementById("sub_form")).style.display = "" Then
      Dim QtyCode As String = Utilities.CSSelect(Ren.CEFDoc.getElementById("sub_qty")).selectedOptions.First.getAttribute("code")
      If CreateSubscription("dc_labels", QtyCode, Response) Then
        Ren.Navigate(JsonValue(Response, "auth_url"))
      Else
        ' The view is re-enabled only on failure, so the user can retry after reading the error.
        Ren.CEFView.Enabled = True
        Ren.CEFDoc.getElementById("pay_error").innerText = $"Error: {Response}"
      End If
    Else
      Dim Qty As String = Utilities.CSSelect(Ren.CEFDoc.getElementById("top_qty")).selectedOptions.First.getAttribute("code")
      If CreateSinglePayment(Qty, Response) Then
        Ren.Navigate(JsonValue(Response, "auth_url"))
      Else
        Ren.CEFView.Enabled = True
        Ren.CEFDoc.getElementById("pay_error").innerText = $"Error: {Response}"
      End If

    End If
  End Sub
  Private Sub Ren_DocumentComplete(Sender As DOMView) Handles Ren.DocumentComplete
    If Ren.CEFDoc.title = "On Demand Carrier Label Subscription" Then
      Ren.CEFDoc.getElementById("current").innerHTML = Current
      Select Case Response
        Case "sub"
          Ren.CEFDoc.querySelector("#sub_form").style.display = ""
        Case "top"
          Ren.CEFDoc.querySelector("#top_form").style.display = ""
          ' Values is run as script ahead of listTopups, so it must be set before the dialog
          ' opens.
          Ren.CEFView.ExecuteAsync($"{Values};listTopups()")
      End Select
    End If
  End Sub
  Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
    Ren.Navigate("oclabels.html")
  End Sub
  Public Function Subscribe() As Boolean
    Response = "sub"
    Ren = New AccountCEF
    Ren.Navigate("login.html")
    ' The shared Ren field is replaced on each call, so the event handlers always act on the
    ' dialog that is open now.
    Subscribe = Ren.ShowDialog() = DialogResult.OK
    Ren.Dispose()
  End Function
  Public Function TopUp() As Boolean
    Response = "top"
    Ren = New AccountCEF
    Ren.Navigate("login.html")
    TopUp = Ren.ShowDialog() = DialogResult.OK
    Ren.Dispose()
  End Function
End Module
