''' <summary>
''' ITD Global labels through ITD's own API: one JSON consignment per record, laid out as
''' ITDScurri lays it out, posted with the account token. The reply carries the tracking number and
''' the labels as a base64 PDF.
''' </summary>
Module ITDNative

    Private Const EndPoint As String = "https://api.itdglobal.com/v1/"

    Private Token As String
    Private WarehouseId As String

    Public Sub CreateITDLabel(ByRef Rec As RecordStruct)

        On Error GoTo ErrorHandler

        ' No request is made until StartITDLabels has found the ITDGlobal_1 section.
        If Token = "" Then
            Rec.Carrier.LabelError = "No ITD Global account has been set up"
            Exit Sub
        End If

        Dim AddressLine As String() = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)
        Dim Service As String = ExportCode(Rec.Carrier)
        ' The carrier is the part of the service code before "|", as in ITDScurri.
        Dim Carrier As String = Service.Split("|"c).First
        ' Customs details go only to destinations other than GB.
        Dim UseCustoms As Boolean = Rec.Delivery.ISO2 <> "GB"

        Dim JSON As New JSONBuilder
        JSON.OpenBrace(Nothing)
        JSON.AddPair("order_number", Initial(Rec.SaleID))
        JSON.AddPair("create_date", ToISO1200(Rec.Carrier.SendDate))
        JSON.AddPair("carrier", Carrier)
        If WarehouseId > "" Then JSON.AddPair("warehouse_id", WarehouseId)
        JSON.AddPair("service_id", Service)
        JSON.AddPair("currency", Rec.Invoice.Currency)
        JSON.AddPair("delivery_instructions", ShipNote(Rec.BuyerNotes1, ""))

        Dim ItemWeight As Decimal = Rec.ItemWeight

        JSON.OpenArray("packages")
        For n As Integer = 1 To Rec.Carrier.Parcels
            JSON.OpenBrace(Nothing)
            JSON.AddPair("description", "Goods")
            JSON.AddPair("reference", Rec.SaleID)
            JSON.AddPair("width", ToCM(Rec.Carrier.Width))
            JSON.AddPair("height", ToCM(Rec.Carrier.Height))
            JSON.AddPair("length", ToCM(Rec.Carrier.Depth))
            JSON.AddPair("weight", Rec.ParcelWeight)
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
                JSON.CloseBrace()
            Next
            JSON.CloseArray()
            JSON.CloseBrace()
        Next
        JSON.CloseArray()

        JSON.OpenBrace("sender")
        JSON.AddPair("name", APISender.Name)
        JSON.AddPair("company_name", APISender.Company)
        JSON.AddPair("email_address", APISender.Email)
        JSON.AddPair("contact_number", APISender.Phone)
        JSON.AddPair("eori", APICustoms.EORI)
        JSON.OpenBrace("address")
        JSON.AddPair("address1", APISender.Address1)
        JSON.AddPair("address2", APISender.Address2)
        JSON.AddPair("address3", APISender.Address3)
        JSON.AddPair("city", APISender.City)
        JSON.AddPair("state", APISender.County)
        JSON.AddPair("postcode", APISender.PostCode)
        JSON.AddPair("country", APISender.ISOCountry)
        JSON.CloseBrace()
        JSON.CloseBrace()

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
        JSON.AddPair("state", AddressLine(4))
        JSON.AddPair("postcode", AddressLine(5))
        JSON.AddPair("country", Rec.Delivery.ISO2)
        JSON.CloseBrace()
        JSON.CloseBrace()

        If UseCustoms Then
            JSON.OpenBrace("export_customs")
            JSON.AddPair("reason_for_export", "Sale of Goods")
            JSON.AddPair("shipping_cost", Rec.Invoice.Carriage)
            JSON.AddPair("ioss_number", Rec.Invoice.IOSSNumber)
            JSON.AddPair("incoterm", "DDP")
            JSON.CloseBrace()
        End If

        JSON.CloseBrace()

        DemandLabel.DemandReq.Header = "Content-Type: application/json"
        DemandLabel.DemandReq.Header = $"Authorization: Token {Token}"

        Dim Result As String = DemandLabel.DemandReq.PostData($"{EndPoint}consignments", JSON.ToString)

        If Result.StartsWith("Error") Then
            Rec.Carrier.LabelError = If(Result.JsonValue("detail"), "").TrimJSON
            If Rec.Carrier.LabelError = "" Then Rec.Carrier.LabelError = "Creating ITD Global Shipping Label"
        Else
            Dim TrackId As String = Result.JsonValue("tracking_number")
            ' The tracking number is kept only when every page was saved.
            If PostPackages.SaveLabels(Result.JsonValue("labels"), Rec.MatchID, TrackId, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackId
            End If
        End If

        Exit Sub
ErrorHandler:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Reads the ITDGlobal_1 token and warehouse; without that section no label is requested.
    ''' </summary>
    Public Sub StartITDLabels()
        Token = ""
        If Ini.SectionExists("ITDGlobal_1") Then
            WarehouseId = Ini.Str("ITDGlobal_1", "WarehouseId", "")
            Token = Ini.Enc("ITDGlobal_1", "Token", "")
        End If
    End Sub

End Module
