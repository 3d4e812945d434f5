Imports System.Net

''' <summary>
''' Web access shared by the program: the global request object and simple downloads.
''' </summary>
Public Module InternetMod

  Friend HTTPReq As New HTTPReqCls

  ''' <summary>
  ''' Allows the TLS versions the program's hosts use.
  ''' </summary>
  Friend Sub SetSecurityProtocol()
    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls
  End Sub

  ''' <summary>
  ''' The text at Url, or "" when it cannot be fetched. UseCookies sends the browser's cookies.
  ''' </summary>
  Friend Function DownloadText(Url As String, Optional UseCookies As Boolean = False) As String
    Using Req As New HTTPReqCls With {.UseCookies = If(UseCookies, HTTPReqCls.UseCookiesEnum.Gecko, HTTPReqCls.UseCookiesEnum.None)}
      Dim Reply = Req.GetData(Url)
      Return If(Reply.StartsWith("Error: "), "", Reply)
    End Using
  End Function

  Friend Function DownloadFile(Url As String, FilePath As String) As Boolean
    Try
      CreateFolder(FolderPart(FilePath, True))
      Using Req As New HTTPReqCls
        Req.DownloadFile(Url, FilePath)
      End Using
      Return True
    Catch ex As Exception
      WriteCatch(ex, Url)
      Return False
    End Try
  End Function

End Module
