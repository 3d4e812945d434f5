' Stand-in for an outside mail server (the SMTP host the program's email settings name): an SMTP
' server on 127.0.0.1 that takes the messages the program sends and keeps them, in the order they
' arrive. With an account set it offers AUTH PLAIN and LOGIN, refuses a wrong login and takes no
' mail before a login; a recipient without an address, or a mailbox it holds as unknown, is refused.

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class SmtpMessage
  Public From As String
  Public ReadOnly Recipients As New List(Of String)
  ''' <summary>The message as sent: headers and body, with the transfer's dot-stuffing removed.</summary>
  Public Data As String
End Class

Public Class SmtpServer
  Implements IDisposable

  Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)
  Public ReadOnly Port As Integer
  Public ReadOnly User As String
  Public ReadOnly Password As String
  ''' <summary>Every message taken, in order.</summary>
  Public ReadOnly Messages As New List(Of SmtpMessage)
  ''' <summary>Addresses with no mailbox here: mail for them is refused.</summary>
  Public ReadOnly Unknown As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

  Public Sub New(Optional User As String = "", Optional Password As String = "")
    Me.User = User
    Me.Password = Password
    Listener.Start()
    Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
    Dim Serve As New Thread(AddressOf Accept) With {.IsBackground = True}
    Serve.Start()
  End Sub

  Private Sub Accept()
    Try
      Do
        Dim Client = Listener.AcceptTcpClient()
        ThreadPool.QueueUserWorkItem(Sub() Converse(Client))
      Loop
    Catch ex As SocketException
    Catch ex As ObjectDisposedException
    End Try
  End Sub

  Private Sub Converse(Client As TcpClient)
    Try
      Using Connection = Client, Stream = Client.GetStream, Reader As New StreamReader(Stream, New UTF8Encoding(False)),
            Writer As New StreamWriter(Stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
        Dim Message As SmtpMessage = Nothing
        Dim LoggedIn As Boolean = User = ""
        Writer.WriteLine("220 127.0.0.1 ESMTP ready")
        Do
          Dim Line = Reader.ReadLine()
          If Line Is Nothing Then Exit Do
          Dim Verb = Line.Split(" "c)(0).ToUpperInvariant
          Dim Arg = If(Line.Length > Verb.Length, Line.Substring(Verb.Length + 1).Trim, "")
          Select Case Verb
            Case "EHLO"
              Writer.WriteLine("250-127.0.0.1")
              If User > "" Then Writer.WriteLine("250-AUTH PLAIN LOGIN")
              Writer.WriteLine("250 8BITMIME")
            Case "HELO"
              Writer.WriteLine("250 127.0.0.1")
            Case "AUTH"
              LoggedIn = LogIn(Arg, Reader, Writer)
              Writer.WriteLine(If(LoggedIn, "235 2.7.0 Authentication successful", "535 5.7.8 Authentication credentials invalid"))
            Case "MAIL"
              If Not LoggedIn Then
                Writer.WriteLine("530 5.7.0 Authentication required")
              Else
                Message = New SmtpMessage With {.From = Address(Arg)}
                Writer.WriteLine("250 2.1.0 OK")
              End If
            Case "RCPT"
              Dim Recipient = Address(Arg)
              If Message Is Nothing Then
                Writer.WriteLine("503 5.5.1 MAIL first")
              ElseIf Not Recipient.Contains("@") Then
                Writer.WriteLine($"501 5.1.3 Bad recipient address <{Recipient}>")
              ElseIf Unknown.Contains(Recipient) Then
                Writer.WriteLine($"550 5.1.1 <{Recipient}>: Recipient address rejected: User unknown")
              Else
                Message.Recipients.Add(Recipient)
                Writer.WriteLine("250 2.1.5 OK")
              End If
            Case "DATA"
              If Message Is Nothing OrElse Message.Recipients.Count = 0 Then
                Writer.WriteLine("503 5.5.1 RCPT first")
              Else
                Writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                Message.Data = ReadData(Reader)
                SyncLock Messages
                  Messages.Add(Message)
                End SyncLock
                Message = Nothing
                Writer.WriteLine("250 2.0.0 OK queued")
              End If
            Case "RSET"
              Message = Nothing
              Writer.WriteLine("250 2.0.0 OK")
            Case "NOOP"
              Writer.WriteLine("250 2.0.0 OK")
            Case "QUIT"
              Writer.WriteLine("221 2.0.0 Bye")
              Exit Do
            Case Else
              Writer.WriteLine("502 5.5.2 Command not recognised")
          End Select
        Loop
      End Using
    Catch ex As IOException
    Catch ex As ObjectDisposedException
    End Try
  End Sub

  ''' <summary>The address inside &lt;&gt; of "FROM:&lt;a@b&gt;" or "TO:&lt;a@b&gt; …".</summary>
  Private Shared Function Address(Arg As String) As String
    Dim Start = Arg.IndexOf("<"c)
    Dim Finish = Arg.IndexOf(">"c)
    If Start < 0 OrElse Finish < Start Then Return Arg.Substring(Arg.IndexOf(":"c) + 1).Trim
    Return Arg.Substring(Start + 1, Finish - Start - 1)
  End Function

  ''' <summary>Checks a PLAIN or LOGIN exchange against the account.</summary>
  Private Function LogIn(Arg As String, Reader As StreamReader, Writer As StreamWriter) As Boolean
    Dim Parts = Arg.Split(" "c)
    Dim Name As String, Pass As String
    Select Case Parts(0).ToUpperInvariant
      Case "PLAIN"
        Dim Encoded = If(Parts.Length > 1, Parts(1), Nothing)
        If Encoded Is Nothing Then
          Writer.WriteLine("334 ")
          Encoded = Reader.ReadLine()
        End If
        Dim Fields = Decode(Encoded).Split(ChrW(0))
        If Fields.Length < 3 Then Return False
        Name = Fields(1)
        Pass = Fields(2)
      Case "LOGIN"
        If Parts.Length > 1 Then
          Name = Decode(Parts(1))
        Else
          Writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Username:")))
          Name = Decode(Reader.ReadLine())
        End If
        Writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Password:")))
        Pass = Decode(Reader.ReadLine())
      Case Else
        Return False
    End Select
    Return Name = User AndAlso Pass = Password
  End Function

  Private Shared Function Decode(Text As String) As String
    Try
      Return Encoding.UTF8.GetString(Convert.FromBase64String(If(Text, "")))
    Catch ex As FormatException
      Return ""
    End Try
  End Function

  ''' <summary>Reads the lines up to the lone ".", removing the leading dot the sender doubled.</summary>
  Private Shared Function ReadData(Reader As StreamReader) As String
    Dim Data As New StringBuilder
    Do
      Dim Line = Reader.ReadLine()
      If Line Is Nothing OrElse Line = "." Then Exit Do
      If Line.StartsWith("..") Then Line = Line.Substring(1)
      Data.Append(Line).Append(vbCrLf)
    Loop
    Return Data.ToString
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    Listener.Stop()
  End Sub

End Class
