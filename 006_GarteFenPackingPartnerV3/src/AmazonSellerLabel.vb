' Buys a merchant-fulfilled shipping label for one order through Amazon's MFN endpoints and stores
' the returned image. CreateAmazonSellerLabel gets a seller token, builds a JSON shipment request
' from the record's carrier, its API item data and the shared sender address, posts it, and turns
' the reply into a label name, a tracking number or a label error. When the reply matches none of
' the known outcomes, GetEligibleService posts the same request to the eligible-services endpoint
' to find an offer id for the chosen service, and the loop resends once with that offer. SaveLabel
' base64-decodes and gunzips the label before SaveCarrierImage stores it. StartAmazonSellerLabels
' clears the cached access token.
Imports System.Drawing
Imports System.IO
Imports System.IO.Compression

Module AmazonSellerLabel

  ' ** Initialise **

  Public Sub StartAmazonSellerLabels()

    AmazonClearAccessToken()

  End Sub

  ' ** Public **

  Public Sub CreateAmazonSellerLabel(ByRef Rec As RecordStruct)

    ' A runtime error is logged and kept as the label error, and the rest is skipped.
    On Error GoTo ErrorHandler

    ' Skip if cannot get access token
    If AmazonGetSellerToken(Rec.SellerID, "A1F83G8C2ARO7P") Then

      ' Drives the Do loop; it becomes True only when GetEligibleService finds an offer id, so at
      ' most one resend happens.
      Dim ReAttempt As Boolean
      Dim Request As String
      Dim Response As String
      Dim Service As String
      Dim Offer As String

      ' Reset here, with Pause(0.5) on every exit path, spaces out successive label calls.
      DemandLabel.Throttle.Reset()

      ' Get item data from spec
      Service = CarrierAPI.ExportCode(Rec.Carrier)
      ' Empty on the first pass, so no offer id is sent and GetEligibleService will query;
      ' afterwards it holds either an offer id or an error text.
      Offer = ""

      Do

        ' Create JSON request object
        With New JSONBuilder
          .OpenBrace()
          .AddPair("ShippingServiceId", Service)
          If Offer > "" Then
            .AddPair("ShippingServiceOfferId", Offer)
          End If
          .AddPair("HazmatType", Rec.Carrier.FormatName)

          .OpenBrace("ShipmentRequestDetails")
          .AddPair("AmazonOrderId", Initial(Rec.SaleID))
          ' A ship date is sent only for future send dates; today or earlier is left to the API
          ' default.
          If Rec.Carrier.SendDate > Today Then
            .AddPair("ShipDate", ToISO1200(Rec.Carrier.SendDate))
          End If

          .OpenArray("ItemList")
          ' APIData is comma-separated lines of space-separated "saleId itemId quantity" fields;
          ' with SaleID A and data "A 111 2,B 222 1" only item 111 with quantity 2 is listed. A
          ' matching line with fewer than three fields raises an error that ends in the error
          ' handler.
          Dim RecordData As String() = Initial(Rec.APIData).Split(",")
          For Each RecLine As String In RecordData
            Dim Data As String() = RecLine.Split
            If Data(0) = Initial(Rec.SaleID) Then
              .OpenBrace()
              .AddPair("OrderItemId", Data(1))
              .AddPair("Quantity", ToDec(Data(2), 3))
              .CloseBrace()
            End If
          Next
          .CloseArray()

          .OpenBrace("ShipFromAddress")
          .AddPair("Name", DemandLabel.APISender.Name)
          .AddPair("AddressLine1", DemandLabel.APISender.Address1)
          .AddPair("AddressLine2", DemandLabel.APISender.Address2)
          .AddPair("AddressLine3", DemandLabel.APISender.Address3)
          .AddPair("Email", DemandLabel.APISender.Email)
          .AddPair("City", DemandLabel.APISender.City)
          .AddPair("StateOrProvinceCode", DemandLabel.APISender.County)
          .AddPair("PostalCode", DemandLabel.APISender.PostCode)
          .AddPair("CountryCode", DemandLabel.APISender.ISOCountry)
          .AddPair("Phone", DemandLabel.APISender.Phone)
          .CloseBrace()

          .OpenBrace("PackageDimensions")
          .AddPair("Length", ToCD(Rec.Carrier.Depth, 0.5))
          .AddPair("Width", ToCD(Rec.Carrier.Width, 0.5))
          .AddPair("Height", ToCD(Rec.Carrier.Height, 0.5))
          .AddPair("Unit", "centimeters")
          .CloseBrace()
          .OpenBrace("Weight")
          ' Weight is in kilograms and is truncated to whole grams, so 1.2345 becomes 1234.
          .AddPair("Value", Int(Rec.Carrier.Weight * 1000))
          .AddPair("Unit", "g")
          .CloseBrace()

          ' Delivery options
          .OpenBrace("ShippingServiceOptions")
          ' The first matching pattern wins, so a code containing both SIGNED and TRACKED gets the
          ' signed, no-pickup option. The TRACKED branch also checks the carrier's own service
          ' name for "Signed" to choose the signature option.
          If Service.StartsWith("DPD_UK_MFN_") Then
            .AddPair("CarrierWillPickUp", "true")
            .AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
          ElseIf Service.Contains("SIGNED") Or Service.Contains("SP_DEL") Then
            .AddPair("CarrierWillPickUp", "false")
            .AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
          ElseIf Service.Contains("TRACKED") Then
            .AddPair("CarrierWillPickUp", "true")
            If Rec.Carrier.Service.Contains("Signed") Then
              .AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
            Else
              .AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
            End If
          ElseIf Service.Contains("HERMES") Then
            .AddPair("CarrierWillPickUp", "false")
            .AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
          ElseIf Service.Contains("FRS_P") Or Service.EndsWith("-uk-mfn") Then
            .AddPair("CarrierWillPickUp", "true")
            .AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
          Else
            .AddPair("CarrierWillPickUp", "false")
            .AddPair("DeliveryExperience", "NoTracking")
          End If
          .CloseBrace()
          .CloseBrace()

          ' End JSON object
          .CloseBrace()
          Request = .ToString(True)
        End With

        ' Get label data
        Response = AmazonAPIRequest(LabelPath, Request, 0)

        ' Reattempt if error creating shipment is that the service is unavailable
        ReAttempt = False
        ' Outcomes are found by searching the raw reply text, not by parsing it.
        If Response.Contains("ShipmentId") Then

          ' Shipment created successfully
          Rec.Carrier.Label = $"{Rec.MatchID}_001"

          ' Save label in appropriate folder
          Dim PDFData As String = JsonValue(Response, "Contents")
          Dim TrackId As String = JsonValue(Response, "TrackingId")
          ' The tracking number is kept only if the image was saved; otherwise the record gets a
          ' label error instead.
          If SaveLabel(PDFData, TrackId, Rec.Carrier.Label) Then
            Rec.Carrier.TrackNo = TrackId
          Else
            Rec.Carrier.LabelError = "Saving label image from Amazon Buy Shipping"
          End If

        ElseIf Response.Contains("order could not be found") Then

          ' Invalid order
          Rec.Carrier.LabelError = "The order could not be found"

        ElseIf Response.Contains("has already been purchased") Then

          ' Label has already been purchased
          Rec.Carrier.LabelError = "Label has already been purchased"

        ElseIf Response.Contains("InvalidInput") Then

          ' Error response
          Rec.Carrier.LabelError = JsonValue(Response, "message").Split(".").First

        Else

          ' Choose an alternate eligible service
          ReAttempt = GetEligibleService(Service, Request, Offer)
          If Not ReAttempt Then
            Rec.Carrier.LabelError = Offer
          End If
        End If
      Loop While ReAttempt
    Else

      ' Cannot get access token
      Rec.Carrier.LabelError = "Cannot get refresh token from Amazon"
    End If

    ' Runs after a success, a handled failure or a missing token alike.
    DemandLabel.Throttle.Pause(0.5)

    Exit Sub

ErrorHandler:
    WriteError("CreateAmazonLabel")
    ' The handler does not resume, so after storing the error and pausing, the sub ends.
    Rec.Carrier.LabelError = Err.Description
    DemandLabel.Throttle.Pause(0.5)

  End Sub

  ''' <summary>
  ''' Returns True with Offer set to the offer id of the service whose id matches ServiceId;
  ''' otherwise returns False with Offer set to a rejection reason, an error code and message, or a
  ''' fixed text. If a service list exists but ServiceId appears in neither list, Offer stays empty.
  ''' </summary>
  Private Function GetEligibleService(ServiceId As String, Json As String, ByRef Offer As String) As Boolean

    Dim Response As String
    Dim Obj As Object
    Dim Result As Boolean

    ' A non-empty Offer means a lookup has already been done for this label, so no second query is
    ' made.
    If Offer = "" Then

      ' Post request
      Response = AmazonAPIRequest("/mfn/v0/eligibleShippingServices", Json, 0)

      ' Extract rates
      Obj = FromJson(Response)("payload")
      DemandLabel.Throttle.Pause(0.5)

      ' Check for valid offer
      If Obj("ShippingServiceList") IsNot Nothing Then

        For Each ShippingService In Obj("ShippingServiceList")

          ' Check offer id corresponds to the service id
          If ShippingService("ShippingServiceId") = ServiceId Then

            ' Return valid offer id
            Offer = ShippingService("ShippingServiceOfferId")
            Result = True
            Exit For
          End If
        Next

      End If

      ' The rejected list is searched only when no eligible match was found.
      If Not Result AndAlso Obj("RejectedShippingServiceList") IsNot Nothing Then

        For Each ShippingService In Obj("RejectedShippingServiceList")

          ' Check offer id corresponds to the service id
          If ShippingService("ShippingServiceId") = ServiceId Then

            ' Display rejection reason
            Offer = ShippingService("RejectionReasonMessage")
            Result = False
            Exit For
          End If
        Next
      ElseIf Obj("ShippingServiceList") Is Nothing Then

        ' Display error log
        Offer = $"{JsonValue(Response, "code")} {JsonValue(Response, "message")}"
        Result = False
      End If
    Else

      ' No eligible offers
      Offer = "Error getting eligible service"
    End If

    Return Result

  End Function

  Private ReadOnly Property LabelPath As String
    Get
      ' While DebugView.ShiftCtrl is set, the first request goes to the eligible-services endpoint
      ' instead of creating a shipment.
      If DebugView.ShiftCtrl Then
        Return "/mfn/v0/eligibleShippingServices"
      End If
      Return "/mfn/v0/shipments"
    End Get
  End Property

  ''' <summary>
  ''' Returns False, the default, when decoding, decompression or image loading throws; the
  ''' exception is logged.
  ''' </summary>
  Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

    Try
      Using MS As New MemoryStream(Convert.FromBase64String(Data))
        Using GS As New GZipStream(MS, CompressionMode.Decompress)

          ' Save label with given name to selected location within label library
          Return SaveCarrierImage(Image.FromStream(GS), Name, TrackId)

        End Using
      End Using
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try

  End Function

End Module
