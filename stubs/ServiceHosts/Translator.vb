' Stand-in for Microsoft's Translator: the token service (api.cognitive.microsoft.com,
' /sts/v1.0/issueToken) gives an access token for a subscription key it knows, and the V2 SOAP
' service (api.microsofttranslator.com/V2/soap.svc) answers Detect and Translate for a token it
' issued, from the phrase book it holds: the language of a phrase it knows, and that phrase in
' another language. Text it has no entry for counts as English and comes back as it was.

Imports System.Xml.Linq

Public Class Translator

  Public ReadOnly Keys As New HashSet(Of String)
  ''' <summary>Each entry is one phrase in several languages, by language code ("fr", "en" …).</summary>
  Public ReadOnly Phrases As New List(Of Dictionary(Of String, String))
  Private ReadOnly Tokens As New HashSet(Of String)
  Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
  Private Shared ReadOnly Service As XNamespace = "http://api.microsofttranslator.com/V2"

  Public Function ServeToken(Request As HostRequest) As HostReply
    If Request.Method <> "POST" OrElse Request.Path <> "/sts/v1.0/issueToken" Then Return New HostReply("{""message"":""Resource not found""}", 404)
    Dim Key = If(Request.Query("Subscription-Key"), Request.Headers("Ocp-Apim-Subscription-Key"))
    If Key Is Nothing OrElse Not Keys.Contains(Key) Then
      Return New HostReply("{""error"":{""code"":""401"",""message"":""Access denied due to invalid subscription key.""}}", 401)
    End If
    Dim Token = Guid.NewGuid.ToString("N")
    SyncLock Tokens
      Tokens.Add(Token)
    End SyncLock
    Return New HostReply(Token, 200, "text/plain")
  End Function

  Public Function ServeSoap(Request As HostRequest) As HostReply
    If Request.Method <> "POST" OrElse Request.Path <> "/V2/soap.svc" Then Return New HostReply("", 404, "text/html")
    Dim Call_ = XDocument.Parse(Request.Text).Root.Element(Soap + "Body").Elements.First
    Dim Value = Function(Name As String) Call_.Elements.FirstOrDefault(Function(e) e.Name.LocalName = Name)?.Value
    Dim AppId = If(Value("appId"), "")
    SyncLock Tokens
      If Not AppId.StartsWith("Bearer ") OrElse Not Tokens.Contains(AppId.Substring(7)) Then Return Fault("The incoming token is invalid")
    End SyncLock
    Dim Text = If(Value("text"), "")
    Dim Result As String
    Select Case Call_.Name.LocalName
      Case "Detect"
        Dim Entry = Phrases.FirstOrDefault(Function(p) p.ContainsValue(Text))
        Result = If(Entry Is Nothing, "en", Entry.First(Function(p) p.Value = Text).Key)
      Case "Translate"
        Dim Entry = Phrases.FirstOrDefault(Function(p) p.ContainsKey(Value("from")) AndAlso p(Value("from")) = Text)
        Result = If(Entry IsNot Nothing AndAlso Entry.ContainsKey(Value("to")), Entry(Value("to")), Text)
      Case Else
        Return Fault($"The operation {Call_.Name.LocalName} is not known")
    End Select
    Dim Reply As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap),
      New XElement(Soap + "Body", New XElement(Service + (Call_.Name.LocalName & "Response"),
        New XElement(Service + (Call_.Name.LocalName & "Result"), Result)))))
    Return New HostReply(Reply.ToString(SaveOptions.DisableFormatting), 200, "text/xml; charset=utf-8")
  End Function

  Private Shared Function Fault(Reason As String) As HostReply
    Dim Reply As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap),
      New XElement(Soap + "Body", New XElement(Soap + "Fault",
        New XElement("faultcode", "s:Client"), New XElement("faultstring", "ArgumentException: " & Reason)))))
    Return New HostReply(Reply.ToString(SaveOptions.DisableFormatting), 500, "text/xml; charset=utf-8")
  End Function

End Class
