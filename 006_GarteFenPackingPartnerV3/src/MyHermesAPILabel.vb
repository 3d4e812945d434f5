' Books a parcel with the myHermes API and stores its thermal label as an image.
' StartMyHermesLabels must run first so the bearer token is set. CreateMyHermesLabel then posts a
' JSON parcel built from the record and reads the barcode from the reply. It requests the label
' for that barcode, and SaveLabel decodes the base64 PDF and saves page 1 as the carrier image.
' Every failure writes a message to Rec.Carrier.LabelError and returns False.
Imports PDFLibNet

Module MyHermesAPILabel
  Private Bearer As String                                                    'Bearer token
  Private EndParcel As String = "https://api.myhermes.co.uk/api/parcels?"
  Private EndLabel As String = "https://api.myhermes.co.uk/api/labels/{bc}/?format=THERMAL"

  ''' <summary>
  ''' Returns True only when the label image was saved, and then Rec holds the label name and the
  ''' barcode as the tracking number.
  ''' </summary>
  Friend Function CreateMyHermesLabel(ByRef Rec As RecordStruct) As Boolean
    On Error GoTo LabelFail
    Dim L() As String = Fmt.Carrierlines(Rec.Delivery.Address)
    Dim Post As New JSONBuilder

    Post.OpenArray("parcels")
    Post.OpenBrace("")
    ' The clientUID is the current time as a file-time number, so it differs on each call.
    Post.AddPair("clientUID", DateAndTime.Now.ToFileTime)

    Post.OpenBrace("parcelDetails")
    Post.AddPair("weightKg", Rec.Carrier.Weight)
    Post.AddPair("itemDescription", "ANY")
    Post.AddPair("deliveryReference", Initial(Rec.SaleID))
    Post.AddPair("estimatedParcelValuePounds", Rec.Invoice.Total)
    ' Compensation, signature and next-day values come from the carrier's FormatClass, FormatCode
    ' and FormatName fields.
    Post.AddPair("compensationRequiredPounds", Rec.Carrier.FormatClass)
    Post.AddPair("type", Rec.Carrier.Service.ToUpper)
    Post.CloseBrace()

    Post.OpenBrace("deliveryDetails")
    Post.AddPair("signatureRequired", Rec.Carrier.FormatCode.ToBool("yes"))
    ' Mid keeps at most the first 32 characters, and a shorter note passes whole.
    Post.AddPair("deliveryInstructions", Mid(ShipNote(Rec.BuyerNotes1), 1, 32))
    Post.AddPair("nextDay", Rec.Carrier.FormatName.ToBool("yes"))
    Post.AddPair("firstName", Rec.Delivery.FirstName)
    Post.AddPair("lastName", Rec.Delivery.LastName)
    Post.AddPair("email", Rec.Delivery.Email)
    Post.AddPair("telephone", ShipPhone(Rec.Delivery))

    Post.OpenBrace("deliveryAddress")
    ' Address lines are read from index 1 to 5. If Carrierlines returns fewer elements, the index
    ' error jumps to LabelFail.
    Post.AddPair("line1", L(1))
    Post.AddPair("line2", L(2))
    Post.AddPair("line3", L(3))
    Post.AddPair("line4", L(4))
    Post.AddPair("postcode", L(5))
    Post.CloseBrace()
    Post.CloseBrace()

    Post.CloseBrace()
    Post.CloseArray()

    DemandLabel.DemandReq.Header = $"Authorization: Bearer {Bearer}"
    DemandLabel.DemandReq.Header = "Content-Type: application/vnd.myhermes.parcels-v1+json"
    DemandLabel.DemandReq.Header = "Accept: application/vnd.myhermes.parcelsummaries-v1+json"

    Dim Data As String = DemandLabel.DemandReq.PostData(EndParcel, Post.ToString)

    ' The booking counts as failed when the reply has no barcode.
    If JsonValue(Data, "barcode") = "" Then                                     'Failed to generate a barcode. Field error contains the error
      Rec.Carrier.LabelError = JsonValue(Data, "error")
      Return False
    End If

    Dim BC As String = JsonValue(Data, "barcode")

    ' The label request asks for a base64 PDF instead of the parcel summary.
    DemandLabel.DemandReq.Header = "Accept: application/pdf;base64=true"
    DemandLabel.DemandReq.Header = "Accept-encoding: gzip, deflate, br"

    Data = DemandLabel.DemandReq.GetData(EndLabel.Replace("{bc}", BC))

    If Data.StartsWith("Error:") Then
      Rec.Carrier.LabelError = JsonValue(Data, "error_description")
      Return False
    Else
      ' For example, if Initial(Rec.Luid) gives "X", the label is named "X_001".
      Rec.Carrier.Label = $"{Initial(Rec.Luid)}_001"

      If SaveLabel(Data, Rec.Carrier.Label) Then
        Rec.Carrier.TrackNo = BC
        Return True
      Else
        Rec.Carrier.LabelError = "Error saving label from Hermes"
        Return False
      End If
    End If
' Any runtime error above lands here and its description becomes the label error.
LabelFail:
    Rec.Carrier.LabelError = Err.Description
    Return False
  End Function

  Friend Sub StartMyHermesLabels()
    If Ini.SectionExists("MyHermesAPI_1") Then
      ' When the MyHermesAPI_1 section is absent, Bearer keeps its previous value.
      Bearer = Ini.Enc("MyHermesAPI_1", "Token")
    End If
  End Sub

  ''' <summary>
  ''' Decodes the base64 text, loads it as a PDF and saves page 1 with the API sender's orientation.
  ''' On an exception it logs the error and returns the default False.
  ''' </summary>
  Private Function SaveLabel(ByVal Data As String, ByVal Name As String) As Boolean
    Try
      Using MS As New System.IO.MemoryStream(Convert.FromBase64String(Data))
        Using PDF As New PDFWrapper
          LoadStream(PDF, MS)
          Return SaveCarrierImage(PDFImageMod.GetImage(PDF, 1), Name, DemandLabel.APISender.Orient)
        End Using
      End Using
    Catch Ex As Exception
      WriteCatch(Ex)
    End Try
  End Function

End Module
