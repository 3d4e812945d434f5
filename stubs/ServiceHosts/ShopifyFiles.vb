' Stand-in for Shopify's file CDN (cdn.shopify.com): serves the files it holds (the images a
' buyer's personalisation names) by their path, with the type their extension gives; any other path
' is not found.

Public Class ShopifyFiles

  ''' <summary>The files held, by path ("/s/files/…/photo.png").</summary>
  Public ReadOnly Files As New Dictionary(Of String, Byte())

  Public Function Serve(Request As HostRequest) As HostReply
    Dim Content As Byte() = Nothing
    If Request.Method <> "GET" OrElse Not Files.TryGetValue(Request.Path, Content) Then
      Return New HostReply("<html><body>404 Not Found</body></html>", 404, "text/html")
    End If
    Dim Type As String
    Select Case IO.Path.GetExtension(Request.Path).ToLowerInvariant
      Case ".png" : Type = "image/png"
      Case ".jpg", ".jpeg" : Type = "image/jpeg"
      Case ".bmp" : Type = "image/bmp"
      Case Else : Type = "application/octet-stream"
    End Select
    Return New HostReply(Content, Type)
  End Function

End Class
