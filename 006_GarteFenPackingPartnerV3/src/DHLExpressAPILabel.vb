' Builds a DHL Express XML shipment request for one record, posts it, and writes the returned
' label pages and airway bill number back onto the record. StartDHLExpressLabels has to run first,
' because it fills the module-level account, site, password and endpoint that
' CreateDHLExpressLabel reads. A single XMLBuilder assembles the request in a fixed element order.
' The export code decides whether customs sections or a plain commodity block are written. On
' success SaveLabels splits the base64 PDF in the reply into one image per page; on failure an
' error text goes into Rec.Carrier.LabelError instead.
Imports GarteFen.Extensions

Friend Module DHLExpressAPILabel

    ''' <summary>
    ''' Set only by StartDHLExpressLabels, from the Test flag in the ini section, and left unset
    ''' when that section is missing.
    ''' </summary>
    Dim Endpoint As String

    ''' <summary>
    ''' One account number is reused as the shipper, billing, duty and ShipperID values in the
    ''' request.
    ''' </summary>
    Dim AccountNo As String
    ''' <summary>
    ''' SiteID and Password go into the ServiceHeader of every request; Password is read through
    ''' Ini.Enc.
    ''' </summary>
    Dim SiteID As String
    Dim Password As String

    ''' <summary>
    ''' Rec is ByRef so that the TrackNo, Label and LabelError written here reach the caller's
    ''' record.
    ''' </summary>
    Public Sub CreateDHLExpressLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error Resume Next

        ' Built from the current file time; it serves as the message reference and, for export
        ' shipments, also as the invoice number.
        Dim TransactionID As String = $"PP DHL_API: {Now.ToFileTime}"

        Dim XML As New XMLBuilder
        XML.Flat = False

        XML.AddTag("?xml", Nothing)
        XML.AddAttribute("version", "1.0")
        XML.AddAttribute("encoding", "UTF-8")

        XML.OpenBranch("req:ShipmentRequest",
                       "xmlns:req=http://www.dhl.com",
                       "xmlns:xsi=http://www.w3.org/2001/XMLSchema-instance",
                       "xsi:schemaLocation=http://www.dhl.com ship-val-global-req.xsd",
                       "schemaVersion=10.0")

        XML.OpenBranch("Request")
        XML.OpenBranch("ServiceHeader")
        XML.AddTag("MessageTime", Now.ToISO8601(False))
        XML.AddTag("MessageReference", TransactionID)
        XML.AddTag("SiteID", SiteID)
        XML.AddTag("Password", Password)
        XML.CloseBranch()

        ' EXP is indexed by character further down: EXP(0) is sent as the global product code and
        ' EXP(1) as the local one.
        Dim EXP = CarrierAPI.ExportCode(Rec.Carrier)
        ' A code such as "DD" found anywhere in this string marks the shipment as needing customs
        ' data. The flag then gates the duty account, the Dutiable and ExportDeclaration blocks,
        ' IsDutiable and the special service.
        Dim isExportDeclaration = "WXDDPPUU".Contains(EXP)

        XML.OpenBranch("MetaData")
        XML.AddTag("SoftwareName", "PackingPartner")
        XML.AddTag("SoftwareVersion", "10.0")
        XML.CloseBranch()

#Region "General"
        ' Closes the Request branch opened before ServiceHeader, so MetaData sits inside Request;
        ' this close must come after MetaData.
        XML.CloseBranch()

        XML.AddTag("RegionCode", "EU")
        XML.AddTag("LanguageCode", "en")

        XML.OpenBranch("Billing")

        XML.AddTag("ShipperAccountNumber", AccountNo)
        XML.AddTag("ShippingPaymentType", "S")

        XML.AddTag("BillingAccountNumber", AccountNo)

        If isExportDeclaration Then XML.AddTag("DutyAccountNumber", AccountNo)

        XML.CloseBranch() 'Billing

#End Region

#Region "Delivery"
        ' Carrierlines gives indexed lines, used here as 0 company, 1 to 3 address lines, 4 city
        ' and 5 postcode.
        Dim Address = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)

        XML.OpenBranch("Consignee")
        XML.AddTag("CompanyName", Address(0))
        XML.AddTag("AddressLine1", Address(1))
        ' AddressLine2 is always sent, with an empty second line replaced by "-", while an empty
        ' third line is left out.
        If Address(2) > "" Then
            XML.AddTag("AddressLine2", Address(2))
        Else
            XML.AddTag("AddressLine2", "-")
        End If
        If Address(3) > "" Then XML.AddTag("AddressLine3", Address(3))
        XML.AddTag("City", Address(4))
        XML.AddTag("PostalCode", Address(5))
        XML.AddTag("CountryCode", Rec.Delivery.ISO2)
        XML.AddTag("CountryName", Rec.Delivery.Country)

        XML.OpenBranch("Contact")
        XML.AddTag("PersonName", Rec.Delivery.Name)
        XML.AddTag("PhoneNumber", CarrierMod.ShipPhone(Rec.Delivery, True))
        XML.AddTag("Email", CarrierMod.ShipEmail(Rec.Delivery.Email, True))
        XML.CloseBranch() 'Contact

        XML.CloseBranch() 'Consignee
#End Region

        If isExportDeclaration Then

            XML.OpenBranch("Dutiable")
            XML.AddTag("DeclaredValue", Rec.Invoice.Total)
            XML.AddTag("DeclaredCurrency", Rec.Invoice.Currency)

            XML.AddTag("ShipperEIN", DemandLabel.APICustoms.EORI)

            XML.AddTag("TermsOfTrade", "DDP")
            XML.CloseBranch() 'Dutiable

            XML.AddTag("UseDHLInvoice", "Y")
            XML.AddTag("DHLInvoiceLanguageCode", "en")
            XML.AddTag("DHLInvoiceType", "CMI")

            XML.OpenBranch("ExportDeclaration")

            XML.AddTag("SignatureName", DemandLabel.APICustoms.Signee)
            XML.AddTag("SignatureTitle", DemandLabel.APICustoms.Title)
            XML.AddTag("ExportReason", "sales")
            ' The invoice number matches MessageReference, so both carry the same identifier.
            XML.AddTag("InvoiceNumber", TransactionID)
            XML.AddTag("InvoiceDate", Today.ToString("yyyy-MM-dd"))
            XML.AddTag("SignatureImage", DemandLabel.APICustoms.Signature(False))
            XML.AddTag("ExporterId", DemandLabel.APICustoms.IntlVAT(Rec.Delivery.ISO2))

            ' One weight, read once from the record, is written as both net and gross weight on
            ' every line item, whatever that item's quantity.
            Dim ItemWeight As Decimal = Rec.ItemWeight
            For Each IT As RecordMod.ItemStruct In Rec.Invoice.Items

                XML.OpenBranch("ExportLineItem")

                ' Index is zero-based, so the first item is sent as line number 1.
                XML.AddTag("LineNumber", (IT.Index + 1))
                XML.AddTag("Quantity", IT.Quantity)
                XML.AddTag("QuantityUnit", "PCS")
                XML.AddTag("Description", IT.HSName)
                XML.AddTag("Value", IT.Total)
                XML.AddTag("CommodityCode", IT.HSCode)

                XML.OpenBranch("Weight")
                XML.AddTag("Weight", ItemWeight)
                XML.AddTag("WeightUnit", "K")
                XML.CloseBranch()

                XML.OpenBranch("GrossWeight")
                XML.AddTag("Weight", ItemWeight)
                XML.AddTag("WeightUnit", "K")
                XML.CloseBranch()

                XML.AddTag("ManufactureCountryCode", IT.Origin)

                XML.CloseBranch()

            Next IT

            XML.CloseBranch() ' ExportDeclaration

        Else
            XML.OpenBranch("Commodity")
            XML.AddTag("CommodityCode", "cc")
            XML.CloseBranch() ' Commodity
        End If

        XML.OpenBranch("Reference")
        XML.AddTag("ReferenceID", Rec.SaleID.Initial)
        XML.CloseBranch() 'Reference

        XML.OpenBranch("ShipmentDetails")

        XML.OpenBranch("Pieces")

        ' Every piece gets this same weight and the same carrier dimensions: with Parcels at 3 the
        ' request holds pieces 1, 2 and 3, and with 0 the Pieces element is empty.
        Dim PieceWeight As Decimal = Rec.ParcelWeight

        For P As Integer = 1 To Rec.Carrier.Parcels

            XML.OpenBranch("Piece")
            XML.AddTag("PieceID", P)
            XML.AddTag("PackageType", "EE")
            XML.AddTag("Weight", PieceWeight)

            XML.AddTag("Width", Rec.Carrier.Width.ToCM)
            XML.AddTag("Height", Rec.Carrier.Height.ToCM)
            XML.AddTag("Depth", Rec.Carrier.Depth.ToCM)
            XML.CloseBranch()
        Next P

        XML.CloseBranch() ' Pieces

        XML.AddTag("WeightUnit", "K")
        XML.AddTag("GlobalProductCode", EXP(0))
        XML.AddTag("LocalProductCode", EXP(1))
        XML.AddTag("Date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
        XML.AddTag("Contents", "Sale Goods")
        XML.AddTag("DimensionUnit", "C")
        XML.AddTag("PackageType", "YP")
        If isExportDeclaration Then
            XML.AddTag("IsDutiable", "Y")
        Else
            XML.AddTag("IsDutiable", "N")
        End If
        XML.AddTag("CurrencyCode", Rec.Invoice.Currency)
        XML.CloseBranch()

#Region "Sender"

        XML.OpenBranch("Shipper")

        XML.AddTag("ShipperID", AccountNo)
        XML.AddTag("CompanyName", DemandLabel.APISender.Company)
        XML.AddTag("AddressLine1", DemandLabel.APISender.Address1)
        XML.AddTag("AddressLine2", DemandLabel.APISender.Address2)
        If DemandLabel.APISender.Address3 > "" Then
            XML.AddTag("AddressLine3", DemandLabel.APISender.Address3)
        End If
        XML.AddTag("City", DemandLabel.APISender.City)
        XML.AddTag("PostalCode", DemandLabel.APISender.PostCode)
        XML.AddTag("CountryCode", DemandLabel.APISender.ISOCountry)
        XML.AddTag("CountryName", Fmt.CountryName(DemandLabel.APISender.ISOCountry, FormatAdd.CountryEnum.Standard))

        XML.OpenBranch("Contact")
        XML.AddTag("PersonName", DemandLabel.APISender.Name)
        XML.AddTag("PhoneNumber", DemandLabel.APISender.Phone)
        XML.CloseBranch() 'Contact

        XML.CloseBranch() ' Shipper

#End Region

        If isExportDeclaration Then

            XML.OpenBranch("SpecialService")
            XML.AddTag("SpecialServiceType", "WY")
            XML.CloseBranch() 'specialService

        End If

        XML.AddTag("LabelImageFormat", "PDF")
        XML.AddTag("RequestArchiveDoc", "N")

        XML.OpenBranch("Label")
        XML.AddTag("HideAccount", "N")
        XML.AddTag("LabelTemplate", "6X4_PDF")
        XML.AddTag("Logo", "Y")
        XML.CloseBranch() ' Label

        XML.CloseBranch() ' ShipmentRequest

        ' Success is judged only by whether the reply text contains ShipmentResponse.
        Dim Resp = DemandLabel.DemandReq.PostData(Endpoint, XML.ToString)
        If Resp.Contains("ShipmentResponse") Then

            ' The airway bill number is stored on the record only after every label page has been
            ' saved.
            Dim TrackNo As String = Resp.Mid("<AirwayBillNumber>", "</AirwayBillNumber>")
            If SaveLabels(Resp.Mid("<OutputImage>", "</OutputImage"), Rec.MatchID, TrackNo, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackNo
            End If
        Else
            ' A reply carrying ErrorResponse supplies its ConditionData text; any other reply gets
            ' a fixed message.
            If Resp.Contains("ErrorResponse") Then
                Rec.Carrier.LabelError = Resp.Mid("<ConditionData>", "</ConditionData>")
            Else
                Rec.Carrier.LabelError = "Creating DHL Express Shipping Label"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Decodes the base64 PDF and saves each page as a carrier image named after Luid plus a
    ''' three-digit page number; Label is ByRef. For a three-page PDF and Luid "M1" the images are
    ''' M1_001, M1_002 and M1_003. Returns True once all pages save; a failed save or any exception
    ''' leaves an error text in Label and returns False.
    ''' </summary>
    Private Function SaveLabels(Data As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean

        Try

            Using PDFStream As New IO.MemoryStream(Convert.FromBase64String(Data))
                Using PDF As New PDFLibNet.PDFWrapper

                    PDFImageMod.LoadStream(PDF, PDFStream, 200)
                    For I = 1 To PDF.PageCount

                        ' Label is overwritten for each page, so the name it keeps is that of the
                        ' last page saved.
                        Label = $"{Luid}_{I:000}"
                        If Not ImagesMod.SaveCarrierImage(PDFImageMod.GetImage(PDF, I, Nothing), Label, TrackId) Then
                            Label = $"Label Error: Failed to save image {I} from PDF"
                            Return False
                        End If

                    Next I
                    Return True

                End Using
            End Using

        Catch ex As Exception
            WriteCatch(ex, "")
            Label = $"Label Error: Failed to read label PDF: {ex.Message}"
        End Try

    End Function

    ''' <summary>
    ''' Reads the account, site ID, password and endpoint from the DHLExpressAPI_1 ini section. When
    ''' that section is absent nothing changes, and CreateDHLExpressLabel uses whatever values were
    ''' already held.
    ''' </summary>
    Public Sub StartDHLExpressLabels()

        If Ini.SectionExists("DHLExpressAPI_1") Then

            AccountNo = Ini.Str("DHLExpressAPI_1", "Account", "")
            SiteID = Ini.Str("DHLExpressAPI_1", "Site", "")
            Password = Ini.Enc("DHLExpressAPI_1", "Pass", "")

            ' The Test flag selects the test service endpoint in place of the live one.
            If Ini("DHLExpressAPI_1", "Test", False) Then
                Endpoint = "https://xmlpitest-ea.dhl.com/XMLShippingServlet"
            Else
                Endpoint = "https://xmlpi-ea.dhl.com/XMLShippingServlet"
            End If

        End If

    End Sub

End Module
