' Sends one record's address, contents and parcel size as a form-encoded request with Basic
' authorisation. The account and token come from StartCaribouLabels. On success it saves only the
' first page of the base64 PDF in the reply as the label image; failures are kept as the record's
' label error text.
Imports System.IO
Imports System.Text

Module CaribouAPILabel
    Private Account As String
    Private Token As String
    Private Text As New StringBuilder
    Private EndPoint As String = "https://api.wearecaribou.com/create"

    Private Sub AddField(Name As String, Value As String)
        Text.AppendFormat("{0}={1}&", Name, Value.UrlEncode)
    End Sub

    Friend Sub CreateCaribouLabel(ByRef Rec As RecordStruct)
        ' A failing statement is skipped and the next one runs, so a broken step sets no label
        ' error by itself.
        On Error Resume Next
        Dim Deliver() As String = Fmt.Carrierlines(Rec.Delivery.Address)
        Text.Clear()
        AddField("customerRef", Rec.SaleID.Initial)
        AddField("recipientName", Rec.Delivery.Name)
        AddField("companyName", Rec.Delivery.Company)
        AddField("address1", Deliver(1))
        AddField("address2", Deliver(2))
        AddField("city", Deliver(3))
        ' The postcode is taken from the fifth address line and the county from the fourth.
        AddField("postalCode", Deliver(5))
        AddField("stateOrProvince", Deliver(4))
        AddField("country", Rec.Delivery.ISO2)
        AddField("recipientTelephone", Rec.Delivery.Phone)
        AddField("recipientEmail", Rec.Delivery.Email)
        AddField("service", Rec.Carrier.Service)
        AddField("description", "Goods")
        AddField("currency", Rec.Invoice.Currency)
        AddField("weight", Rec.Carrier.Weight)
        AddField("weightUnit", "KILO")
        AddField("dim1", Rec.Carrier.Width)
        AddField("dim2", Rec.Carrier.Depth)
        AddField("dim3", Rec.Carrier.Height)
        AddField("returnLabel", "1")
        AddField("customsValue", Rec.Invoice.Total)
        DemandReq.Header = "Accept: application/json"
        DemandReq.Header = "Content-Type: application/x-www-form-urlencoded"
        ' Account and token are joined as "account:token" and base64 encoded for the Basic scheme.
        DemandReq.Header = $"Authorization: Basic {ToBase64UTF($"{Account}:{Token}")}"
        ' The trailing ampersand left by AddField is trimmed before posting.
        Dim Res As String = DemandReq.PostData(EndPoint, Text.ToString.TrimEnd("&"c))
        ' The error text comes from the first pattern that matches: a validation_failed list, then
        ' an "error" string value, then the text after ": " up to the line end.
        If Res.StartsWith("Error:") Then
            If Res.Contains("validation_failed") Then
                Rec.Carrier.LabelError = Res.Mid("validation_failed"":[""", """]")
            Else
                If Res.Contains("error") Then
                    Rec.Carrier.LabelError = Res.Mid("error"":""", """")
                Else
                    Rec.Carrier.LabelError = Res.Mid(": ", vbNewLine)
                End If
            End If
        Else
            Dim TrackId As String = ""
            ' The name is fixed to page one because SaveLabel renders only the first page.
            Rec.Carrier.Label = $"{Rec.MatchID}_001"
            If Not SaveLabel(JsonValue(Res, "label"), TrackId, Rec.Carrier.Label) Then
                Rec.Carrier.LabelError = "Error saving label image from Caribou"
            End If
        End If
    End Sub

    Public Sub StartCaribouLabels()
        If Ini.SectionExists("CaribouAPI_1") Then
            Account = Ini.Str("CaribouAPI_1", "Account", "")
            Token = Ini.ENC("CaribouAPI_1", "Token", "")
        End If
    End Sub

    ''' <summary>
    ''' TrackId arrives empty from the caller. On any exception the error is logged and the Boolean
    ''' default False is returned.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean
        Try
            Using PDF As New MemoryStream(Convert.FromBase64String(Data))
                Using PDFObject As New PDFLibNet.PDFWrapper
                    LoadStream(PDFObject, PDF, 200)
                    Return (SaveCarrierImage(PDFImageMod.GetImage(PDFObject, 1, Nothing), Name, TrackId))
                End Using
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Function

End Module
