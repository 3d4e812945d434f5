Imports DOMView2
Imports GarteFen.Extensions

Friend Module PayExpress

  ''' <summary>Number of express collect accounts to bill.</summary>
  Dim Count As Integer

  ''' <summary>Total cost of the express collect subscription.</summary>
  Dim Total As Decimal

  ''' <summary>Response received from the server on account creation.</summary>
  Dim Response As String = ""

  ''' <summary>Payment form.</summary>
  Dim WithEvents Ren As AccountDlg

  ''' <summary>
  ''' Sent the create subscription command to the server to commence the Paypal payment process.
  ''' </summary>
  Private Sub Ren_CreatePayment() Handles Ren.CreatePayment
    ' Count is the value read on the last click of "payapi"; it is not read again from qty here.
    ' Response is then read as JSON on success and shown as text on failure.
    If AccountAPI.CreateSubscription("express_collect", Count, 1, Response) Then
      Ren.Navigate(Response.JsonValue("auth_url"))
    Else
      Ren.WebDoc.getElementById("pay_error").textContent = $"Error: {Response}"
    End If
  End Sub

  ''' <summary>
  ''' When the button is clicked, retrieve the current number of accounts required.
  ''' </summary>
  Private Sub Ren_DocumentClick(Sender As DVWindow, e As DVAfterEventArgs) Handles Ren.DocumentClick
    With Ren.WebDoc
      ' If the payment button order was clicked
      If .activeElement.id = "payapi" Then
        ' Get the current number of Express accounts and set the total
        Count = CInt(DVSelect(.getElementById("qty")).value)
      End If
    End With
  End Sub

  ''' <summary>
  ''' On each page load, check if it is the payment form and configure it.
  ''' </summary>
  ''' <param name="Sender">The underlying Browser object that raised the event.</param>
  Private Sub Ren_NavigationCompleted(ByVal Sender As DOMView) Handles Ren.NavigationCompleted
    With Ren.WebDoc
      ' If the title table shows the payment form...
      If .title = "Express Collect Subscription" Then
        ' Display the subscription form which is hidden by default
        .getElementById("sub_form").style.display = ""

        ' Set the current account limit in the account limit combobox
        DVSelect(.getElementById("qty")).value = PublicMod.ExpressTab.Status.MaxAccounts

        ' Calculate the subscription costs
        UpdateCart()
      End If
    End With
  End Sub

  ''' <summary>
  ''' On each change event from any of the input fields update the subscription total.
  ''' </summary>
  ''' <param name="Sender">The underlying Browser object that raised the event.</param>
  Private Sub Ren_InputChanged(ByVal Sender As DOMView2.DVWindow, ByVal e As DOMView2.DVAfterEventArgs) Handles Ren.InputChanged
    ' Get the originatorname and check if the event raised by the input_account_limit box
    If e.target.id = "qty" Then
      ' Define the number of accounts to be displayed
      UpdateCart()
    End If
  End Sub

  ''' <summary>
  ''' Displays the payment form and waits for a successful payment.
  ''' </summary>
  Friend Function Subscribe() As Boolean
    ' Activate the Payment form
    Ren = New AccountDlg
    ' Assigning the WithEvents field hooks the Handles methods. Each call makes a fresh dialog.
    Ren.Navigate("login.html")

    ' Any result but OK falls through and returns False, the default.
    Dim Result = Ren.ShowDialog
    Ren.Dispose()
    If Result = DialogResult.OK Then
      NonModal.ShowSettingsAfterSubscribe()
      Return True
    End If

  End Function

  ''' <summary>
  ''' Updates the total cost of the subscription.
  ''' </summary>
  Private Sub UpdateCart()
    ' The first account costs 20 and each extra one 10, so 1 gives 20 and 3 gives 40. Qty 0 still
    ' gives 10, so the button is disabled only for a negative Qty.
    Dim Qty = DVSelect(Ren.WebDoc.getElementById("qty")).value.ToInt

    ' Calculate the current subscription total costs
    Total = 20 + (Qty - 1) * 10

    ' Update the costs fields
    Ren.WebDoc.getElementById("sub_item").innerText = $"Monthly subscription to Express Collect for {Qty} account{Plural(Qty, "s")}"
    ' Cost and total show the same value because there is a single line item.
    Ren.WebDoc.getElementById("sub_cost").innerText = $"£{Total.fCur2}"
    Ren.WebDoc.getElementById("sub_total").innerText = $"£{Total.fCur2}"

    ' Enable the Paypal button if Total >0
    Ren.EnablePayPal(Total > 0)
  End Sub

  ''' <summary>
  ''' On completion, navigate to the new home page.
  ''' </summary>
  Private Sub Ren_UserSignedIn() Handles Ren.UserSignedIn
    Ren.Navigate("express.html")
  End Sub

End Module
