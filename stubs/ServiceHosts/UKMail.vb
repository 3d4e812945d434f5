' Stand-in for UKMail's SOAP web services (api.ukmail.com/Services/…): Login (authentication
' service), BookCollection (collection service) and AddDomesticConsignment (consignment service),
' as the generated WCF clients call them. Login needs a user name and password and hands out a
' token; a collection needs that token, the account and a date, and gets a job number made from the
' date; a consignment needs the token, a booked job, a contact, a delivery address with postcode, a
' service key, items and a weight, and gets a consignment number made from the job and its sequence,
' with one label image a parcel made from the address.

Imports System.Xml.Linq

Public Class UKMail

  Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
  Private Shared ReadOnly Contracts As XNamespace = "http://www.UKMail.com/Services/Contracts/ServiceContracts"
  Private Shared ReadOnly Data As XNamespace = "http://www.UKMail.com/Services/Contracts/DataContracts"
  Private Shared ReadOnly Arrays As XNamespace = "http://schemas.microsoft.com/2003/10/Serialization/Arrays"
  Private Shared ReadOnly Instance As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

  ''' <summary>A consignment taken: its number, job, service key, parcels and address.</summary>
  Public Class Consignment
    Public Number As String
    Public JobNumber As String
    Public ServiceKey As Integer
    Public Items As Integer
    Public Weight As Decimal
    Public Address As String()
  End Class

  Public ReadOnly Tokens As New Dictionary(Of String, String)
  Public ReadOnly Jobs As New Dictionary(Of String, Date)
  Public ReadOnly Consignments As New List(Of Consignment)

  Public Function Serve(Request As HostRequest) As HostReply
    Dim Call_ = XDocument.Parse(Request.Text).Root.Element(Soap + "Body").Elements.First
    Dim Args = Call_.Elements.FirstOrDefault
    Dim Result As XElement
    SyncLock Me
      Select Case Call_.Name.LocalName
        Case "Login" : Result = Login(Args)
        Case "BookCollection" : Result = BookCollection(Args)
        Case "AddDomesticConsignment" : Result = AddDomesticConsignment(Args)
        Case Else : Return New HostReply($"Operation {Call_.Name.LocalName} is not offered", 500, "text/plain")
      End Select
    End SyncLock
    Dim Envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap),
      New XElement(Soap + "Body", New XElement(Contracts + (Call_.Name.LocalName & "Response"),
        New XElement(Contracts + (Call_.Name.LocalName & "Result"),
          New XAttribute(XNamespace.Xmlns + "a", Data), New XAttribute(XNamespace.Xmlns + "i", Instance), Result.Elements))))
    Return New HostReply(Envelope.ToString(SaveOptions.DisableFormatting), 200, "text/xml; charset=utf-8")
  End Function

  Private Function Login(Args As XElement) As XElement
    Dim User = Text(Args, "Username")
    If User = "" OrElse Text(Args, "Password") = "" Then
      Return Reply({"Invalid user name or password"}, New XElement(Data + "AuthenticationToken", New XAttribute(Instance + "nil", True)))
    End If
    Dim Token = Guid.NewGuid.ToString("N").ToUpper
    Tokens(Token) = User
    Return Reply({}, New XElement(Data + "AuthenticationToken", Token))
  End Function

  Private Function BookCollection(Args As XElement) As XElement
    Dim Errors = Authorised(Args)
    Dim Day As Date
    If Text(Args, "AccountNumber") = "" Then Errors.Add("An account number is required")
    If Not Date.TryParse(Text(Args, "RequestedCollectionDate"), Day) Then Errors.Add("A collection date is required")
    If Errors.Count > 0 Then Return Reply(Errors, New XElement(Data + "CollectionJobNumber", New XAttribute(Instance + "nil", True)))
    Dim Number = $"{Day:yyMMdd}{Jobs.Count + 1:0000}"
    Jobs(Number) = Day
    Return Reply({}, New XElement(Data + "BookingMessage", $"Collection booked for {Day:dd/MM/yyyy}"), New XElement(Data + "CollectionJobNumber", Number))
  End Function

  Private Function AddDomesticConsignment(Args As XElement) As XElement
    Dim Errors = Authorised(Args)
    Dim Job = Text(Args, "CollectionJobNumber")
    Dim Address = Args.Element(Data + "Address")
    If Not Jobs.ContainsKey(Job) Then Errors.Add("The collection job number is not known")
    If Text(Args, "ContactName") = "" Then Errors.Add("A contact name is required")
    For Each Field In {"Address1", "PostalTown", "Postcode"}
      If Text(Address, Field) = "" Then Errors.Add($"The address {Field} is required")
    Next
    Dim Key = CInt(Val(Text(Args, "ServiceKey")))
    Dim Items = CInt(Val(Text(Args, "Items")))
    Dim Weight = CDec(Val(Text(Args, "Weight")))
    If Key <= 0 Then Errors.Add("The service key is not valid")
    If Items < 1 Then Errors.Add("At least one item is required")
    If Weight <= 0 Then Errors.Add("The weight must be above zero")
    If Errors.Count > 0 Then Return Reply(Errors)
    Dim Made As New Consignment With {.JobNumber = Job, .ServiceKey = Key, .Items = Items, .Weight = Weight,
      .Number = $"{Job}{Consignments.Count + 1:000}",
      .Address = {Text(Args, "ContactName"), Text(Args, "BusinessName"), Text(Address, "Address1"), Text(Address, "Address2"),
                  Text(Address, "PostalTown"), Text(Address, "County"), Text(Address, "Postcode"), Text(Address, "CountryCode")}}
    Consignments.Add(Made)
    Dim Labels As New XElement(Data + "Labels", New XAttribute(XNamespace.Xmlns + "b", Arrays))
    For Parcel = 1 To Items
      Labels.Add(New XElement(Arrays + "base64Binary",
        Convert.ToBase64String(CarrierLabel.LabelPng($"UKMail {Key}  {Parcel} of {Items}", Made.Number, Made.Address))))
    Next
    Return Reply({}, New XElement(Data + "ConsignmentNumber", Made.Number), Labels)
  End Function

  ''' <summary>The errors of a call whose token or user name is not one Login gave out.</summary>
  Private Function Authorised(Args As XElement) As List(Of String)
    Dim User As String = Nothing
    If Tokens.TryGetValue(Text(Args, "AuthenticationToken"), User) AndAlso User = Text(Args, "Username") Then Return New List(Of String)
    Return New List(Of String) From {"The authentication token is not valid"}
  End Function

  ''' <summary>A reply: the shared members (Errors, Result, Warnings) and then the call's own.</summary>
  Private Shared Function Reply(Errors As IEnumerable(Of String), ParamArray Members As XElement()) As XElement
    Return New XElement("Reply",
      New XElement(Data + "Errors", Errors.Select(Function(e, i) New XElement(Data + "UKMWebError",
        New XElement(Data + "Code", i + 1), New XElement(Data + "Description", e)))),
      New XElement(Data + "Result", If(Errors.Any, "Failed", "Successful")),
      New XElement(Data + "Warnings"), Members)
  End Function

  Private Shared Function Text(Parent As XElement, Name As String) As String
    Return If(Parent?.Element(Data + Name)?.Value, "").Trim
  End Function

End Class
