''' <summary>
''' Builds an ndxml createNewJob request for a Yodel shipment from a record, posts it to the
''' NetDespatch XML service, and, when the reply holds a label URL, downloads that PDF and saves
''' each page as a carrier image before writing the tracking number back into the record.
''' StartYodelLabel must run first, because it fills the module fields (account, user, cutoff,
''' password, test flag) that CreateYodelLabel, CallYodel and PickupTime read. YodelInt decides
''' whether the customs block is added and can change the tariff code. Service errors and runtime
''' failures both end up in Rec.Carrier.LabelError rather than being raised.
''' </summary>
Module YodelAPI
    Dim AccountId As String
    Dim UserId As String
    Dim Cutoff As String
    Dim Pass As String
    Dim Test As Boolean
    Public Sub CreateYodelLabel(ByRef Rec As RecordMod.RecordStruct)
        ' Any runtime error below stops the booking and records a label error.
        On Error GoTo Failed
        ' Stamp is taken once, so the job reference and the invoice number carry the same suffix
        ' and differ between calls for the same sale.
        Dim Stamp = Now.ToFileTimeUtc

        Dim Xml As New XMLBuilder
        Xml.AddTag("?xml")
        Xml.AddAttribute("version", "1.0")
        Xml.AddAttribute("encoding", "UTF-8")

        Xml.OpenBranch("ndxml")
        Xml.AddAttribute("version", "2.0")

        Xml.OpenBranch("credentials")
        Xml.AddTag("identity", UserId)
        Xml.AddTag("password", Pass)
        Xml.CloseBranch()


        Xml.OpenBranch("request", "id=1", "function=createNewJob", "style=11", "responseType=labelURL")
        Xml.OpenBranch("job")
        Xml.AddAttribute("jobType", "HT")

        Dim Code = CarrierAPI.ExportCode(Rec.Carrier)
        ' Code is passed ByRef, so YodelInt may append NI before the tariff tag below uses it;
        ' moving the tariff tag above this call would send the unchanged code.
        Dim IsInt = YodelInt(Rec.Delivery, Code)

        Xml.AddTag("tariff")
        Xml.AddAttribute("code", Code)
        Xml.AddTag("account")
        Xml.AddAttribute("id", AccountId)
        Xml.AddTag("pickupDateTime")
        Xml.AddAttribute("time", PickupTime)
        Xml.AddAttribute("date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
        Xml.AddTag("reference", $"{Initial(Rec.SaleID)}_{Stamp}")
        Xml.AddTag("notes", ShipNote(Rec.BuyerNotes1, ""))

        If IsInt Then
            Xml.OpenBranch("international")
            Xml.AddTag("shipperEORI", APICustoms.EORI)
            Xml.AddTag("invoiceNumber", $"{Initial(Rec.SaleID)}_{Stamp}")
            Xml.AddAttribute("date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
            Xml.AddTag("exportType", "SALES")

            Xml.OpenBranch("parcels")

            ' Every parcel gets the same parcel weight and every content line the same unit
            ' weight. Each parcel repeats the full invoice item list.
            Dim UnitWeight = Rec.ItemWeight
            Dim ParcelWeight = Rec.ParcelWeight

            ' With Parcels at zero the loop does not run and an empty parcels branch is sent.
            For Parcel = 1 To Rec.Carrier.Parcels
                Xml.OpenBranch("parcel", "numParcels=1")
                Xml.AddAttribute("length", Rec.Carrier.Depth.ToCM)
                Xml.AddAttribute("width", Rec.Carrier.Width.ToCM)
                Xml.AddAttribute("height", Rec.Carrier.Height.ToCM)
                Xml.AddAttribute("weight", ParcelWeight)

                For Each Prod As RecordMod.ItemStruct In Rec.Invoice.Items
                    Xml.AddTag("parcelContent")
                    Xml.AddAttribute("productDes", Prod.HSName)
                    Xml.AddAttribute("HSTariff", Prod.HSCode)
                    Xml.AddAttribute("origin", Prod.Origin)
                    Xml.AddAttribute("unitQty", Prod.Quantity)
                    Xml.AddAttribute("unitValue", Prod.Cost)
                    Xml.AddAttribute("unitCurrency", Rec.Invoice.Currency)
                    Xml.AddAttribute("unitWeight", UnitWeight)
                Next
                Xml.CloseBranch()
            Next

            ' These two closes end parcels and then international, in that order.
            Xml.CloseBranch()
            Xml.CloseBranch()
        End If

        Xml.OpenBranch("segment", "type=P", "number=1")
        Xml.AddTag("orderDateTime")
        Xml.AddAttribute("time", "16:00")
        Xml.AddAttribute("date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
        Xml.OpenBranch("address")

        Xml.AddTag("company", APISender.Company)
        Xml.AddTag("street", APISender.Address1)
        Xml.AddTag("locality", APISender.Address2)
        Xml.AddTag("town", APISender.City)
        Xml.AddTag("county", APISender.County)
        Xml.AddTag("zip", APISender.PostCode)
        Xml.AddTag("country")
        Xml.AddAttribute("ISOCode", APISender.ISOCountry)

        Xml.CloseBranch()

        Xml.OpenBranch("contact")
        Xml.AddTag("name", APISender.Name)
        Xml.AddTag("telephone", APISender.Phone)
        Xml.AddTag("email", APISender.Email)
        Xml.CloseBranch()

        Xml.AddTag("pieces", Rec.Carrier.Parcels)
        Xml.AddTag("weight", Rec.Carrier.Weight.ToKG(2))
        Xml.AddTag("nonDocs")
        Xml.AddAttribute("value", "true")
        Xml.CloseBranch()

        Xml.OpenBranch("segment", "type=D", "number=2")
        Xml.AddTag("orderDateTime")
        Xml.AddAttribute("time", "16:00")
        Xml.AddAttribute("date", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
        ' Lines is indexed 1 to 5. A shorter result raises a runtime error, which jumps to Failed
        ' and gives the generic label error.
        Dim Lines = Fmt.CarrierLines(Rec.Delivery.Address)

        Xml.OpenBranch("address")

        Xml.AddTag("company", Rec.Delivery.Company)
        Xml.AddTag("street", Lines(1))
        Xml.AddTag("locality", Lines(2))
        Xml.AddTag("town", Lines(3))
        Xml.AddTag("county", Lines(4))
        Xml.AddTag("zip", Lines(5))
        Xml.AddTag("country")
        Xml.AddAttribute("ISOCode", Rec.Delivery.ISO2)

        Xml.CloseBranch()

        Xml.OpenBranch("contact")
        Xml.AddTag("name", Rec.Delivery.Name)
        Xml.AddTag("telephone", ShipPhone(Rec.Delivery, False))
        Xml.AddTag("email", ShipEmail(Rec.Delivery.Email, False))
        Xml.CloseBranch()

        Xml.AddTag("pieces", Rec.Carrier.Parcels)
        Xml.AddTag("weight", Rec.Carrier.Weight.ToKG(2))

        Xml.AddTag("nonDocs")
        Xml.AddAttribute("value", "true")

        Xml.AddTag("alertEmail")
        ' Only the exact text Yes turns the alert email on. Any other value, including empty,
        ' sends false.
        If Rec.Carrier.FormatName = "Yes" Then
            Xml.AddAttribute("value", "true")
        Else
            Xml.AddAttribute("value", "false")
        End If


        ' This closes the delivery segment. The three closes that follow end job, request and
        ' ndxml.
        Xml.CloseBranch()

        Xml.CloseBranch()
        Xml.CloseBranch()
        Xml.CloseBranch()


        DemandReq.Header = "Accept: */*"
        DemandReq.Header = "Content-Type: text/xml"
        DemandReq.Header = "Referrer: GartefenSoftware:PackingPartner"
        Dim Data = CallYodel(Xml.ToString())
        ' A url element marks success. The tracking number comes from the barcode element when
        ' present, otherwise from the text after the first number=" in the reply.
        If Data.Contains("<url>") Then
            Dim TrackId = ""
            If Data.Contains("<barcode>") Then
                TrackId = Mid(Data, "<barcode>", "</barcode>")
            Else
                TrackId = Mid(Data, "number=""", """")
            End If

            ' TrackNo is set only when every label page saved. On failure, Label already holds the
            ' failure text from SaveLabels.
            If SaveLabels(Mid(Data, "<url>", "</url>"), Rec.MatchID, TrackId, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackId
            End If
        ElseIf Data.Contains("<niceError>") Then
            Rec.Carrier.LabelError = Mid(Data, "<niceError>", "</niceError>")
        Else
            Rec.Carrier.LabelError = "Error requesting Yodel shipment"
        End If
        Exit Sub
Failed:
        Rec.Carrier.LabelError = "Error requesting Yodel shipment"
    End Sub
    ''' <summary>
    ''' The Test flag from the ini chooses the test host instead of the live one.
    ''' </summary>
    Private Function CallYodel(XML As String) As String

        If Test Then
            Return DemandReq.PostData("https://xmlapi.vtp.netdespatch.com/NDServe/XAServer", XML)
        Else
            Return DemandReq.PostData("https://xmlapi.emea.netdespatch.com/NDServe/XAServer", XML)
        End If
    End Function
    Private ReadOnly Property PickupTime()
        Get
            ' The pipe list pairs cutoff texts with 24-hour times, so a configured Cutoff of 5pm
            ' is sent as 17:00.
            Return Cutoff.ReplaceM("4pm|16:00|5pm|17:00|6pm|18:00")
        End Get
    End Property
    ''' <summary>
    ''' Label is both output and failure text. On success it holds the name of the last saved page,
    ''' for example MatchID A12 with two pages ends as A12_002. An exception returns the default
    ''' False with the exception message in Label.
    ''' </summary>
    Private Function SaveLabels(Url As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Try
            Using Client As New IO.MemoryStream(DemandReq.DownloadData(Url))
                Using PDF = New PDFLibNet.PDFWrapper
                    LoadStream(PDF, Client, 200)
                    For page_number = 1 To PDF.PageCount
                        Label = $"{Luid}_{page_number:000}"
                        ' Stops at the first page that fails to save, so earlier pages may already
                        ' be stored.
                        If Not SaveCarrierImage(PDFImageMod.GetImage(PDF, page_number, Nothing), Label, TrackId) Then
                            Label = $"Failed to save image {page_number} from PDF"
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
    Public Sub StartYodelLabel()
        ' If the section is missing, the fields keep their previous values, or stay unset on first
        ' use.
        If Ini.SectionExists("YodelAPI_1") Then
            AccountId = Ini.Str("YodelAPI_1", "Account", "")
            UserId = Ini.Str("YodelAPI_1", "UserId", "")
            Cutoff = Ini.Str("YodelAPI_1", "Cutoff", "")
            Pass = Ini.Enc("YodelAPI_1", "Pass", "")
            Test = Ini("YodelAPI_1", "Test", False)
        End If
    End Sub
    ''' <summary>
    ''' Rules apply in order. EPL is always international. GY or GE delivery postcodes are
    ''' international. A sender postcode starting BT makes the rest domestic. Otherwise a BT
    ''' delivery appends NI, so code X becomes XNI and returns True. The StartsWith checks are
    ''' case-sensitive.
    ''' </summary>
    Private Function YodelInt(Del As RecordMod.ContactStruct, ByRef Code As String) As Boolean
        If Code = "EPL" Then Return True
        If Del.PostCode.StartsWith("GY") Or Del.PostCode.StartsWith("GE") Then Return True
        If APISender.PostCode.StartsWith("BT") Then Return False
        If Del.PostCode.StartsWith("BT") Then
            Code &= "NI"
            Return True
        End If
        Return False
    End Function
End Module
