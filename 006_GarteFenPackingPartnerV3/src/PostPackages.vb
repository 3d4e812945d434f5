' Requests shipping labels from the PostPackages API. StartPostPackagesLabel exchanges the client
' ID and secret from the ini file for a bearer token. CreatePostPackagesLabel uses that token to
' post one shipment per sale record. The reply carries a tracking number and a base64 PDF, which
' SaveLabels splits into one saved image per page, named after the record's match ID. The token is
' module state, so the start routine must run before any label is created.
Imports System.IO
Imports PDFLibNet

Module PostPackages

    ''' <summary>
    ''' Nothing until StartPostPackagesLabel runs, and empty if the token request failed.
    ''' </summary>
    Private Token As String

    Public Sub CreatePostPackagesLabel(ByRef Rec As RecordMod.RecordStruct)

        ' A failing statement is logged and execution resumes at the statement after it, so later
        ' steps still run.
        On Error GoTo ErrorHandler

        ' A token that is Nothing or empty fails this test, because both compare equal to "".
        If Token > "" Then

            Dim Addr As String() = Fmt.Carrierlines(Rec.Delivery.Address)

            Dim Service As String = CarrierAPI.ExportCode(Rec.Carrier)

            Dim Json As New JSONBuilder
            Json.OpenBrace()

            Json.AddPair("sender_country_iso", APISender.ISOCountry)

            Json.AddPair("service_code", Service)
            Json.AddPair("order_reference", Rec.SaleID.Initial)

            Json.AddPair("sender_contact", APISender.Name)
            Json.AddPair("sender_address_line_1", APISender.Address1)
            Json.AddPair("sender_address_line_2", APISender.Address2)
            Json.AddPair("sender_address_line_3", APISender.Address3)
            Json.AddPair("sender_city", APISender.City)
            Json.AddPair("sender_postcode", APISender.PostCode)

            Json.AddPair("receiver_country_iso", Rec.Delivery.ISO2)

            ' Here entry 0 of the formatted address is the receiver contact, and entries 1 to 5
            ' fill three address lines, city and postcode.
            Json.AddPair("receiver_contact", Addr(0))
            Json.AddPair("receiver_address_line_1", Addr(1))
            Json.AddPair("receiver_address_line_2", Addr(2))
            Json.AddPair("receiver_address_line_3", Addr(3))
            Json.AddPair("receiver_city", Addr(4))
            Json.AddPair("receiver_postcode", Addr(5))

            Json.AddPair("description", "Goods")

            Json.AddPair("eori_number", APICustoms.EORI)

            Json.AddPair("vat_number", APICustoms.IntlVAT(Rec.Delivery.ISO2))
            Json.AddPair("ioss_number", Rec.Invoice.IOSSNumber)

            ' One parcel object is written per parcel count, each with the same weight and
            ' ToCM-converted dimensions and each repeating the full item list; a count of 0 leaves
            ' the array empty.
            Json.OpenArray("parcel")

            Dim ParcelWeight As Decimal = Rec.ParcelWeight

            For Parcel As Integer = 1 To Rec.Carrier.Parcels

                Json.OpenBrace()

                Json.AddPair("weight", ParcelWeight)
                Json.AddPair("length", Rec.Carrier.Depth.ToCM)
                Json.AddPair("width", Rec.Carrier.Width.ToCM)
                Json.AddPair("height", Rec.Carrier.Height.ToCM)


                Json.OpenArray("items")

                Dim ItemWeight As Decimal = Rec.ItemWeight

                For Each Item In Rec.Invoice.Items

                    Json.OpenBrace()

                    Json.AddPair("item_description", Item.Title)
                    Json.AddPair("item_sku", Item.SKU)
                    Json.AddPair("weight", ItemWeight)

                    Json.AddPair("hscode", Item.HSCode)
                    Json.AddPair("manufacture_country_iso", Item.Origin)

                    Json.CloseBrace()

                Next

                Json.CloseArray()

                Json.CloseBrace()

            Next

            Json.CloseArray()

            Json.CloseBrace()

            DemandReq.Header = "Content-type: application/json"
            DemandReq.Header = $"Authorization: Bearer {Token}"

            Dim Res As String = DemandReq.PostData("https://www.smarttrack.co/api/v2/generate-label", Json.ToString(True))

            ' Success is recognised by the shipment_number key; any other reply has its error text
            ' cut out with Res.Mid.
            If Res.Contains("shipment_number") Then

                Dim TrackNo = Res.JsonValue("shipment_number")

                ' Rec.Carrier.Label is passed ByRef, so it ends up holding the last page's name or
                ' a failure message.
                If SaveLabels(Res.JsonValue("label_bin_str"), Rec.MatchID, TrackNo, Rec.Carrier.Label) Then

                    Rec.Carrier.TrackNo = TrackNo

                Else

                    Rec.Carrier.LabelError = "Failed to extract label from PDF"

                End If

            Else

                Rec.Carrier.LabelError = Res.Mid("        """, """")

            End If

        Else

            Rec.Carrier.LabelError = "Cannot get access token from Amazon"

        End If

        Exit Sub

ErrorHandler:

        WriteError()
        Resume Next

    End Sub

    ''' <summary>
    ''' Decodes the base64 PDF and saves each page as an image named Luid plus a three-digit page
    ''' number, e.g. a three-page PDF for "A7" gives A7_001 to A7_003. It stops at the first page
    ''' that fails to save. An exception is logged and leaves the default return value, False.
    ''' </summary>
    Friend Function SaveLabels(Data As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean

        Try

            Using Ms As New MemoryStream(Convert.FromBase64String(Data)),
                  Pdf As New PDFWrapper

                LoadStream(Pdf, Ms, 200)

                For Idx As Integer = 1 To Pdf.PageCount

                    Label = $"{Luid}_{Idx:000}"

                    If Not SaveCarrierImage(PDFImageMod.GetImage(Pdf, Idx), Label, TrackId) Then
                        Label = $"Failed to save image {Idx} from PDF"
                        Return False
                    End If

                Next

                Return True

            End Using

        Catch Ex As Exception

            WriteCatch(Ex)

        End Try

    End Function

    Public Sub StartPostPackagesLabel()

        Dim Client As String = Ini.Str("PostPackagesAPI_1", "Client")
        Dim Secret As String = Ini.Enc("PostPackagesAPI_1", "Secret")

        ' The token request body is assembled by hand from three pairs; the last pair passes False
        ' where the other two pass True.
        Dim TokenStr As String = "{"

        TokenStr += JSONMod.JsonPair("grant_type", "client_credentials", True)
        TokenStr += JSONMod.JsonPair("client_id", Client, True)
        TokenStr += JSONMod.JsonPair("client_secret", Secret, False)

        TokenStr += "}"

        DemandReq.Header = "Content-type: application/json"

        Dim Res As String = DemandReq.PostData("https://www.smarttrack.co/api/v2/token", TokenStr)

        ' A reply containing "Bearer" counts as success and its access_token is kept; any other
        ' reply clears the token, so label calls report the token error.
        If Res.Contains("Bearer") Then 'i.e. we've got some access token

            Token = Res.JsonValue("access_token")

        Else

            Token = ""

        End If

    End Sub

End Module
