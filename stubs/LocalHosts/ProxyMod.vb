' Stand-in for the outside hosts of Packing Partner V3: an HTTP proxy on 127.0.0.1 (Mono sends
' WebClient and HttpWebRequest through it when http_proxy names it). It answers the connection
' check GET http://www.msftncsi.com/ncsi.txt with "Microsoft NCSI" and refuses every other request
' with 403 Forbidden: the account server, every channel and carrier, and every CONNECT (https).
' Each request is written to the console as "served" or "refused".
'
'   mono LocalHosts.exe [port]        (port 8118 when none is given)

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module ProxyMod

  Private Const NCSIHost As String = "www.msftncsi.com"
  Private Const NCSIPath As String = "/ncsi.txt"
  Private Const NCSIText As String = "Microsoft NCSI"

  Sub Main(Args() As String)
    Dim Port As Integer = If(Args.Length > 0, CInt(Args(0)), 8118)
    Dim Listener As New TcpListener(IPAddress.Loopback, Port)
    Listener.Start()
    Console.WriteLine($"LocalHosts proxy on 127.0.0.1:{Port}")
    Do
      Dim Client As TcpClient = Listener.AcceptTcpClient()
      ThreadPool.QueueUserWorkItem(Sub() Serve(Client))
    Loop
  End Sub

  Private Sub Serve(Client As TcpClient)
    Try
      Using Client
        Dim Stream As NetworkStream = Client.GetStream()
        Dim Reader As New StreamReader(Stream, Encoding.ASCII)
        Dim RequestLine As String = Reader.ReadLine()
        If RequestLine Is Nothing Then Exit Sub
        ' Headers are read to the blank line; a GET through a proxy has no body.
        Do
          Dim Header As String = Reader.ReadLine()
          If Header Is Nothing OrElse Header = "" Then Exit Do
        Loop

        Dim Parts() As String = RequestLine.Split(" "c)
        Dim Method As String = Parts(0).ToUpperInvariant()
        Dim Target As String = If(Parts.Length > 1, Parts(1), "")

        If Method = "GET" AndAlso IsNCSI(Target) Then
          Console.WriteLine($"served  {Method} {Target}")
          Reply(Stream, "200 OK", NCSIText)
        Else
          Console.WriteLine($"refused {Method} {Target}")
          Reply(Stream, "403 Forbidden", "This host is not reachable from this machine")
        End If
      End Using
    Catch ex As IOException
      Console.WriteLine($"dropped {ex.Message}")
    End Try
  End Sub

  Private Function IsNCSI(Target As String) As Boolean
    Dim Url As Uri = Nothing
    If Uri.TryCreate(Target, UriKind.Absolute, Url) Then
      Return Url.Scheme = Uri.UriSchemeHttp AndAlso Url.Host.Equals(NCSIHost, StringComparison.OrdinalIgnoreCase) AndAlso Url.AbsolutePath = NCSIPath
    End If
    Return False
  End Function

  Private Sub Reply(Stream As Stream, Status As String, Body As String)
    Dim Content As Byte() = Encoding.ASCII.GetBytes(Body)
    Dim Head As String = $"HTTP/1.1 {Status}{vbCrLf}Content-Type: text/plain{vbCrLf}Content-Length: {Content.Length}{vbCrLf}Connection: close{vbCrLf}{vbCrLf}"
    Dim HeadBytes As Byte() = Encoding.ASCII.GetBytes(Head)
    Stream.Write(HeadBytes, 0, HeadBytes.Length)
    Stream.Write(Content, 0, Content.Length)
    Stream.Flush()
  End Sub

End Module
