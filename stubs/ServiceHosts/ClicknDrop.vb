' Stand-in for Royal Mail's Click & Drop API (api.parcel.royalmail.com/api/v1): creating orders
' with their labels and fetching an order's documents. An order needs the bearer key, a recipient
' with a name, first address line, town, postcode and country code, a package weight and a service
' code; each order created gets the next order identifier and a tracking number made from it and
' the service, is kept in memory, and comes back with its label: a PDF made from the address.

Imports System.Web.Script.Serialization

Public Class ClicknDrop

  ''' <summary>A created order: its identifier, reference, service, tracking number and address.</summary>
  Public Class Order
    Public Identifier As Integer
    Public Reference As String
    Public Service As String
    Public TrackingNumber As String
    Public Address As String()

    ''' <summary>
    ''' The order's label page as Click &amp; Drop prints it (or, for CN22/CN23, its customs form):
    ''' the tracking number in groups, the order identifier and reference, the address.
    ''' </summary>
    Public Function Page(Document As String) As String()
      Dim Heading = If(Document = "", $"Click & Drop  {Service}", $"CUSTOMS DECLARATION {Document}")
      Dim Grouped = $"{TrackingNumber.Substring(0, 2)} {TrackingNumber.Substring(2, 4)} {TrackingNumber.Substring(6, 4)} {TrackingNumber.Substring(10)}"
      Return {Heading, Grouped, $"{Identifier} / {Reference}"}.Concat(Address).ToArray
    End Function
  End Class

  Public ReadOnly Orders As New List(Of Order)
  Private ReadOnly Json As New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}

  Public Function Serve(Request As HostRequest) As HostReply
    If Not If(Request.Headers("Authorization"), "").StartsWith("Bearer ") OrElse Request.Headers("Authorization").Length <= 7 Then
      Return New HostReply("{""code"":""Unauthorized"",""message"":""Authorization has been denied for this request.""}", 401)
    End If
    If Request.Method = "POST" AndAlso Request.Path = "/api/v1/orders" Then Return CreateOrders(Request)
    If Request.Method = "GET" AndAlso Request.Path.StartsWith("/api/v1/orders/") AndAlso Request.Path.EndsWith("/label") Then Return Documents(Request)
    Return New HostReply("{""message"":""No such resource""}", 404)
  End Function

  Private Function CreateOrders(Request As HostRequest) As HostReply
    Dim Body = CType(Json.DeserializeObject(Request.Text), Dictionary(Of String, Object))
    Dim Created As New List(Of Object)
    Dim Failed As New List(Of Object)
    For Each Item As Dictionary(Of String, Object) In CType(Body("items"), Object())
      Dim Address = Part(Part(Item, "recipient"), "address")
      Dim Postage = Part(Item, "postageDetails")
      Dim Packages = If(TryCast(Value(Item, "packages"), Object()), {})
      Dim Errors As New List(Of String)
      For Each Field In {"fullName", "addressLine1", "city", "postcode", "countryCode"}
        If Text(Address, Field) = "" Then Errors.Add($"The recipient {Field} is required")
      Next
      If Text(Item, "orderReference") = "" Then Errors.Add("The orderReference is required")
      If Text(Postage, "serviceCode") = "" Then Errors.Add("The serviceCode is required")
      If Packages.Length = 0 OrElse Packages.Any(Function(p) Val(Text(CType(p, Dictionary(Of String, Object)), "weightInGrams")) <= 0) Then
        Errors.Add("Each package needs a weightInGrams above zero")
      End If
      If Errors.Count > 0 Then
        Failed.Add(New Dictionary(Of String, Object) From {{"order", Item},
          {"errors", Errors.Select(Function(e) New Dictionary(Of String, Object) From {{"errorCode", 1}, {"errorMessage", e}}).ToArray}})
        Continue For
      End If
      Dim Made As New Order With {.Identifier = 1001 + Orders.Count, .Reference = Text(Item, "orderReference"),
        .Service = Text(Postage, "serviceCode"),
        .Address = {Text(Address, "fullName"), Text(Address, "companyName"), Text(Address, "addressLine1"), Text(Address, "addressLine2"),
                    Text(Address, "city"), Text(Address, "county"), Text(Address, "postcode"), Text(Address, "countryCode")}}
      Made.TrackingNumber = $"{Made.Service.PadRight(2, "X"c).Substring(0, 2).ToUpper}{Made.Identifier:000000000}GB"
      SyncLock Orders
        Orders.Add(Made)
      End SyncLock
      Dim Label = CarrierLabel.LabelsPdf({Made.Page("")})
      Created.Add(New Dictionary(Of String, Object) From {{"orderIdentifier", Made.Identifier}, {"orderReference", Made.Reference},
        {"createdOn", Now.ToString("s")}, {"printedOn", Now.ToString("s")}, {"trackingNumber", Made.TrackingNumber},
        {"packages", Packages.Select(Function(p, i) New Dictionary(Of String, Object) From {{"packageNumber", i + 1}, {"trackingNumber", Made.TrackingNumber}}).ToArray},
        {"label", Convert.ToBase64String(Label)}, {"labelErrors", New Object() {}}, {"generatedDocuments", {"label"}}})
    Next
    Return New HostReply(Json.Serialize(New Dictionary(Of String, Object) From {{"successCount", Created.Count}, {"errorsCount", Failed.Count},
      {"createdOrders", Created}, {"failedOrders", Failed}}))
  End Function

  ''' <summary>
  ''' GET /orders/{identifiers}/label?documentType=…: the documents of known orders (identifiers or
  ''' references, separated by semicolons) as one PDF.
  ''' </summary>
  Private Function Documents(Request As HostRequest) As HostReply
    Dim Keys = Request.Path.Split("/"c)(4).Replace("ref", "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
    Dim Found = Orders.Where(Function(o) Keys.Contains(CStr(o.Identifier)) OrElse Keys.Contains(o.Reference)).ToArray
    If Found.Length = 0 Then Return New HostReply("{""message"":""Order not found""}", 404)
    Dim Kind = If(Request.Query("documentType"), "postageLabel")
    Return New HostReply(CarrierLabel.LabelsPdf(Found.Select(Function(o) o.Page(If(Kind = "postageLabel", "", Kind)))), "application/pdf")
  End Function

  Private Shared Function Value(Data As Dictionary(Of String, Object), Name As String) As Object
    Dim Result As Object = Nothing
    If Data IsNot Nothing Then Data.TryGetValue(Name, Result)
    Return Result
  End Function

  Private Shared Function Part(Data As Dictionary(Of String, Object), Name As String) As Dictionary(Of String, Object)
    Return TryCast(Value(Data, Name), Dictionary(Of String, Object))
  End Function

  Private Shared Function Text(Data As Dictionary(Of String, Object), Name As String) As String
    Return If(Value(Data, Name)?.ToString, "").Trim
  End Function

End Class
