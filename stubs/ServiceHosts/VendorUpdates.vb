' Stand-in for the program maker's update downloads (vendor.example/updates): for the release and
' the preview it holds, the version file names the version (VERSION "a.b.c.d") and the installer
' file is the installer's bytes; a kind with no build held is not found.

Public Class VendorUpdates

  ''' <summary>A build offered for download: its version and its installer.</summary>
  Public Class Build
    Public Version As String
    Public Installer As Byte()
  End Class

  ''' <summary>The builds held, by kind ("update" for the release, "preview").</summary>
  Public ReadOnly Builds As New Dictionary(Of String, Build)

  Public Function Serve(Request As HostRequest) As HostReply
    Dim Name = IO.Path.GetFileNameWithoutExtension(Request.Path)
    Dim Held As Build = Nothing
    If Request.Method = "GET" AndAlso Request.Path.StartsWith("/updates/") AndAlso Builds.TryGetValue(Name, Held) Then
      Select Case IO.Path.GetExtension(Request.Path)
        Case ".txt"
          Return New HostReply($"; {Name}{vbCrLf}VERSION ""{Held.Version}""{vbCrLf}", 200, "text/plain")
        Case ".exe"
          Return New HostReply(Held.Installer, "application/octet-stream")
      End Select
    End If
    Return New HostReply("<html><body>404 Not Found</body></html>", 404, "text/html")
  End Function

End Class
