Imports System.Net

Partial Class HTTPReqCls

  ''' <summary>
  ''' With UseCookies set to Gecko, the Gecko browser's cookies for the host go with the request.
  ''' </summary>
  Private Sub AddBrowserCookies(Request As HttpWebRequest, Address As Uri)
    If UseCookies = UseCookiesEnum.Gecko Then
      Using HostCookies = Gecko.CookieManager.GetCookiesFromHost(Address.Host)
        Do While HostCookies.MoveNext
          Dim Item = HostCookies.Current
          Request.CookieContainer.Add(New Cookie(Item.Name, Item.Value, Item.Path, Item.Host))
        Loop
      End Using
    End If
  End Sub

End Class
