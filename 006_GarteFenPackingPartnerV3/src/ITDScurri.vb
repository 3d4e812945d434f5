' Creates Scurri consignments for ITD Global shipments and saves each label page as an image.
' StartITDScurri must run first to load the company slug, optional warehouse ID and API token into
' the module fields used in every URL and header. CreateITDScurri posts one consignment as JSON.
' On success, GetConsignment fetches the documents for the returned ID, then the consignment
' itself for its tracking number, and SaveLabels splits the base64 label PDF into one image per
' page. Failures at each step end up in the record's label error.
imports PDFLibNet
Module ITDScurri

  Private Token As String   'used for all interfaces
  Private Slug As String    'used for all interfaces
  Private WarehouseId As String 'used for all interfaces

#Region " ITD Global "

  ''' <summary>
  ''' Create an ITD GLobal Shipping label
  ''' </summary>
  Public Sub CreateITDScurri(ByRef Rec As RecordStruct)

    On Error GoTo ErrorHandler
    Dim AddressLine As String() = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)
    Dim Service As String = ExportCode(Rec.Carrier)
    ' The carrier is the part of the service code before the first |, so "X|Y" gives carrier X
    ' while the full code still goes out as service_id, and a code without | is used whole as the
    ' carrier.
    Dim Carrier As String = Service.Split("|"c).First

    Dim JSON As New JSONBuilder
    JSON.OpenBrace(Nothing)
    JSON.AddPair("order_number", Initial(Rec.SaleID))
    JSON.AddPair("create_date", ToISO1200(Rec.Carrier.SendDate))
    JSON.AddPair("carrier", Carrier)
    ' warehouse_id is left out entirely when no warehouse is configured.
    If WarehouseId > "" Then JSON.AddPair("warehouse_id", WarehouseId)
    JSON.AddPair("service_id", Service)
    JSON.AddPair("currency", Rec.Invoice.Currency)
    JSON.AddPair("delivery_instructions", ShipNote(Rec.BuyerNotes1, ""))
    JSON.OpenBrace("options")
    JSON.AddPair("package_type", "")
    JSON.CloseBrace()

    Dim Weight As Decimal = Rec.ParcelWeight
    Dim ItemWeight As Decimal = Rec.ItemWeight
    ' Customs data is sent only for destinations other than GB: item origin and HS codes, the
    ' export_customs block and the DDP invoice terms.
    Dim UseCustoms As Boolean = Rec.Delivery.ISO2 <> "GB"

    JSON.OpenArray("packages")
    ' Each parcel repeats the same dimensions and weight and the full item list from the invoice.
    For n As Integer = 1 To Rec.Carrier.Parcels

      JSON.OpenBrace(Nothing)
      JSON.AddPair("description", "Goods")
      JSON.AddPair("reference", Rec.SaleID)

      JSON.AddPair("width", ToCM(Rec.Carrier.Width))
      JSON.AddPair("height", ToCM(Rec.Carrier.Height))
      JSON.AddPair("length", ToCM(Rec.Carrier.Depth))
      JSON.AddPair("weight", Weight)

      JSON.OpenArray("items")
      For Each Item As ItemStruct In Rec.Invoice.Items
        JSON.OpenBrace(Nothing)
        JSON.AddPair("name", MaxLength(Item.Title, 255, False))
        JSON.AddPair("quantity", Item.Quantity)
        JSON.AddPair("sku", MaxLength(Item.SKU, 30, True))
        If UseCustoms Then
          JSON.AddPair("country_of_origin", Item.Origin)
          JSON.AddPair("harmonisation_code", Item.HSCode)
        End If
        JSON.AddPair("weight", ItemWeight)
        JSON.AddPair("value", Item.Total)
        JSON.CloseBrace() 'item
      Next
      JSON.CloseArray()

      JSON.CloseBrace() 'package
    Next

    JSON.CloseArray() 'Packages

    JSON.OpenBrace("recipient")
    JSON.AddPair("name", Rec.Delivery.Name)
    JSON.AddPair("first_name", Rec.Delivery.FirstName)
    JSON.AddPair("last_name", Rec.Delivery.LastName)
    JSON.AddPair("company_name", Rec.Delivery.Company)
    JSON.AddPair("email_address", ShipEmail(Rec.Delivery.Email, True))
    JSON.AddPair("contact_number", ShipPhone(Rec.Delivery, True))

    JSON.OpenBrace("address")
    JSON.AddPair("address1", AddressLine(1))
    JSON.AddPair("address2", AddressLine(2))
    JSON.AddPair("city", AddressLine(3))
    JSON.AddPair("state", AddressLine(4)) 'County
    JSON.AddPair("postcode", AddressLine(5))
    JSON.AddPair("country", Rec.Delivery.Country)
    JSON.CloseBrace()
    JSON.CloseBrace()

    If UseCustoms Then
      JSON.OpenBrace("export_customs")
      JSON.AddPair("reason_for_export", "Sale of Goods")
      JSON.AddPair("shipping_cost", Rec.Invoice.Carriage)
      JSON.AddPair("ioss_number", Rec.Invoice.IOSSNumber)
      JSON.CloseBrace()
    End If

#Region " Custom Attributes "

    JSON.OpenBrace("custom_attributes")

    ' The sender fields are filled from APISender, and the EORI comes from APICustoms.
    JSON.AddPair("override_sender_name", APISender.Name)
    JSON.AddPair("override_sender_eori", APICustoms.EORI)
    JSON.AddPair("override_sender_address1", APISender.Address1)
    JSON.AddPair("override_sender_address2", APISender.Address2)
    JSON.AddPair("override_sender_address3", APISender.Address3)
    JSON.AddPair("override_sender_city", APISender.City)
    JSON.AddPair("override_sender_state", APISender.County)
    JSON.AddPair("override_sender_postcode", APISender.PostCode)
    JSON.AddPair("override_sender_email", APISender.Email)
    JSON.AddPair("override_sender_phone", APISender.Phone)

    JSON.CloseBrace()

#End Region

    If UseCustoms Then
      JSON.OpenBrace("invoice")
      JSON.AddPair("incoterm", "DDP")
      JSON.CloseBrace()
    End If

    JSON.CloseBrace() 'Main

    DemandLabel.DemandReq.Header = "Content-Type:application/json"
    DemandLabel.DemandReq.Header = $"Authorization:Token {Token}"

    ' The consignment list endpoint takes an array, so the single object is wrapped in square
    ' brackets.
    Dim Result As String = DemandLabel.DemandReq.PostData($"https://api.scurri.co.uk/v1/company/{Slug}/consignments", $"[{JSON.ToString}]")

    ' A reply starting with an empty errors object counts as success, and its trimmed success
    ' value is the new consignment ID.
    If Result.StartsWith("{""errors"":{}") Then
      GetConsignment(Rec, Result.JsonValue("success").TrimJSON)
    ElseIf Result.StartsWith("Error") Then
      Rec.Carrier.LabelError = Result.JsonValue("detail").TrimJSON
    Else
      Rec.Carrier.LabelError = Result.JsonValue("0").TrimAll
    End If

    Exit Sub
ErrorHandler:
    WriteError("")
    ' Resume Next continues with the statement after the one that failed, so the failure is logged
    ' and the rest of the method still runs.
    Resume Next
  End Sub

  Private Sub GetConsignment(ByRef Rec As RecordStruct, Id As String)
    Dim Result As String = DemandLabel.DemandReq.GetData($"https://api.scurri.co.uk/v1/company/{Slug}/consignment/{Id}/documents")

    ' If the documents cannot be fetched, the consignment is read again so that its rejection
    ' reason becomes the label error.
    If Result.StartsWith("Error") Then
      Result = DemandLabel.DemandReq.GetData($"https://api.scurri.co.uk/v1/company/{Slug}/consignment/{Id}")
      Rec.Carrier.LabelError = Result.JsonValue("rejection_reason")
    Else
      Dim Label As String = Result.JsonValue("labels")

      ' The documents reply holds no tracking number, so a second request reads it from the
      ' consignment.
      Result = DemandLabel.DemandReq.GetData($"https://api.scurri.co.uk/v1/company/{Slug}/consignment/{Id}")
      Dim TrackId As String = Result.JsonValue("tracking_number")

      ' TrackNo is set only after every page is saved, and on failure the label field holds error
      ' text instead of a file name.
      If SaveLabels(Label, Rec.MatchID, TrackId, Rec.Carrier.Label) Then
        Rec.Carrier.TrackNo = TrackId
      End If

    End If
  End Sub

  Private Function SaveLabels(Data As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean 'For Scurri

    Try
      'The following converts a Base64String into a PDF
      Using PdfStream As New System.IO.MemoryStream(System.Convert.FromBase64String(Data))
        Using Wrapper As New PDFWrapper
          LoadStream(Wrapper, PdfStream, 200)
          ' Pages are numbered from 1, and page n is saved as the match ID with a three-digit
          ' suffix, so page 2 becomes ..._002.
          For n As Integer = 1 To Wrapper.PageCount
            Label = $"{Luid}_{n:000}"
            If Not SaveCarrierImage(PDFImageMod.GetImage(Wrapper, n, Nothing), Label, TrackId) Then
              Label = $"Failed to save image {n} from PDF"
              Return False
            End If
          Next
          Return True
        End Using
      End Using
    Catch ex As Exception
      WriteCatch(ex, "")
      ' Bad base64 or an unreadable PDF ends up here, and the message is kept in the label field
      ' for the caller.
      Label = $"Failed to read label PDF: {ex.Message}"
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Start the carrier label generation interface
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  Public Sub StartITDScurri()
    ' Without the ITDGlobal_1 section the slug, warehouse and token stay unset.
    If Ini.SectionExists("ITDGlobal_1") Then
      Slug = Ini.Str("ITDGlobal_1", "Slug", "")
      WarehouseId = Ini.Str("ITDGlobal_1", "WarehouseId", "")
      Token = Ini.Enc("ITDGlobal_1", "Token", "")
    End If
  End Sub

#End Region

End Module
