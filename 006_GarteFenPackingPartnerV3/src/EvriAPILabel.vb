' Books one parcel with the carrier's REST API and saves its label as an image. CreateEvriLabel
' posts a JSON parcel request and takes the barcode from the reply. It then fetches the label for
' that barcode as a base64 PDF, which SaveLabel renders to an image stored under the record's
' match ID. The bearer token lives in module state and is only set by StartEvriLabels, so that
' must run before any label is created. Failures are written to Rec.Carrier.LabelError rather than
' thrown.
Imports System.IO
Imports PDFLibNet

Module EvriAPILabel
    Private Bearer As String
    Private EndParcel As String = "https://api.myhermes.co.uk/api/parcels?"
    ''' <summary>
    ''' The {bc} placeholder is replaced with the barcode returned by the parcel request.
    ''' </summary>
    Private EndLabel As String = "https://api.myhermes.co.uk/api/labels/{bc}/?format=THERMAL"

    Friend Sub CreateEvriLabel(ByRef Rec As RecordStruct)
        On Error GoTo L0
        Dim Address() As String = Fmt.Carrierlines(Rec.Delivery.Address)

        Dim JSON As New JSONBuilder
        JSON.OpenArray("parcels")
        JSON.OpenBrace(Nothing)
        ' The file time of the current moment gives each request a numeric client ID that differs
        ' from call to call.
        JSON.AddPair("clientUID", Now.ToFileTime)
        JSON.OpenBrace("parcelDetails")
        JSON.AddPair("weightKg", Rec.Carrier.Weight)
        JSON.AddPair("itemDescription", "ANY")
        JSON.AddPair("deliveryReference", Rec.SaleID.Initial)
        JSON.AddPair("estimatedParcelValuePounds", Rec.Invoice.Total)
        JSON.AddPair("compensationRequiredPounds", Rec.Carrier.FormatClass)
        JSON.AddPair("type", Rec.Carrier.Service.ToUpper)
        JSON.CloseBrace()
        JSON.OpenBrace("deliveryDetails")
        ' FormatCode and FormatName double as yes/no switches for signature and next-day delivery,
        ' read through ToBool("yes").
        JSON.AddPair("signatureRequired", Rec.Carrier.FormatCode.ToBool("yes"))
        JSON.AddPair("deliveryInstructions", CarrierMod.ShipNote(Rec.BuyerNotes1, "").MaxLength(32, True))

        JSON.AddPair("nextDay", Rec.Carrier.FormatName.ToBool("yes"))

        JSON.AddPair("firstName", Rec.Delivery.FirstName)
        JSON.AddPair("lastName", Rec.Delivery.LastName)
        JSON.AddPair("email", Rec.Delivery.Email)
        JSON.AddPair("telephone", CarrierMod.ShipPhone(Rec.Delivery, False))
        JSON.OpenBrace("deliveryAddress")
        ' Carrierlines gives address lines at indexes 1 to 4 and the postcode at index 5; index 0
        ' is not sent.
        JSON.AddPair("line1", Address(1))
        JSON.AddPair("line2", Address(2))
        JSON.AddPair("line3", Address(3))
        JSON.AddPair("line4", Address(4))
        JSON.AddPair("postcode", Address(5))
        JSON.CloseBrace()
        JSON.CloseBrace()
        JSON.CloseBrace()
        JSON.CloseArray()

        DemandReq.Header = $"Authorization: Bearer {Bearer}"
        DemandReq.Header = "Content-Type: application/vnd.myhermes.parcels-v1+json"
        DemandReq.Header = "Accept: application/vnd.myhermes.parcelsummaries-v1+json"
        Dim Data As String = DemandReq.PostData(EndParcel, JSON.ToString(True))

        ' An empty barcode means the booking failed, so the reply's error field becomes the label
        ' error and no label is requested.
        If JSONMod.JsonValue(Data, "barcode") = "" Then
            Rec.Carrier.LabelError = JSONMod.JsonValue(Data, "error")
            Exit Sub
        End If
        Dim Barcode As String = JSONMod.JsonValue(Data, "barcode")

        DemandReq.Header = "Accept: application/pdf;base64=true"
        DemandReq.Header = "Accept-encoding: gzip, deflate, br"
        Data = DemandReq.GetData(EndLabel.Replace("{bc}", Barcode))
        If Data.StartsWith("Error:") Then
            Rec.Carrier.LabelError = JSONMod.JsonValue(Data, "error_description")
        Else
            ' Label is named before saving, so it keeps the name MatchID_001 even when the save
            ' fails; TrackNo is only set on success.
            Rec.Carrier.Label = $"{Rec.MatchID}_001"
            If SaveLabel(Data, Barcode, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = Barcode
            Else
                Rec.Carrier.LabelError = "Error saving label from Hermes"
            End If
        End If
        Exit Sub
L0:
        ' Any runtime error jumps here, keeping the error text on the record and logging it under
        ' this method's name.
        Rec.Carrier.LabelError = Err.Description
        WriteError("CreateEvriLabel")
        Exit Sub
    End Sub

    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean
        Try
            ' Returns False when decoding, rendering or saving throws, because a VB function that
            ' ends without Return gives its default value. The PDF is loaded at 200 and only page
            ' 1 becomes the label.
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

    Friend Sub StartEvriLabels()
        ' Falls back to the encrypted token in the older section when the plain one is empty.
        Bearer = Ini.Str("EvriAPI_1", "Token", "")
        If Bearer = "" Then
            Bearer = Ini.Enc("MyHermesAPI_1", "Token", "")
        End If
    End Sub
End Module
