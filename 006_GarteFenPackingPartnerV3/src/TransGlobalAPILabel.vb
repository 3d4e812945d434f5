' Books a shipment with the TransGlobal API and saves the returned PDF label as an image.
' StartTransGlobalLabels loads the API key, the password and the endpoint from the ini file.
' CreateTransGlobalLabel builds one JSON body holding the credentials, the consignment and its
' packages, both addresses and the booking details, then posts it. On a SUCCESS reply, matching
' entries of the Labels array go through SaveLabel; otherwise the reply's Message becomes
' LabelError. No error handler is set here, so exceptions pass to the caller.
Imports System.IO
Imports PDFLibNet

Module TransGlobalAPILabel

    ''' <summary>
    ''' Staging or live booking URL, chosen by the Test flag in StartTransGlobalLabels.
    ''' </summary>
    Private EndPoint As String

    ''' <summary>
    ''' These credentials travel inside the request body, not as headers.
    ''' </summary>
    Private APIKey As String
    Private Password As String

    Public Sub CreateTransGlobalLabel(ByRef Rec As RecordMod.RecordStruct)

        Dim Json As New JSONBuilder

        Json.OpenBrace()

        Json.OpenBrace("Credentials")
        Json.AddPair("APIKey", APIKey)
        Json.AddPair("Password", Password)
        Json.CloseBrace()

        ' Shipment wraps Consignment, CollectionAddress and DeliveryAddress, and the brace opened
        ' here is closed only after the delivery address.
        Json.OpenBrace("Shipment")

        Json.OpenBrace("Consignment")
        Json.AddPair("ItemType", "Parcel")
        Json.AddPair("ConsignmentSummary", "Sale Goods")
        Json.AddPair("ConsignmentValue", Rec.Invoice.Total)
        Json.OpenBrace("ConsignmentCurrency")
        Json.AddPair("CurrencyCode", Rec.Invoice.Currency)
        Json.CloseBrace()

        ' Despite its name, this holds the per-parcel weight, which is repeated for every package.
        Dim QtyParcel As Decimal = Rec.ParcelWeight

        Json.OpenArray("Packages")

        ' One package object is written per parcel, with dimensions converted by ToCM; NumParcels
        ' of 0 gives an empty array.
        For Parcel As Integer = 1 To Rec.Carrier.NumParcels

            Json.OpenBrace()
            Json.AddPair("Weight", QtyParcel)         ' Note that because it includes the Weight value, it must not be enclosed in quotes even though it is actually a number. 
            Json.AddPair("Length", Rec.Carrier.Depth.ToCM)    ' Note that because it includes the Length value, it must not be enclosed in quotes even though it is actually a number. 
            Json.AddPair("Width", Rec.Carrier.Width.ToCM)      ' Note that because it includes the Width value, it must not be enclosed in quotes even though it is actually a number. 
            Json.AddPair("Height", Rec.Carrier.Height.ToCM)    ' Note that because it includes the Height value, it must not be enclosed in quotes even though it is actually a number. 

            ' Commodity details are added only for CN22 shipments, and then they are repeated
            ' inside every package.
            If Rec.IsCN22 Then

                Dim ItemWeight As Decimal = Rec.ItemWeight

                Json.OpenArray("CommodityDetails")

                For Each Item In Rec.Invoice.Items

                    Json.OpenBrace()

                    Json.AddPair("CommodityCode", Item.HSCode)
                    Json.AddPair("CommodityDescription", Item.HSName)

                    Json.OpenBrace("CountryOfOrigin")
                    Json.AddPair("CountryCode", Item.Origin)
                    Json.CloseBrace()

                    Json.AddPair("NumberOfUnits", Item.Quantity)
                    ' UnitValue takes the item cost, while ConsignmentValue above uses the invoice
                    ' total.
                    Json.AddPair("UnitValue", Item.Cost)
                    Json.AddPair("UnitWeight", ItemWeight) ' must be the same for all 
                    Json.AddPair("ProductCode", Item.SKU)

                    Json.CloseBrace()

                Next

                Json.CloseArray()

            End If

            Json.CloseBrace()

        Next

        Json.CloseArray()

        Json.CloseBrace()

        Json.OpenBrace("CollectionAddress")
        Json.AddPair("Forename", APISender.FirstName)
        Json.AddPair("Surname", APISender.LastName)
        Json.AddPair("EmailAddress", APISender.Email)
        Json.AddPair("TelephoneNumber", APISender.Phone)
        Json.AddPair("MobileNumber", APISender.Phone)
        Json.AddPair("CompanyName", APISender.Company)

        Json.AddPair("AddressLineOne", APISender.Address1)
        Json.AddPair("AddressLineTwo", APISender.Address2)
        Json.AddPair("City", APISender.City)
        Json.AddPair("County", APISender.County)
        Json.AddPair("Postcode", APISender.PostCode)

        Json.OpenBrace("Country")
        Json.AddPair("CountryCode", APISender.ISOCountry)
        Json.CloseBrace()

        Json.AddPair("EORINumber", APICustoms.EORI)
        Json.AddPair("VATNumber", APICustoms.VATNo)

        Json.CloseBrace()

        ' Entries 1 to 5 of the formatted address become two lines, city, county and postcode;
        ' entry 0 is not used.
        Dim Addr As String() = Fmt.Carrierlines(Rec.Delivery.Address)

        Json.OpenBrace("DeliveryAddress")
        Json.AddPair("Forename", Rec.Delivery.FirstName)
        Json.AddPair("Surname", Rec.Delivery.LastName)
        Json.AddPair("EmailAddress", ShipEmail(Rec.Delivery.Email, True))
        Json.AddPair("TelephoneNumber", ShipPhone(Rec.Delivery, True))
        Json.AddPair("CompanyName", Rec.Delivery.Company)
        Json.AddPair("AddressLineOne", Addr(1))
        Json.AddPair("AddressLineTwo", Addr(2))
        Json.AddPair("City", Addr(3))
        Json.AddPair("County", Addr(4))
        Json.AddPair("Postcode", Addr(5))
        Json.OpenBrace("Country")
        Json.AddPair("CountryCode", Rec.Delivery.ISO2)
        Json.CloseBrace()
        Json.CloseBrace()

        Json.CloseBrace() ' .Shipment

        Dim Service As String = CarrierAPI.ExportCode(Rec.Carrier)

        Json.OpenBrace("BookDetails")
        ' The export code is converted to an integer service ID.
        Json.AddPair("ServiceID", Service.ToInt)
        Json.AddPair("YourReference", Rec.SaleID)
        Json.AddPair("ShippingCharges", Rec.Invoice.Carriage)
        Json.CloseBrace()

        Json.CloseBrace()

        DemandReq.Header = "content-type:application/json"

        Dim Response As String = DemandReq.PostData(EndPoint, Json.ToString(True))

        ' "{""ResultCode"":""SUCCESS"",""Message"":""Shipment booked successfully."",
        '  ""Labels"":[{""OrderNumber"":"""",""LabelSize"":""Normal"",
        '  ""LabelContent"":""base64string="",
        '  ""FileType"":""Letter(PDF)""},{
        '  ""OrderNumber"":"""",""LabelSize"":""Thermal"",""LabelContent"":""",
        '  ""FileType"":""ZPL""}]}"

        ' Other carries only return 1 pdf. Here we get two... 

        If Response.Contains("SUCCESS") Then

            ' LabelNo stays 1, so any saved Normal label is named match ID plus _001.
            Dim LabelNo As Integer = 1

            ' Of the Labels array, only entries with LabelSize "Normal" are saved. Other sizes
            ' are skipped.
            Dim Jd As Dictionary(Of String, Object) = Response.FromJson

            For Each Jo In Jd("Labels")

                If Jo("LabelSize") = "Normal" Then

                    Rec.Carrier.Label = $"{Rec.MatchID}_{LabelNo:000}"

                    ' TrackId stays empty, so a successful save stores an empty tracking number.
                    Dim TrackId As String = ""

                    If SaveLabel(Jo("LabelContent"), TrackId, Rec.Carrier.Label) Then

                        Rec.Carrier.TrackNo = TrackId

                    Else

                        Rec.Carrier.LabelError = "Error saving carrier label from Transglobal"

                    End If

                End If

            Next

        Else

            ' On failure, the reply's Message value is stored as the label error.
            Rec.Carrier.LabelError = Response.JsonValue("Message")

        End If

    End Sub

    Public Sub StartTransGlobalLabels()

        ' Without this section, the endpoint and both credentials stay Nothing.
        If Ini.SectionExists("TransGlobalAPI_1") Then

            APIKey = Ini.Str("TransGlobalAPI_1", "APIKey")
            Password = Ini.Enc("TransGlobalAPI_1", "Password")

            ' The Test value is used as a Boolean, and a true value selects the staging endpoint.
            If Ini("TransGlobalAPI_1", "Test") Then
                EndPoint = "https://staging2.services3.transglobalexpress.co.uk/Book/V2/BookShipment"
            Else
                EndPoint = "https://services3.transglobalexpress.co.uk/Book/V2/BookShipment"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Decodes the base64 PDF and renders only page 1 to an image for SaveCarrierImage. A thrown
    ''' exception is logged and leaves the default return value, False.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

        Try

            Using Ms As New MemoryStream(Convert.FromBase64String(Data)),
                  Pdf As New PDFWrapper

                LoadStream(Pdf, Ms, 200)

                Return ImagesMod.SaveCarrierImage(PDFImageMod.GetImage(Pdf, 1), Name, TrackId)

            End Using

        Catch Ex As Exception

            WriteCatch(Ex)

        End Try

    End Function

End Module
