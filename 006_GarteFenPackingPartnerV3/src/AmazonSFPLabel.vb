' Creates an Amazon shipping label for one record. After getting a seller token it builds a JSON
' shipment request from the record, its carrier settings and the APISender address, and posts it.
' On success it decodes the returned label image and stores the tracking number. On failure it
' writes Rec.Carrier.LabelError, using LabelError to ask the eligible-services endpoint why the
' chosen service was refused. Holding ShiftCtrl sends the request to the eligibility endpoint
' instead, and that reply is shown in a viewer.
Imports System.IO

Module AmazonSFPLabel
  Public Sub CreateAmazonSFPLabel(ByRef Rec As RecordStruct)
    ' Any error is logged and kept as the label error, and the remaining steps are skipped except
    ' the closing pause.
    On Error GoTo L0

    ' get the tokens
    If AmazonGetSellerToken(Rec.SellerID, "A1F83G8C2ARO7P") Then
      Throttle.Reset()

      Dim JsonData As New JSONBuilder
      Dim NewCode As String = ExportCode(Rec.Carrier)

      JsonData.OpenBrace("")
      JsonData.AddPair("ShippingServiceId", NewCode)
      JsonData.AddPair("HazmatType", Rec.Carrier.FormatName)

      JsonData.OpenBrace("ShipmentRequestDetails")
      JsonData.AddPair("AmazonOrderId", Initial(Rec.SaleID))
      JsonData.AddPair("SellerOrderId", Initial(Rec.SaleID))
      JsonData.AddPair("ShipDate", ToISO1200(Rec.Carrier.SendDate))

      JsonData.OpenArray("ItemList")
      ' APIData is split on commas into entries, and each entry on whitespace into sale ID, order
      ' item ID and quantity. Only entries whose first part equals this record's SaleID are sent.
      ' For example, "123 A1 2,456 B7 1" with SaleID 123 sends one item, A1 with quantity 2.
      For Each Item In Initial(Rec.APIData).Split(CChar(","))
        Dim Parts() As String = Item.Split()
        If Parts(0) = Initial(Rec.SaleID) Then
          JsonData.OpenBrace("")
          JsonData.AddPair("OrderItemId", Parts(1))
          JsonData.AddPair("Quantity", ToDec(Parts(2), 3))
          JsonData.CloseBrace()
        End If
      Next
      JsonData.CloseArray()

      JsonData.OpenBrace("ShipFromAddress")
      JsonData.AddPair("Name", APISender.Name)
      JsonData.AddPair("AddressLine1", APISender.Address1)
      JsonData.AddPair("AddressLine2", APISender.Address2)
      JsonData.AddPair("AddressLine3", APISender.Address3)
      JsonData.AddPair("Email", APISender.Email)
      JsonData.AddPair("City", APISender.City)
      JsonData.AddPair("StateOrProvinceCode", APISender.County)
      JsonData.AddPair("PostalCode", APISender.PostCode)
      JsonData.AddPair("CountryCode", APISender.ISOCountry)
      JsonData.AddPair("Phone", APISender.Phone)
      JsonData.CloseBrace()

      With Rec.Carrier
        JsonData.OpenBrace("PackageDimensions")
        ' The carrier's Depth is sent as the package Length, and each dimension passes through
        ' ToCD with 0.5.
        JsonData.AddPair("Length", ToCD(.Depth, 0.5D))
        JsonData.AddPair("Width", ToCD(.Width, 0.5D))
        JsonData.AddPair("Height", ToCD(.Height, 0.5D))
        JsonData.AddPair("Unit", "centimeters")
        JsonData.CloseBrace()

        JsonData.OpenBrace("Weight")
        ' Weight is multiplied by 1000 and truncated by Int, so 1.2345 gives 1234.5 and then 1234.
        JsonData.AddPair("Value", Int(.Weight * 1000))
        JsonData.AddPair("Unit", "g")
        JsonData.CloseBrace()

        JsonData.OpenBrace("ShippingServiceOptions")
        ' The first matching branch wins, so a DPD code that also contains SIGNED still gets
        ' carrier pickup. A code matching none of the tests is sent as NoTracking with no pickup.
        If NewCode.StartsWith("DPD_UK_MFN_") Then
          JsonData.AddPair("CarrierWillPickUp", "true")
          JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
        ElseIf NewCode.Contains("SIGNED") Or NewCode.Contains("SP_DEL") Then
          JsonData.AddPair("CarrierWillPickUp", "false")
          JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
        ElseIf NewCode.Contains("TRACKED") Then
          ' Tracked services
          JsonData.AddPair("CarrierWillPickUp", "true")
          ' This branch tests the carrier's Service text, not the export code, to choose between
          ' signed and unsigned confirmation.
          If Rec.Carrier.Service.Contains("Signed") Then
            JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
          Else
            JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
          End If
        ElseIf NewCode.Contains("HERMES") Then
          ' Hermes
          JsonData.AddPair("CarrierWillPickUp", "false")
          JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
        ElseIf NewCode.Contains("FRS_P") Or NewCode.EndsWith("-uk-mfn") Then
          JsonData.AddPair("CarrierWillPickUp", "true")
          JsonData.AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
        Else
          JsonData.AddPair("CarrierWillPickUp", "false")
          JsonData.AddPair("DeliveryExperience", "NoTracking")
        End If
        JsonData.CloseBrace()
      End With

      JsonData.CloseBrace()
      JsonData.CloseBrace()

      Dim Result As String = AmazonAPIRequest(LabelPath, JsonData.ToString, False)

      ' A reply from the eligibility endpoint has no ShipmentId but does contain
      ' ShippingServiceList, so it falls to the viewer branch.
      If Result.Contains("ShipmentId") Then
        ' success
        Rec.Carrier.Label = $"{Initial(Rec.Luid)}_001"
        If SaveLabel(JsonValue(Result, "Contents"), Rec.Carrier.Label) Then
          ' The tracking number is set only after the image is saved; a save failure leaves
          ' TrackNo unchanged.
          Rec.Carrier.TrackNo = JsonValue(Result, "TrackingId")
        Else
          Rec.Carrier.LabelError = "Saving label image from Amazon Shipping"
        End If
      ElseIf Result.Contains("ShippingServiceList") Then
        ' should only display in DEBUG mode
        ShowMarkupViewer(Result, "Amazon Eligible Shipping Services")
      Else
        Rec.Carrier.LabelError = LabelError(NewCode, Result, JsonData.ToString)
      End If
    Else
      Rec.Carrier.LabelError = "Cannot get refresh token from Amazon"
    End If

    Throttle.Pause(1D)
    Exit Sub

L0:
    WriteError("CreateAmazonLabel")
    ' The error text becomes the label error, and the one-second pause still runs before leaving.
    Rec.Carrier.LabelError = Err.Description
    Throttle.Pause(1D)
  End Sub

  Private Function LabelError(Svc As String, Result As String, Json As String) As String
    ' get a simple error
    Dim SvcList As String = AmazonAPIRequest("/mfn/v0/eligibleShippingServices", Json, False)
    If SvcList.Contains("RejectedShippingServiceList") Then
      For Each Srv In FromJson(SvcList)("payload")("RejectedShippingServiceList")
        If Srv("ShippingServiceId") = Svc Then
          Return CStr(Srv("RejectionReasonMessage"))
        End If
      Next
    End If

    ' else return what we can
    Return $"{JsonValue(SvcList, "code")} {JsonValue(SvcList, "message")}"
  End Function

  Private ReadOnly Property LabelPath As String
    Get
      ' Holding ShiftCtrl turns a label request into an eligibility query.
      If ShiftCtrl Then Return "/mfn/v0/eligibleShippingServices"
      Return "/mfn/v0/shipments"
    End Get
  End Property

  Private Function SaveLabel(Data As String, Name As String) As Boolean
    Try
      ' Contents is Base64 text holding GZip-compressed image data. It is decoded, decompressed
      ' and passed to SaveCarrierImage. Any exception is logged, and the function then returns
      ' False.
      Using MemStream As New MemoryStream(Convert.FromBase64String(Data))
        Using Zipped As New Compression.GZipStream(MemStream, Compression.CompressionMode.Decompress)
          Return SaveCarrierImage(Image.FromStream(Zipped), Name)
        End Using
      End Using

    Catch ex As Exception
      WriteCatch(ex, "")
    End Try
  End Function

  Public Sub StartAmazonSFPLabels()
    ' Starting a batch only clears the Amazon access token.
    AmazonClearAccessToken()
  End Sub
End Module
