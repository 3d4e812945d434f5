' Creates carrier labels through the Huxloe label service. StartHuxloeLabels must run first to
' read the account, tenant, key and endpoint from the Huxloe_1 ini section. CreateHuxloeLabel then
' builds a JSON order and posts it to the endpoint, choosing the path from the service name. It
' saves each returned PDF label as an image through SaveLabels and GetLabel, then reads the first
' consignment number as the tracking number.
Imports PDFLibNet

Module Huxloe
  ''' <summary>
  ''' These four values are filled only by StartHuxloeLabels, and stay unset if the Huxloe_1 section
  ''' is missing.
  ''' </summary>
  Private UserID As String
  Private TenantID As String
  Private APIKey As String
  Private Endpoint As String

  Sub CreateHuxloeLabel(ByRef Rec As RecordStruct)
    On Error GoTo L0

    ' prepare the data
    Dim DelName() As String = Fmt.CarrierLines(Rec.Delivery.Address)
    Dim ServiceCode As String = ExportCode(Rec.Carrier)

    ' Build JSON string
    Dim JSON As New JSONBuilder
    JSON.OpenBrace("")
    JSON.AddPair("userID", UserID)
    JSON.AddPair("reference1", Initial(Rec.SaleID))
    JSON.AddPair("despatchDate", GetDespatchDate(Rec.Carrier.SendDate))
    ' Signature is requested only when the carrier FormatCode is exactly "Yes".
    JSON.AddPair("signatureRequired", Rec.Carrier.FormatCode = "Yes")
    JSON.AddPair("specialInstructions", ShipNote(Rec.BuyerNotes1, ""))
    JSON.AddPair("serviceCode", ServiceCode)

    JSON.OpenBrace("recipientDetails")
    JSON.AddPair("businessName", Rec.Delivery.Company)
    JSON.AddPair("consigneeName", DelName(0))
    JSON.AddPair("address1", DelName(1))
    JSON.AddPair("address2", DelName(2))
    JSON.AddPair("address3", "")
    JSON.AddPair("city", DelName(3))
    JSON.AddPair("state", DelName(4))
    JSON.AddPair("postCode", Rec.Delivery.PostCode)
    JSON.AddPair("CountryCode", Rec.Delivery.ISO2)
    JSON.AddPair("Email", ShipEmail(Rec.Delivery.Email, True))
    JSON.AddPair("mobilePhoneNo", ShipPhone(Rec.Delivery, True))
    JSON.CloseBrace()

    ' ParcelWeight times 1000 is rounded to whole units. For example, 2.3456 gives 2345.6 and then
    ' 2346. Every parcel in the loop repeats this same total weight and the full invoice item
    ' count.
    Dim TotalWeight As Decimal = Rec.ParcelWeight * 1000
    JSON.OpenArray("Parcels")
    For I = 1 To Rec.Carrier.Parcels
      JSON.OpenBrace("")
      JSON.AddPair("quantityOfItems", Rec.Invoice.Items.Count)
      JSON.AddPair("weight", Math.Round(TotalWeight, 0))
      JSON.AddPair("depth", ToCM(Rec.Carrier.Depth))
      JSON.AddPair("width", ToCM(Rec.Carrier.Width))
      ' The carrier Height is sent as the parcel length.
      JSON.AddPair("length", ToCM(Rec.Carrier.Height))
      JSON.AddPair("contents", "Online retail sale")
      JSON.CloseBrace()
    Next
    JSON.CloseArray()

    JSON.CloseBrace()

    DemandReq.Header = "Content-Type:application/json"
    DemandReq.Header = $"x-tenant-id:{TenantID}"
    DemandReq.Header = $"x-api-key:{APIKey}"
    ' The URL is Endpoint followed by GetCarrierEndpoint, so a service "DPD Next Day" posts to the
    ' order path plus "dpd".
    Dim APIReply As String = DemandReq.PostData(Endpoint & GetCarrierEndpoint(Rec.Carrier), JSON.ToString)

    If APIReply.Contains("consigmentNumber") Then
      ' decode the reply
      Dim Reply = FromJson(APIReply)("records")
      If SaveLabels(Reply, Initial(Rec.Luid), Rec.Carrier.Label) Then
        Rec.Carrier.TrackNo = Reply("labels")(0)("consigmentNumber")
      End If
    Else
      ' Without a consignment number, the label error is taken from the reply with Mid between the
      ' markers :[" and "].
      Rec.Carrier.LabelError = Mid(APIReply, ":[""", """]")
    End If
    Throttle.Delay(0.5D)
    Exit Sub
L0:
    WriteError("CreateHuxloeLabel")
    ' After logging, execution resumes at the statement after the one that failed, so the
    ' remaining steps still run.
    Resume Next
  End Sub

  Function GetCarrierEndpoint(Carrier As CarrierStruct) As String
    ' Split() with no arguments splits on whitespace, so only the first word of the service name
    ' is used, lowercased.
    Return Carrier.Service.Split()(0).ToLower.Replace(" ", "")
  End Function

  Public Function GetDespatchDate(SendDate As Date) As String
    ' set the date as it currently is
    If SendDate.Date = Now.Date Then
      Return ToISO8601(Now)
    Else
      Return ToISO8601(SendDate)
    End If
  End Function

  Public Function GetLabel(Data As String, Name As String) As Boolean
    Try
      Using MemStream As New IO.MemoryStream(Convert.FromBase64String(Data))
        Using PDF As New PDFWrapper()
          ' The Base64 PDF is loaded with LoadStream using 200, and only page 1 is turned into the
          ' label image. Any exception is logged and the function returns False.
          LoadStream(PDF, MemStream, 200)
          Return SaveCarrierImage(PDFImageMod.GetImage(PDF, 1, Nothing), Name)
        End Using
      End Using
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try
  End Function

  Private Function SaveLabels(Data As Dictionary(Of String, Object), Luid As String, ByRef Label As String) As Boolean
    Dim I As Integer = 1
    For Each Rec In Data("labels")
      ' Labels are named Luid_001, Luid_002 and so on. On success, Label keeps the last saved
      ' name; on a failed image, it holds the error text instead.
      Label = $"{Luid}_{I:000}"
      If GetLabel(Rec("data"), Label) Then
        I += 1
      Else
        Label = $"Label Error: Failed to save image {I} from PDF"
        Return False
      End If
    Next
    Return True
  End Function

  Public Sub StartHuxloeLabels()
    If Ini.SectionExists("Huxloe_1") Then
      UserID = Ini.Str("Huxloe_1", "Account", "")
      TenantID = Ini.Str("Huxloe_1", "TenantID", "")
      APIKey = Ini.Str("Huxloe_1", "APIKey", "")
      If Ini("Huxloe_1", "Test", False) Then
        Endpoint = "https://label.svc.stg2.huxloe360.com/api/v1.0/order/"
      Else
        Endpoint = "https://label.svc.huxloe360.com/api/v1.0/order/"
      End If
    End If
  End Sub
End Module
