' Stand-in for an outside FTP server (the Abacus upload host the program's settings name): an FTP
' server on 127.0.0.1 with one account, whose files live in a local folder. It logs the account in
' (a wrong login is refused), changes folders inside that folder, lists them and stores what it
' receives (STOR) over passive-mode data connections.

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class FtpServer
  Implements IDisposable

  Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)
  Public ReadOnly Port As Integer
  Public ReadOnly Root As String
  Public ReadOnly User As String
  Public ReadOnly Password As String
  ''' <summary>The server path of every file stored, in order (e.g. "/abacus/a.xml").</summary>
  Public ReadOnly Stored As New List(Of String)

  ''' <summary>Serves the files under Root to the one account User/Password.</summary>
  Public Sub New(Root As String, User As String, Password As String)
    Me.Root = Path.GetFullPath(Root)
    Me.User = User
    Me.Password = Password
    Directory.CreateDirectory(Me.Root)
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
    Dim Passive As TcpListener = Nothing
    Try
      Using Connection = Client, Stream = Client.GetStream, Reader As New StreamReader(Stream, New UTF8Encoding(False)),
            Writer As New StreamWriter(Stream, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
        Dim Name As String = Nothing
        Dim LoggedIn As Boolean
        Dim Current As String = "/"
        Writer.WriteLine("220 127.0.0.1 FTP ready")
        Do
          Dim Line = Reader.ReadLine()
          If Line Is Nothing Then Exit Do
          Dim Verb = Line.Split(" "c)(0).ToUpperInvariant
          Dim Arg = If(Line.Length > Verb.Length, Line.Substring(Verb.Length + 1), "")
          If Not LoggedIn AndAlso Not {"USER", "PASS", "QUIT", "FEAT", "SYST", "OPTS", "AUTH"}.Contains(Verb) Then
            Writer.WriteLine("530 Please log in")
            Continue Do
          End If
          Select Case Verb
            Case "USER"
              Name = Arg
              Writer.WriteLine("331 Password required")
            Case "PASS"
              LoggedIn = Name = User AndAlso Arg = Password
              Writer.WriteLine(If(LoggedIn, "230 Logged in", "530 Login incorrect"))
            Case "AUTH"
              Writer.WriteLine("534 TLS not available")
            Case "SYST"
              Writer.WriteLine("215 UNIX Type: L8")
            Case "FEAT"
              Writer.WriteLine("211-Features:")
              Writer.WriteLine(" PASV")
              Writer.WriteLine(" UTF8")
              Writer.WriteLine("211 End")
            Case "OPTS", "TYPE", "MODE", "STRU", "NOOP"
              Writer.WriteLine("200 OK")
            Case "PWD", "XPWD"
              Writer.WriteLine($"257 ""{Current}"" is the current folder")
            Case "CWD", "XCWD", "CDUP"
              Dim Folder = ServerPath(Current, If(Verb = "CDUP", "..", Arg))
              If Folder IsNot Nothing AndAlso Directory.Exists(LocalPath(Folder)) Then
                Current = Folder
                Writer.WriteLine("250 Folder changed")
              Else
                Writer.WriteLine("550 No such folder")
              End If
            Case "MKD", "XMKD"
              Dim Folder = ServerPath(Current, Arg)
              If Folder Is Nothing Then
                Writer.WriteLine("550 Not allowed")
              Else
                Directory.CreateDirectory(LocalPath(Folder))
                Writer.WriteLine($"257 ""{Folder}"" created")
              End If
            Case "PASV"
              If Passive IsNot Nothing Then Passive.Stop()
              Passive = New TcpListener(IPAddress.Loopback, 0)
              Passive.Start()
              Dim DataPort = CType(Passive.LocalEndpoint, IPEndPoint).Port
              Writer.WriteLine($"227 Entering Passive Mode (127,0,0,1,{DataPort \ 256},{DataPort Mod 256})")
            Case "EPSV"
              If Passive IsNot Nothing Then Passive.Stop()
              Passive = New TcpListener(IPAddress.Loopback, 0)
              Passive.Start()
              Writer.WriteLine($"229 Entering Extended Passive Mode (|||{CType(Passive.LocalEndpoint, IPEndPoint).Port}|)")
            Case "STOR"
              Dim File = ServerPath(Current, Arg)
              If Passive Is Nothing Then
                Writer.WriteLine("425 Use PASV first")
              ElseIf File Is Nothing OrElse Not Directory.Exists(Path.GetDirectoryName(LocalPath(File))) Then
                Writer.WriteLine("553 Not allowed")
              Else
                Writer.WriteLine("150 Ready to receive")
                Using Data = Passive.AcceptTcpClient(), Source = Data.GetStream, Target = IO.File.Create(LocalPath(File))
                  Source.CopyTo(Target)
                End Using
                Passive.Stop()
                Passive = Nothing
                SyncLock Stored
                  Stored.Add(File)
                End SyncLock
                Writer.WriteLine("226 Transfer complete")
              End If
            Case "LIST", "NLST"
              Dim Folder = ServerPath(Current, If(Arg.StartsWith("-"), "", Arg))
              If Passive Is Nothing Then
                Writer.WriteLine("425 Use PASV first")
              ElseIf Folder Is Nothing OrElse Not Directory.Exists(LocalPath(Folder)) Then
                Writer.WriteLine("550 No such folder")
              Else
                Writer.WriteLine("150 Sending list")
                Dim Listing As New StringBuilder
                For Each Entry In New DirectoryInfo(LocalPath(Folder)).GetFileSystemInfos
                  If Verb = "NLST" Then
                    Listing.Append(Entry.Name).Append(vbCrLf)
                  Else
                    Dim Size = If(TypeOf Entry Is FileInfo, CType(Entry, FileInfo).Length, 0)
                    Listing.Append($"{If(TypeOf Entry Is DirectoryInfo, "d", "-")}rw-r--r-- 1 ftp ftp {Size} {Entry.LastWriteTime:MMM dd HH:mm} {Entry.Name}").Append(vbCrLf)
                  End If
                Next
                Using Data = Passive.AcceptTcpClient(), Target = Data.GetStream
                  Dim Bytes = Encoding.UTF8.GetBytes(Listing.ToString)
                  Target.Write(Bytes, 0, Bytes.Length)
                End Using
                Passive.Stop()
                Passive = Nothing
                Writer.WriteLine("226 List sent")
              End If
            Case "QUIT"
              Writer.WriteLine("221 Bye")
              Exit Do
            Case Else
              Writer.WriteLine("502 Command not implemented")
          End Select
        Loop
      End Using
    Catch ex As IOException
    Catch ex As SocketException
    Catch ex As ObjectDisposedException
    Finally
      If Passive IsNot Nothing Then Passive.Stop()
    End Try
  End Sub

  ''' <summary>
  ''' The server path of Arg seen from the folder Current ("/a" and "b" give "/a/b"), or Nothing
  ''' when it would leave the root.
  ''' </summary>
  Private Shared Function ServerPath(Current As String, Arg As String) As String
    Dim Parts As New List(Of String)
    If Not Arg.StartsWith("/") Then Parts.AddRange(Current.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries))
    For Each Part In Arg.Replace("\", "/").Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
      Select Case Part
        Case "."
        Case ".."
          If Parts.Count = 0 Then Return Nothing
          Parts.RemoveAt(Parts.Count - 1)
        Case Else
          Parts.Add(Part)
      End Select
    Next
    Return "/" & String.Join("/", Parts)
  End Function

  Private Function LocalPath(ServerPath As String) As String
    Return Path.Combine(Root, ServerPath.TrimStart("/"c).Replace("/", Path.DirectorySeparatorChar))
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    Listener.Stop()
  End Sub

End Class
