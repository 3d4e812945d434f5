' Stand-in for the outside web services that the program's channels, carriers and other jobs call
' (shop and carrier APIs, the account service's Express download, currency rates …). The real
' hosts can't be reached from this machine: one HTTP server on 127.0.0.1 hands each request to the
' handler added for its host, and each handler does that service's work on what it receives.
' Route(Url) sends the program's requests for a host here (WebRequest.RegisterPrefix), in the
' process that calls it; nothing else is routed.

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class HostRequest
  Public Method As String
  Public Host As String
  Public Path As String
  Public Query As Specialized.NameValueCollection
  Public Headers As Specialized.NameValueCollection
  Public Body As Byte()

  Public ReadOnly Property Text As String
    Get
      Return Encoding.UTF8.GetString(Body)
    End Get
  End Property
End Class

Public Class HostReply
  Public Status As Integer
  Public ContentType As String
  Public Body As Byte()

  Public Sub New(Optional Text As String = "", Optional Status As Integer = 200, Optional ContentType As String = "application/json")
    Me.Status = Status
    Me.ContentType = ContentType
    Body = Encoding.UTF8.GetBytes(Text)
  End Sub

  ''' <summary>A file: Body as it is, with status 200.</summary>
  Public Sub New(Body As Byte(), ContentType As String)
    Status = 200
    Me.ContentType = ContentType
    Me.Body = Body
  End Sub
End Class

Public Class HostServer
  Implements IDisposable

  Private ReadOnly Listener As New HttpListener
  Private ReadOnly Handlers As New Dictionary(Of String, Func(Of HostRequest, HostReply))(StringComparer.OrdinalIgnoreCase)
  Public ReadOnly Port As Integer
  ''' <summary>Every request received, in order.</summary>
  Public ReadOnly Received As New List(Of HostRequest)

  Public Sub New()
    Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
    Probe.Start()
    Port = CType(Probe.LocalEndpoint, IPEndPoint).Port
    Probe.Stop()
    Listener.Prefixes.Add($"http://127.0.0.1:{Port}/")
    Listener.Start()
    Dim Serve As New Thread(AddressOf Answer) With {.IsBackground = True}
    Serve.Start()
  End Sub

  ''' <summary>
  ''' Answers the requests for Host (as the program names it, e.g. "api.example.com") with Handler,
  ''' and routes the program's requests for that host here.
  ''' </summary>
  Public Sub Add(Host As String, Handler As Func(Of HostRequest, HostReply))
    Handlers(Host) = Handler
    ' A prefix registers once a process; the last server added for the host takes its requests.
    SyncLock Routes
      Routes(Host) = Port
    End SyncLock
    For Each Scheme In {"http", "https"}
      WebRequest.RegisterPrefix($"{Scheme}://{Host}", New Creator)
    Next
  End Sub

  ''' <summary>The port of the server that answers each routed host.</summary>
  Private Shared ReadOnly Routes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

  Private Sub Answer()
    Try
      Do
        Dim Context = Listener.GetContext()
        ThreadPool.QueueUserWorkItem(Sub() Serve(Context))
      Loop
    Catch ex As HttpListenerException
    Catch ex As ObjectDisposedException
    End Try
  End Sub

  Private Sub Serve(Context As HttpListenerContext)
    ' The routed request's path starts with the host it was meant for: /host/path.
    Dim Parts = Context.Request.Url.AbsolutePath.Split({"/"c}, 3)
    Dim Request As New HostRequest With {.Method = Context.Request.HttpMethod,
      .Host = Parts(1), .Path = "/" & If(Parts.Length > 2, Parts(2), ""),
      .Query = Context.Request.QueryString, .Headers = Context.Request.Headers}
    Using Body As New MemoryStream
      Context.Request.InputStream.CopyTo(Body)
      Request.Body = Body.ToArray
    End Using
    SyncLock Received
      Received.Add(Request)
    End SyncLock
    Dim Reply As HostReply
    Dim Handler As Func(Of HostRequest, HostReply) = Nothing
    If Handlers.TryGetValue(Request.Host, Handler) Then
      Try
        Reply = Handler(Request)
      Catch ex As Exception
        Reply = New HostReply(ex.Message, 500, "text/plain")
      End Try
    Else
      Reply = New HostReply("This host is not reachable from this machine", 403, "text/plain")
    End If
    With Context.Response
      .StatusCode = Reply.Status
      .ContentType = Reply.ContentType
      .ContentLength64 = Reply.Body.Length
      .OutputStream.Write(Reply.Body, 0, Reply.Body.Length)
      .Close()
    End With
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Listener.Close()
  End Sub

  ''' <summary>
  ''' Creates the program's request for a routed host as a plain HTTP request to this server,
  ''' with the host's name as the first part of the path.
  ''' </summary>
  Private Class Creator
    Implements IWebRequestCreate

    Public Function Create(Uri As Uri) As WebRequest Implements IWebRequestCreate.Create
      Dim Port As Integer
      SyncLock Routes
        Port = Routes(Uri.Host)
      End SyncLock
      Dim Target As New UriBuilder(Uri) With {.Scheme = "http", .Host = "127.0.0.1", .Port = Port,
        .Path = Uri.Host & Uri.AbsolutePath}
      Dim Request = CType(WebRequest.CreateDefault(Target.Uri), HttpWebRequest)
      Request.Proxy = Nothing
      Return Request
    End Function
  End Class
End Class
