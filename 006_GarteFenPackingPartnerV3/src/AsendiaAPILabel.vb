' Books a shipment through a SOAP service. It gets an authentication ticket, builds an
' AddAndPrintShipment envelope from the packing record and posts it, then saves each returned
' parcel label as an image and each shipment document as page images. The ticket is cached in a
' module field and reused across calls until StartAsendiaLabels clears it, so StartAsendiaLabels
' must run first to load the account settings and the test flag. Every outcome is written to the
' ByRef record: a tracking reference plus label and document names on success, or LabelError text.
Imports System.IO

Module AsendiaAPILabel

    Private AuthEndPoint As String = "https://cloud.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/Authenticate.svc/xml"
    Private AuthTestPoint As String = "https://uat.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/Authenticate.svc/xml"
    Private CallEndPoint As String = "https://cloud.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/TMSBasic.svc/xml"
    Private CallTestPoint As String = "https://uat.centiro.com/Universe.Services/TMSBasic/Wcf/c1/i1/TMSBasic/TMSBasic.svc/xml"
    Private Pass As String
    Private User As String
    Private CrmId As String
    Private Test As Boolean
    Private Ticket As String

    Public Sub CreateAsendiaLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error GoTo local_error

        If GetAuthentication() Then
            ' ship_ref is read from the clock as a UTC Windows file time at each call. It serves
            ' as the ShipmentIdentifier, as the suffix of OrderNumber and as the base for parcel
            ' identifiers; for example, a ship_ref of 1000 gives parcels 1001 and 1002.
            Dim ship_ref As Long = Now.ToFileTimeUtc
            ' Here element 0 of the split address is sent as the contact, 1 and 2 as address
            ' lines, 3 as city, 4 as state and 5 as zip code.
            Dim Delivery() As String = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)
            Dim Xml As New XMLBuilder

            Xml.OpenBranch("soapenv:Envelope")
            Xml.AddAttribute("xmlns:soapenv", "http://schemas.xmlsoap.org/soap/envelope/")
            Xml.AddAttribute("xmlns:dat", "http://centiro.com/facade/shared/1/0/datacontract")
            Xml.AddAttribute("xmlns:ns1", "http://centiro.com/facade/tmsBasic/1/0/servicecontract")
            Xml.AddAttribute("xmlns:ns2", "http://schemas.datacontract.org/2004/07/Centiro.Facade.TMSBasic.Contract.c1.i1.TMSBasic.BaseTypes.DTO")

            Xml.OpenBranch("soapenv:Header")
            Xml.AddTag("dat:MessageId", "")
            ' The ticket cached by GetAuthentication authenticates this request through the SOAP
            ' header.
            Xml.AddTag("dat:AuthenticationTicket", Ticket)
            Xml.CloseBranch()

            Xml.OpenBranch("soapenv:Body")
            Xml.OpenBranch("ns1:AddAndPrintShipmentRequest")
            Xml.AddTag("ns1:LabelType", "PNG")

            Xml.OpenBranch("ns1:Shipment")

            Xml.OpenBranch("ns2:Addresses")

            Xml.OpenBranch("ns2:Address")
            Xml.AddTag("ns2:Address1", Delivery(1))
            Xml.AddTag("ns2:Address2", Delivery(2))
            Xml.AddTag("ns2:AddressType", "Receiver")
            Xml.AddTag("ns2:CellPhone", Rec.Delivery.Mobile)
            Xml.AddTag("ns2:City", Delivery(3))
            Xml.AddTag("ns2:Contact", Delivery(0))
            Xml.AddTag("ns2:Email", Rec.Delivery.Email)
            Xml.AddTag("ns2:ISOCountry", Rec.Delivery.ISO2)
            Xml.AddTag("ns2:Name", Rec.Delivery.Name)
            Xml.AddTag("ns2:Phone", CarrierMod.ShipPhone(Rec.Delivery))
            Xml.AddTag("ns2:State", Delivery(4))
            Xml.AddTag("ns2:ZipCode", Delivery(5))
            Xml.CloseBranch()

            Xml.OpenBranch("ns2:Address")
            Xml.AddTag("ns2:Address1", DemandLabel.APISender.Address1)
            Xml.AddTag("ns2:Address2", DemandLabel.APISender.Address2)
            ' A non-empty IOSS number makes the sender a Seller, and the tax attribute below then
            ' switches to SellerTaxID. An empty or Nothing value compares as not greater than ""
            ' and keeps the Sender path.
            If Rec.Invoice.IOSSNumber > "" Then
                Xml.AddTag("ns2:AddressType", "Seller")
            Else
                Xml.AddTag("ns2:AddressType", "Sender")
            End If
            Xml.AddTag("ns2:City", DemandLabel.APISender.City)
            If Rec.Invoice.IOSSNumber > "" Then
                'need to identify shortform in rare instances where sold by mothership on a platform but shipped under the subsidiary company
                Xml.AddTag("ns2:Contact", $"{DemandLabel.APISender.Name} ({Rec.Channel})")
            Else
                Xml.AddTag("ns2:Contact", DemandLabel.APISender.Name)
            End If
            Xml.AddTag("ns2:Email", DemandLabel.APISender.Email)
            Xml.AddTag("ns2:ISOCountry", DemandLabel.APISender.ISOCountry)
            Xml.AddTag("ns2:Name", DemandLabel.APISender.Name)
            Xml.AddTag("ns2:Phone", DemandLabel.APISender.Phone)
            Xml.AddTag("ns2:State", DemandLabel.APISender.County)
            Xml.AddTag("ns2:ZipCode", DemandLabel.APISender.PostCode)
            Xml.CloseBranch()

            Xml.CloseBranch()

            Xml.OpenBranch("ns2:Attributes")

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "OriginSub")
            Xml.AddTag("ns2:Value", "GB")
            Xml.CloseBranch()

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "CRMID")
            Xml.AddTag("ns2:Value", CrmId)
            Xml.CloseBranch()

            ' ExportCode must hold at least two colon-separated parts, product then service, with
            ' an optional third for an additional service. For example, "P:S:X" yields three
            ' attributes, while a code with no colon makes serv(1) throw and the error handler
            ' report the failure.
            Dim serv() As String = CarrierAPI.ExportCode(Rec.Carrier).Split(":"c)

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "Product")
            Xml.AddTag("ns2:Value", serv(0))
            Xml.CloseBranch()

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "Service")
            Xml.AddTag("ns2:Value", serv(1))
            Xml.CloseBranch()

            If serv.Length = 3 Then
                Xml.OpenBranch("ns2:Attribute")
                Xml.AddTag("ns2:Code", "AdditionalService")
                Xml.AddTag("ns2:Value", serv(2))
                Xml.CloseBranch()
            End If

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "Format")
            ' An explicit FormatName wins. Otherwise the Premium service check comes before the XU
            ' extra check, and anything else falls through to E.
            If Rec.Carrier.FormatName > "" Then
                'grab the value, more options than E or N
                Xml.AddTag("ns2:Value", Rec.Carrier.FormatName)
            Else
                If Rec.Carrier.Service.StartsWith("Premium") Then
                    Xml.AddTag("ns2:Value", "M")
                ElseIf Rec.ShipExtra.Contains("XU") Then
                    Xml.AddTag("ns2:Value", "N")
                Else
                    Xml.AddTag("ns2:Value", "E")
                End If
            End If
            Xml.CloseBranch()

            If Rec.Invoice.IOSSNumber > "" Then
                Xml.OpenBranch("ns2:Attribute")
                Xml.AddTag("ns2:Code", "SellerTaxID")
                Xml.AddTag("ns2:Value", Rec.Invoice.IOSSNumber)
                Xml.CloseBranch()
            Else
                Xml.OpenBranch("ns2:Attribute")
                Xml.AddTag("ns2:Code", "SenderTaxID")
                ' Without an IOSS number, the sender's tax id is looked up for the destination
                ' country.
                Xml.AddTag("ns2:Value", DemandLabel.APICustoms.IntlVAT(Rec.Delivery.ISO2))
                Xml.CloseBranch()
            End If

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "TermsOfDelivery")
            Xml.AddTag("ns2:Value", "DDP")
            Xml.CloseBranch()

            Xml.OpenBranch("ns2:Attribute")
            Xml.AddTag("ns2:Code", "ShippingCost")
            Xml.AddTag("ns2:Value", Rec.Invoice.Carriage)
            Xml.CloseBranch()

            Xml.CloseBranch()

            Xml.AddTag("ns2:Currency", Rec.Invoice.Currency)
            Xml.AddTag("ns2:ModeOfTransport", "ACSS")
            ' OrderNumber joins the Initial() form of the sale id with ship_ref, so repeated
            ' bookings of the same sale get distinct order numbers.
            Xml.AddTag("ns2:OrderNumber", $"{Rec.SaleID.Initial()}_{ship_ref}")

            Xml.OpenBranch("ns2:Parcels") 'multi

            ' Every order line in every parcel carries the record's item weight as both UnitWeight
            ' and Weight, and each parcel carries the parcel weight. The whole invoice item list
            ' is repeated inside each parcel.
            Dim ship_wt As Decimal = Rec.ItemWeight
            Dim parc_wt As Decimal = Rec.ParcelWeight
            For x As Integer = 1 To Rec.Carrier.Parcels

                Xml.OpenBranch("ns2:Parcel")
                Xml.AddTag("ns2:Height", Rec.Carrier.Height.ToCM())
                Xml.AddTag("ns2:Length", Rec.Carrier.Depth.ToCM())

                Xml.OpenBranch("ns2:OrderLines")

                For Each litem As RecordMod.ItemStruct In Rec.Invoice.Items

                    Xml.OpenBranch("ns2:OrderLine")
                    Xml.AddTag("ns2:CountryOfOrigin", litem.Origin.Trim.ToUpper())
                    Xml.AddTag("ns2:Currency", Rec.Invoice.Currency)
                    Xml.AddTag("ns2:Description1", litem.Title.MaxLength(18))
                    Xml.AddTag("ns2:HarmonizationCode", litem.HSCode)
                    Xml.AddTag("ns2:ProductNumber", litem.SKU)
                    Xml.AddTag("ns2:QuantityOrdered", litem.Quantity)
                    Xml.AddTag("ns2:QuantityShipped", litem.Quantity)
                    Xml.AddTag("ns2:UnitOfMeasure", "EA")
                    Xml.AddTag("ns2:UnitPrice", litem.Cost.fCur2)
                    Xml.AddTag("ns2:UnitWeight", ship_wt)
                    Xml.AddTag("ns2:Weight", ship_wt.fKgs())
                    Xml.CloseBranch()

                Next
                Xml.CloseBranch()

                Xml.AddTag("ns2:ParcelIdentifier", ship_ref + CLng(x))
                Xml.AddTag("ns2:TypeOfGoods", "Sold Goods")
                Xml.AddTag("ns2:TypeOfPackage", "Box")
                Xml.AddTag("ns2:Value", Rec.Invoice.Total.fCur2())
                Xml.AddTag("ns2:Weight", parc_wt.fKgs())
                Xml.AddTag("ns2:Width", Rec.Carrier.Width.ToCM())

                Xml.CloseBranch()
            Next
            Xml.CloseBranch()

            Xml.AddTag("ns2:SenderCode", CrmId)
            Xml.AddTag("ns2:ShipDate", Rec.Carrier.SendDate.ToISO8601())
            Xml.AddTag("ns2:ShipmentIdentifier", ship_ref)
            Xml.AddTag("ns2:ShipmentType", "OUTB")
            Xml.AddTag("ns2:Value", Rec.Invoice.Total.fCur2())
            Xml.AddTag("ns2:Weight", Rec.Carrier.Weight.fKgs())

            Xml.CloseBranch() 'shipment
            Xml.CloseBranch() 'request
            Xml.CloseBranch() 'body
            Xml.CloseBranch() 'envelope

            ' Headers are set on the shared request object before posting. The Test flag then
            ' picks the test or live call endpoint, the same way it does for authentication.
            DemandLabel.DemandReq.Header = "SOAPAction: http://centiro.com/facade/tmsBasic/1/0/servicecontract/ITMSBasic/AddAndPrintShipment"
            DemandLabel.DemandReq.Header = "Content-Type: text/xml"
            DemandLabel.DemandReq.Header = "Accept: text/xml"

            Dim strResponse As String = ""

            If Test Then
                strResponse = DemandLabel.DemandReq.PostData(CallTestPoint, Xml.ToString)
            Else
                strResponse = DemandLabel.DemandReq.PostData(CallEndPoint, Xml.ToString)
            End If

            ' Any response without BadRequest is parsed as XML. A body that is not XML makes
            ' LoadXml throw, which the handler logs and reports as a label error.
            If strResponse.Contains("BadRequest") Then
                ' On this path the body is not parsed as XML, so the error text is cut from the
                ' raw response around the BadRequest marker.
                Rec.Carrier.LabelError = strResponse.Mid("BadRequest ", ".").Left("<")
            Else
                Dim ResponseXml As New System.Xml.XmlDocument
                Dim Ref As String
                Dim N As Integer
                ResponseXml.LoadXml(strResponse)
                ' The first SequenceNumber becomes the tracking reference. If it is absent, the
                ' list yields Nothing, InnerText throws and the handler reports the failure.
                Ref = ResponseXml.GetElementsByTagName("a:SequenceNumber")(0).InnerText
                N = 1
                ' Labels are numbered MatchID_001 upward, and N advances only on a successful
                ' save. The first failed label or document ends the sub, so TrackNo is set only
                ' after every label and document has been saved.
                For Each Element As System.Xml.XmlElement In ResponseXml.GetElementsByTagName("a:ParcelDocument")
                    Rec.Carrier.Label = $"{Rec.MatchID}_{N:000}"
                    If SaveLabel(Element.FirstChild.InnerText, Ref, Rec.Carrier.Label) Then
                        N += 1
                    Else
                        Rec.Carrier.LabelError = $"Error saving label {N} from Asendia"
                        Exit Sub
                    End If
                Next
                ' Each ShipmentDocument is handed to SaveDocument as a PDF and split into page
                ' images named from the record's MatchID.
                For Each Element As System.Xml.XmlElement In ResponseXml.GetElementsByTagName("a:ShipmentDocument")
                    If Not SaveDocument(Element.FirstChild.InnerText, Rec.MatchID, Rec.Carrier) Then
                        Rec.Carrier.LabelError = $"Error saving customs document from Asendia"
                        Exit Sub
                    End If
                Next
                Rec.Carrier.TrackNo = Ref
            End If

        Else
            Rec.Carrier.LabelError = "Cannot create token for Asendia"

        End If

        Exit Sub
local_error:
        ' Runtime errors are logged and reported as a label error, and the label is abandoned.
        WriteError()
        Rec.Carrier.LabelError = "Error creating label for Asendia"
    End Sub

    ''' <summary>
    ''' Returns True at once when a ticket is already cached, so only the first call after
    ''' StartAsendiaLabels posts the credentials. A failed request leaves Ticket empty, and the next
    ''' call tries again.
    ''' </summary>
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

        DemandLabel.DemandReq.Header = "SOAPAction: http://centiro.com/facade/shared/1/0/servicecontract/ISharedOperations/Authenticate"
        DemandLabel.DemandReq.Header = "Content-Type: text/xml"
        DemandLabel.DemandReq.Header = "Accept: text/xml"

        Dim strResponse As String = ""
        If Test Then
            strResponse = DemandLabel.DemandReq.PostData(AuthTestPoint, Xml.ToString)
        Else
            strResponse = DemandLabel.DemandReq.PostData(AuthEndPoint, Xml.ToString)
        End If
        If strResponse.Contains("AuthenticationTicket") Then
            ' The ticket is cut from the raw response text at the Ticket> tag rather than by
            ' parsing the XML.
            Ticket = strResponse.Mid("Ticket>", "<")
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decodes the Base64 PDF, loads it through PDFImageMod and saves each page as an image named
    ''' Luid_CN23_001, Luid_CN23_002 and so on. Carrier.Document ends as the last page's name, or as
    ''' the failure text when a page cannot be saved. An exception is logged, and Nothing converts
    ''' to False.
    ''' </summary>
    Private Function SaveDocument(Data As String, Luid As String, ByRef Carrier As RecordMod.CarrierStruct) As Boolean

        Try
            Dim myPDF As Byte() = System.Convert.FromBase64String(Data)
            Using Sm As New MemoryStream(myPDF)
                Using pdf As New PDFLibNet.PDFWrapper
                    PDFImageMod.LoadStream(pdf, Sm)
                    For x As Integer = 1 To pdf.PageCount
                        Carrier.Document = $"{Luid}_CN23_{x:000}"
                        If Not ImagesMod.SaveCarrierDoc(PDFImageMod.GetImage(pdf, x), Carrier.Document) Then
                            Carrier.Document = $"Failed to save document {x} from PDF"
                            Return False
                        End If
                    Next
                    Return True
                End Using
            End Using
        Catch ex As Exception
            WriteCatch(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the same decode-and-save path as SaveDocument but for a single image, which is saved
    ''' under Name with TrackId. Any decoding or image error is logged and returns False through
    ''' Nothing.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, ByRef Name As String) As Boolean

        Try

            Dim myImg As Byte() = System.Convert.FromBase64String(Data)

            Using Sm As New MemoryStream(myImg)

                Return ImagesMod.SaveCarrierImage(Image.FromStream(Sm), Name, TrackId)

            End Using

        Catch ex As Exception
            WriteCatch(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' With no AsendiaAPI_1 section the fields keep their previous values. Otherwise the
    ''' credentials, CRM id and test flag are reloaded and Ticket is cleared, so the next label
    ''' authenticates afresh with the new values.
    ''' </summary>
    Public Sub StartAsendiaLabels()
        If Ini.SectionExists("AsendiaAPI_1") Then
            CrmId = Ini.Str("AsendiaAPI_1", "CRMID")
            User = Ini.Str("AsendiaAPI_1", "User")
            Pass = Ini.Enc("AsendiaAPI_1", "Pass")
            Test = Ini("AsendiaAPI_1", "Test")
            Ticket = ""
        End If
    End Sub

End Module
