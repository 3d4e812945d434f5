''' <summary>
''' Creates shipping labels through the Spring Global JSON API. StartSpringLabels reads the API key
''' and test flag from the ini file. CreateSpringLabel then builds an OrderShipment request with
''' consignor, consignee, parcel, customs and per-item data, posts it to the live or test URL, and
''' saves the base64 PNG label. The tracking number is stored on the record only after the label
''' image is saved, and any failure reported in the reply is left in Rec.Carrier.LabelError.
''' </summary>
Module SpringGlobal
    Private APIKey As String
    Private Test As Boolean

    ''' <summary>
    ''' Both URLs are held as Object and passed straight to PostData, and the Test flag chooses
    ''' which one is used.
    ''' </summary>
    Private Endpoint As Object = "https://mtapi.net/"
    Private TestEndPoint As Object = "https://mtapi.net/?testMode=1"

    ''' <summary>
    ''' There is no error handler here, so an exception while building or posting the request goes
    ''' to the caller; only SaveLabel catches its own exceptions.
    ''' </summary>
    Friend Function CreateSpringLabel(ByRef Rec As RecordMod.RecordStruct) As Boolean

        'Create the Json request for Spring Global
        Dim JSON As New JSONBuilder
        JSON.OpenBrace()
        JSON.AddPair("Apikey", APIKey)
        JSON.AddPair("Command", "OrderShipment")
        JSON.OpenBrace("Shipment")
        JSON.AddPair("LabelFormat", "PNG")
        JSON.AddPair("ShipperReference", Initial(Rec.SaleID))
        JSON.AddPair("DisplayId", "")
        JSON.AddPair("InvoiceNumber", "")
        JSON.AddPair("Service", CarrierAPI.ExportCode(Rec.Carrier))
        ' The consignor block carries only names and customs numbers, no address lines.
        JSON.OpenBrace("ConsignorAddress")
        JSON.AddPair("Name", DemandLabel.APISender.Name)
        JSON.AddPair("Company", DemandLabel.APISender.Company)
        JSON.AddPair("Eori", DemandLabel.APICustoms.EORI)
        JSON.AddPair("Vat", DemandLabel.APICustoms.VATNo)
        JSON.CloseBrace()
        Dim Lines As String() = Fmt.CarrierLines(Rec.Delivery.Address)
        JSON.OpenBrace("ConsigneeAddress")
        JSON.AddPair("Name", Rec.Delivery.Name)
        JSON.AddPair("Company", Rec.Delivery.Company)
        JSON.AddPair("AddressLine1", Lines(1))
        JSON.AddPair("AddressLine2", Lines(2))
        JSON.AddPair("City", Lines(3))
        JSON.AddPair("State", Lines(4))
        JSON.AddPair("Zip", Lines(5))
        JSON.AddPair("Country", Rec.Delivery.ISO2)
        JSON.AddPair("Phone", ShipPhone(Rec.Delivery, True))
        JSON.AddPair("Email", ShipEmail(Rec.Delivery.Email, True))
        JSON.AddPair("Vat", False)
        JSON.CloseBrace()
        JSON.AddPair("Weight", Rec.Carrier.Weight)
        JSON.AddPair("WeightUnit", "kg")
        JSON.AddPair("Length", Rec.Carrier.Depth.ToCM)
        JSON.AddPair("Width", Rec.Carrier.Width.ToCM)

        JSON.AddPair("Height", Rec.Carrier.Height.ToCM)
        JSON.AddPair("DimUnit", "cm")
        JSON.AddPair("Value", Rec.Invoice.Total)
        JSON.AddPair("Currency", Rec.Invoice.Currency)
        ' The customs duty value comes from the carrier's FormatName rather than a fixed term.
        JSON.AddPair("CustomsDuty", Rec.Carrier.FormatName)
        JSON.AddPair("Description", "Goods")
        JSON.AddPair("DeclarationType", "SaleOfGoods")
        JSON.AddPair("DangerousGoods", "N")

        JSON.OpenArray("Products")
        ' Each product weight is its quantity times the record's single item weight; for example,
        ' a quantity of 3 at 0.25 gives 0.75.
        Dim ItemWeight As Decimal = Rec.ItemWeight
        For Each Item In Rec.Invoice.Items
            JSON.OpenBrace()
            JSON.AddPair("Description", Item.Title)
            JSON.AddPair("Sku", Item.SKU)
            JSON.AddPair("HsCode", Item.HSCode)
            JSON.AddPair("OriginCountry", Item.Origin)
            JSON.AddPair("ImgUrl", Item.Image)
            JSON.AddPair("Quantity", Item.Quantity)
            JSON.AddPair("Value", Item.Total)
            JSON.AddPair("Weight", Item.Quantity * ItemWeight)
            JSON.CloseBrace()
        Next
        JSON.CloseArray()

        JSON.CloseBrace()
        JSON.CloseBrace()

        'Request the label
        DemandLabel.DemandReq.Header = "Content-Type: application/json"
        DemandLabel.DemandReq.Header = "Accept: application/json"
        Dim Data As String = ""
        ' The same JSON body goes to the URL with testMode=1 when the ini Test flag was set.
        If Test Then
            Data = DemandLabel.DemandReq.PostData(TestEndPoint, JSON.ToString(True))
        Else
            Data = DemandLabel.DemandReq.PostData(Endpoint, JSON.ToString(True))
        End If
        ' A reply containing LabelImage anywhere is treated as success; anything else falls
        ' through to reading the Error value.
        If Data.Contains("LabelImage") Then
            Rec.Carrier.Label = $"{Rec.MatchID}_001"
            Dim TrackId As String = JsonValue(Data, "TrackingNumber")
            If SaveLabel(JsonValue(Data, "LabelImage"), TrackId, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackId
                Return True
            Else
                Rec.Carrier.LabelError = "Error saving label from Spring Global"
                Return False
            End If
        End If

        Rec.Carrier.LabelError = JsonValue(Data, "Error")
        Return False

    End Function
    ''' <summary>
    ''' TrackId is accepted but not used, so SaveCarrierImage always receives an empty tracking id.
    ''' If decoding or loading the image throws, the function logs the exception and returns False.
    ''' </summary>
    Private Function SaveLabel(ByVal Data As String, ByVal TrackId As String, ByVal Name As String) As Boolean
        Try
            Using MS = New IO.MemoryStream(Convert.FromBase64String(Data))
                Return SaveCarrierImage(Image.FromStream(MS), Name, "")
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' If the section is missing, APIKey and Test keep whatever values they held before.
    ''' </summary>
    Friend Sub StartSpringLabels()
        If Ini.SectionExists("SpringAPI_1") Then
            APIKey = Ini.Enc("SpringAPI_1", "APIKey", "")
            Test = Ini("SpringAPI_1", "Test", False)
        End If
    End Sub

End Module
