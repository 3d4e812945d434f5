''' <summary>
''' An FTP session for uploading files: Connect keeps the server and logon and checks them, ChDir
''' picks the server folder, Upload stores a local file there. Each call is one FtpWebRequest.
''' </summary>
Friend Class FTPCls

    Private Host As String
    Private Folder As String = ""
    Private Logon As Net.NetworkCredential
    Private Secure, Passive As Boolean

    Private Function Request(Path As String, Method As String) As Net.FtpWebRequest
        Request = CType(Net.WebRequest.Create(Host & Path), Net.FtpWebRequest)
        Request.Credentials = Logon
        Request.EnableSsl = Secure
        Request.UsePassive = Passive
        Request.Method = Method
    End Function

    Private Function Answers(Path As String) As Boolean
        Try
            Using Request(Path, Net.WebRequestMethods.Ftp.ListDirectory).GetResponse
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Connect(Server As String, User As String, Pass As String, Port As Integer, UseSsl As Boolean, UsePassive As Boolean) As Boolean
        Host = "ftp://" & Server & If(Port > 0, ":" & Port, "")
        Logon = New Net.NetworkCredential(User, Pass)
        Secure = UseSsl
        Passive = UsePassive
        Folder = ""
        Return Answers("/")
    End Function

    Public Function ChDir(Path As String) As Boolean
        Dim NewFolder As String = "/" & Path.Trim("/"c, "\"c).Replace("\", "/")
        If Not Answers(NewFolder) Then Return False
        Folder = If(NewFolder = "/", "", NewFolder)
        Return True
    End Function

    Public Function Upload(LocalFile As String, RemoteName As String) As Boolean
        Try
            Dim Req As Net.FtpWebRequest = Request(Folder & "/" & RemoteName, Net.WebRequestMethods.Ftp.UploadFile)
            Using Source As IO.FileStream = IO.File.OpenRead(LocalFile), Target As IO.Stream = Req.GetRequestStream
                Source.CopyTo(Target)
            End Using
            Req.GetResponse.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
