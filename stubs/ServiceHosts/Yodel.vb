' Stand-in for Yodel's NetDespatch XML API (xmlapi.emea.netdespatch.com and the test host
' xmlapi.vtp.netdespatch.com, /NDServe/XAServer): createNewJob with a label URL. A job needs the
' credentials, an account, a tariff code, a delivery segment with street, town, postcode and
' country, pieces and a weight; international jobs (Channel Islands, Northern Ireland) need their
' parcels with contents. Each job gets the next job number and a barcode made from the account and
' that number, is kept in memory, and its label — a PDF made from the delivery address — is served
' at the URL the reply gives.

Imports System.Xml.Linq

Public Class Yodel

  ''' <summary>A booked job: its number, barcode, tariff, reference and delivery address.</summary>
  Public Class Job
    Public Number As Integer
    Public Barcode As String
    Public Tariff As String
    Public Reference As String
    Public International As Boolean
    Public Address As String()
  End Class

  Public ReadOnly Jobs As New List(Of Job)

  Public Function Serve(Request As HostRequest) As HostReply
    If Request.Method = "POST" AndAlso Request.Path = "/NDServe/XAServer" Then Return CreateJob(Request)
    If Request.Method = "GET" AndAlso Request.Path.StartsWith("/NDServe/labels/") Then
      Dim Found = Jobs.FirstOrDefault(Function(j) Request.Path = $"/NDServe/labels/{j.Number}.pdf")
      If Found Is Nothing Then Return New HostReply("Not found", 404, "text/plain")
      Return New HostReply(CarrierLabel.LabelPdf($"Yodel {Found.Tariff}", Found.Barcode, Found.Address), "application/pdf")
    End If
    Return New HostReply("Not found", 404, "text/plain")
  End Function

  Private Function CreateJob(Request As HostRequest) As HostReply
    Dim Doc As XDocument
    Try
      Doc = XDocument.Parse(Request.Text)
    Catch ex As Xml.XmlException
      Return Failure($"The request is not well-formed XML: {ex.Message}")
    End Try
    Dim Root = Doc.Root
    If Root.Name <> "ndxml" Then Return Failure("The request must be an ndxml document")
    Dim Credentials = Root.Element("credentials")
    If Text(Credentials, "identity") = "" OrElse Text(Credentials, "password") = "" Then Return Failure("Authentication failed")
    Dim Req = Root.Element("request")
    If Req?.Attribute("function")?.Value <> "createNewJob" Then Return Failure("Unknown function")
    Dim JobXml = Req.Element("job")
    Dim Tariff = If(JobXml?.Element("tariff")?.Attribute("code")?.Value, "")
    Dim Account = If(JobXml?.Element("account")?.Attribute("id")?.Value, "")
    Dim Delivery = JobXml?.Elements("segment").FirstOrDefault(Function(s) s.Attribute("type")?.Value = "D")
    Dim Address = Delivery?.Element("address")
    Dim Country = If(Address?.Element("country")?.Attribute("ISOCode")?.Value, "")
    Dim Errors As New List(Of String)
    If Tariff = "" Then Errors.Add("A tariff code is required")
    If Account = "" Then Errors.Add("An account id is required")
    For Each Segment In {"P", "D"}
      Dim Place = JobXml?.Elements("segment").FirstOrDefault(Function(s) s.Attribute("type")?.Value = Segment)?.Element("address")
      For Each Field In {"street", "town", "zip"}
        If Text(Place, Field) = "" Then Errors.Add($"The {If(Segment = "P", "collection", "delivery")} {Field} is required")
      Next
      If If(Place?.Element("country")?.Attribute("ISOCode")?.Value, "") = "" Then Errors.Add($"The {If(Segment = "P", "collection", "delivery")} country is required")
    Next
    If Val(Text(Delivery, "pieces")) < 1 Then Errors.Add("At least one piece is required")
    If Val(Text(Delivery, "weight")) <= 0 Then Errors.Add("The weight must be above zero")
    Dim International = JobXml?.Element("international")
    If International IsNot Nothing AndAlso Not International.Descendants("parcelContent").Any Then
      Errors.Add("An international job needs its parcel contents")
    End If
    If Errors.Count > 0 Then Return Failure(String.Join("; ", Errors))

    Dim Made As New Job With {.Number = 70001 + Jobs.Count, .Tariff = Tariff, .Reference = Text(JobXml, "reference"),
      .International = International IsNot Nothing,
      .Address = {Text(Delivery?.Element("contact"), "name"), Text(Address, "company"), Text(Address, "street"), Text(Address, "locality"),
                  Text(Address, "town"), Text(Address, "county"), Text(Address, "zip"), Country}}
    Made.Barcode = $"JD{New String(Account.Where(AddressOf Char.IsDigit).ToArray).PadLeft(6, "0"c)}{Made.Number:0000000000}"
    SyncLock Jobs
      Jobs.Add(Made)
    End SyncLock
    Dim Reply As New XElement("ndxml", New XAttribute("version", "2.0"),
      New XElement("response", New XAttribute("id", Req.Attribute("id")?.Value), New XAttribute("function", "createNewJob"),
        New XElement("status", New XAttribute("code", "OK")),
        New XElement("job", New XAttribute("number", Made.Number), New XAttribute("reference", Made.Reference),
          New XElement("barcode", Made.Barcode),
          New XElement("labels", New XElement("url", $"https://{Request.Host}/NDServe/labels/{Made.Number}.pdf")))))
    Return New HostReply(New XDeclaration("1.0", "UTF-8", Nothing).ToString & Reply.ToString, 200, "text/xml")
  End Function

  Private Shared Function Failure(Message As String) As HostReply
    Dim Reply As New XElement("ndxml", New XAttribute("version", "2.0"),
      New XElement("status", New XAttribute("code", "ERROR")), New XElement("niceError", Message))
    Return New HostReply(Reply.ToString, 200, "text/xml")
  End Function

  Private Shared Function Text(Parent As XElement, Name As String) As String
    Return If(Parent?.Element(Name)?.Value, "").Trim
  End Function

End Class
