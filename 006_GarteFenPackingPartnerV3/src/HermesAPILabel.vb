' Books a parcel through an HTTP relay that forwards an XML delivery routing request and returns
' the label. CreateHermesLabel first loads credentials for the record's API account through
' GetCredentials. It then builds the request, posts it with base64 credentials in an auth header,
' and cuts the barcode and base64 PDF label out of the raw reply by tag text. SaveLabel renders
' page 1 of that PDF to an image. The only state kept between calls is the credential fields,
' which each call overwrites.
Imports System.IO
Imports System.Drawing
Imports PDFLibNet

Module HermesAPILabel
    Private Endpoint As String = "https://labelrelay.example/relay/hermes.php"
    Private UserName As String
    Private Password As String
    Private ClientId As String
    Private ClientName As String
    Private ChildId As String
    Private ChildName As String
    ''' <summary>
    ''' Free text read from the account section. If it contains HSTEST or Both, HSTEST is sent as
    ''' the first customer reference; if it contains Endpoint or Both, the test header is sent as
    ''' true.
    ''' </summary>
    Private Test As String

    Friend Sub CreateHermesLabel(ByRef Rec As RecordStruct)
        On Error GoTo L0
        ' Without a matching account section, no request is made and no label error is set.
        If Not GetCredentials(Rec.Carrier) Then Exit Sub
        Dim XML As New XMLBuilder
        XML.OpenBranch("deliveryRoutingRequest")
        XML.AddTag("clientId", ClientId)
        XML.AddTag("clientName", ClientName)
        XML.AddTag("childClientId", ChildId)
        XML.AddTag("childClientName", ChildName)
        XML.AddTag("sourceOfRequest", "CLIENTWS")
        XML.OpenBranch("deliveryRoutingRequestEntries")
        XML.OpenBranch("deliveryRoutingRequestEntry")
        XML.OpenBranch("customer")
        Dim Address() As String = Fmt.Carrierlines(Rec.Delivery.Address)
        XML.OpenBranch("address")
        XML.AddTag("firstName", Rec.Delivery.FirstName)
        XML.AddTag("lastName", Rec.Delivery.LastName)
        XML.AddTag("streetName", Address(1))
        XML.AddTag("addressLine2", Address(2))
        XML.AddTag("city", Address(3))
        XML.AddTag("region", Address(4))
        XML.AddTag("postCode", Address(5))
        XML.AddTag("countryCode", Rec.Delivery.ISO2)
        XML.CloseBranch()
        XML.AddTag("mobilePhone", Rec.Delivery.Mobile)
        If Test.Contains("HSTEST") Or Test.Contains("Both") Then
            XML.AddTag("customerReference1", "HSTEST")
        Else
            XML.AddTag("customerReference1", Rec.MatchID)
        End If
        XML.AddTag("customerReference2", Rec.SaleID.Initial)
        XML.CloseBranch()

        XML.OpenBranch("parcel")
        ' Weight goes in grams and money in minor units, so 1.25 kg becomes 1250 and a subtotal of
        ' 12.34 becomes 1234.
        XML.AddTag("weight", CInt(Rec.Carrier.Weight * 1000))
        ' The parcel's height is sent in the length field.
        XML.AddTag("length", Rec.Carrier.Height.ToCM)
        XML.AddTag("width", Rec.Carrier.Width.ToCM)
        XML.AddTag("depth", Rec.Carrier.Depth.ToCM)
        XML.AddTag("girth", 0)
        XML.AddTag("combinedDimension", 0)
        XML.AddTag("volume", 0)
        XML.AddTag("currency", Rec.Invoice.Currency)
        XML.AddTag("value", CInt(Rec.Invoice.SubTotal * 100))
        XML.AddTag("numberOfItems", Rec.Invoice.ItemCount)
        XML.AddTag("originOfParcel", DemandLabel.APISender.ISOCountry)
        '
        '   Contents
        '
        If Rec.IsCN22 Then
            XML.AddTag("description", "Goods")
            XML.AddTag("dutyPaid", "P")
            XML.AddTag("dutyPaidValue", 0)
            XML.AddTag("vatValue", 0)
            XML.OpenBranch("contents")
            ' Every content line carries the same item weight in grams, taken from Rec.ItemWeight
            ' rather than from the item itself.
            Dim Weight As Integer = CInt(Rec.ItemWeight * 1000)
            For Each Item In Rec.Invoice.Items
                XML.OpenBranch("content")
                If Item.SKU > "" Then
                    XML.AddTag("skuCode", Item.SKU.ReplaceM("(||)|").MaxLength(30, False))
                Else
                    XML.AddTag("skuCode", (Rnd() * 999).ToString)
                End If

                XML.AddTag("skuDescription", Item.Title)
                XML.AddTag("hsCode", Item.HSCode)
                XML.AddTag("value", CInt(Item.Cost * 100))
                XML.AddTag("countryOfManufacture", Item.Origin)
                XML.AddTag("itemWeight", Weight)
                XML.AddTag("itemQuantity", Item.Quantity)
                XML.CloseBranch()
            Next
            XML.CloseBranch()
        End If
        XML.CloseBranch()      '   Parcel

        XML.OpenBranch("services")
        If Rec.Carrier.FormatName.ToBool("yes") Then
            XML.AddTag("nextDay", "true")
        End If
        If Rec.Carrier.FormatCode.ToBool("yes") Then
            XML.AddTag("signature", "true")
        End If
        XML.CloseBranch()
        XML.AddTag("expectedDespatchDate", Today.Date.ToString("yyyy-MM-dd"))
        XML.AddTag("countryOfOrigin", DemandLabel.APISender.ISOCountry)
        ' These two closes end the entry and entries branches, so the VAT, EORI and IOSS numbers
        ' sit at the top level of the request.
        XML.CloseBranch()
        XML.CloseBranch()
        XML.AddTag("vatNumber", DemandLabel.APICustoms.VATNo)
        XML.AddTag("eoriNumber", DemandLabel.APICustoms.EORI)
        XML.AddTag("iossNumber", Rec.Invoice.IOSSNumber)
        XML.CloseBranch()

        DemandReq.Header = "Content-Type: text/xml"
        DemandReq.Header = "token: YOUR_RELAY_TOKEN"
        If Test.Contains("Endpoint") Or Test.Contains("Both") Then
            DemandReq.Header = "test: true"
        Else
            DemandReq.Header = "test: false"
        End If
        ' The auth header carries user:password encoded as base64.
        DemandReq.Header = "auth: " & SecurityMod.ToBase64UTF(UserName & ":" & Password)
        Dim Data As String = DemandReq.PostData(Endpoint, XML.ToString)
        ' The reply is checked as plain text rather than parsed XML; a labelImage tag means the
        ' label came back.
        If Data.Contains("<labelImage>") Then
            Dim Track As String = Data.Mid("<barcodeNumber>", "</barcodeNumber>")
            Rec.Carrier.Label = $"{Rec.MatchID}_001"
            If SaveLabel(Data.Mid("<labelImage>", "</labelImage>"), Track, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = Track
            Else
                Rec.Carrier.LabelError = "Error saving label image from Hermes"
            End If
        Else
            ' Errors are ranked: first the service's own description, then an Unauthorized page,
            ' then a generic message.
            If Data.Contains("<errorDescription>") Then
                Rec.Carrier.LabelError = Data.Mid("<errorDescription>", "</errorDescription>")
            ElseIf Data.Contains("<h1>Unauthorized</h1>") Then
                Rec.Carrier.LabelError = "Credentials are not valid for Hermes"
            Else
                Rec.Carrier.LabelError = "Error downloading label from Hermes"
            End If
        End If
        Exit Sub
L0:
        WriteError("")
        ' Any runtime error ends the call with a fixed label error after logging.
        Rec.Carrier.LabelError = "Error creating label for Hermes"
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns False by default when GetAPIAccountSection finds no section for the account.
    ''' Otherwise it fills every credential field from the section named by Section after that call.
    ''' </summary>
    Private Function GetCredentials(Carrier As CarrierStruct) As Boolean
        Dim Section As String = "HermesAPI"
        If GetAPIAccountSection(Carrier.APIAccount, Section) Then
            UserName = Ini.Str(Section, "Account", "")
            Password = Ini.Enc(Section, "Password", "")
            ClientName = Ini.Str(Section, "ClientName", "")
            ClientId = Ini.Enc(Section, "ClientId", "")
            ChildName = Ini.Str(Section, "ChildName", "")
            ChildId = Ini.Enc(Section, "ChildId", "")
            Test = Ini.Str(Section, "Test", "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Decodes the base64 PDF, renders page 1 at 200 and saves it as the label image; returns False
    ''' by default if anything throws.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean
        Try
            Dim Bytes() As Byte = Convert.FromBase64String(Data)
            Using M As New MemoryStream(Bytes)
                Using PDFDoc As New PDFWrapper
                    PDFImageMod.LoadStream(PDFDoc, M, 200)
                    Return ImagesMod.SaveCarrierImage(PDFImageMod.GetImage(PDFDoc, 1, Nothing), Name, TrackId)
                End Using
            End Using
        Catch ex As Exception
            LoggingMod.WriteCatch(ex, "")
        End Try
    End Function

    Friend Sub StartHermesLabels()
        '   Credentials are in each account section
    End Sub
End Module
