' Builds a form-encoded create-label request for one record from its delivery, parcel and invoice
' data, then posts it. On success it downloads the returned PDF and saves each page as a carrier
' label image. StartBoostLabels must run first, because it fills the account and key fields that
' every request sends.
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Web

Module BoostAPILabel
    Private UserID As String
    Private APIKey As String
    Private Endpoint As String = "https://boostparcels.co.uk/V2/publicAPI/run.php"
    Private RequestStr As New StringBuilder

    Private Sub AddField(Name As String, Value As String)
        ' Each pair is followed by an ampersand, so the finished body ends with a trailing
        ' separator.
        RequestStr.AppendFormat("{0}={1}&", Name, Value.UrlEncode)
    End Sub

    Public Sub CreateBoostLabel(ByRef Rec As RecordStruct)
        ' A failing step is logged and kept as the label error, and the rest of the request
        ' is skipped.
        On Error GoTo ErrorHandler
        ' RequestStr is shared module state, so without this clear the previous record's fields
        ' would lead the new request.
        RequestStr.Clear
        Dim Deliver() As String = Fmt.Carrierlines(Rec.Delivery.Address)
        Dim Exp As String = ExportCode(Rec.Carrier)
        AddField("user_id", UserID)
        AddField("api_key", APIKey)
        AddField("request", "createLabel")
        ' Sends 0 unless the service text matches the one case GetCourierID knows.
        AddField("courier_id", GetCourierID(Rec.Carrier.Service))
        AddField("label_size", 1)
        AddField("courier_slug", ExportCode(Rec.Carrier))
        AddField("order_id", Rec.SaleID.Initial)
        AddField("order_value", Rec.Invoice.Total)
        AddField("shipping_qty", Rec.Carrier.Parcels)
        AddField("recipient", Rec.Delivery.Name)
        AddField("business", Rec.Delivery.Company)
        AddField("address_line_1", Deliver(1))
        AddField("address_line_2", Deliver(2))
        AddField("address_town", Deliver(3))
        AddField("address_county", Deliver(4))
        AddField("address_postcode", Rec.Delivery.PostCode)
        AddField("address_iso", Rec.Delivery.ISO2)
        AddField("length", Rec.Carrier.Depth)
        AddField("width", Rec.Carrier.Width)
        AddField("height", Rec.Carrier.Height)
        ' Weight is scaled by 1000, so 1.25 is sent as 1250.
        AddField("weight", Rec.Carrier.Weight * 1000)
        AddField("tel", ShipPhone(Rec.Delivery, True))
        AddField("email", ShipEmail(Rec.Delivery.Email, True))
        AddField("notes", ShipNote(Rec.BuyerNotes1))
        DemandReq.Header = "Content-Type:application/x-www-form-urlencoded"
        Dim Res As String = DemandReq.PostData(Endpoint, RequestStr.ToString)
        ' Any response holding "Error:" counts as a failure, and the text between :[" and "]
        ' becomes the label error. Otherwise tracking_id and print_url are read from
        ' response.success.
        If Not Res.Contains("Error:") Then
            Dim Json = JSONMod.FromJson(Res)
            Dim Success = Json("response")("success")
            Dim TrackID = Success("tracking_id")
            ' The tracking number is stored only when every page was saved.
            If SaveLabels(Success("print_url"), Rec.MatchID, TrackID, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackID
            End If
        Else
            Rec.Carrier.LabelError = Res.Mid(":[""", """]")
        End If
        Exit Sub
ErrorHandler:
        WriteError("CreateBoostLabel")
        Rec.Carrier.LabelError = Err.Description
    End Sub

    Private Function GetCourierID(Service As String) As Integer
        If Service.Contains("Yodel") Then
            GetCourierID = 4
        End If
    End Function

    ''' <summary>
    ''' Pages are named from Luid with a three-digit page number, such as A12_001 and A12_002, so
    ''' Label ends with the last name. A failed page replaces Label with an error text and stops the
    ''' loop.
    ''' </summary>
    Private Function SaveLabels(Url As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Dim Data As Byte() = DemandReq.DownloadData(Url)
        Using PDF As New MemoryStream(Data)
            Using PDFObject As New PDFLibNet.PDFWrapper
                LoadStream(PDFObject, PDF, 200)
                Dim PageCount As Integer = PDFObject.PageCount
                For i As Integer = 1 To PageCount
                    Label = String.Format("{0}_{1:000}", Luid, i)
                    Dim Img As Bitmap = PDFImageMod.GetImage(PDFObject, i, Nothing)
                    If Not SaveCarrierImage(Img, Label, TrackId) Then
                        Label = String.Format("Label Error: Failed to save image {0} from PDF", i)
                        Return False
                    End If
                Next
            End Using
        End Using
        Return True
    End Function

    Public Sub StartBoostLabels()
        ' When the section is missing, the fields keep whatever values they already hold.
        If Ini.SectionExists("BoostAPI_1") Then
            UserID = Ini.Str("BoostAPI_1", "Account", "")
            APIKey = Ini.Str("BoostAPI_1", "APIKey")
        End If
    End Sub
End Module
