imports PDFLibNet
Module HuxloeAPILabel
  Private UserID As String
  Private TenantID As String
  Private APIKey As String
  Private Endpoint As String

#Region "Huxloe API Label"

  ''' <summary>
  ''' Create an Huxloe API shipping label
  ''' This carrier consolidates all orders for the same customer into one parcel
  ''' </summary>
  Public Sub CreateHuxloeLabel(ByRef Rec As RecordStruct)
    ' Errors are logged and kept as the label error, and the rest is skipped. Once the label file
    ' name is set, the tracking number is set only if saving succeeds.
    On Error GoTo ErrorHandler

    ' Lines(0) to Lines(4) are read. Here index 3 is the city and index 4 is the state, unlike DX.
    Dim AddressLines As String() = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)
    With Rec.Carrier
      Dim Service As String = ExportCode(Rec.Carrier)

#Region "JSON Create"

      Dim JSON As New JSONBuilder
      JSON.OpenBrace(Nothing)

      JSON.AddPair("userID", UserID)
      JSON.AddPair("reference1", Initial(Rec.SaleID))
      JSON.AddPair("despatchDate", GetDespatchDate(Rec.Carrier.SendDate))

      ' A signature is requested only when FormatCode is exactly "Yes".
      JSON.AddPair("signatureRequired", .FormatCode = "Yes")
      JSON.AddPair("specialInstructions", ShipNote(Rec.BuyerNotes1, ""))

      JSON.AddPair("serviceCode", Service)

      JSON.OpenBrace("recipientDetails")
      JSON.AddPair("businessName", Rec.Delivery.Company)

      JSON.AddPair("consigneeName", AddressLines(0))
      JSON.AddPair("address1", AddressLines(1))
      JSON.AddPair("address2", AddressLines(2))
      JSON.AddPair("address3", "")
      JSON.AddPair("city", AddressLines(3))
      JSON.AddPair("state", AddressLines(4))
      JSON.AddPair("postCode", Rec.Delivery.PostCode)
      JSON.AddPair("CountryCode", Rec.Delivery.ISO2)
      JSON.AddPair("Email", ShipEmail(Rec.Delivery.Email, True))
      JSON.AddPair("mobilePhoneNo", ShipPhone(Rec.Delivery, True))
      JSON.CloseBrace() 'recipientDetails

      ' Multiplies the per-parcel weight by 1000 and rounds it to a whole number when writing. For
      ' example, 1.25 becomes 1250.
      Dim Weight As Decimal = Rec.ParcelWeight * 1000 'Per label weight

      JSON.OpenArray("Parcels")

      For n As Integer = 1 To .Parcels
        JSON.OpenBrace(Nothing)
        ' Counts invoice lines, not units. Two lines with quantities 3 and 1 give 2.
        JSON.AddPair("quantityOfItems", Rec.Invoice.Items.Count)
        JSON.AddPair("weight", Math.Round(Weight, 0))
        JSON.AddPair("depth", ToCM(.Depth))
        JSON.AddPair("width", ToCM(.Width))
        ' Length takes the carrier's Height, while depth takes Depth.
        JSON.AddPair("length", ToCM(.Height))
        JSON.AddPair("contents", "Online retail sale")
        JSON.CloseBrace()
      Next

      JSON.CloseArray() 'Parcels
      JSON.CloseBrace()

#End Region

      DemandLabel.DemandReq.Header = "Content-Type:application/json"
      DemandLabel.DemandReq.Header = $"x-tenant-id:{TenantID}"
      DemandLabel.DemandReq.Header = $"x-api-key:{APIKey}"

      ' The last URL segment comes from the first word of the service name.
      Dim Result As String = DemandLabel.DemandReq.PostData(Endpoint & GetCarrierEndpoint(Rec.Carrier), JSON.ToString(True))
      ' "consigmentNumber" has to match the key the service returns, spelled exactly as written
      ' here.
      If Result.Contains("consigmentNumber") Then
        Dim Data As Dictionary(Of String, Object) = FromJson(Result)
        Dim Records As Object = Data.Item("records")
        ' The first label's consignment number becomes the tracking number for every saved page.
        Dim TrackId As Object = Records("labels")(0)("consigmentNumber")
        If SaveLabels(Records, Rec.MatchID, TrackId, .Label) Then .TrackNo = TrackId
      Else
        ' With no consignment number, the text inside the first [" and "] is taken as the error.
        Rec.Carrier.LabelError = Mid(Result, ":[""", """]")
      End If

      ' Pauses after every request, successful or not, to space out calls.
      Throttle.Delay(0.5D)

    End With

    Exit Sub
ErrorHandler:
    WriteError("CreateHuxloeLabel")
    Rec.Carrier.LabelError = Err.Description
  End Sub


  ''' <summary>
  ''' Get carrier end point
  ''' </summary>
  ''' <param name="Carrier">Carrier information</param>
  Public Function GetCarrierEndpoint(Carrier As CarrierStruct) As String
    ' Splits on whitespace and keeps the first word in lower case. For example, "Express 24"
    ' becomes "express".
    Return NoSpaces(Carrier.Service.Split()(0).ToLower)
  End Function

  ''' <summary>
  ''' Get Despatch Date
  ''' </summary>
  ''' <param name="SendDate">Current Send Date</param>
  Public Function GetDespatchDate(SendDate As Date) As String
    ' For a send date of today the current time is used. Other days keep the time held in
    ' SendDate.
    If SendDate.Date = Now.Date Then
      Return ToISO8601(Now, False)
    Else
      Return ToISO8601(SendDate, False)
    End If
  End Function

  ''' <summary>
  ''' Saves page 1 of a base64 PDF as the named label image. Any exception returns False.
  ''' </summary>
  Public Function GetLabel(Data As String, Trackid As String, Name As String) As Boolean
    Try
      'The following converts a Base64String into a PDF
      Using PdfStream As New System.IO.MemoryStream(System.Convert.FromBase64String(Data))
        Using Wrapper As New PDFWrapper
          LoadStream(Wrapper, PdfStream, 200)
          Return SaveCarrierImage(PDFImageMod.GetImage(Wrapper, 1, Nothing), Name, Trackid)
        End Using
      End Using
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try
  End Function

  ''' <summary>
  ''' Save labels for a PDF and extract from carrier
  ''' </summary>
  ''' <param name="Data">Records holding the labels, each a PDF in base64 string format</param>
  ''' <param name="Luid">Listing UniqueId to create file name</param>
  ''' <param name="TrackId">Tracking number to save in tracking file and create file name</param>
  ''' <param name="Label">Name of the label file to save</param>
  ''' <returns>True if successful otherwise false</returns>
  Private Function SaveLabels(Data As Dictionary(Of String, Object), Luid As String, TrackId As String, ByRef Label As String) As Boolean

    Dim page As Integer = 1

    ' Files are named Luid_001, Luid_002 and so on. The first failure replaces Label with an error
    ' text and stops, leaving earlier pages saved.
    For Each item As Object In Data.Item("labels")
      Label = $"{Luid}_{page:000}"
      If GetLabel(item("data"), TrackId, Label) Then
        page += 1
      Else
        Label = $"Label Error: Failed to save image {page} from PDF"
        Return False
      End If
    Next

    Return True
  End Function

  ''' <summary>
  ''' Start the carrier label generation interface
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  Public Sub StartHuxloeLabels()
    ' Leaves the credentials and endpoint unset when the section is missing.
    If Ini.SectionExists("HuxloeAPI_1") Then

      UserID = Ini.Str("HuxloeAPI_1", "Account", "")
      TenantID = Ini.Str("HuxloeAPI_1", "TenantID", "")
      APIKey = Ini.Str("HuxloeAPI_1", "APIKey", "")
      If Ini("HuxloeAPI_1", "Test", False) Then
        Endpoint = "https://label.svc.stg2.huxloe360.com/api/v1.0/order/"
      Else 'Live
        Endpoint = "https://label.svc.huxloe360.com/api/v1.0/order/"
      End If
    End If
  End Sub

#End Region

End Module
