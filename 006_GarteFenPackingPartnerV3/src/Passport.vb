' Builds a shipment request for the Passport carrier API from a sale record and posts it. The
' reply becomes a saved label image and a tracking number on the record. StartPassportLabels must
' run first, because it loads the access token that CreatePassportLabel checks and sends as a
' header. With no token, the record only gets a credentials error. A reply without a "message" key
' is treated as a label and saved through SaveLabel; any other reply goes to ParseError, and its
' result becomes LabelError.
Imports System.IO

Module Passport

    ''' <summary>
    ''' Ship endpoint that the finished JSON body is posted to.
    ''' </summary>
    Private EndParcel As String = "https://api.passportshipping.com/v3/ship"

    ''' <summary>
    ''' Stays empty until StartPassportLabels reads it from the PassportAPI_1 ini section, and an
    ''' empty token blocks label creation.
    ''' </summary>
    Private Token As String = ""

    Public Sub CreatePassportLabel(ByRef Rec As RecordMod.RecordStruct)

        ' A failing statement is logged by WriteError and reported through LabelError, and no
        ' later step runs.
        On Error GoTo ErrorHandler

        ' String comparison: any non-empty token sorts after the empty string, so this passes only
        ' once a token has been loaded.
        If Token > "" Then

            ' Only entries 1 to 5 of the formatted address are used here, as the two street lines,
            ' city, state and zip.
            Dim Addr As String() = Fmt.Carrierlines(Rec.Delivery.Address)

            Dim Json As New JSONBuilder
            ' JSONBuilder needs opens and closes in strict nesting order; each OpenBrace or
            ' OpenArray below is paired with a later close.
            Json.OpenBrace()

            Json.AddPair("reference", Rec.SaleID.Initial)

            Json.OpenBrace("address_to")
            Json.AddPair("reference", "") ' Passport doesn't need reference ?

            Json.AddPair("street1", Addr(1))
            Json.AddPair("street2", Addr(2))
            Json.AddPair("city", Addr(3))
            Json.AddPair("state", Addr(4))

            ' Portuguese postcodes get their space turned into a hyphen, e.g. "1000 001" becomes
            ' "1000-001"; other countries are sent as formatted.
            If Rec.Delivery.ISO2 = "PT" Then
                Json.AddPair("zip", Addr(5).Replace(" ", "-"))
            Else
                Json.AddPair("zip", Addr(5))
            End If

            Json.AddPair("country", Rec.Delivery.ISO2)

            Json.AddPair("name", Rec.Delivery.Name)
            Json.AddPair("company", Rec.Delivery.Company)
            Json.AddPair("phone", Rec.Delivery.Phone)
            Json.AddPair("email", Rec.Delivery.Email)

            Json.AddPair("customer_tax_id", "")

            Json.CloseBrace()

            Json.OpenBrace("address_from")
            Json.AddPair("reference", "") ' Passport doesn't need reference ?
            Json.AddPair("street1", APISender.Address1)
            Json.AddPair("street2", APISender.Address2)
            Json.AddPair("city", APISender.City)
            Json.AddPair("state", APISender.County)
            Json.AddPair("zip", APISender.PostCode)
            Json.AddPair("country", APISender.ISOCountry)

            Json.AddPair("name", APISender.Name)

            ' A sender name on the record's carrier data replaces the default sender company.
            If Rec.Carrier.SenderName > "" Then
                Json.AddPair("company", Rec.Carrier.SenderName)
            Else
                Json.AddPair("company", APISender.Company) 'Unless otherwise instructed
            End If

            Json.AddPair("phone", APISender.Phone)
            Json.AddPair("email", APISender.Email)

            Json.CloseBrace()

            ' Dimensions are sent unconverted with units MM, and Depth fills the length field;
            ' weight goes out in KG.
            Json.OpenBrace("parcel")
            Json.AddPair("reference", "") ' Passport doesn't need reference ?

            'spec = length, width, height, weight

            Json.AddPair("length", Rec.Carrier.Depth)
            Json.AddPair("units_length", "MM")

            Json.AddPair("width", Rec.Carrier.Width)
            Json.AddPair("height", Rec.Carrier.Height)

            Json.AddPair("weight", Rec.Carrier.Weight)
            Json.AddPair("units_weight", "KG")

            Json.CloseBrace()

            ' Every item line reports this one per-item weight from the record, not a weight of
            ' its own.
            Dim ItemWeight As Decimal = Rec.ItemWeight

            Json.OpenArray("items")

            For Each Item In Rec.Invoice.Items

                Json.OpenBrace()

                Json.AddPair("description", Item.Title)
                Json.AddPair("hs_code", Item.HSCode)
                Json.AddPair("sku", Item.SKU)

                Json.AddPair("quantity", Item.Quantity)
                Json.AddPair("value", Item.Total)
                Json.AddPair("weight", ItemWeight)
                Json.AddPair("units_weight", "KG")

                Json.AddPair("origin", Item.Origin)

                Json.AddPair("currency", Rec.Invoice.Currency)

                Json.CloseBrace()

            Next

            Json.CloseArray()

            Dim PassportContentsType As String = "merchandise"
            ' "documents"  ' "sample"  "merchandise"   "documentation"

            Json.AddPair("contents_type", PassportContentsType)
            Json.AddPair("label_image_format", "png")

            ' The service name comes from the carrier's export code.
            Json.AddPair("service_name", CarrierAPI.ExportCode(Rec.Carrier))

            Json.CloseBrace()

            DemandReq.Header = $"X-Access-Token:{Token}"
            DemandReq.Header = $"Content-Type: application/json"
            DemandReq.Header = $"Accept: application/json"

            Dim Result As String = DemandReq.PostData(EndParcel, Json.ToString(True))

            If Result.Contains("message") = False Then ' i.e. it is a label not an error

                ' The label field is passed to DemandReq.GetBytes, and a zero-length result is
                ' reported as a retrieval failure.
                Dim Data As Byte() = DemandReq.GetBytes(Result.JsonValue("label"))

                If Data.Length <> 0 Then

                    Dim TrackId As String = Result.JsonValue("code")
                    ' The label name is the match ID plus _001, e.g. match ID 4711 gives
                    ' "4711_001"; it is cleared again if saving fails.
                    Rec.Carrier.Label = $"{Rec.MatchID}_001"

                    If SaveLabel(Data, TrackId, Rec.Carrier.Label) Then

                        Rec.Carrier.TrackNo = TrackId

                    Else
                        Rec.Carrier.Label = ""
                        Rec.Carrier.LabelError = "Unable to save label file"
                    End If

                Else
                    Rec.Carrier.LabelError = "Unable to retrieve label file"
                End If

            Else  ' parse error message to ChangeLog

                Rec.Carrier.LabelError = ParseError(Result)

            End If

        Else
            Rec.Carrier.LabelError = "Credentials not found"

        End If

        Exit Sub

ErrorHandler:

        WriteError()

        ' Err.Description can be empty, and then a generic message is stored instead.
        Rec.Carrier.LabelError = Err.Description
        If Rec.Carrier.LabelError = "" Then Rec.Carrier.LabelError = "Unable to create label"

    End Sub

    ''' <summary>
    ''' For a "Validation Failed" reply, returns the first detail it reaches under "errors". For any
    ''' other reply, returns the top-level message. A parse exception, or an errors object with
    ''' nothing in it, falls through to the fixed unknown-error text.
    ''' </summary>
    Private Function ParseError(Res As String) As String

        Try

            ' Eg. {"message":"Validation Failed","errors":{"label_image_format":["is not included in the list"]}}

            Dim JD As Dictionary(Of String, Object) = Res.FromJson

            If JD("message") = "Validation Failed" Then

                For Each Item As KeyValuePair(Of String, Object) In JD("errors")

                    For Each SubItm In Item.Value
                        Return SubItm.Value(0)
                    Next

                Next

            Else

                Return JD("message")

            End If

        Catch

        End Try

        Return "Unknown Passport error"

    End Function

    ''' <summary>
    ''' Decodes the bytes as an image and passes it to SaveCarrierImage under the given name and
    ''' tracking ID. A thrown exception is logged, and the function then returns its default value,
    ''' False.
    ''' </summary>
    Private Function SaveLabel(Data As Byte(), TrackId As String, Name As String) As Boolean

        Try

            Using Ms As New MemoryStream(Data)
                Return ImagesMod.SaveCarrierImage(Image.FromStream(Ms), Name, TrackId)
            End Using

        Catch Ex As Exception

            WriteCatch(Ex)

        End Try

    End Function

    Public Sub StartPassportLabels()

        ' Without this ini section the token stays empty, so every label call reports missing
        ' credentials.
        If Ini.SectionExists("PassportAPI_1") Then

            Token = Ini.Enc("PassportAPI_1", "Token")

        End If

    End Sub

End Module
