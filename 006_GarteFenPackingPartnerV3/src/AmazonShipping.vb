' Buys an Amazon Shipping label for one order: it requests rates, picks the rate for the carrier's
' service, purchases it and saves the returned image. CreateAmazonShippingLabel first sets the
' module-level IsAmazon flag, which GetAmazonService and PurchaseShipping then read, so they are
' only meaningful after that assignment. The rates reply is checked by ContainsValidRate;
' PurchaseShipping takes the rate id and request token from it and overwrites the reply with the
' purchase result. Failures are turned into label errors by GetPurchaseError or GetServiceError,
' and StartAmazonShippingLabels clears the cached access token.
Imports System.Drawing
Imports System.IO

Module AmazonShipping

  ''' <summary>
  ''' When set, every label is sent as an external-channel shipment even for Amazon sales.
  ''' </summary>
  Friend AmazonExternal As Boolean
  ''' <summary>
  ''' Set at the start of each label call and read by later helpers within that same call.
  ''' </summary>
  Private IsAmazon As Boolean

  ' ** Private **

  Private Function ContainsValidRate(ByRef Response As String, Service As String) As Boolean

    ' Return true if service exists in dimensions and rates array
    If Response.Contains("rates") Then
      ' The +7 skips past `rates":` before searching, so only text after the rates key is checked;
      ' the check is a plain substring match. A reply without "rates" returns False.
      ContainsValidRate = Response.Substring(Response.IndexOf("rates") + 7).Contains(Service)
    Else
      ' No valid dimensions
    End If

  End Function

  Public Sub CreateAmazonShippingLabel(ByRef Rec As RecordStruct)

    ' Resume Next in the handler continues with the statement after any failure, so later steps
    ' still run and the final delay is still reached.
    On Error GoTo ErrorHandler

    ' Check access token available
    If AmazonGetShippingToken(Rec.Carrier.APIAccount) Then

      Dim AmazonItems() As AmazonItemStruct
      Dim Request As String
      Dim Response As String
      Dim Weight As Decimal
      Dim AmazonSvc As String
      Dim Lines() As String

      ' Reset throttle
      DemandLabel.Throttle.Reset()

      ' Set item data from spec
      If AmazonExternal Then
        IsAmazon = False
      Else
        ' Only sales whose channel name begins with "Amazon" are sent with Amazon order details.
        IsAmazon = Rec.Channel.StartsWith("Amazon")
      End If

      ' Get delivery address
      Lines = Fmt.Carrierlines(Rec.Delivery.Address)

      ' POST /shipping/v2/shipments/rates
      With New JSONBuilder
        .OpenBrace()

        ' Ship-to
        .OpenBrace("shipTo")
        If Rec.Delivery.Company > "" Then
          .AddPair("companyName", Rec.Delivery.Company)
        End If
        .AddPair("name", Rec.Delivery.Name)
        .AddPair("addressLine1", Lines(1))
        If Lines(2) > "" Then
          .AddPair("addressLine2", Lines(2))
        End If
        If Lines(4) > "" Then
          .AddPair("stateOrRegion", Lines(4))
        End If
        .AddPair("city", Lines(3))
        .AddPair("postalCode", Lines(5))
        .AddPair("countryCode", Rec.Delivery.ISO2)
        .AddPair("phoneNumber", CarrierMod.ShipPhone(Rec.Delivery, True))
        .AddPair("email", Rec.Delivery.Email)
        .CloseBrace()

        ' Ship-from
        .OpenBrace("shipFrom")
        .AddPair("name", DemandLabel.APISender.Name)
        .AddPair("companyName", DemandLabel.APISender.Company)
        .AddPair("addressLine1", DemandLabel.APISender.Address1)
        .AddPair("addressLine2", DemandLabel.APISender.Address2)
        .AddPair("addressLine3", DemandLabel.APISender.Address3)
        .AddPair("city", DemandLabel.APISender.City)
        .AddPair("stateOrRegion", DemandLabel.APISender.County)
        .AddPair("postalCode", DemandLabel.APISender.PostCode)
        .AddPair("countryCode", DemandLabel.APISender.ISOCountry)
        .AddPair("phoneNumber", DemandLabel.APISender.Phone)
        .AddPair("email", DemandLabel.APISender.Email)
        .CloseBrace()

        ' Send date
        If Rec.Carrier.SendDate > Today Then
          .AddPair("shipDate", ToISO1200(Rec.Carrier.SendDate))
        End If

        ' Packages
        .OpenArray("packages")
        .OpenBrace()

        ' Dimensions
        .OpenBrace("dimensions")
        .AddPair("length", ToCM(Rec.Carrier.Depth))
        .AddPair("width", ToCM(Rec.Carrier.Width))
        .AddPair("height", ToCM(Rec.Carrier.Height))
        .AddPair("unit", "CENTIMETER")
        .CloseBrace()

        ' Insured value
        Dim Insured As Decimal = 0
        For Each Item As ItemStruct In Rec.Invoice.Items
          Insured += Item.Cost * Item.Quantity
        Next
        .OpenBrace("insuredValue")
        .AddPair("value", Insured)
        .AddPair("unit", Rec.Invoice.Currency)
        .CloseBrace()
        .AddPair("packageClientReferenceId", Rec.SaleID)

        ' Items
        Weight = Rec.ItemWeight
        If IsAmazon Then
          ' AmazonItems is indexed by each item's Index to find its Amazon item id.
          AmazonItems = AmazonGetItems(Rec.APIData)
        End If
        .OpenArray("items")
        For Each Item As ItemStruct In Rec.Invoice.Items
          .OpenBrace()
          .AddPair("quantity", Item.Quantity)
          If IsAmazon Then
            .AddPair("itemIdentifier", AmazonItems(Item.Index).ItemId)
          End If
          .OpenBrace("itemValue")
          .AddPair("value", Item.Cost)
          .AddPair("unit", Rec.Invoice.Currency)
          .CloseBrace()
          .OpenBrace("weight")
          .AddPair("value", Weight)
          .AddPair("unit", "KILOGRAM")
          .CloseBrace()
          .CloseBrace()
        Next
        .CloseArray()
        .OpenBrace("weight")
        .AddPair("value", Rec.Carrier.Weight)
        .AddPair("unit", "KILOGRAM")
        .CloseBrace()
        .CloseBrace()
        .CloseArray()

        ' Channel
        .OpenBrace("channelDetails")
        If IsAmazon Then
          .AddPair("channelType", "AMAZON")
          .OpenBrace("amazonOrderDetails")
          .AddPair("orderId", Initial(Rec.SaleID))
          .CloseBrace()
        Else
          .AddPair("channelType", "EXTERNAL")
        End If
        .CloseBrace()

        ' Request rates
        .CloseBrace()
        Request = .ToString(True)

      End With

      ' Send request
      Response = AmazonAPIRequest("/shipping/v2/shipments/rates", Request, 0)

      ' Check for valid rates
      AmazonSvc = GetAmazonService(Rec.Carrier)
      If ContainsValidRate(Response, AmazonSvc) Then

        ' POST /shipping/v2/shipments
        If PurchaseShipping(Response, AmazonSvc) Then

          ' Get tracking no and label request info from response
          Rec.Carrier.Label = $"{Rec.MatchID}_001"

          ' Delivery information:
          Dim PDFData As String = JsonValue(Response, "contents")
          Dim TrackId As String = JsonValue(Response, "trackingId")
          If SaveLabel(PDFData, TrackId, Rec.Carrier.Label) Then
            Rec.Carrier.TrackNo = TrackId
          Else
            Rec.Carrier.LabelError = "Saving label image from Amazon Shipping"
          End If
        Else

          ' Label not saved correctly, check purchase response
          Rec.Carrier.LabelError = GetPurchaseError(Response)
        End If
      Else

        ' Get available service error message
        Rec.Carrier.LabelError = GetServiceError(Response)
      End If
    Else

      ' Cannot get access token
      Rec.Carrier.LabelError = "Cannot get access token from Amazon"

    End If

    DemandLabel.Throttle.Delay(0.2)

    Exit Sub

ErrorHandler:
    WriteError("CreateAmazonShippingLabel")
    ' No label error is set here; the error is only logged.
    Resume Next

  End Sub

  Private Function GetAmazonService(Carrier As CarrierStruct) As String

    ' Export code or alternate code for Amazon orders
    If IsAmazon Then
      ' For Amazon-channel sales the export code goes through ReplaceM with a fixed list of code
      ' pairs; other sales use the export code unchanged.
      Return ReplaceM(CarrierAPI.ExportCode(Carrier), "SWA-UK-2D|std-uk-mfn|SWA-UK-PREM|prime-premium-uk-mfn")
    Else
      Return CarrierAPI.ExportCode(Carrier)
    End If

  End Function

  Private Function GetPurchaseError(Response As String) As String

    ' A reply beginning with "Error" prefers its details text, then its message; any other failed
    ' purchase gets a fixed message.
    If Response.StartsWith("Error") Then
      Dim d As String = JsonValue(Response, "details")
      If d > "" Then
        Return d
      Else
        Return JsonValue(Response, "message")
      End If
    End If
    Return "Cannot purchase service from Amazon"

  End Function

  Private Function GetRateId(Json As String, Svc As String) As String

    ' Finds the first occurrence of the service code, searches backwards for the nearest preceding
    ' "rateId", and steps back one character to include its opening quote. With
    ' `{"rateId":"R1","serviceId":"X"}` and service X, this reads R1.
    Dim n As Integer = Json.IndexOf(Svc)
    Dim m As Integer = Json.LastIndexOf("rateId", n) - 1
    Return JsonValue(Json.Substring(m), "rateId")

  End Function

  Private Function GetServiceError(Response As String) As String

    Dim Msg As String
    Dim Obj As Object
    Dim Cost As Decimal
    Dim Svc As String

    ' Generic error
    If Response.StartsWith("Error") Then
      Msg = JsonValue(Response, "details")
      If Msg > "" Then
        Return Msg
      Else
        Return JsonValue(Response, "message")
      End If
    End If

    ' Check for partial success
    If Response.Contains("rates") Then

      ' Get the services with the lowest cost
      Obj = FromJson(Response)("payload")
      ' Starting at the largest Decimal means any rate is lower; the strict comparison keeps the
      ' first of equal charges, so 5.20, 3.10, 3.10 picks the first 3.10.
      Cost = Decimal.MaxValue
      Svc = ""
      For Each ServiceObj In Obj("rates")
        Dim n As Decimal = ServiceObj("totalCharge")("value")
        If n < Cost Then
          Cost = n
          Svc = $"{ServiceObj("serviceName")} ({ToCur(n, 2)})"
        End If
      Next

      ' Return best alternative service
      If Svc.Length Then
        Return $"Best available service: {Svc}"
      End If

    End If

    ' No available services
    Return "There are no available services for this parcel"

  End Function

  Private Function PurchaseShipping(ByRef Response As String, Svc As String) As Boolean

    Dim ReqId As String = GetRateId(Response, Svc)
    Dim ReqToken As String = JsonValue(Response, "requestToken")

    With New JSONBuilder
      .OpenBrace()
      .AddPair("requestToken", ReqToken)
      .AddPair("rateId", ReqId)
      ' Asks for one 4 × 6 inch PNG label document.
      .OpenBrace("requestedDocumentSpecification")
      .AddPair("format", "PNG")
      .OpenBrace("size")
      .AddPair("length", 6)
      .AddPair("unit", "INCH")
      .AddPair("width", 4)
      .CloseBrace()
      ' Amazon-channel sales request a left layout with joined files and a carrier pickup charge;
      ' external ones request 203 dpi and the default layout.
      If IsAmazon Then
        .AddPair("pageLayout", "LEFT")
        .AddPair("needFileJoining", True)
      Else
        .AddPair("dpi", 203)
        .AddPair("pageLayout", "DEFAULT")
        .AddPair("needFileJoining", False)
      End If
      .OpenArray("requestedDocumentTypes")
      .AddValue("LABEL")
      .CloseArray()
      .CloseBrace()
      If IsAmazon Then
        .OpenArray("requestedValueAddedServices")
        .OpenBrace()
        .AddPair("id", "CARRIER_PICKUP_CHARGE")
        .CloseBrace()
        .CloseArray()
      End If
      .CloseBrace()

      Response = AmazonAPIRequest("/shipping/v2/shipments", .ToString(True), 0)

    End With

    ' Check for success
    PurchaseShipping = Response.Contains("packageDocuments")

  End Function

  ''' <summary>
  ''' Decodes the base64 image directly, without decompression; returns False, the default, when
  ''' decoding or loading throws.
  ''' </summary>
  Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

    Try
      Using MS As New MemoryStream(Convert.FromBase64String(Data))

        ' Save label with given name to selected location within label library
        Return SaveCarrierImage(Image.FromStream(MS), Name, TrackId)
      End Using
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try

  End Function

  ' ** Initialise **

  Public Sub StartAmazonShippingLabels()

    AmazonClearAccessToken()

  End Sub

End Module
