' Creates shipping labels through the Parcelhub XML API. StartParcelhubLabels reads the account,
' password and test flag from the ini file and picks the endpoint. CreateParcelhubLabel then gets
' a bearer token through GetToken, which also fetches the service list when it is empty, builds a
' Shipment document and posts it. The token and services stay in module fields and are reused for
' later labels until StartParcelhubLabels clears the token. The label comes back as base64 image
' data and is saved through SaveLabel, and results and errors are written into the record's
' carrier fields rather than returned.
Imports System.Drawing

Module ParcelhubAPI
    Private EndPoint As String
    Private User As String
    Private Pass As String
    'Token got from Get
    Private Token As String
    'Services available from GET
    Private Structure ServiceStruct
        Public ServiceId As String
        Public CustomerId As String
        Public ProviderId As String
    End Structure
    ''' <summary>
    ''' Filled by GetServices and searched by GetService to turn a carrier export code into the
    ''' three identifiers sent in ServiceInfo.
    ''' </summary>
    Private Services As ServiceStruct() = {}

    ''' <summary>
    ''' Rec is ByRef so the label name, tracking number or LabelError set here reach the caller. On
    ''' a runtime error the handler logs it and Resume Next continues with the statement after the
    ''' one that failed, so the remaining steps still run.
    ''' </summary>
    Sub CreateParcelhubLabel(ByRef Rec As RecordMod.RecordStruct)
        On Error GoTo ErrorHandler
        If GetToken() Then
            'Create XML for Parcelhub
            Dim XML As New XMLBuilder
            XML.AddTag("?xml")
            XML.AddAttribute("version", "1.0")
            XML.AddAttribute("encoding", "utf-8")
            XML.OpenBranch("Shipment")
            XML.AddAttribute("xmlns", "http://api.parcelhub.net/schemas/api/parcelhub-api-v0.4.xsd")
            XML.AddTag("Account", User)
            ' When the export code matches no fetched service, GetService returns a default
            ' structure and the three ServiceInfo tags get fields that are Nothing.
            GetServiceInfo(XML, Rec.Carrier)
            XML.AddTag("ParcelhubShipmentId", 0)
            'Collection
            XML.OpenBranch("CollectionDetails")
            XML.AddTag("CollectionDate", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
            XML.AddTag("CollectionReadyTime", "16:00:00")
            XML.AddTag("LocationCloseTime", "17:00:00")
            XML.CloseBranch()
            'Sender
            XML.OpenBranch("CollectionAddress")
            XML.AddTag("ContactName", DemandLabel.APISender.Name)
            XML.AddTag("CompanyName", DemandLabel.APISender.Company)
            XML.AddTag("Email", DemandLabel.APISender.Email)
            XML.AddTag("Phone", DemandLabel.APISender.Phone)
            XML.AddTag("Address1", DemandLabel.APISender.Address1)
            XML.AddTag("Address2", DemandLabel.APISender.Address2)
            XML.AddTag("City", DemandLabel.APISender.City)
            XML.AddTag("Area", DemandLabel.APISender.County)
            XML.AddTag("Postcode", DemandLabel.APISender.PostCode)
            XML.AddTag("Country", DemandLabel.APISender.ISOCountry)
            XML.AddTag("AddressType", "Business")
            XML.CloseBranch()
            'Delivery
            Dim Lines As String() = Fmt.CarrierLines(Rec.Delivery.Address)
            XML.OpenBranch("DeliveryAddress")
            XML.AddTag("ContactName", Rec.Delivery.Name)
            XML.AddTag("CompanyName", Rec.Delivery.Company)
            XML.AddTag("Email", ShipEmail(Rec.Delivery.Email, True))
            XML.AddTag("Phone", ShipPhone(Rec.Delivery, True))
            XML.AddTag("Address1", MaxLength(Lines(1), 32, True))
            XML.AddTag("Address2", MaxLength(Lines(2), 32, True))
            XML.AddTag("City", Lines(3))
            XML.AddTag("Area", Lines(4))
            XML.AddTag("Postcode", Lines(5))
            ' The country is copied into a local and handed to IsChannelIsles together with the
            ' postcode before it is written; Rec.Delivery.ISO2 itself is not assigned here.
            Dim ISO As String = Rec.Delivery.ISO2
            IsChannelIsles(Lines(5), ISO)
            XML.AddTag("Country", ISO)
            XML.CloseBranch()
            'Shipment
            XML.AddTag("Reference1", Initial(Rec.SaleID))
            XML.AddTag("ContentsDescription", "Goods")

            XML.OpenBranch("Packages")
            XML.OpenBranch("Package")
            XML.AddTag("PackageType", "Parcel")
            XML.OpenBranch("Dimensions")
            XML.AddTag("Length", Rec.Carrier.Depth.ToCM)
            XML.AddTag("Width", Rec.Carrier.Width.ToCM)
            XML.AddTag("Height", Rec.Carrier.Height.ToCM)
            XML.CloseBranch()
            XML.AddTag("Weight", Rec.Carrier.Weight.ToKG(2))
            XML.AddTag("Value", Rec.Invoice.Total)
            XML.AddAttribute("Currency", Rec.Invoice.Currency)
            XML.AddTag("Contents", "Goods")
            XML.OpenBranch("PackageCustomsDeclaration")
            XML.AddTag("Weight", $"{Rec.Carrier.Weight.ToKG(2)} kg")
            XML.AddTag("Value", Rec.Invoice.Total)
            XML.AddAttribute("Currency", Rec.Invoice.Currency)
            XML.CloseBranch()

            Dim UnitWeight As Decimal = Rec.Carrier.Weight / Rec.Invoice.Items.Count
            XML.OpenBranch("ItemLevelDeclarations")
            For Each Item As RecordMod.ItemStruct In Rec.Invoice.Items
                XML.OpenBranch("ItemLevelDeclaration")
                XML.AddTag("ProductSKU", Item.SKU)
                XML.AddTag("ProductDescription", Item.Title)
                XML.AddTag("ProductType", Item.Title)
                XML.AddTag("ProductValue", Item.Total)
                XML.AddTag("ProductQuantity", Item.Quantity)
                XML.AddTag("ProductWeight", UnitWeight)
                XML.AddTag("ProductCountryOfOrigin", Item.Origin)
                XML.AddTag("ProductHarmonisedCode", Item.HSCode)
                XML.CloseBranch()
            Next
            ' These three closes end ItemLevelDeclarations, then Package, then Packages.
            XML.CloseBranch()
            XML.CloseBranch()
            XML.CloseBranch()
            XML.AddTag("CurrencyCode", Rec.Invoice.Currency)
            XML.OpenBranch("CustomsDeclarationInfo")
            XML.AddTag("TermsOfTrade", "DutiesAndTaxesPaid")
            XML.AddTag("CategoryOfItem", "Sold")
            XML.AddTag("CarriageValue", Rec.Invoice.Carriage)
            XML.CloseBranch()
            ' Closes the Shipment root that holds everything after the xml declaration.
            XML.CloseBranch()
            'Send the label
            DemandLabel.DemandReq.Header = "Content-Type: application/xml"
            DemandLabel.DemandReq.Header = $"Authorization: bearer {Token}"
            Dim RequestResult As String = DemandLabel.DemandReq.PostData($"{EndPoint}Shipment?RequestedLabelFormat=PNG&RequestedLabelSize=6", XML.ToString)
            ' Any response containing a Message element is taken as a failure, and the text
            ' between its tags becomes the label error.
            If RequestResult.Contains("<Message>") Then
                Rec.Carrier.LabelError = Mid(RequestResult, "<Message>", "</Message>")
            Else
                ' The label name is the match id with the suffix _001, for example 1234_001.
                Rec.Carrier.Label = $"{Rec.MatchID}_001"
                Dim Tracker As String = XMLValue(RequestResult, "CourierTrackingNumber")
                ' TrackNo is set only after the decoded image is saved, so a failed save leaves
                ' the previous tracking number untouched.
                If SaveLabel(XMLValue(RequestResult, "LabelData"), Tracker, Rec.Carrier.Label) Then
                    Rec.Carrier.TrackNo = Tracker
                Else
                    Rec.Carrier.LabelError = "Error saving label from Parcelhub"
                End If
            End If
        Else
            Rec.Carrier.LabelError = "Cannot get token from Parcelhub"
        End If
        Exit Sub
ErrorHandler:
        WriteError("CreateParcelhubLabel")
        Resume Next
    End Sub

    ''' <summary>
    ''' Linear search by service id; with no match it returns a ServiceStruct whose three fields are
    ''' Nothing.
    ''' </summary>
    Private Function GetService(ByVal Id As String) As ServiceStruct
        For Each Serve In Services
            If Serve.ServiceId = Id Then Return Serve
        Next
        Return Nothing
    End Function
    Private Sub GetServiceInfo(ByRef XML As XMLBuilder, ByVal Carrier As RecordMod.CarrierStruct)
        Dim ExportCode As String = CarrierAPI.ExportCode(Carrier)
        Dim ServiceVals As ServiceStruct = GetService(ExportCode)
        XML.OpenBranch("ServiceInfo")
        XML.AddTag("ServiceId", ServiceVals.ServiceId)
        XML.AddTag("ServiceCustomerUID", ServiceVals.CustomerId)
        XML.AddTag("ServiceProviderId", ServiceVals.ProviderId)
        XML.CloseBranch()
    End Sub
    ''' <summary>
    ''' The list is fetched only while it is empty, so one successful fetch serves every later
    ''' label. Each ServiceIds element is read by child position: first the service id, second the
    ''' customer id, third the provider id.
    ''' </summary>
    Sub GetServices()
        If Services.Count = 0 Then
            'Get services from Parcelhub
            DemandLabel.DemandReq.Header = "Content-Type: application/xml"
            DemandLabel.DemandReq.Header = $"Authorization: bearer {Token}"
            Dim ServiceData As String = DemandLabel.DemandReq.GetData($"{EndPoint}Service")
            Dim Doc As Xml.XmlDocument = FromXML(ServiceData)
            For Each Service As Xml.XmlElement In Doc.GetElementsByTagName("ServiceIds")
                Dim Result As New ServiceStruct
                Result.ServiceId = Service.ChildNodes(0).InnerText
                Result.CustomerId = Service.ChildNodes(1).InnerText
                Result.ProviderId = Service.ChildNodes(2).InnerText
                Services.Add(Result)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The token is requested only while it is empty. The credentials from StartParcelhubLabels are
    ''' posted to TokenV2, and the token is kept only when the reply contains an access_token
    ''' element.
    ''' </summary>
    Private Function GetToken() As Boolean
        If Token = "" Then
            'Create XML for Parcelhub
            Dim XML As New XMLBuilder
            XML.AddTag("?xml")
            XML.AddAttribute("version", "1.0")
            XML.AddAttribute("encoding", "utf-8")
            XML.OpenBranch("RequestToken")
            XML.AddTag("grant_type", "bearer")
            XML.AddTag("username", User)
            XML.AddTag("password", Pass)
            XML.CloseBranch()
            'Send the request
            DemandLabel.DemandReq.Header = "Content-Type: application/xml; charset=utf-8"
            Dim RequestResult As String = DemandLabel.DemandReq.PostData($"{EndPoint}TokenV2", XML.ToString)
            If RequestResult.Contains("<access_token>") Then Token = XMLValue(RequestResult, "access_token")
        End If
        ' Any non-empty string is greater than an empty string, and in VB an unset (Nothing) token
        ' compares equal to an empty one, so this test passes only after a token has been stored.
        If Token > "" Then
            GetServices()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decodes the base64 label, loads it as an image and hands it to SaveCarrierImage with the
    ''' tracking number. On any exception it logs and returns False, the default value of a Function
    ''' that ends without Return.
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

    ''' <summary>
    ''' This must run before CreateParcelhubLabel, because the endpoint and account come only from
    ''' here. The user-agent flag is set even when the ini section is missing.
    ''' </summary>
    Public Sub StartParcelhubLabels()
        If Ini.SectionExists("ParcelhubAPI_1") Then
            User = Ini.Str("ParcelhubAPI_1", "Account", "")
            Pass = Ini.Enc("ParcelhubAPI_1", "Password", "")
            If Ini("ParcelhubAPI_1", "Test", False) Then
                EndPoint = "https://api.test.parcelhub.net/1.0/"
            Else
                EndPoint = "https://api.parcelhub.net/1.0/"
            End If
            ' Clearing the token makes the next label request a fresh token from the endpoint just
            ' chosen.
            Token = ""
        End If

        DemandLabel.DemandReq.UserAgent = True

    End Sub

End Module
