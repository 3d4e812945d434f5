' Creates shipping labels through the ProCarrier JSON API. StartProCarrierLabels reads the API key
' and test flag from the ini file and chooses the endpoint, which CreateProCarrierLabel needs
' before it runs. CreateProCarrierLabel builds one request holding the key, the command, the
' sender and consignee addresses, parcel size, value and a product list. It posts the request and
' saves the base64 PNG label it gets back, reporting through Rec.Carrier's Label and LabelError
' fields and a True or False result.
Imports System.Drawing

Module ProCarrierAPILabel
    Private EndPoint As String
    Private APIKey As String

    ''' <summary>
    ''' With no As clause the function returns an Object that holds the Boolean. On Error Resume
    ''' Next skips any failing statement and carries on with the next one, so the request is still
    ''' posted and the reply still checked even if some value could not be read.
    ''' </summary>
    Friend Function CreateProCarrierLabel(ByRef Rec As RecordMod.RecordStruct)
        On Error Resume Next

        Dim Lines As String() = Fmt.CarrierLines(Rec.Delivery.Address)
        Dim JSON As New JSONBuilder
        ' The unnamed outer brace is the request body, and the Shipment object is nested inside
        ' it.
        JSON.OpenBrace()
        JSON.AddPair("Apikey", APIKey)
        JSON.AddPair("Command", "OrderShipment")

        JSON.OpenBrace("Shipment")
        JSON.AddPair("LabelOption", "System")
        JSON.AddPair("LabelFormat", "PNG")

        JSON.AddPair("ShipperReference", Rec.SaleID)
        JSON.AddPair("DisplayId", Nothing)
        JSON.AddPair("InvoiceNumber", Nothing)
        JSON.AddPair("Service", CarrierAPI.ExportCode(Rec.Carrier))
        JSON.OpenBrace("SenderAddress")
        JSON.AddPair("Name", DemandLabel.APISender.Name)
        JSON.AddPair("Company", DemandLabel.APISender.Company)
        JSON.AddPair("AddressLine1", DemandLabel.APISender.Address1)
        JSON.AddPair("AddressLine2", DemandLabel.APISender.Address2)
        JSON.AddPair("AddressLine3", DemandLabel.APISender.Address3)
        JSON.AddPair("City", DemandLabel.APISender.City)
        JSON.AddPair("State", DemandLabel.APISender.County)
        JSON.AddPair("Zip", DemandLabel.APISender.PostCode)
        JSON.AddPair("Country", DemandLabel.APISender.ISOCountry)
        JSON.AddPair("Phone", DemandLabel.APISender.Phone)
        JSON.AddPair("Email", DemandLabel.APISender.Email)
        JSON.AddPair("Vat", DemandLabel.APICustoms.VATNo)
        JSON.AddPair("Eori", DemandLabel.APICustoms.EORI)
        JSON.CloseBrace()
        JSON.OpenBrace("ConsigneeAddress")
        JSON.AddPair("Name", Rec.Delivery.Name)
        JSON.AddPair("Company", Rec.Delivery.Company)
        JSON.AddPair("AddressLine1", Lines(1))
        JSON.AddPair("AddressLine2", Lines(2))
        JSON.AddPair("City", Lines(3))
        JSON.AddPair("State", Lines(4))
        JSON.AddPair("Zip", Lines(5))
        JSON.AddPair("Country", Rec.Delivery.ISO2)
        JSON.AddPair("Phone", Rec.Delivery.Phone)
        JSON.AddPair("Email", Rec.Delivery.Email)
        JSON.AddPair("Vat", DemandLabel.APICustoms.VATNo)
        JSON.CloseBrace()
        JSON.AddPair("Weight", Rec.Carrier.Weight)
        JSON.AddPair("WeightUnit", "kg")
        JSON.AddPair("Length", Rec.Carrier.Depth.ToCM)
        JSON.AddPair("Width", Rec.Carrier.Width.ToCM)
        JSON.AddPair("Height", Rec.Carrier.Height.ToCM)
        JSON.AddPair("DimUnit", "cm")
        JSON.AddPair("Value", Rec.Invoice.Total)
        JSON.AddPair("Currency", Rec.Invoice.Currency)
        JSON.AddPair("CustomsDuty", "DDU")
        JSON.AddPair("Description", "goods")
        JSON.AddPair("DeclarationType", "SaleOfGoods")
        JSON.OpenArray("Products")
        ' One product entry is written per invoice item, with its quantity and line total as given
        ' on the invoice.
        For Each Item In Rec.Invoice.Items
            JSON.OpenBrace()
            JSON.AddPair("Description", Item.Title)
            JSON.AddPair("Sku", Item.SKU)
            JSON.AddPair("HsCode", Item.HSCode)
            JSON.AddPair("OriginCountry", Item.Origin)
            JSON.AddPair("PurchaseUrl", "")
            JSON.AddPair("Quantity", Item.Quantity)
            JSON.AddPair("Value", Item.Total)
            JSON.CloseBrace()
        Next
        ' Closes Products, then Shipment, then the outer object.
        JSON.CloseArray()
        JSON.CloseBrace()
        JSON.CloseBrace()

        'Send the label
        DemandLabel.DemandReq.Header = "Content-Type: text/json"
        Dim RequestResult As String = DemandLabel.DemandReq.PostData(EndPoint, JSON.ToString(True))

        ' Any reply containing the text ErrorLevel counts as a failure; the Error value becomes
        ' the label error and no label is saved.
        If RequestResult.Contains("ErrorLevel") Then
            Rec.Carrier.LabelError = JsonValue(RequestResult, "Error")
            Return False
        End If
        ' The saved label is named by the match id with the suffix _001, for example 1234_001.
        Rec.Carrier.Label = $"{Rec.MatchID}_001"
        Dim Tracker As String = ""
        If SaveLabel(JsonValue(RequestResult, "label"), Tracker, Rec.Carrier.Label) Then
            Return True
        Else
            Rec.Carrier.LabelError = "Error saving label image from ProCarrier"
            Return False
        End If
    End Function

    Friend Sub StartProCarrierLabels()
        If Ini.SectionExists("ProCarrierAPI_1") Then
            APIKey = Ini.Enc("ProCarrierAPI_1", "APIKey", "")
            ' Test mode uses the same host with testMode=1 added to the query string.
            If Ini("ProCarrierAPI_1", "Test", False) Then
                EndPoint = "https://dgapi.app/API/?testMode=1"
            Else
                EndPoint = "https://dgapi.app/API/"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decodes the base64 label, loads it as an image and passes it to SaveCarrierImage. On any
    ''' exception it logs and returns False, the default value of a Function that ends without
    ''' Return.
    ''' </summary>
    Private Function SaveLabel(ByVal Data As String, ByVal TrackId As String, ByVal Name As String) As Boolean
        Try
            Using MS = New IO.MemoryStream(Convert.FromBase64String(Data))
                Return SaveCarrierImage(Image.FromStream(MS), Name, TrackId)
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Function

End Module
