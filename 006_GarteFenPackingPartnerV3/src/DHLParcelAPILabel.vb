' Books DHL Parcel domestic labels through a JSON API, reusing per-account credentials, an
' authentication token and a collection job number. CreateDHLParcelLabel first calls GetJobNumber.
' That call uses GetCredentials to load the account into Cred and GetAuthToken to get a token, and
' it books a collection only when the send date has changed. The label request is then built from
' Cred and the record and posted. SaveLabel saves each returned image before the tracking number
' is stored, and Creds keeps the per-account values until StartDHLParcelLabels clears it.
Imports GarteFen.Extensions

Friend Module DHLParcelAPILabel

#Region "User vars"

    ''' <summary>
    ''' Holds one account's ini settings plus the token and collection job fetched for it; JobDate
    ''' records which send date JobNumber was booked for.
    ''' </summary>
    Private Structure CredStruct
        Public Account As String
        Public User As String
        Public Pass As String
        Public APIKey As String
        Public Token As String
        Public JobDate As Date
        Public JobNumber As String
    End Structure

    ''' <summary>
    ''' Cred is the active account. Because CredStruct is a Structure, Cred = Creds(Acc) copies it,
    ''' so Token, JobDate and JobNumber set later on Cred are written back into Creds explicitly.
    ''' </summary>
    Dim Cred As New CredStruct

    Dim EndAuth As String = "https://services.dhlparcel.co.uk/gateway/SSOAuthenticationAPI/1.0/ssoAuth/users/authenticate"
    Dim EndCollect As String = "https://services.dhlparcel.co.uk/v1/collection/collectionrequests"
    Dim EndLabel As String = "https://services.dhlparcel.co.uk/gateway/DomesticConsignment/2.0/DomesticConsignment"

    ''' <summary>
    ''' Keyed by account number; repeat labels for one account skip the ini reads and the
    ''' authentication call, and on the same send date they also skip the collection request.
    ''' </summary>
    Dim Creds As New Generic.Dictionary(Of String, CredStruct)

#End Region

#Region "Start"

    ''' <summary>
    ''' Clearing both Cred and Creds forces fresh credentials, tokens and job numbers for the next
    ''' label.
    ''' </summary>
    Public Sub StartDHLParcelLabels()
        Cred = Nothing
        Creds.Clear()
    End Sub

#End Region

#Region ""

    ''' <summary>
    ''' A runtime error anywhere jumps to LabelFail, which stores Err.Description in LabelError on
    ''' the ByRef record.
    ''' </summary>
    Public Sub CreateDHLParcelLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error GoTo LabelFail

        Dim JobError As String = ""
        ' Also selects Cred for the record's API account, so the user, token, account and job
        ' number used below belong to that account.
        If GetJobNumber(Rec.Carrier, JobError) Then

            ' Entries 1 and 2 are sent as street lines, 3 as the town, 4 as the county and 5 as
            ' the postcode; the business name comes from Rec.Delivery.Company.
            Dim Add = Fmt.Carrierlines(Rec.Delivery.Address)

            Dim JSON As New JSONBuilder
            JSON.OpenBrace(Nothing)

            JSON.AddPair("userName", Cred.User)
            JSON.AddPair("authenticationToken", Cred.Token)
            JSON.AddPair("accountNumber", Cred.Account)

            JSON.OpenBrace("collectionInfo")
            JSON.AddPair("collectionJobNumber", Cred.JobNumber)
            JSON.AddPair("collectionDate", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
            JSON.CloseBrace()

            JSON.OpenBrace("delivery")

            JSON.AddPair("localContactName", Rec.Delivery.Name)
            JSON.AddPair("localContactNumber", CarrierMod.ShipPhone(Rec.Delivery, True))
            JSON.AddPair("localContactEmail", CarrierMod.ShipEmail(Rec.Delivery.Email, True))
            JSON.AddPair("contactNumberType", "mobile")

            JSON.OpenArray("deliveryAddresses")
            JSON.OpenBrace(Nothing)

            JSON.AddPair("addressType", "doorstep")
            JSON.AddPair("businessName", Rec.Delivery.Company)
            JSON.AddPair("address1", Add(1))
            JSON.AddPair("address2", Add(2))
            JSON.AddPair("postalTown", Add(3))
            JSON.AddPair("county", Add(4))
            JSON.AddPair("postcode", Add(5))
            JSON.AddPair("countryCode", Rec.Delivery.ISO3)

            JSON.CloseBrace()
            JSON.CloseArray()

            JSON.AddPair("specialInstructions1", CarrierMod.ShipNote(Rec.BuyerNotes1, ""))

            JSON.CloseBrace()

            JSON.AddPair("serviceKey", CarrierAPI.ExportCode(Rec.Carrier))
            JSON.AddPair("totalWeight", Rec.Carrier.Weight.ToKG(0))
            JSON.AddPair("customerReference", Rec.SaleID.Initial)
            ' The items count and the parcels array both follow NumParcels, and every parcel gets
            ' the same carrier dimensions, so 2 gives two identical parcel objects.
            JSON.AddPair("items", Rec.Carrier.NumParcels)

            JSON.OpenArray("parcels")

            For P As Integer = 1 To Rec.Carrier.NumParcels
                JSON.OpenBrace(Nothing)

                JSON.AddPair("length", Rec.Carrier.Depth.ToCM)
                JSON.AddPair("height", Rec.Carrier.Height.ToCM)
                JSON.AddPair("width", Rec.Carrier.Width.ToCM)
                JSON.CloseBrace()
            Next P
            JSON.CloseArray()

            JSON.AddPair("extendedCoverUnits", 0)

            JSON.OpenBrace("recipient")

            JSON.AddPair("contactName", Rec.Delivery.Name)
            JSON.AddPair("contactEmail", CarrierMod.ShipEmail(Rec.Delivery.Email, True))
            JSON.AddPair("contactNumber", CarrierMod.ShipPhone(Rec.Delivery, True))

            JSON.OpenBrace("recipientAddress")

            JSON.AddPair("businessName", Rec.Delivery.Company)
            JSON.AddPair("address1", Add(1))
            JSON.AddPair("address2", Add(2))
            JSON.AddPair("postalTown", Add(3))
            JSON.AddPair("county", Add(4))
            JSON.AddPair("postcode", Add(5))
            JSON.AddPair("countryCode", Rec.Delivery.ISO3)
            JSON.AddPair("addressType", "residential")

            JSON.CloseBrace()
            JSON.AddPair("preDeliveryNotificationType", "phone")
            JSON.CloseBrace()
            JSON.AddPair("exchangeOnDelivery", False)
            JSON.AddPair("bookin", False)
            JSON.AddPair("inBoxReturns", False)
            JSON.AddPair("labelFormat", "PNG6x4")
            JSON.CloseBrace()

            DemandLabel.Demandreq.Header = $"x-api-key: {Cred.APIKey}"
            DemandLabel.DemandReq.Header = "Content-Type: Application/json"

            Dim Resp = DemandLabel.Demandreq.PostData(EndLabel, JSON.ToString(True))
            ' Any reply containing "Error" counts as a failure, and the text between the first ["
            ' and "] becomes the error.
            If Resp.Contains("Error") Then
                Rec.Carrier.LabelError = Resp.Mid($"[""", """]")
            Else

                Dim Track = Resp.JsonValue("identifierValue")

                ' Labels are numbered from 1, so MatchID "M7" gives M7_001 then M7_002, and
                ' Rec.Carrier.Label ends as the last one saved.
                Dim L = 1
                For Each J In Resp.FromJson()("labels")
                    Rec.Carrier.Label = $"{Rec.MatchID}_{L:000}"
                    If Not SaveLabel(J, Track, Rec.Carrier.Label) Then
                        Rec.Carrier.LabelError = "Cannot save label image from DHL"
                        ' Leaving on the first failed save means TrackNo is set only when every
                        ' label was saved.
                        Exit Sub
                    End If
                    L += 1
                Next J

                Rec.Carrier.TrackNo = Track

            End If
        Else
            If JobError > "" Then
                Rec.Carrier.LabelError = JobError
            Else
                Rec.Carrier.LabelError = "Unable to create collection Job Number"
            End If
        End If

        Exit Sub
LabelFail:
        Rec.Carrier.LabelError = Err.Description

    End Sub

    ''' <summary>
    ''' Returns at once when Cred already holds a token; otherwise it requests one with the
    ''' URL-encoded user and password and stores the result in Creds. An empty result is stored too,
    ''' and because the check needs a non-empty token, the next call asks again.
    ''' </summary>
    Private Function GetAuthToken() As Boolean

        If Cred.Token > "" Then Return True

        DemandLabel.DemandReq.Header = $"x-api-key: {Cred.APIKey}"
        DemandLabel.DemandReq.Header = "Content-Type: Application/json"

        Dim Resp = DemandLabel.DemandReq.GetData($"{EndAuth}?username={Cred.User.EncodeUrl}&password={Cred.Pass.EncodeUrl}")

        Cred.Token = Resp.JsonValue("authenticationToken")
        Creds(Cred.Account) = Cred
        Return Cred.Token > ""

    End Function

    ''' <summary>
    ''' Returns False and leaves Cred as it was when the API account section lookup fails. Otherwise
    ''' Cred becomes the cached entry for the ini account number, or on first use a new entry read
    ''' from the ini and added to Creds.
    ''' </summary>
    Public Function GetCredentials(Carrier As RecordMod.CarrierStruct) As Boolean

        Dim Section As String = "DHLParcelAPI"
        If DemandLabel.GetAPIAccountSection(Carrier.APIAccount, Section) Then

            Dim Acc As String = Ini.Str(Section, "Account", "")
            If Creds.ContainsKey(Acc) Then
                Cred = Creds(Acc)
            Else
                Cred = New CredStruct
                Cred.Account = Acc
                Cred.User = Ini.Str(Section, "User", "")
                Cred.Pass = Ini.Enc(Section, "Pass", "")
                Cred.APIKey = Ini.Enc(Section, "APIKey", "")
                Creds.Add(Acc, Cred)
            End If

            Return True
        End If

    End Function

    Public Function GetJobNumber(Carrier As RecordMod.CarrierStruct, ByRef Msg As String) As Boolean

        If GetCredentials(Carrier) AndAlso GetAuthToken() Then

            ' A new collection job is booked only when the send date differs from the date of the
            ' cached job, so labels for one account and date share a job; a fresh entry has the
            ' default JobDate, so its first label normally books one.
            If Carrier.SendDate <> Cred.JobDate Then

                Dim JSON As New JSONBuilder
                JSON.OpenBrace(Nothing)

                JSON.AddPair("userName", Cred.User)
                JSON.AddPair("authenticationToken", Cred.Token)
                JSON.AddPair("accountNumber", Cred.Account)

                JSON.AddPair("collectionDate", Carrier.SendDate.ToISO1200)
                JSON.AddPair("closedForLunch", False)
                JSON.AddPair("earliestTime", "12:00")
                JSON.AddPair("latestTime", "16:30")

                JSON.CloseBrace()

                Dim Resp = DemandLabel.DemandReq.PostData(EndCollect, JSON.ToString(True))

                If Resp.Contains("collectionJobNumber") Then
                    Cred.JobNumber = Resp.JsonValue("collectionJobNumber")
                    Cred.JobDate = Carrier.SendDate
                    Creds(Cred.Account) = Cred
                Else
                    ' On failure the last line of the reply is parsed as JSON, and Msg takes the
                    ' first value of the first entry in its third element.
                    Dim JSON2 = Resp.SplitLines.Last.FromJson
                    Msg = CType(JSON2.ElementAt(2).Value, Dictionary(Of String, Object)).ElementAt(0).Value(0)
                End If

            End If
            ' Success only means Cred holds a job number, whether it was fetched now or cached
            ' earlier.
            Return Cred.JobNumber > ""

        End If

    End Function

#End Region

#Region "Label"

    ''' <summary>
    ''' Decodes the base64 data into an image and saves it under Name with the tracking number; an
    ''' exception is logged and the function returns False.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

        Try

            Using PDFStream As New IO.MemoryStream(Convert.FromBase64String(Data))
                Return ImagesMod.SaveCarrierImage(Image.FromStream(PDFStream), Name, TrackId)
            End Using

        Catch ex As Exception
            WriteCatch(ex, "")
        End Try

    End Function

#End Region

End Module
