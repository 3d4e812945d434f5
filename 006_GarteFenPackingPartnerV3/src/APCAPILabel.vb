' Builds a JSON order for the carrier's parcel API from a packing record, posts it, then fetches
' the label images for the returned waybill and saves them against the record. StartAPCLabels must
' run first, because it fills the module's account, password and both endpoint fields that
' CreateAPCLabel reads. Results come back only through the ByRef record: a tracking number and
' label name on success, or LabelError text on failure.
Imports System.IO

Module APCAPILabel

    Private EndParcel As String
    Private EndLabel As String
    Private Email As String
    Private Pass As String

    Friend Sub CreateAPCLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error GoTo local_error

        ' Carrierlines splits the delivery address into an array. This order sends elements 1 to 3
        ' as address lines, 4 as city and 5 as postcode, and does not send element 0.
        Dim Delivery() As String = PublicMod.Fmt.Carrierlines(Rec.Delivery.Address)

        Dim ApcJ As New JSONBuilder
        ApcJ.OpenBrace()
        ApcJ.OpenBrace("Orders")
        ApcJ.OpenBrace("Order")
        ApcJ.AddPair("CollectionDate", Rec.Carrier.SendDate.ToString("dd/MM/yyyy"))
        ApcJ.AddPair("ReadyAt", "12:00")
        ApcJ.AddPair("ClosedAt", "17:00")
        ApcJ.AddPair("ProductCode", CarrierAPI.ExportCode(Rec.Carrier))
        ApcJ.AddPair("Reference", Rec.SaleID) 'don't use InvoiceID with a mothership order

        ApcJ.OpenBrace("Collection")
        ApcJ.AddPair("CompanyName", DemandLabel.APISender.Company)
        ApcJ.AddPair("AddressLine1", DemandLabel.APISender.Address1)
        ApcJ.AddPair("AddressLine2", DemandLabel.APISender.Address2)
        ApcJ.AddPair("PostalCode", DemandLabel.APISender.PostCode)
        ApcJ.AddPair("City", DemandLabel.APISender.City)
        ApcJ.AddPair("County", DemandLabel.APISender.County)
        ApcJ.AddPair("CountryCode", DemandLabel.APISender.ISOCountry)
        ApcJ.OpenBrace("Contact")
        ApcJ.AddPair("PersonName", DemandLabel.APISender.Name)
        ApcJ.AddPair("PhoneNumber", DemandLabel.APISender.Phone)
        ApcJ.AddPair("Email", DemandLabel.APISender.Email)
        ApcJ.CloseBrace()
        ApcJ.CloseBrace()
        ApcJ.OpenBrace("Delivery")
        If Rec.Delivery.Company = "" Then
            ApcJ.AddPair("CompanyName", Rec.Delivery.Name)
        Else
            ApcJ.AddPair("CompanyName", Rec.Delivery.Company)
        End If
        ApcJ.AddPair("AddressLine1", Delivery(1))
        ApcJ.AddPair("AddressLine2", Delivery(2))
        ApcJ.AddPair("AddressLine3", Delivery(3))
        ApcJ.AddPair("PostalCode", Delivery(5))
        ApcJ.AddPair("City", Delivery(4))
        ApcJ.AddPair("County", "")
        ApcJ.AddPair("CountryCode", Rec.Delivery.ISO2)
        ApcJ.OpenBrace("Contact")
        ApcJ.AddPair("PersonName", Rec.Delivery.Name)
        ApcJ.AddPair("PhoneNumber", CarrierMod.ShipPhone(Rec.Delivery))
        ApcJ.AddPair("Email", CarrierMod.ShipEmail(Rec.Delivery.Email))
        ApcJ.CloseBrace()
        ApcJ.AddPair("Instructions", CarrierMod.ShipNote(Rec.BuyerNotes1))
        ApcJ.CloseBrace()    'delivery

        ApcJ.OpenBrace("GoodsInfo")
        ApcJ.AddPair("GoodsValue", Rec.Invoice.Total)
        ApcJ.AddPair("GoodsDescription", "any")
        ApcJ.CloseBrace()

        ApcJ.OpenBrace("ShipmentDetails")
        ApcJ.AddPair("Fragile", False)
        ApcJ.AddPair("Security", False)
        ApcJ.AddPair("InsuranceLiability", False)
        ApcJ.AddPair("NumberOfPieces", Rec.Carrier.NumParcels)
        ApcJ.OpenBrace("Items")
        ApcJ.OpenArray("Item")
        ' One Item object is written per parcel, and each one repeats the same total weight, the
        ' same dimensions and the full invoice value. With NumParcels of 0 the Item array is
        ' empty.
        For x As Integer = 1 To Rec.Carrier.NumParcels
            ApcJ.OpenBrace()
            ApcJ.AddPair("Type", "ALL")
            ApcJ.AddPair("Weight", Rec.Carrier.Weight.ToKG(2))
            ApcJ.AddPair("Length", Rec.Carrier.Depth.ToCM())
            ApcJ.AddPair("Width", Rec.Carrier.Width.ToCM())
            ApcJ.AddPair("Height", Rec.Carrier.Height.ToCM())
            ApcJ.AddPair("Value", Rec.Invoice.Total)
            ApcJ.CloseBrace()
        Next
        ApcJ.CloseArray()
        ApcJ.CloseBrace()      'items

        ApcJ.CloseBrace()      'shipment details
        ApcJ.CloseBrace()      'order
        ApcJ.CloseBrace()      'orders
        ApcJ.CloseBrace()      'main

        ' The credential is the account and decrypted password joined by a colon, then
        ' Base64-encoded from UTF-8. Both headers are set on the shared request object before the
        ' post.
        DemandLabel.DemandReq.Header = $"remote-user: Basic {ToBase64UTF($"{Email}:{Pass}")}"
        DemandLabel.DemandReq.Header = "Content-Type: application/json"

        Dim strResponse As String = DemandLabel.DemandReq.PostData(EndParcel, ApcJ.ToString(True))

        ' The response is classified by plain substring tests in this order, so a body containing
        ' SUCCESS wins over any error marker. If none of the tests match, the record is left with
        ' no tracking number and no error text.
        If strResponse.Contains("SUCCESS") Then
            Dim i_pos As Integer
            Dim trackid As String

            ' The label lookup waits on the throttle before fetching, then puts the waybill into
            ' the {wb} placeholder of the label endpoint.
            DemandLabel.Throttle.Pause(3)
            Dim Docs As Object
            trackid = JSONValue(strResponse, "WayBill")
            strResponse = DemandLabel.DemandReq.GetData(EndLabel.Replace("{wb}", trackid))
            If strResponse.Contains("SUCCESS") Then
                Dim JSON As Dictionary(Of String, Object) = JSONMod.FromJson(strResponse)
                Docs = JSON("Orders")("Order")("ShipmentDetails")("Items")("Item")
                ' The parsed Item node is a single dictionary when there is one label and a
                ' collection otherwise. The single case is named with the suffix _001.
                If TypeOf Docs Is Dictionary(Of String, Object) Then
                    Rec.Carrier.Label = $"{Rec.MatchID}_001"
                    If SaveLabel(Docs("Label")("Content"), trackid, Rec.Carrier.Label) Then
                        Rec.Carrier.TrackNo = trackid
                    Else : Rec.Carrier.LabelError = "Cannot save label image from APC"
                    End If
                Else
                    i_pos = 1
                    For Each Doc As Dictionary(Of String, Object) In Docs
                        ' Names run MatchID_001, MatchID_002 and so on. The loop carries on past a
                        ' failed save, so Label ends as the last name tried, TrackNo is set if any
                        ' save succeeded, and LabelError keeps the last failure.
                        Rec.Carrier.Label = $"{Rec.MatchID}_{i_pos:000}"
                        If SaveLabel(Doc("Label")("Content"), trackid, Rec.Carrier.Label) Then
                            Rec.Carrier.TrackNo = trackid
                        Else : Rec.Carrier.LabelError = $"Cannot save label image: {i_pos} from APC"
                        End If
                        i_pos += 1
                    Next
                End If
            Else
                Rec.Carrier.LabelError = $"Cannot get label from APC for waybill {trackid}"
            End If
        ElseIf strResponse.Contains("ErrorMessage") Then
            Rec.Carrier.LabelError = $"{JSONValue(strResponse, "FieldName")}: {JSONValue(strResponse, "ErrorMessage")}"
        ElseIf strResponse.Contains("ERROR") Then
            Rec.Carrier.LabelError = JSONValue(strResponse.Right("Messages"), "Description")
        ElseIf strResponse.StartsWith("Error") Then
            Rec.Carrier.LabelError = JSONValue(strResponse, "Description")
        End If

        Exit Sub
local_error:
        ' Any runtime error is recorded as the label error, logged, and the sub ends.
        Rec.Carrier.LabelError = $"APC label error: {Err.Description}"
        WriteError()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Decodes the Base64 label into bytes, loads them as an image and passes it to
    ''' SaveCarrierImage under the given name and tracking id. A bad Base64 string or image throws
    ''' and is logged, and Nothing converts to False for the Boolean result.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

        Try

            Dim myImg As Byte() = System.Convert.FromBase64String(Data)

            Using Sm As New MemoryStream(myImg)

                Return ImagesMod.SaveCarrierImage(Image.FromStream(Sm), Name, TrackId)

            End Using

        Catch ex As Exception
            WriteCatch(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Does nothing when the APCAPI_1 section is absent, which leaves the fields unset. Otherwise
    ''' the Test setting chooses the training host for both the order endpoint and the label
    ''' endpoint, and the {wb} placeholder is filled per waybill later.
    ''' </summary>
    Friend Sub StartAPCLabels()
        If Ini.SectionExists("APCAPI_1") Then
            Email = Ini.Str("APCAPI_1", "Account")
            Pass = Ini.Enc("APCAPI_1", "Pass")
            If Ini("APCAPI_1", "Test") Then
                EndParcel = "https://apc-training.hypaship.com/api/3.0/Orders.json"
                EndLabel = "https://apc-training.hypaship.com/api/3.0/Orders/{wb}.json?markprinted=True&searchtype=CarrierWaybill&labelformat=PNG"
            Else
                EndParcel = "https://apc.hypaship.com/api/3.0/Orders.json"
                EndLabel = "https://apc.hypaship.com/api/3.0/Orders/{wb}.json?markprinted=True&searchtype=CarrierWaybill&labelformat=PNG"

            End If
        End If
    End Sub

End Module
