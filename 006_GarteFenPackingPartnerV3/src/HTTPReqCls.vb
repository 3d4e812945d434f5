Imports System.IO
Imports System.Net

''' <summary>
''' A WebClient for the program's API calls. Headers holds "Name: value" lines sent with every
''' request (Header adds or replaces one), UserAgent sends the program's user agent, and the
''' cookies a server sets are kept for the next requests of the same object. GetData, PostData
''' and PutData return the reply text, or on failure "Error: message" with the server's reply
''' on the lines after it.
''' </summary>
Public Class HTTPReqCls
  Inherits WebClient

  Public Enum UseCookiesEnum
    None
    Gecko
  End Enum

  Public Property UseCookies As UseCookiesEnum = UseCookiesEnum.None

  ''' <summary>
  ''' Sends "Packing Partner/4.1" as the user agent.
  ''' </summary>
  Public Property UserAgent As Boolean

  Public Shadows Property Headers As String() = {}

  Private ReadOnly Cookies As New CookieContainer
  Private ReadOnly Applied As New List(Of String)

  Public Sub New()
    Encoding = System.Text.Encoding.UTF8
  End Sub

  ''' <summary>
  ''' Adds a "Name: value" header, replacing one of the same name.
  ''' </summary>
  Public WriteOnly Property Header As String
    Set(Value As String)
      Dim Name = HeaderName(Value)
      Headers = Headers.Where(Function(h) Not HeaderName(h).Equals(Name, StringComparison.OrdinalIgnoreCase)).
        Concat({Value}).ToArray
    End Set
  End Property

  ''' <summary>
  ''' The WebClient's own header collection, sent as it stands with Headers added.
  ''' </summary>
  Public Property BaseHeaders As WebHeaderCollection
    Get
      Return MyBase.Headers
    End Get
    Set(Value As WebHeaderCollection)
      MyBase.Headers = Value
    End Set
  End Property

  Private Shared Function HeaderName(Line As String) As String
    Dim Pos = Line.IndexOf(":"c)
    Return If(Pos < 0, Line, Line.Substring(0, Pos)).Trim
  End Function

  Public Function GetData(Url As String) As String
    Return Send("GET", Url, Nothing)
  End Function

  Public Function PostData(Url As String, Data As String) As String
    Return Send("POST", Url, Data)
  End Function

  ''' <summary>
  ''' Posts the bytes and returns the reply's bytes; Nothing when the request fails.
  ''' </summary>
  Public Function PostData(Url As String, Data As Byte()) As Byte()
    Try
      Return UploadData(Url, "POST", Data)
    Catch ex As Exception
      WriteCatch(ex, Url)
      Return Nothing
    End Try
  End Function

  Public Function PutData(Url As String, Data As String) As String
    Return Send("PUT", Url, Data)
  End Function

  ''' <summary>
  ''' PUTs a file's bytes (a PDF for an upload URL); the reply as text, or "Error: ..." on failure.
  ''' </summary>
  Public Function PutData(Url As String, Data As Byte()) As String
    Try
      Dim Reply = System.Text.Encoding.UTF8.GetString(UploadData(Url, "PUT", Data))
      NetworkLog($"PUT {Url}", $"{Data.Length} bytes{vbLf}{Reply}")
      Return Reply
    Catch ex As Exception
      NetworkLog($"PUT {Url}", $"{Data.Length} bytes{vbLf}{ex.Message}")
      Return $"Error: {ex.Message}"
    End Try
  End Function

  ''' <summary>
  ''' The bytes at Url; Nothing when the request fails.
  ''' </summary>
  Public Function GetBytes(Url As String) As Byte()
    Try
      Return DownloadData(Url)
    Catch ex As Exception
      WriteCatch(ex, Url)
      Return Nothing
    End Try
  End Function

  Private Function Send(Method As String, Url As String, Data As String) As String
    Try
      Dim Reply As String
      If Method = "GET" Then
        Reply = DownloadString(Url)
      Else
        Reply = UploadString(Url, Method, If(Data, ""))
      End If
      NetworkLog($"{Method} {Url}", $"{Data}{vbLf}{Reply}")
      Return Reply
    Catch ex As WebException
      Dim Body = ""
      If ex.Response IsNot Nothing Then
        Using Reader As New StreamReader(ex.Response.GetResponseStream)
          Body = Reader.ReadToEnd
        End Using
      End If
      NetworkLog($"{Method} {Url}", $"{Data}{vbLf}{ex.Message}{vbLf}{Body}")
      Return $"Error: {ex.Message}{vbCrLf}{Body}"
    Catch ex As Exception
      Return $"Error: {ex.Message}"
    End Try
  End Function

  Protected Overrides Function GetWebRequest(Address As Uri) As WebRequest
    ' Headers from the last request are taken out first, so a cleared Headers sends nothing.
    For Each Applies As String In Applied
      MyBase.Headers.Remove(Applies)
    Next
    Applied.Clear()
    Dim Lines = Headers.ToList
    If UserAgent Then Lines.Add(PPUSERAGENT)
    For Each Line As String In Lines
      Dim Name As String = HeaderName(Line)
      Dim Pos = Line.IndexOf(":"c)
      If Name > "" And Pos > 0 Then
        MyBase.Headers.Set(Name, Line.Substring(Pos + 1).Trim)
        Applied.Add(Name)
      End If
    Next
    Dim Request = MyBase.GetWebRequest(Address)
    Dim Http = TryCast(Request, HttpWebRequest)
    If Http IsNot Nothing Then
      Http.CookieContainer = Cookies
      Http.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
      AddBrowserCookies(Http, Address)
    End If
    Return Request
  End Function

  ''' <summary>
  ''' Adds the cookies the browser named by UseCookies holds for the address.
  ''' </summary>
  Partial Private Sub AddBrowserCookies(Request As HttpWebRequest, Address As Uri)
  End Sub

End Class
