Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports GarteFen.PackingPartnerV3
Imports Xunit

''' <summary>
''' The program's web requests (HTTPReqCls), the encryption of stored credentials (Ext.Enc/Dec)
''' and its message-pumping waits (WaitingCls) under Mono.
''' </summary>
Public Class InfrastructureTests

  ''' <summary>
  ''' A server on 127.0.0.1 that answers each request with Status and a text naming the method,
  ''' the headers the test asks about and the body it was sent.
  ''' </summary>
  Private Class LocalServer
    Implements IDisposable
    Private ReadOnly Listener As New HttpListener
    Public ReadOnly Url As String
    Public Status As Integer = 200
    Public Reply As String = ""

    Sub New()
      Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
      Probe.Start()
      Dim Port = CType(Probe.LocalEndpoint, IPEndPoint).Port
      Probe.Stop()
      Url = $"http://127.0.0.1:{Port}/"
      Listener.Prefixes.Add(Url)
      Listener.Start()
      Dim Serve As New Thread(AddressOf Answer) With {.IsBackground = True}
      Serve.Start()
    End Sub

    Private Sub Answer()
      Try
        Do
          Dim Context = Listener.GetContext
          Dim Body As String
          Using Reader As New StreamReader(Context.Request.InputStream)
            Body = Reader.ReadToEnd
          End Using
          Dim Text = If(Reply > "", Reply,
            $"{Context.Request.HttpMethod}|{Context.Request.Headers("X-Shop")}|{Context.Request.UserAgent}|{Context.Request.Headers("Cookie")}|{Body}")
          Dim Bytes = Encoding.UTF8.GetBytes(Text)
          Context.Response.StatusCode = Status
          If Context.Request.Url.AbsolutePath = "/login" Then Context.Response.AddHeader("Set-Cookie", "session=s1; Path=/")
          Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
          Context.Response.Close()
        Loop
      Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException
      End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Listener.Close()
    End Sub
  End Class

  ' Channel and carrier APIs: headers set on the request object go with every call, the user agent
  ' only when asked for, a cookie the server set comes back on the next call, and the body is posted.
  <Fact>
  Public Sub GetAndPostSendHeadersCookiesAndBody()
    Using Server As New LocalServer, Req As New HTTPReqCls
      Req.Header = "X-Shop: one"
      Req.Header = "X-Shop: two"
      Assert.Equal("GET|two|||", Req.GetData(Server.Url & "login"))
      Req.UserAgent = True
      Assert.Equal("POST|two|Packing Partner/4.1|session=s1|a=1&b=2", Req.PostData(Server.Url & "orders", "a=1&b=2"))
      Req.Headers = {}
      Assert.Equal("PUT||Packing Partner/4.1|session=s1|{}", Req.PutData(Server.Url & "orders", "{}"))
    End Using
  End Sub

  ' Callers test a reply for "Error" and read the server's own message from the lines after it.
  <Fact>
  Public Sub FailedRequestReturnsErrorWithServerReply()
    Using Server As New LocalServer With {.Status = 400, .Reply = "{""error_description"":""bad token""}"}
      Using Req As New HTTPReqCls
        Dim Reply = Req.PostData(Server.Url & "label", "x")
        Assert.StartsWith("Error: ", Reply)
        Assert.Equal("bad token", JsonValue(Reply, "error_description"))
      End Using
    End Using
    Using Req As New HTTPReqCls
      Assert.StartsWith("Error: ", Req.GetData("http://127.0.0.1:1/"))
    End Using
  End Sub

  ' Credentials in settings.ini are stored encrypted and read back; text that was never
  ' encrypted fails, so Ini.Enc falls back to its default.
  <Fact>
  Public Sub StoredCredentialsRoundTrip()
    Dim Secret = "pa55 wörd:£"
    Dim Stored = SecurityMod.Ext.Enc(Secret)
    Assert.DoesNotContain("pa55", Stored)
    Assert.NotEqual(Stored, SecurityMod.Ext.Enc(Secret))
    Assert.Equal(Secret, SecurityMod.Ext.Dec(Stored))
    Assert.ThrowsAny(Of Exception)(Function() SecurityMod.Ext.Dec("plain text"))
  End Sub

  ' The waits the program and the backup program use return under Mono: a pause ends on its timer,
  ' and a wait ends when Proceed is called from a timer tick. A wait that never returns fails the
  ' test when the watchdog gives up on it.
  <Fact>
  Public Sub WaitsReturnUnderMono()
    Dim Paused As Boolean, PauseTime, HereTime As Double
    Dim Worker As New Thread(
      Sub()
        Dim Wait As New WaitingCls
        Dim Watch = Stopwatch.StartNew
        Paused = Wait.Pause(0.2D)
        PauseTime = Watch.Elapsed.TotalSeconds
        Using Tick As New Windows.Forms.Timer With {.Interval = 100}
          AddHandler Tick.Tick, Sub() Wait.Proceed()
          Tick.Start()
          Watch.Restart()
          Wait.WaitHere()
          HereTime = Watch.Elapsed.TotalSeconds
        End Using
      End Sub) With {.IsBackground = True}
    Worker.SetApartmentState(ApartmentState.STA)
    Worker.Start()
    Assert.True(Worker.Join(10000), "a wait did not return")
    Assert.True(Paused)
    Assert.InRange(PauseTime, 0.15, 3)
    Assert.InRange(HereTime, 0.05, 3)
  End Sub

End Class
