' Books a parcel through a delivery service's web API and saves the returned label image for one
' record. StartParcel2GoLabels loads the client credentials and clears the cached token.
' CreateParcel2GoLabel then gets a token through GetAccessToken, posts an order JSON, pays for it
' from prepaid balance, downloads a PNG label and hands it to SaveLabel. Failures are reported by
' setting Rec.Carrier.LabelError instead of raising, and on success the label name and tracking
' number are set on Rec.Carrier.
Imports System.IO
Imports System.Drawing

Friend Module Parcel2GoAPILabel

    Private Acct As String
    Private ClientID As String
    Private ClientSecret As String
    ''' <summary>
    ''' Bearer token shared by all requests; empty means none has been obtained yet.
    ''' </summary>
    Private AccessToken As String
    Private TokenUrl As String = "https://www.parcel2go.com/auth/connect/token"
    Private ParcelUrl As String = "https://www.parcel2go.com/api/orders"
    Private LabelUrl As String = "https://www.parcel2go.com/api/labels"

    ''' <summary>
    ''' Builds one order item holding one parcel, with sizes converted by ToCM and the delivery
    ''' address split by Fmt.Carrierlines, of which elements 1 to 4 are used.
    ''' </summary>
    Friend Sub CreateParcel2GoLabel(ByRef Rec As RecordStruct)

        On Error GoTo Local_Error
        If GetAccessToken() Then
            Dim Add As String() = Fmt.Carrierlines(Rec.Delivery.Address)
            Dim JSON As New JSONBuilder
            JSON.OpenBrace(Nothing)
            JSON.OpenArray("Items")
            JSON.OpenBrace(Nothing)
            ' The item and parcel ids come from the current UTC file time.
            JSON.AddPair("Id", Now.ToFileTimeUtc.ToString)
            JSON.AddPair("CollectionDate", Rec.Carrier.SendDate.ToISO1200)
            JSON.OpenArray("Parcels")
            JSON.OpenBrace(Nothing)
            JSON.AddPair("Id", Now.ToFileTimeUtc.ToString)
            JSON.AddPair("Height", Rec.Carrier.Height.ToCM)
            JSON.AddPair("Length", Rec.Carrier.Depth.ToCM)
            JSON.AddPair("EstimatedValue", Rec.Invoice.Total)
            JSON.AddPair("Weight", Rec.Carrier.Weight)
            JSON.AddPair("Width", Rec.Carrier.Width.ToCM)
            JSON.OpenBrace("DeliveryAddress")
            JSON.AddPair("ContactName", Rec.Delivery.Name)
            JSON.AddPair("Email", Rec.Delivery.Email)
            JSON.AddPair("Property", Add(1))
            JSON.AddPair("Street", Add(2))
            JSON.AddPair("Town", Add(3))
            JSON.AddPair("County", Add(4))
            JSON.AddPair("Postcode", Rec.Delivery.PostCode)
            JSON.AddPair("CountryIsoCode", Rec.Delivery.ISO3)
            JSON.AddPair("CountryId", 0)
            JSON.CloseBrace()
            ' The contents summary uses only the first invoice item's title, so the invoice needs
            ' at least one item.
            JSON.AddPair("ContentsSummary", Rec.Invoice.Items(0).Title)
            JSON.CloseBrace()
            JSON.CloseArray()
            JSON.AddPair("Service", CarrierAPI.ExportCode(Rec.Carrier))
            JSON.OpenBrace("CollectionAddress")
            JSON.AddPair("ContactName", APISender.Name)
            JSON.AddPair("Organisation", APISender.Company)
            JSON.AddPair("Email", APISender.Email)
            JSON.AddPair("Phone", APISender.Phone)
            JSON.AddPair("Property", APISender.Address1)
            JSON.AddPair("Street", APISender.Address2)
            JSON.AddPair("Locality", APISender.Address3)
            JSON.AddPair("Town", APISender.City)
            JSON.AddPair("County", APISender.County)
            JSON.AddPair("Postcode", APISender.PostCode)
            JSON.AddPair("CountryIsoCode", "GBR")
            JSON.AddPair("CountryId", 0)
            JSON.AddPair("SpecialInstructions", "")
            JSON.CloseBrace()
            JSON.CloseBrace()
            JSON.CloseArray()
            JSON.OpenBrace("CustomerDetails")
            JSON.AddPair("Email", APISender.Email)
            JSON.AddPair("Forename", APISender.FirstName)
            JSON.AddPair("Surname", APISender.LastName)
            JSON.CloseBrace()

            JSON.CloseBrace()

            DemandReq.Header = $"Authorization: Bearer {AccessToken}"
            DemandReq.Header = "Content-Type: application/json"
            DemandReq.Header = "Accept: application/json"
            Dim Data As String = DemandReq.PostData(ParcelUrl, JSON.ToString(True))

            ' Response checks run in this order: an Errors field, then a Message field, then text
            ' starting with Error. Only when none match is the order taken as created.
            If Data.Contains("Errors") Then
                Rec.Carrier.LabelError = JsonValue(Data, "Error")
            ElseIf Data.Contains("Message") Then
                Rec.Carrier.LabelError = JsonValue(Data, "Message")
            ElseIf Data.StartsWith("Error") Then
                Rec.Carrier.LabelError = Data.Mid(": ", vbCrLf)
            Else
                Dim OrderId As String = JsonValue(Data, "OrderId")
                Dim OrderLineId As String = JsonValue(Data, "OrderLineId")
                ' The created order is paid from prepaid balance, then its 4x6 PNG label is
                ' requested by order id.
                Data = DemandReq.PostData(ParcelUrl & "/" & OrderId & "/paywithprepay", "")
                If Data.StartsWith("Error") Then
                    Rec.Carrier.LabelError = JsonValue(Data, "Description")
                Else
                    Data = DemandReq.GetData($"{LabelUrl}/{OrderId}?referenceType=OrderId&detailLevel=Labels&labelMedia=Label4X6&labelFormat=PNG")
                    If Data.StartsWith("Error") Then
                        Rec.Carrier.LabelError = JsonValue(Data, "Message")
                    Else
                        Rec.Carrier.Label = $"{Rec.MatchID}_001"
                        ' The base64 label is the first string in the returned array, cut out
                        ' between [" and "]. The order line id becomes the tracking number only if
                        ' the image saves, under the name MatchID plus _001.
                        If SaveLabel(Data.Mid("[""", """]"), OrderLineId, Rec.Carrier.Label) Then
                            Rec.Carrier.TrackNo = OrderLineId
                        Else
                            Rec.Carrier.LabelError = "Error saving label from Parcel2Go"
                        End If
                    End If
                End If
            End If
        Else
            Rec.Carrier.LabelError = "Getting Access Token"
        End If

        Exit Sub
Local_Error:
        ' Unexpected errors are logged, and their description becomes the label error.
        WriteError("") : Rec.Carrier.LabelError = Err.Description

    End Sub

    ''' <summary>
    ''' Returns True at once when a token is cached; otherwise it requests one with the client
    ''' credentials grant and returns whether a token came back. An empty reply leaves AccessToken
    ''' empty, so the next call tries again.
    ''' </summary>
    Private Function GetAccessToken() As Boolean

        If AccessToken = "" Then
            DemandReq.Header = "Content-Type: application/x-www-form-urlencoded"
            DemandReq.Header = "Accept: application/json"
            Dim PostData As String = $"grant_type=client_credentials&scope=public-api%20payment&client_id={ClientID}&client_secret={ClientSecret}"
            Dim Data As String = DemandReq.PostData(TokenUrl, PostData)
            AccessToken = JsonValue(Data, "access_token")
            Return AccessToken > ""
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Decodes the base64 PNG text into an image and saves it under Name with TrackId; a decode or
    ''' save exception is logged and the function returns False.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

        Try
            Using Stm As New MemoryStream(Convert.FromBase64String(Data))
                Return SaveCarrierImage(Image.FromStream(Stm), Name, TrackId)
            End Using
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Credentials are loaded only when the Parcel2GoAPI_1 section exists; otherwise earlier values
    ''' stay. Clearing AccessToken forces a fresh token on the next label, so changed credentials
    ''' take effect.
    ''' </summary>
    Friend Sub StartParcel2GoLabels()

        If Ini.SectionExists("Parcel2GoAPI_1") Then
            Acct = Ini.Str("Parcel2GoAPI_1", "Account", "")
            ClientID = Ini.Str("Parcel2GoAPI_1", "ClientID", "")
            ClientSecret = Ini.Enc("Parcel2GoAPI_1", "ClientSecret", "")
        End If
        AccessToken = ""

    End Sub

End Module
