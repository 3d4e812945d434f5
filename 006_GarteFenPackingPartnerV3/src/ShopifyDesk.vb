' Shopify channel control that reads its access token and store subdomain from the account's
' registry key. On each Collect event it pages through the store's orders created since the
' DtpFrom date, asking for up to 250 per request. It keeps a running count in Status and puts
' failures in Report.
Imports GarteFen.Extensions

Class ShopifyDesk
    Inherits DesktopCtl

    Private Token, Subdomain As String

    Public Sub New(ByVal Account As String)
        MyBase.New("Shopify", Account, 10)
        Token = RegKey.GetValue("APIToken")
        Subdomain = RegKey.GetValue("Subdomain")
        ' VB string comparison treats Nothing as empty, so a missing registry value also disables
        ' the channel.
        If Token = "" Or Subdomain = "" Then
            Report = "Missing Token or Subdomain"
            ChkEnabled.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub Shopify_Collect() Handles Me.Collect
        ' Any runtime error goes into Report and is written out with WriteError. Resume Next then
        ' carries on from the statement after the one that failed.
        On Error GoTo Err
        Status = "Connecting to shopify.."
        Fetch.Header = $"X-Shopify-Access-Token: {Token}"
        Dim Total = 0
        Dim Url = $"https://{Subdomain}.myshopify.com/admin/api/2024-07/orders.json?created_at_min={DtpFrom.Value.ToISO8601}&limit=250"
        Do
            Dim Response = Fetch.GetData(Url)
            If Response Is Nothing Then
                Report = "Unknown connection error"
                Url = ""
            ElseIf Response.StartsWith("Error") Then
                ' Drops the first six characters, so "Error 404 Not Found" becomes "404 Not
                ' Found".
                Report = Response.Substring(6)
                Url = ""
            ElseIf Response.Contains("orders") Then
                Dim Json = FromJson(Response).Item("orders")
                Total += Json.Count
                Status = $"Processing {Total} orders"
                ' The next page's address comes from the link response header. An empty result
                ' ends the loop.
                Url = Fetch.ResponseHeaders("link").Mid("<", ">")
            Else
                Url = ""
            End If
            Wait.Pause(0.5)
        Loop Until Url = ""
        Status = $"Processed {Total} orders on {Now}"
        Exit Sub
Err:
        Report = Err.Description
        WriteError()
        Resume Next
    End Sub

End Class
