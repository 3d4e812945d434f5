''' <summary>
''' OneWorld labels: a client-credentials token is fetched once a batch, then one JSON shipment
''' per record is posted with every parcel in it. The label comes back as a base64 PDF.
''' </summary>
Friend Module OneWorldAPILabel

    Private Const EndPoint As String = "https://api.oneworldexpress.co.uk/v1/"

    Private Token As String

    Public Sub CreateOneWorldLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error GoTo ErrorHandler

        ' Token is empty when StartOneWorldLabels got no token, so no label request is made.
        If Token > "" Then

            Dim Addr As String() = Fmt.Carrierlines(Rec.Delivery.Address)

            Dim Json As New JSONBuilder
            Json.OpenBrace()

            Json.AddPair("service_code", CarrierAPI.ExportCode(Rec.Carrier))
            Json.AddPair("reference", Rec.SaleID.Initial)
            Json.AddPair("ship_date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
            Json.AddPair("currency", Rec.Invoice.Currency)
            Json.AddPair("value", Rec.Invoice.Total)
            Json.AddPair("shipping_cost", Rec.Invoice.Carriage)
            Json.AddPair("ioss_number", Rec.Invoice.IOSSNumber)
            Json.AddPair("eori_number", APICustoms.EORI)
            Json.AddPair("vat_number", APICustoms.IntlVAT(Rec.Delivery.ISO2))

            Json.OpenBrace("sender")
            Json.AddPair("company", APISender.Company)
            Json.AddPair("name", APISender.Name)
            Json.AddPair("address_line_1", APISender.Address1)
            Json.AddPair("address_line_2", APISender.Address2)
            Json.AddPair("address_line_3", APISender.Address3)
            Json.AddPair("city", APISender.City)
            Json.AddPair("county", APISender.County)
            Json.AddPair("postcode", APISender.PostCode)
            Json.AddPair("country_iso", APISender.ISOCountry)
            Json.AddPair("phone", APISender.Phone)
            Json.AddPair("email", APISender.Email)
            Json.CloseBrace()

            ' Entry 0 is the name line, sent from the Delivery fields instead.
            Json.OpenBrace("receiver")
            Json.AddPair("company", Rec.Delivery.Company)
            Json.AddPair("name", Rec.Delivery.Name)
            Json.AddPair("address_line_1", Addr(1))
            Json.AddPair("address_line_2", Addr(2))
            Json.AddPair("city", Addr(3))
            Json.AddPair("county", Addr(4))
            Json.AddPair("postcode", Addr(5))
            Json.AddPair("country_iso", Rec.Delivery.ISO2)
            Json.AddPair("phone", ShipPhone(Rec.Delivery, True))
            Json.AddPair("email", ShipEmail(Rec.Delivery.Email, True))
            Json.AddPair("instructions", ShipNote(Rec.BuyerNotes1))
            Json.CloseBrace()

            ' Every parcel repeats the same weight and dimensions.
            Json.OpenArray("parcels")
            For Parcel As Integer = 1 To Rec.Carrier.Parcels
                Json.OpenBrace()
                Json.AddPair("weight", Rec.ParcelWeight)
                Json.AddPair("length", Rec.Carrier.Depth.ToCM)
                Json.AddPair("width", Rec.Carrier.Width.ToCM)
                Json.AddPair("height", Rec.Carrier.Height.ToCM)
                Json.CloseBrace()
            Next
            Json.CloseArray()

            Json.OpenArray("items")
            Dim ItemWeight As Decimal = Rec.ItemWeight
            For Each Item As RecordMod.ItemStruct In Rec.Invoice.Items
                Json.OpenBrace()
                Json.AddPair("description", Item.Title.MaxLength(50, True))
                Json.AddPair("sku", Item.SKU)
                Json.AddPair("quantity", Item.Quantity)
                Json.AddPair("value", Item.Cost)
                Json.AddPair("weight", ItemWeight)
                Json.AddPair("hs_code", Item.HSCode)
                Json.AddPair("origin_country_iso", Item.Origin)
                Json.CloseBrace()
            Next
            Json.CloseArray()

            Json.CloseBrace()

            DemandLabel.DemandReq.Header = "Content-Type: application/json"
            DemandLabel.DemandReq.Header = $"Authorization: Bearer {Token}"

            Dim Res As String = DemandLabel.DemandReq.PostData($"{EndPoint}shipments", Json.ToString)

            If Res.Contains("tracking_number") Then
                Dim TrackNo As String = Res.JsonValue("tracking_number")
                ' Label is passed ByRef, so it ends as the last page name or as a failure message.
                If PostPackages.SaveLabels(Res.JsonValue("label"), Rec.MatchID, TrackNo, Rec.Carrier.Label) Then
                    Rec.Carrier.TrackNo = TrackNo
                End If
            ElseIf Res.Contains("message") Then
                Rec.Carrier.LabelError = Res.JsonValue("message")
            Else
                Rec.Carrier.LabelError = "Creating OneWorld Shipping Label"
            End If

        Else

            Rec.Carrier.LabelError = "Cannot get access token from OneWorld"

        End If

        Exit Sub

ErrorHandler:
        WriteError()
        Rec.Carrier.LabelError = Err.Description

    End Sub

    ''' <summary>
    ''' Exchanges the OneWorld_1 client ID and secret for a token. Anything but a token in the reply
    ''' clears Token, so label creation reports the missing token.
    ''' </summary>
    Public Sub StartOneWorldLabels()

        Token = ""
        If Not Ini.SectionExists("OneWorld_1") Then Exit Sub

        Dim Client As String = Ini.Str("OneWorld_1", "Client", "")
        Dim Secret As String = Ini.Enc("OneWorld_1", "Secret", "")

        Dim TokenStr As String = "{"
        TokenStr += JSONMod.JsonPair("grant_type", "client_credentials", True)
        TokenStr += JSONMod.JsonPair("client_id", Client, True)
        TokenStr += JSONMod.JsonPair("client_secret", Secret, False)
        TokenStr += "}"

        DemandLabel.DemandReq.Header = "Content-Type: application/json"

        Dim Res As String = DemandLabel.DemandReq.PostData($"{EndPoint}token", TokenStr)

        If Res.Contains("access_token") Then Token = Res.JsonValue("access_token")

    End Sub

End Module
