''' <summary>
''' Builds a shipment request for the marketplace's merchant-fulfilled shipping API from a record,
''' sends it, and stores the returned label image and tracking number on the record, or shows the
''' eligible-services list when that endpoint is chosen. A second module keeps credentials loaded by
''' StartAsendiaLabels and fetches a SOAP authentication ticket once, reusing it until
''' StartAsendiaLabels clears it; CreateAsendiaLabel stops with a label error when no ticket can be
''' had.
''' </summary>
Module AmazonAPILabel
    Sub CreateAmazonLabel(ByRef Rec As RecordStruct)

        Dim Label As JSONBuilder = New JSONBuilder

        ' The export code is both the service id and the key for the pickup and signature options
        ' further down.
        Dim ChannelCode As String = CarrierAPI.ExportCode(Rec.Carrier)

        Label.OpenBrace()
        Label.AddPair("ShippingServiceId", ChannelCode)
        Label.OpenBrace("ShipmentRequestDetails")
        Label.AddPair("AmazonOrderId", Rec.SaleID.Initial)
        Label.AddPair("SellerOrderId", Rec.SaleID.Initial)
        Label.AddPair("ShipDate", Rec.Carrier.SendDate.ToISO1200)
        Label.OpenArray("ItemList")
        ' The first part of APIData holds comma-separated entries of order, item and quantity
        ' separated by spaces; only entries whose order matches this sale become items, e.g. "A1 X
        ' 2,B7 Y 1" for sale "A1" yields item X with quantity 2.
        For Each Item In Rec.APIData.Initial.Split(",")
            Dim Part As String() = Item.Split()
            If Part(0) = Rec.SaleID.Initial Then
                Label.OpenBrace()
                Label.AddPair("OrderItemId", Part(1))
                Label.AddPair("Quantity", Part(2).ToDec(3))
                Label.CloseBrace()
            End If
        Next
        Label.CloseArray()
        Label.OpenBrace("ShipFromAddress")
        Label.AddPair("Name", APISender.Name)
        Label.AddPair("AddressLine1", APISender.Address1)
        Label.AddPair("AddressLine2", APISender.Address2)
        Label.AddPair("AddressLine3", APISender.Address3)
        Label.AddPair("Email", APISender.Email)
        Label.AddPair("City", APISender.City)
        Label.AddPair("StateOrProvinceCode", APISender.County)
        Label.AddPair("PostalCode", APISender.PostCode)
        Label.AddPair("CountryCode", APISender.ISOCountry)
        Label.AddPair("Phone", APISender.Phone)
        Label.CloseBrace()
        With Rec.Carrier
            Label.OpenBrace("PackageDimensions")
            Label.AddPair("Length", .Depth.ToCD(0.5D))
            Label.AddPair("Width", .Width.ToCD(0.5D))
            Label.AddPair("Height", .Height.ToCD(0.5D))
            Label.AddPair("Unit", "centimeters")
            Label.CloseBrace()
            Label.OpenBrace("Weight")
            ' Weight is sent in whole grams, truncated: 1.2345 becomes 1234.
            Label.AddPair("Value", Int(.Weight * 1000D))
            Label.AddPair("Unit", "g")
            Label.CloseBrace()
            Label.OpenBrace("ShippingServiceOptions")
            ' The exact parcel code is tested before the substring checks; a tracked service asks
            ' for a signature only when its service name contains "Signed", and anything unmatched
            ' goes as untracked with no pickup.
            If ChannelCode = "DPD_UK_MFN_PARCEL" Then
                Label.AddPair("CarrierWillPickUp", "true")
                Label.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
            ElseIf ChannelCode.Contains("SIGNED") Then
                Label.AddPair("CarrierWillPickUp", "false")
                Label.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
            ElseIf ChannelCode.Contains("TRACKED") Then
                Label.AddPair("CarrierWillPickUp", "true")
                If Rec.Carrier.Service.Contains("Signed") Then
                    Label.AddPair("DeliveryExperience", "DeliveryConfirmationWithSignature")
                Else
                    Label.AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
                End If
            ElseIf ChannelCode.Contains("DROPOFF") Then
                Label.AddPair("CarrierWillPickUp", "false")
                Label.AddPair("DeliveryExperience", "DeliveryConfirmationWithoutSignature")
            Else
                Label.AddPair("CarrierWillPickUp", "false")
                Label.AddPair("DeliveryExperience", "NoTracking")
            End If
            Label.OpenBrace("DeclaredValue")
            Label.AddPair("CurrencyCode", Rec.Invoice.Currency)
            Label.AddPair("Amount", Rec.Invoice.Total)
            Label.CloseBrace()
        End With
        Label.CloseBrace()
        Label.CloseBrace()
        Label.CloseBrace()

        ' The path from LabelPath decides whether this call creates a shipment or only lists
        ' eligible services.
        Dim Response As String = AmazonAPIRequest(LabelPath, Label.ToString)
        If Response.Contains("TrackingId") Then
            Rec.Carrier.Label = $"{Rec.Luid.Initial}_001"
            If SaveLabel(JsonValue(Response, "Contents"), Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = JsonValue(Response, "TrackingId")
            Else
                Rec.Carrier.LabelError = "Saving label image from Amazon Shipping"
            End If
        ElseIf Response.Contains("ShippingServiceList") Then
            ' A services list is shown for inspection and leaves the record with neither label nor
            ' error.
            ShowMarkupViewer(Response, "Amazon Eligible Shipping Services", ScintillaNET.Lexer.Null)
        Else
            Rec.Carrier.LabelError = JsonValue(Response, "message")
        End If

    End Sub
    ''' <summary>
    ''' When ShiftCtrl returns True the request goes to the eligible-services query instead of
    ''' shipment creation.
    ''' </summary>
    Private ReadOnly Property LabelPath As String
        Get
            If ShiftCtrl() Then
                Return "/mfn/v0/eligibleShippingServices"
            Else
                Return "/mfn/v0/shipments"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The label contents arrive as base64 of a gzip-compressed image; they are decoded,
    ''' decompressed and saved with the sender's orientation, and any failure is logged by
    ''' WriteCatch and gives False.
    ''' </summary>
    Private Function SaveLabel(Data As String, Name As String) As Boolean

        Try
            Using Stream As New IO.MemoryStream(Convert.FromBase64String(Data))
                Using Temp As New IO.Compression.GZipStream(Stream, IO.Compression.CompressionMode.Decompress)
                    Return SaveCarrierImage(Image.FromStream(Temp), Name, APISender.Orient)
                End Using
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try

    End Function
    Sub StartAmazonLabels(SellerId As String)

        ' The seller token is requested with a fixed identifier string alongside the seller id.
        AmazonGetSellerToken(SellerId, "A1F83G8C2ARO7P")

    End Sub
End Module
Module AsendiaAPI
    Private AuthEndPoint As String = "https://cloud.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/Authenticate.svc/xml"
    Private AuthTestPoint As String = "https://uat.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/Authenticate.svc/xml"
    Private CallEndPoint As String = "https://cloud.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/TMSBasic.svc/xml"
    Private CallTestPoint As String = "https://uat.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/TMSBasic.svc/xml"

    ''' <summary>
    ''' Credentials and the test flag are loaded from the "AsendiaAPI_1" ini section by
    ''' StartAsendiaLabels.
    ''' </summary>
    Private Pass, User As String
    Private Test As Boolean
    ''' <summary>
    ''' Cached authentication ticket; while it is non-empty GetAuthentication returns True without a
    ''' request.
    ''' </summary>
    Private Ticket As String

    Sub CreateAsendiaLabel(ByRef Rec As RecordStruct)

        If Not GetAuthentication() Then
            Rec.Carrier.LabelError = "Cannot create token for Asendia"
            Exit Sub
        End If

    End Sub
    Private Function GetAuthentication() As Boolean

        If Ticket > "" Then Return True

        Dim Xml As New XMLBuilder
        Xml.OpenBranch("soapenv:Envelope")
        Xml.AddAttribute("xmlns:soapenv", "http://schemas.xmlsoap.org/soap/envelope/")
        Xml.AddAttribute("xmlns:dat", "http://centiro.com/facade/shared/1/0/datacontract")
        Xml.AddAttribute("xmlns:ser", "http://centiro.com/facade/shared/1/0/servicecontract")
        Xml.AddAttribute("xmlns:cen", "http://schemas.datacontract.org/2004/07/Centiro.Facade.Common.Operations.Authenticate")
        Xml.OpenBranch("soapenv:Header")
        Xml.AddTag("dat:MessageId", "?")
        Xml.CloseBranch()
        Xml.OpenBranch("soapenv:Body")
        Xml.OpenBranch("ser:AuthenticateRequest")
        Xml.AddTag("cen:Password", Pass)
        Xml.AddTag("cen:UserName", User)
        Xml.CloseBranch()
        Xml.CloseBranch()
        Xml.CloseBranch()

        ' Both headers are set on the shared request object before the post.
        DemandReq.Header() = "Content-Type: text/xml"
        DemandReq.Header() = "Accept: text/xml"

        Dim Response As String = ""
        ' The test flag sends the request to the test endpoint instead of the live one.
        If Test Then
            Response = DemandReq.PostData(AuthTestPoint, Xml.ToString)
        Else
            Response = DemandReq.PostData(AuthEndPoint, Xml.ToString)
        End If
        If Response.Contains("AuthenticationTicket") Then
            ' The ticket is the text after "Ticket>" up to the next "<".
            Ticket = Response.Mid("Ticket>", "<")
            Return True
        Else
            Return False
        End If

    End Function
    Sub StartAsendiaLabels()

        ' With no settings section the previous credentials and ticket stay as they were;
        ' otherwise the ticket is cleared so the next label authenticates afresh.
        If Not Ini.SectionExists("AsendiaAPI_1") Then Exit Sub

        User = Ini.Str("AsendiaAPI_1", "User", "")
        Pass = Ini.Enc("AsendiaAPI_1", "Pass", "")
        Test = Ini("AsendiaAPI_1", "Test", False)
        Ticket = ""

    End Sub
End Module
