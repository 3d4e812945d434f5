' Builds a JSON order for one record, with recipient, one package per parcel each listing every
' invoice item, postage options and tags, and posts it with a bearer key. A response containing
' printedOn is treated as success. The base64 PDF label in it is rendered page by page into label
' images, and a CN23 document may then be downloaded. GetCredentials sets the shared Key, CN22 and
' Luid flags for each record, and StartClicknDropLabels sets the Batch tag for the whole run.
Imports System.Drawing
Imports System.IO

Module ClicknDropAPI
    Private CN22 As Boolean
    Private Luid As Boolean
    Private Key As String
    Private Batch As String

    ''' <summary>
    ''' Moves the carrier presets (quick and client presets) from the Click &amp; Drop file export
    ''' to Click &amp; Drop labels through this API (the older options' repair task "Migrate Click
    ''' &amp; Drop to API").
    ''' </summary>
    Friend Sub MigrateCnDToAPI()
        ' Quick presets are loaded before they are migrated.
        CarrierQuickPresets.LoadQuickPresets()
        CarrierQuickPresets.MigrateQuickPresets()
        ' Reading the presets loads them.
        If CarrierClientPresetsMod.CarrierPresets.Count <> 0 Then CarrierClientPresetsMod.MigrateClientPresets()
    End Sub

    Private Sub CheckDownloadCN23(ByRef Record As RecordStruct, OrderId As String)
        ' Runs only for CN22 records whose invoice total exceeds 270.
        If Record.IsCN22 And Record.Invoice.Total > 270 Then
            Try
                Try
                    ' A fixed page size is passed for documents, while label pages pass Nothing.
                    Dim PageSize As New Rectangle(0, 0, 1653, 2338)
                    Dim Data As Byte() = DemandReq.DownloadData($"https://api.parcel.royalmail.com/api/v1/orders/ref;{OrderId};/label?documentType=CN23")
                    Using PDF As New MemoryStream(Data)
                        Using PDFObject As New PDFLibNet.PDFWrapper
                            LoadStream(PDFObject, PDF, 200)
                            Dim PageCount As Integer = PDFObject.PageCount
                            For i As Integer = 1 To PageCount
                                ' Each page overwrites Document, so it ends with the last page
                                ' name. A failed page leaves a message and stops the remaining
                                ' pages.
                                Record.Carrier.Document = $"{Record.MatchID}_cn_{i:000}"
                                If Not SaveCarrierDoc(PDFImageMod.GetImage(PDFObject, i, PageSize), Record.Carrier.Document) Then
                                    Record.Carrier.Document = $"Failed to save document {i} from PDF"
                                    Exit For
                                End If
                            Next
                        End Using
                    End Using
                Catch ex As Exception
                    WriteCatch(ex)
                End Try
            Finally
                ' The pause happens whether the download succeeded, failed or was skipped by an
                ' exception.
                Throttle.Delay(0.5)
            End Try
        End If
    End Sub

    Public Sub CreateClicknDropLabel(ByRef Rec As RecordStruct)
        On Error GoTo ErrorHandler
        ' This sets Key, CN22 and Luid before they are read below.
        If GetCredentials(Rec.Carrier) Then
            Throttle.Reset()
            ' Parcelforce is chosen by an exact match on the account name and changes the package
            ' format, service code and department handling below.
            Dim PForce = Rec.Carrier.Account = "Parcelforce"
            Dim Json = New JSONBuilder
            Json.OpenBrace()

            Json.OpenArray("items")
            Json.OpenBrace()
            ' The Luid flag from the credentials section picks the match ID or the sale ID as the
            ' order reference.
            If Luid Then
                Json.AddPair("orderReference", Rec.MatchID)
            Else
                Json.AddPair("orderReference", Rec.SaleID.Initial)
            End If
            Json.AddPair("isRecipientABusiness", Rec.Delivery.Company > "")
            Json.AddPair("containsDangerousGoods", False)

            Json.OpenBrace("recipient")
            Dim Deliver() As String = Fmt.Carrierlines(Rec.Delivery.Address)
            Json.OpenBrace("address")
            Json.AddPair("fullName", Rec.Delivery.Name)
            Json.AddPair("companyName", Rec.Delivery.Company)
            Json.AddPair("addressLine1", Deliver(1))
            Json.AddPair("addressLine2", Deliver(2))
            Json.AddPair("addressLine3", "")
            Json.AddPair("city", Deliver(3))
            Json.AddPair("county", Deliver(4))
            Json.AddPair("postcode", Deliver(5))
            Dim ISO = Rec.Delivery.ISO2
            IsChannelIsles(Deliver(5), ISO)
            Json.AddPair("countryCode", ISO)
            Json.CloseBrace()
            ' A CN22 record with no recipient phone sends the sender's phone instead.
            If Rec.IsCN22 And Rec.Delivery.Phone = "" Then
                Json.AddPair("phoneNumber", APISender.Phone)
            Else
                Json.AddPair("phoneNumber", Rec.Delivery.Phone)
            End If
            Json.AddPair("emailAddress", ShipEmail(Rec.Delivery.Email))
            Json.AddPair("addressBookReference", "")
            Json.CloseBrace() ' Recipient

            If Rec.Carrier.SenderName > "" Then
                Json.OpenBrace("sender")
                Json.AddPair("tradingName", Rec.Carrier.SenderName)
                Json.CloseBrace()
            End If

            Dim ParcelWeight As Decimal = Rec.ParcelWeight
            Dim ItemWeight As Decimal = Rec.ItemWeight
            Dim Discount = Rec.ItemDiscount
            Dim FormatId As String = PackageFormat(Rec.Carrier, PForce)

            Json.OpenArray("packages")
            ' Every package repeats the same parcel weight, dimensions and full item list.
            For nDX As Integer = 1 To Rec.Carrier.NumParcels
                Json.OpenBrace()
                Json.AddPair("weightInGrams", ParcelWeight * 1000)
                Json.AddPair("packageFormatIdentifier", FormatId)
                Json.AddPair("customPackageFormatIdentifier", "")

                Json.OpenBrace("dimensions")
                Json.AddPair("heightInMms", Rec.Carrier.Height.ToMM)
                Json.AddPair("widthInMms", Rec.Carrier.Width.ToMM)
                Json.AddPair("depthInMms", Rec.Carrier.Depth.ToMM)
                Json.CloseBrace() ' Dimensions

                Json.OpenArray("contents")
                For Each Item As ItemStruct In Rec.Invoice.Items
                    Json.OpenBrace()
                    Json.AddPair("name", ItemId(Item))
                    ' The prefix is the parcel number times the item index plus one, padded to
                    ' three digits. For example, parcel 2 with item index 1 gives "004 SKU".
                    Json.AddPair("SKU", $"{nDX * (Item.Index + 1):000} {Item.SKU}")
                    Json.AddPair("quantity", Item.Quantity)
                    ' The cost is scaled by the discount factor and rounded to 2 places, so 10.00
                    ' at 0.9 gives 9.00.
                    Json.AddPair("unitValue", fDec2(Math.Round(Item.Cost * Discount, 2)))
                    Json.AddPair("unitWeightInGrams", ItemWeight * 1000)
                    ' Customs fields are sent only for items with an HS code.
                    If Item.HSCode > "" Then
                        Json.AddPair("customsDescription", MaxLength(Item.HSName, 50))
                        Json.AddPair("customsCode", Item.HSCode)
                        Json.AddPair("extendedCustomsDescription", "")
                        Json.AddPair("originCountryCode", Item.Origin)
                        Json.AddPair("requiresExportLicence", False)
                        ' A zero total makes the item a commercial sample, and any non-zero total
                        ' makes it a sale of goods.
                        If CBool(Rec.Invoice.Total) Then
                            Json.AddPair("customsDeclarationCategory", "saleOfGoods")
                        Else
                            Json.AddPair("customsDeclarationCategory", "commercialSample")
                        End If
                    End If
                    Json.CloseBrace() ' Content item
                Next
                Json.CloseArray() ' Contents
                Json.CloseBrace() ' Package
            Next
            Json.CloseArray() ' Packages

            Json.AddPair("orderDate", Rec.Carrier.SendDate.ToISO1200)
            ' A planned despatch date is added only when the send date is after today.
            If Rec.Carrier.SendDate > Today Then
                Json.AddPair("plannedDespatchDate", Rec.Carrier.SendDate.ToISO1200)
            End If
            Json.AddPair("specialInstructions", ShipNote(Rec.BuyerNotes1).MaxLength(25))
            Json.AddPair("subtotal", fDec2(Rec.Invoice.SubTotal))
            Json.AddPair("shippingCostCharged", fDec2(Rec.Invoice.Carriage))
            Json.AddPair("otherCosts", fDec2(Rec.Invoice.Charge))

            Dim ServiceCode As String = ExportCode(Rec.Carrier)
            ' Parcelforce rewrites the service code from the format name. The other services add
            ' duty costs only for the four listed codes.
            If PForce Then
                GetPForceCode(ServiceCode, Rec.Carrier.FormatName)
            Else
                If {"DE6", "MPR", "MTV", "BZX"}.Contains(ServiceCode) Then
                    Json.AddPair("customsDutyCosts", APICustoms.DutyCost)
                End If
            End If

            Json.AddPair("total", fDec2(Rec.Invoice.Total))
            Json.AddPair("currencyCode", Rec.Invoice.Currency)
            Json.OpenBrace("postageDetails")
            Json.AddPair("sendNotificationsTo", "recipient")
            Json.AddPair("serviceCode", ServiceCode)
            ' A format code such as "ES:ABC" turns on the E and S flags from its first part and
            ' sends "ABC" as the register code. The register code is sent only when there are
            ' exactly two parts.
            Dim FC As String() = Rec.Carrier.FormatCode.Split(":"c)
            If FC.Count = 2 Then Json.AddPair("serviceRegisterCode", FC.Last)
            Json.AddPair("receiveEmailNotification", Notify(FC.First, "E"c))
            Json.AddPair("receiveSmsNotification", Notify(FC.First, "M"c))
            Json.AddPair("guaranteedSaturdayDelivery", Notify(FC.First, "G"c))
            Json.AddPair("requestSignatureUponDelivery", Notify(FC.First, "S"c))
            ' Any non-zero format class is sent as the consequential loss value.
            If Rec.Carrier.FormatClass.ToInt Then
                Json.AddPair("consequentialLoss", Rec.Carrier.FormatClass.ToInt)
            End If
            ' The text between square brackets in the service name decides local collection. Only
            ' then is DeliverTo sent as the safe place.
            If ToBoolean(Rec.Carrier.Service.Mid("[", "]")) Then
                Json.AddPair("isLocalCollect", True)
                Json.AddPair("safePlace", Rec.Carrier.DeliverTo)
            Else
                Json.AddPair("isLocalCollect", False)
                Json.AddPair("safePlace", "")
            End If
            If Not PForce Then Json.AddPair("department", Rec.Carrier.Account)
            Json.AddPair("AIRNumber", "")
            Json.AddPair("IOSSNumber", Rec.Invoice.IOSSNumber)
            Json.AddPair("requiresExportLicense", False)
            Json.AddPair("commercialInvoiceNumber", "")
            Json.AddPair("commercialInvoiceDate", "")
            Json.CloseBrace() ' PostageDetails

            Json.OpenArray("tags")
            Json.OpenBrace()
            Json.AddPair("key", "Batch")
            Json.AddPair("value", Batch)
            ' The brace is closed and reopened so that the note becomes a second tag object after
            ' the batch tag.
            If Rec.Carrier.Notes1 > "" Then
                Json.CloseBrace()
                Json.OpenBrace()
                Json.AddPair("key", "Note")
                Json.AddPair("value", Rec.Carrier.Notes1)
            End If
            Json.CloseBrace()
            Json.CloseArray()
            Json.OpenBrace("label")
            Json.AddPair("includeLabelInResponse", True)
            Json.AddPair("includeCN", CN22)
            Json.AddPair("includeReturnsLabel", False)
            Json.CloseBrace()

            Json.CloseBrace() ' Item
            Json.CloseArray() ' Items
            Json.CloseBrace()

            DemandReq.Header = $"Authorization: Bearer {Key}"
            DemandReq.Header = "Content-Type: application/json"
            Dim Resp As String = DemandReq.PostData("https://api.parcel.royalmail.com/api/v1/orders", Json.ToString(True))

            ' The tracking number is stored and the CN23 check runs only when every label page was
            ' saved.
            If Resp.Contains("printedOn") Then
                Dim TrackId As String = JsonValue(Resp, "trackingNumber")
                If SaveLabels(JsonValue(Resp, "label"), Rec.MatchID, TrackId, Rec.Carrier.Label) Then
                    Rec.Carrier.TrackNo = TrackId
                    CheckDownloadCN23(Rec, JsonValue(Resp, "orderIdentifier"))
                Else
                    Rec.Carrier.LabelError = $"Label not created for order: {JsonValue(Resp, "orderIdentifier")}"
                End If
            Else
                ' Error text is taken from errorMessage, then from message. A successCount of 1
                ' means the order exists without postage. If none of these match, LabelError is
                ' left as it was.
                If Resp.Contains("errorMessage") Then
                    Rec.Carrier.LabelError = JsonValue(Resp, "errorMessage")
                Else
                    If JsonValue(Resp, "message") > "" Then
                        Rec.Carrier.LabelError = JsonValue(Resp, "message")
                    Else
                        If JsonValue(Resp, "successCount") = "1" Then
                            Rec.Carrier.LabelError = "Postage not applied on Click & Drop"
                        End If
                    End If
                End If
            End If
        Else
            Rec.Carrier.LabelError = "Cannot find API credentials"
        End If
        ' Every call pauses here, including one with no credentials.
        Throttle.Delay(0.5)
        Exit Sub
ErrorHandler:
        WriteError()
        ' Execution continues after the failing statement, so the order can still be built and
        ' posted after a logged error.
        Resume Next
    End Sub

    ''' <summary>
    ''' Credentials are read only when GetAPIAccountSection returns True. Otherwise Key keeps its
    ''' value from the previous call. The result is True whenever Key is non-empty.
    ''' </summary>
    Private Function GetCredentials(Carrier As CarrierStruct) As Boolean
        Dim Section As String = "CnDAPI"
        If GetAPIAccountSection(Carrier.APIAccount, Section) Then
            Key = Ini.Enc(Section, "Key", "")
            CN22 = Ini(Section, "CN22", False)
            Luid = Ini(Section, "Luid", False)
        End If
        Return Key > ""
    End Function

    Friend Function ItemId(Item As ItemStruct) As String
        ' A field chosen in the ini that is empty, or an unrecognised setting, falls back to the
        ' title.
        Select Case Ini.Str("Click & Drop", "ItemId", "Title")
            Case = "SKU"
                If Item.SKU > "" Then Return Item.SKU
            Case = "Code"
                If Item.Code > "" Then Return Item.Code
            Case = "Location"
                If Item.Location > "" Then Return Item.Location
        End Select
        ' Double quotes are doubled, so 12" Plate becomes 12"" Plate.
        Return Item.Title.Replace("""", """""")
    End Function

    Private Function Notify(Code As String, Letter As Char) As Boolean
        Return Code.Contains(Letter)
    End Function

    ''' <summary>
    ''' Outside Parcelforce, the format name is split on spaces. The first word is lowercased and a
    ''' second word is appended in proper case, so "Large Letter" gives "largeLetter". With three or
    ''' more words only the first word is used.
    ''' </summary>
    Private Function PackageFormat(Carrier As CarrierStruct, PForce As Boolean) As String
        If PForce Then
            Return "Parcel"
        Else
            Dim S As String() = Carrier.FormatName.Split
            PackageFormat = S(0).ToLower
            If S.Length = 2 Then PackageFormat &= S(1).ToCase(VbStrConv.ProperCase)
        End If
    End Function

    ''' <summary>
    ''' Same page naming as the Boost labels, but from base64 data. On an exception, Label holds the
    ''' exception message and the Boolean default False is returned.
    ''' </summary>
    Private Function SaveLabels(Data As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Try
            Using PDF As New MemoryStream(Convert.FromBase64String(Data))
                Using PDFObject As New PDFLibNet.PDFWrapper
                    LoadStream(PDFObject, PDF, 200)
                    Dim PageCount As Integer = PDFObject.PageCount
                    For i As Integer = 1 To PageCount
                        Label = $"{Luid}_{i:000}"
                        If Not SaveCarrierImage(PDFImageMod.GetImage(PDFObject, i, Nothing), Label, TrackId) Then
                            Label = $"Failed to save image {i} from PDF"
                            Return False
                        End If
                    Next
                    Return True
                End Using
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
            Label = ex.Message
        End Try
    End Function

    Public Sub StartClicknDropLabels()
        ' Every label in the run shares this timestamp as its Batch tag value.
        Batch = Now.ToString("dd/MM/yy hh:mm:ss")
    End Sub

    ''' <summary>
    ''' The first two letters of the service are kept, and the third is set from the format name,
    ''' which must be exactly 750, 1000 or 2500. NDA with 1000 becomes NDC, and another code such as
    ''' ABX with 750 becomes AB1. Any other format name leaves the code unchanged.
    ''' </summary>
    Public Sub GetPForceCode(ByRef Service As String, FormatName As String)
        If Service = "NDA" Then
            Select Case FormatName
                Case 750
                    Service = Service.Substring(0, 2) & "B"
                Case 1000
                    Service = Service.Substring(0, 2) & "C"
                Case 2500
                    Service = Service.Substring(0, 2) & "E"
            End Select
        Else
            Select Case FormatName
                Case 750
                    Service = Service.Substring(0, 2) & "1"
                Case 1000
                    Service = Service.Substring(0, 2) & "2"
                Case 2500
                    Service = Service.Substring(0, 2) & "3"
            End Select
        End If
    End Sub
End Module
