' Talks to the DX Courier API to create consignments, fetch their labels and cancel them.
' StartDXCourierLabels must run first: it reads the DXCourierAPI_1 settings, chooses the test or
' live endpoint and exchanges the credentials for a session token kept in AccessToken.
' CreateDXCourierLabel then posts the consignment as JSON, reads the tracking number from the
' reply and calls SaveLabel, which requests the label PDF for that number and saves its first page
' as an image. CancelLabel uses the same token and endpoint, and all calls share the
' DemandLabel.DemandReq request object.
imports PDFLibNet
Module DXCourierAPI
  Private AccessToken As String
  Private AccountCode As String
  Private EndPoint As String

#Region " DX Courier "

  ''' <summary>
  ''' Create a DX courier label
  ''' </summary>
  Public Sub CreateDXCourierLabel(ByRef Rec As RecordStruct)
    ' Any runtime error is logged and ends the label with a label error.
    On Error GoTo ErrorHandler

    ' A Nothing or empty token is not greater than the empty string, so no request is sent and the
    ' token error is set instead.
    If AccessToken > "" Then

      Dim JSON As New JSONBuilder

      JSON.OpenBrace(Nothing)
      JSON.AddPair("accountCode", AccountCode)
      JSON.AddPair("despatchDate", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))

      JSON.OpenBrace("deliveryAddress")

      With Rec.Delivery

        ' The returned lines are read at indexes 0 to 5 as recipient, three address lines, town
        ' and postcode, so fewer than six entries raise an index error that goes to the handler.
        Dim Lines As String() = PublicMod.Fmt.Carrierlines(.Address)

        JSON.AddPair("recipient", Lines(0))
        JSON.AddPair("address1", Lines(1))
        JSON.AddPair("address2", Lines(2))
        JSON.AddPair("address3", Lines(3))
        JSON.AddPair("town", Lines(4))
        JSON.AddPair("postcode", Lines(5))
        JSON.AddPair("countryCode", .ISO2)
        JSON.AddPair("email", ShipEmail(.Email, False))
        JSON.AddPair("mobile", ShipPhone(Rec.Delivery, False))

        JSON.AddPair("specialInstructions", ShipNote(Rec.BuyerNotes1, ""))

      End With

      JSON.CloseBrace()

      Dim Service As String = ExportCode(Rec.Carrier)

      JSON.AddPair("reference", Initial(Rec.SaleID))
      JSON.AddPair("serviceCode", Service)

      ' A single item entry covers the whole consignment: its quantity is the parcel count and its
      ' weight is the total carrier weight.
      JSON.OpenArray("items")

      JSON.OpenBrace(Nothing)
      JSON.AddPair("quantity", Rec.Carrier.NumParcels)

      '"BX – Box",
      '"BG – Bag",
      '"RL – Roll",
      '"DR – Drum",
      '"PC – Pieces",
      '"BN – Bundle",
      '"CT – Carton",
      '"DZ – Dozen",
      '"KT – Kit",
      '"LN – Length",
      '"PCH – Pouch"

      Select Case Rec.Carrier.FormatName

        Case "Box" : JSON.AddPair("packageTypeCode", "BX")
        Case "Length" : JSON.AddPair("packageTypeCode", "LN")
        Case "Pouch" : JSON.AddPair("packageTypeCode", "PCH")

        ' Any other format name is sent unchanged, so for example "Bag" goes out as "Bag" rather
        ' than as the BG code.
        Case Else : JSON.AddPair("packageTypeCode", Rec.Carrier.FormatName)
      End Select

      JSON.AddPair("weight", Rec.Carrier.Weight)

      JSON.CloseBrace()
      JSON.CloseArray()

      JSON.CloseBrace()

      ' The session token from StartDXCourierLabels authorises the request.
      DemandLabel.DemandReq.Header = String.Format("Token:{0}", AccessToken)
      DemandLabel.DemandReq.Header = "Content-Type:application/json"
      Dim Result As String = DemandLabel.DemandReq.PostData(String.Format("{0}Consignment/CreateConsignment", EndPoint), JSON.ToString(True))

      ' A failed post comes back as text starting with "Error", and its last line, trimmed,
      ' becomes the label error.
      If Result.StartsWith("Error") Then
        Rec.Carrier.LabelError = Result.SplitLines.Last.TrimAll
      Else
        If Result.Contains("trackingNumbers") Then
          ' The tracking number is taken as the text between the first [" and the following "] in
          ' the reply.
          Dim TrackId As String = Mid(Result, "[""", """]")
          ' Only one page is saved for DX, so the label name is always the match ID with the
          ' suffix 001.
          Rec.Carrier.Label = $"{Rec.MatchID}_001"
          ' The tracking number is stored only after the label image has been saved.
          If SaveLabel(TrackId, Rec.Carrier.Label) Then
            Rec.Carrier.TrackNo = TrackId
          Else
            Rec.Carrier.LabelError = "Saving label image from DX Courier"
          End If
        Else
          Rec.Carrier.LabelError = "Unknown error creating DX courier label"
        End If
      End If
    Else
      Rec.Carrier.LabelError = "Unable to get access token from DX"
    End If

    Exit Sub
ErrorHandler:
    ' The failure is logged before a general label error replaces any error set earlier.
    WriteError("")
    Rec.Carrier.LabelError = "Error creating DX courier label"
  End Sub

  ''' <summary>
  ''' Save DX label to file
  ''' </summary>
  Private Function SaveLabel(TrackId As String, Label As String) As Boolean
    ' The request asks for a 4x6 inch PDF for one tracking number.
    Dim PostData As String = "{"
    PostData &= JsonPair("trackingNumber", TrackId, True)
    PostData &= JsonPair("pdfPaperSize", "inch4x6", True)
    PostData &= JsonPair("pdfA4StartingLocation", 1, False)
    PostData &= "}"

    ' The reply is JSON whose data field holds the PDF as a base64 string.
    Dim Label64 = DemandLabel.DemandReq.PostData(String.Format("{0}Label/PDF", EndPoint), PostData)

    Try
      'The following converts a Base64String into a PDF
      Using PdfStream As New System.IO.MemoryStream(System.Convert.FromBase64String(JsonValue(Label64, "data")))
        Using Wrapper As New PDFWrapper
          LoadStream(Wrapper, PdfStream, 200)
          ' Only page 1 is converted and saved under the label name together with the tracking
          ' number.
          Return SaveCarrierImage(PDFImageMod.GetImage(Wrapper, 1, Nothing), Label, TrackId)
        End Using
      End Using
    Catch ex As Exception
      ' Bad base64 or an unreadable PDF is logged here, and the function then ends without a
      ' return value and so returns False, which the caller reports as a save error.
      WriteCatch(ex, "")
    End Try
  End Function

  ''' <summary>
  ''' Start the carrier label generation interface
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  Public Sub StartDXCourierLabels()

    ' Without this section no fields are set, AccessToken stays empty and CreateDXCourierLabel
    ' reports that it could not get a token.
    If Ini.SectionExists("DXCourierAPI_1") Then

      AccountCode = Ini.Str("DXCourierAPI_1", "Account", "")
      Dim UserName As String = Ini.Str("DXCourierAPI_1", "User", "")
      Dim Password As String = Ini.Enc("DXCourierAPI_1", "Pass", "")

      ' Both endpoints end in a slash, so request paths are appended to them directly.
      If Ini("DXCourierAPI_1", "Test", False) Then
        EndPoint = "https://uat-raven-api.dxdelivery.com/"
      Else 'Live
        EndPoint = "https://despatch-api.dxdelivery.com/"
      End If

      DemandLabel.DemandReq.Header = String.Format("accountCode:{0}", AccountCode)
      DemandLabel.DemandReq.Header = String.Format("username:{0}", UserName)
      DemandLabel.DemandReq.Header = String.Format("password:{0}", Password)

      ' The credentials travel as headers with an empty body, and the key field of the reply
      ' becomes the token that later calls send.
      Dim Json As String = DemandLabel.DemandReq.PostData(String.Format("{0}Session/CreateToken", EndPoint), "")
      AccessToken = JsonValue(Json, "key")

    End If
  End Sub

  ''' <summary>
  ''' Cancel a label for DX Courier
  ''' </summary>
  ''' <param name="Rec">Sold listing record to cancel</param>
  ''' <returns>true if successful otherwise false</returns>
  Friend Function CancelLabel(Rec As RecordStruct) As Boolean
    DemandLabel.DemandReq.Header = String.Format("Token:{0}", AccessToken)
    DemandLabel.DemandReq.Header = "Content-Type:application/json"

    Dim JSON As String = "{"
    JSON &= JsonPair("trackingNumber", Rec.Carrier.TrackId, True)
    JSON &= "}"

    Try
      ' An error reply returns False. Otherwise the tracking number and label are cleared and True
      ' is returned.
      Dim Result As String = DemandLabel.DemandReq.PostData(String.Format("{0}Consignment/CancelItem", EndPoint), JSON)
      If Result.StartsWith("Error") Then Return False
      Rec.Carrier.TrackNo = ""
      DemandLabel.ClearCarrierLabel(Rec)
      Return True
    Catch ex As Exception
      ' Exceptions are logged, and the cancel is reported as failed.
      WriteCatch(ex, "")
      Return False
    End Try
  End Function

#End Region

End Module
