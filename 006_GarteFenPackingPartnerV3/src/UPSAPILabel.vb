' Creates shipment labels by building a JSON shipment request by hand, posting it to the carrier's
' shipping endpoint and saving the label images from the reply. StartUPSLabels has to run first:
' it fills the module fields with the account, credentials, licence key and the test or live
' endpoint, which CreateUPSLabel then reads. CreateUPSLabel writes each section of the request
' through one JSONBuilder, sends it with the credentials in headers, and passes the reply text to
' SaveLabels, which decodes each base64 label through SaveLabel. Results go back into Rec.Carrier
' as TrackNo and Label, or as LabelError.
Imports System.IO

Module UPSAPILabel
    Private Account As String
    Private User As String
    Private Pass As String
    Private Key As String
    Private EndPoint As String

    ''' <summary>
    ''' Rec is ByRef so the tracking number, label name or error text reach the caller; any runtime
    ''' error jumps to Failed and its description becomes LabelError.
    ''' </summary>
    Public Sub CreateUPSLabel(ByRef Rec As RecordStruct)
        Dim ExtraLines As String()
        Dim Json As JSONBuilder
        Dim Weight As Decimal
        Dim Track As String

        On Error GoTo Failed

        ExtraLines = Fmt.Carrierlines(Rec.Delivery.Address)

        Json = New JSONBuilder

        ' Every OpenBrace and OpenArray must be closed in reverse order; this unnamed brace is the
        ' outer object, closed by the last CloseBrace before the headers are set.
        json.OpenBrace(Nothing)

        ' Start the Shipment
        json.OpenBrace("ShipmentRequest")
        json.OpenBrace("Shipment")

        ' Who is sending this?
        json.AddPair("Description", "Sold Goods")

        json.OpenBrace("Shipper")
        json.AddPair("Name", APISender.Company)
        json.AddPair("AttentionName", APISender.Name)
        json.AddPair("TaxIdentificationNumber", APICustoms.VATNo)
        ' The account number appears both as ShipperNumber and as the billed account in
        ' PaymentInformation.
        json.AddPair("ShipperNumber", Account)

        json.OpenBrace("Phone")
        json.AddPair("Number", APISender.Phone)
        json.CloseBrace()

        json.AddPair("EMailAddress", APISender.Email)

        json.OpenBrace("Address")
        json.OpenArray("AddressLine")
        json.AddValue(APISender.Address1)
        json.AddValue(APISender.Address2)
        json.CloseArray()
        json.AddPair("City", APISender.City)
        json.AddPair("PostalCode", APISender.PostCode.Replace(" ", ""))
        json.AddPair("CountryCode", APISender.ISOCountry)
        json.CloseBrace()
        json.CloseBrace()

        ' Who is receiving this?
        json.OpenBrace("ShipTo")
        ' Entry 0 of the formatted address lines is sent as the recipient Name, entries 1 to 3 as
        ' street lines, 4 as the city and 5 as the postcode, so the array needs at least six
        ' entries or the Failed handler is reached.
        json.AddPair("Name", ExtraLines(0))
        json.AddPair("AttentionName", Rec.Delivery.Name)

        json.OpenBrace("Phone")
        json.AddPair("Number", ShipPhone(Rec.Delivery, True))
        json.CloseBrace()

        json.AddPair("EMailAddress", Rec.Delivery.Email)

        json.OpenBrace("Address")
        json.OpenArray("AddressLine")
        json.AddValue(ExtraLines(1))
        json.AddValue(ExtraLines(2))
        json.AddValue(ExtraLines(3))
        json.CloseArray()
        json.AddPair("City", ExtraLines(4))

        ' For Ireland the last line goes as StateProvinceCode and no PostalCode is sent; elsewhere
        ' spaces are stripped, so "AB1 2CD" becomes "AB12CD".
        If Rec.Delivery.ISO2 = "IE" Then
            json.AddPair("StateProvinceCode", ExtraLines(5))
        Else
            json.AddPair("PostalCode", ExtraLines(5).Replace(" ", ""))
        End If

        json.AddPair("CountryCode", Rec.Delivery.ISO2)
        json.CloseBrace()
        json.CloseBrace()

        ' Pick up location if different from DC
        json.OpenBrace("ShipFrom")
        json.AddPair("Name", APISender.Company)
        json.AddPair("AttentionName", APISender.Name)

        json.OpenBrace("Phone")
        json.AddPair("Number", APISender.Phone)
        json.CloseBrace()

        json.OpenBrace("Address")
        json.OpenArray("AddressLine")
        json.AddValue(APISender.Address1)
        json.AddValue(APISender.Address2)
        json.CloseArray()
        json.AddPair("City", APISender.City)
        json.AddPair("PostalCode", APISender.PostCode.Replace(" ", ""))
        json.AddPair("CountryCode", APISender.ISOCountry)
        json.CloseBrace()
        json.CloseBrace()

        ' Pay for shipping
        json.OpenBrace("PaymentInformation")
        json.OpenBrace("ShipmentCharge")
        json.AddPair("Type", "01")
        json.OpenBrace("BillShipper")
        json.AddPair("AccountNumber", Account)
        json.CloseBrace()
        json.CloseBrace()
        json.CloseBrace()

        json.OpenBrace("Service")
        json.AddPair("Code", ExportCode(Rec.Carrier))
        json.CloseBrace()

        ' Customs forms are added only when the destination country differs from the sender's,
        ' with one Product entry per invoice item.
        If Rec.Delivery.ISO2 <> APISender.ISOCountry Then
            ' International only
            json.OpenBrace("ShipmentServiceOptions")
            json.OpenBrace("InternationalForms")
            json.AddPair("FormType", "01")
            json.OpenArray("Product")

            For Each Item As ItemStruct In Rec.Invoice.Items
                json.OpenBrace(Nothing)
                ' MaxLength caps the title at 35 characters for the product description.
                json.AddPair("Description", Item.Title.MaxLength(35, True))
                json.OpenBrace("Unit")
                json.AddPair("Number", Item.Quantity.ToString)
                json.AddPair("Value", Item.Total.ToString)
                json.OpenBrace("UnitOfMeasurement")
                json.AddPair("Code", "PCS")
                json.CloseBrace()
                json.CloseBrace()
                json.AddPair("CommodityCode", Item.HSCode)
                json.AddPair("OriginCountryCode", Item.Origin)
                json.CloseBrace()
            Next

            json.CloseArray()
            json.AddPair("InvoiceNumber", Rec.SaleID.Initial)
            ' InvoiceDate is the send date in eight-digit year, month, day form.
            json.AddPair("InvoiceDate", Rec.Carrier.SendDate.ToString("yyyyMMdd"))
            json.AddPair("TermsOfShipment", "DDU")
            json.AddPair("ReasonForExport", "SALE")
            json.AddPair("CurrencyCode", Rec.Invoice.Currency)

            json.OpenBrace("Contacts")
            json.OpenBrace("SoldTo")
            json.AddPair("Name", ExtraLines(0))

            json.OpenBrace("Phone")
            json.AddPair("Number", ShipPhone(Rec.Delivery, True))
            json.CloseBrace()

            json.OpenBrace("Address")
            json.OpenArray("AddressLine")
            json.AddValue(ExtraLines(1))
            json.AddValue(ExtraLines(2))
            json.AddValue(ExtraLines(3))
            json.CloseArray()
            json.AddPair("City", ExtraLines(4))

            If Rec.Delivery.ISO2 = "IE" Then
                json.AddPair("StateProvinceCode", ExtraLines(5))
            Else
                json.AddPair("PostalCode", ExtraLines(5).Replace(" ", ""))
            End If

            json.AddPair("CountryCode", Rec.Delivery.ISO2)
            ' These five closes end Address, SoldTo, Contacts, InternationalForms and
            ' ShipmentServiceOptions, in that order.
            json.CloseBrace()
            json.CloseBrace()
            json.CloseBrace()
            json.CloseBrace()
            json.CloseBrace()
        End If

        ' Add the parcels
        Weight = Rec.Carrier.Weight / Rec.Carrier.Parcels

        json.OpenArray("Package")

        ' Every parcel gets the same dimensions, converted by ToCM, and the same weight share.
        For Line As Integer = 1 To Rec.Carrier.Parcels
            json.OpenBrace(Nothing)
            json.AddPair("Description", "Sold Goods")
            json.OpenBrace("Packaging")
            json.AddPair("Code", "02")
            json.CloseBrace()

            json.OpenBrace("Dimensions")
            json.OpenBrace("UnitOfMeasurement")
            json.AddPair("Code", "CM")
            json.CloseBrace()
            json.AddPair("Length", Rec.Carrier.Depth.ToCM.ToString)
            json.AddPair("Width", Rec.Carrier.Width.ToCM.ToString)
            json.AddPair("Height", Rec.Carrier.Height.ToCM.ToString)
            json.CloseBrace()

            json.OpenBrace("PackageWeight")
            json.OpenBrace("UnitOfMeasurement")
            json.AddPair("Code", "KGS")
            json.CloseBrace()
            json.AddPair("Weight", Weight.ToString)
            json.CloseBrace()

            json.CloseBrace()
        Next

        json.CloseArray()

        ' Specify the label
        json.OpenBrace("LabelSpecification")
        json.OpenBrace("LabelImageFormat")
        json.AddPair("Code", "PNG")
        json.CloseBrace()
        json.CloseBrace()

        ' These close Shipment, ShipmentRequest and the outer object opened at the start.
        json.CloseBrace()
        json.CloseBrace()

        json.CloseBrace()

        ' transId is the current time as a file-time count, giving each request a different id;
        ' the following assignments pass the source, licence key and credentials as name:value
        ' header strings.
        DemandLabel.DemandReq.Header = String.Format("transId:{0}", Now.ToFileTime)
        DemandLabel.DemandReq.Header = "transactionSrc:PackingPartner"
        DemandLabel.DemandReq.Header = String.Format("AccessLicenseNumber:{0}", Key)
        DemandLabel.DemandReq.Header = String.Format("Username:{0}", User)
        DemandLabel.DemandReq.Header = String.Format("Password:{0}", Pass)

        ' The reply text is kept in Track. Finding ShipmentIdentificationNumber in it is taken as
        ' success; otherwise its message value becomes LabelError.
        Track = DemandLabel.DemandReq.PostData(EndPoint, json.ToString(True))

        If Track.Contains("ShipmentIdentificationNumber") Then
            Dim TrackingCode As String

            TrackingCode = JsonValue(Track, "ShipmentIdentificationNumber")

            ' SaveLabels sets Rec.Carrier.Label to the last saved name or to a failure text;
            ' TrackNo is set only when all images saved.
            If SaveLabels(Track, Rec.MatchID, TrackingCode, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackingCode
            End If
        Else
            Rec.Carrier.LabelError = JsonValue(Track, "message")
        End If

        Exit Sub

Failed:
        Rec.Carrier.LabelError = Err.Description
    End Sub

    ''' <summary>
    ''' Decodes the base64 label and draws it at the top-left of a fixed 1200 by 800 bitmap, so a
    ''' larger image is cropped and a smaller one leaves the rest of the bitmap unfilled.
    ''' SaveCarrierImage's result is returned while the Using blocks dispose the stream, bitmap and
    ''' drawing objects.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Label As String) As Boolean
        Using aMS As New MemoryStream(Data.FromBase64)

            Using aImg As New System.Drawing.Bitmap(1200, 800)

                Using anObj = Graphics.FromImage(aImg)
                    Using aSrc = System.Drawing.Image.FromStream(aMS)
                        anObj.DrawImage(aSrc, 0, 0)
                    End Using

                    Return SaveCarrierImage(aImg, Label, TrackId)
                End Using
            End Using
        End Using
    End Function

    Private Function SaveLabels(Json As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Dim TheLabels As Object

        Try
            ' PackageResults is handled either as an ArrayList, with one label per entry named
            ' Luid_001, Luid_002 and so on, or as a single result saved as Luid_001.
            TheLabels = FromJson(Json)("ShipmentResponse")("ShipmentResults")("PackageResults")

            If TypeOf TheLabels Is ArrayList Then
                Dim Line As Integer = 1

                For Each Result In TheLabels
                    Label = String.Format("{0}_{1:000}", Luid, Line)

                    If Not SaveLabel(Result("ShippingLabel")("GraphicImage"), TrackId, Label) Then
                        Label = String.Format("Failed to save image {0} from PDF", Line)
                        Return False
                    End If

                    Line += 1
                Next
            Else
                Label = String.Format("{0}_001", Luid)

                If Not SaveLabel(TheLabels("ShippingLabel")("GraphicImage"), TrackId, Label) Then
                    Label = "Failed to save image from PDF"
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Any exception while reading the reply or saving an image is logged and its message
            ' left in Label.
            WriteCatch(ex, "")
            Label = ex.Message
            Return False
        End Try

        Return True
    End Function

    Public Sub StartUPSLabels()
        ' Settings are read only when the section exists; otherwise the fields keep their earlier
        ' values.
        If Ini.SectionExists("UPSAPI_1") Then
            Account = Ini.Str("UPSAPI_1", "Account", "")
            User = Ini.Str("UPSAPI_1", "User", "")
            Pass = Ini.Enc("UPSAPI_1", "Pass", "")
            Key = Ini.Enc("UPSAPI_1", "Key", "")

            ' CreateUPSLabel posts to whichever endpoint is chosen here, so a change to the Test
            ' flag takes effect only after StartUPSLabels runs again.
            If Ini("UPSAPI_1", "Test", False) Then
                EndPoint = "https://wwwcie.ups.com/ship/v1/shipments"
            Else
                EndPoint = "https://onlinetools.ups.com/ship/v1/shipments"
            End If
        End If
    End Sub
End Module
