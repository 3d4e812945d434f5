' Creates domestic consignment labels through the carrier's web services, with all shared state
' held in module fields. StartUkMailLabels must run first: it reads the account settings, logs in
' for a token and opens the consignment client. CreateUKMailLabel then asks GetJobNumber for a
' collection booked on the record's send date, builds the consignment request from the record,
' sends it, and passes the returned label images to SaveLabels. The outcome is written back into
' Rec.Carrier as TrackNo and Label, or as LabelError.
Imports GarteFen.PackingPartnerV3.UKMail_Authentication
Imports GarteFen.PackingPartnerV3.UKMail_Collection
Imports GarteFen.PackingPartnerV3.UKMail_Consignment
Imports System.IO
Imports System.ServiceModel

Module UKMailAPILabel
    Private Account As String
    Private User As String
    Private Pass As String
    ''' <summary>
    ''' Token and JobNumber stay empty until login and collection booking succeed; JobDate holds the
    ''' send date the current JobNumber was booked for, so later records for that date reuse it.
    ''' </summary>
    Private Token As String
    Private JobDate As Date
    Private JobNumber As String
    Private Client As UKMConsignmentServiceClient

    ''' <summary>
    ''' Rec is ByRef because results are written into its Carrier fields: TrackNo and Label on
    ''' success, otherwise LabelError or a failure text in Label.
    ''' </summary>
    Public Sub CreateUKMailLabel(ByRef Rec As RecordStruct)
        Dim ExtraLines As String()

        ' From here on a failing statement ends the label and its message is kept in LabelError.
        On Error GoTo Failed

        If GetJobNumber(Rec.Carrier.SendDate) Then
            ExtraLines = Fmt.Carrierlines(Rec.Delivery.Address)

            ' These two service codes stop before any request is sent, leaving only LabelError
            ' set.
            If Rec.Carrier.Service = "101" Or Rec.Carrier.Service = "204" Then
                Rec.Carrier.LabelError = "International not yet supported"
            Else
                Dim TheWebRequest As AddDomesticConsignmentWebRequest = New AddDomesticConsignmentWebRequest()

                TheWebRequest.AccountNumber = Account
                TheWebRequest.AuthenticationToken = Token
                TheWebRequest.CollectionJobNumber = JobNumber
                TheWebRequest.Username = User

                TheWebRequest.CustomersRef = Rec.SaleID
                TheWebRequest.BusinessName = Rec.Delivery.Company
                TheWebRequest.ContactName = Rec.Delivery.Name
                TheWebRequest.Email = Rec.Delivery.Email

                TheWebRequest.Telephone = ShipPhone(Rec.Delivery, False)
                TheWebRequest.ConfirmationEmail = Rec.Delivery.Email
                TheWebRequest.ConfirmationTelephone = Rec.Delivery.Mobile

                Dim TheWebResponse As UKMAddDomesticConsignmentWebResponse

                With Rec.Carrier
                    TheWebRequest.ServiceKey = ExportCode(Rec.Carrier)
                    TheWebRequest.Items = .NumParcels
                    ' Weight is rounded up to a whole number, so 2.3 is sent as 3.
                    TheWebRequest.Weight = Math.Ceiling(.Weight)

                    ' Any FormatCode found inside "YesNo", such as "Yes" or "No", is read as
                    ' flags: FormatCode turns on delivery confirmation, and FormatName of yes
                    ' makes a signature required. Other codes are searched for the words "Sign"
                    ' and "Confirm", and FormatCode also gives the extended cover value.
                    If "YesNo".Contains(.FormatCode) Then
                        TheWebRequest.ConfirmationOfDelivery = .FormatCode.ToBool("yes")
                        TheWebRequest.SignatureOptional = Not .FormatName.ToBool("yes")
                    Else
                        TheWebRequest.SignatureOptional = Not .FormatCode.Contains("Sign")
                        TheWebRequest.ConfirmationOfDelivery = .FormatName.Contains("Confirm")
                        TheWebRequest.ExtendedCover = .FormatCode.ToInt
                    End If

                    TheWebRequest.PreDeliveryNotification = NotifyType(.FormatClass)
                    TheWebRequest.Address = New UKMail_Consignment.AddressWebModel

                    With TheWebRequest.Address
                        ' Entries 1 to 5 of the formatted address fill the address; an array
                        ' shorter than six entries raises an error that the Failed handler
                        ' reports.
                        .Address1 = ExtraLines(1)
                        .Address2 = ExtraLines(2)
                        .PostalTown = ExtraLines(3)
                        .County = ExtraLines(4)
                        .Postcode = ExtraLines(5)
                        .CountryCode = Rec.Delivery.ISO3
                    End With

                    TheWebResponse = Client.AddDomesticConsignment(TheWebRequest)

                    ' When the service reports errors, only the first error's description is kept.
                    If TheWebResponse.Errors.Count = 0 Then
                        Dim Number As String

                        Number = TheWebResponse.ConsignmentNumber

                        ' SaveLabels writes the label name or its failure text into
                        ' Rec.Carrier.Label; TrackNo is set only when every image saved.
                        If SaveLabels(TheWebResponse, Rec.MatchID, Number, Rec.Carrier.Label) Then
                            .TrackNo = Number
                        End If
                    Else
                        .LabelError = TheWebResponse.Errors(0).Description
                    End If
                End With
            End If
        Else
            ' A non-empty token means login worked, so the failure lies in booking the collection.
            Rec.Carrier.LabelError = If(Token > "", "Unable to create collection", "Unable to create access token")
        End If
        Exit Sub
Failed:
        Rec.Carrier.LabelError = Err.Description
    End Sub

    Private Function GetJobNumber(SendDate As Date) As Boolean
        ' JobDate starts at its default value, so the first call with a token always books. A
        ' booking call that throws skips the JobDate update, so the next record tries again, and
        ' the error reaches CreateUKMailLabel's handler.
        If Token > "" And SendDate <> JobDate Then
            Dim TheJobRequest As AddCollectionWebRequest = New AddCollectionWebRequest()

            'Set the Job Number if not yet booked
            Using TheClient = New UKMail_Collection.UKMCollectionServiceClient
                With TheJobRequest
                    .AccountNumber = Account
                    .AuthenticationToken = Token
                    .Username = User
                    .ClosedForLunch = False
                    .RequestedCollectionDate = SendDate
                    ' With a send date at midnight, the collection window runs from 12:00 to
                    ' 16:30.
                    .EarliestTime = SendDate.AddHours(12)
                    .LatestTime = SendDate.AddHours(16.5)

                    JobNumber = TheClient.BookCollection(TheJobRequest).CollectionJobNumber
                End With
            End Using

            JobDate = SendDate
        End If

        ' Without a token no booking is tried, and the result rests on any JobNumber kept from an
        ' earlier call.
        Return JobNumber > ""
    End Function

    Private Function NotifyType(Type As String) As PreDeliveryNotificationType
        Select Case Type
            Case "Email" : Return PreDeliveryNotificationType.Email
            Case "Phone" : Return PreDeliveryNotificationType.Telephone
            Case Else : Return PreDeliveryNotificationType.NonRequired
        End Select
    End Function

    Private Function SaveLabels(Data As UKMAddDomesticConsignmentWebResponse, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Try
            Dim Line As Integer = 1

            ' Labels are named from Luid plus a three-digit count, e.g. Luid_001, Luid_002; on
            ' success Label holds the last name.
            For Each LabelData As Byte() In Data.Labels
                Using ms As New MemoryStream(LabelData)
                    ' Create the label to add
                    Label = String.Format("{0}_{1:000}", Luid, Line)

                    If Not SaveCarrierImage(System.Drawing.Image.FromStream(ms), Label, TrackId) Then
                        Label = String.Format("Failed to save image {0} from PDF", Line)
                        Return False
                    End If

                    Line += 1
                End Using
            Next

            Return True
        Catch ex As Exception
            ' Any exception, such as bytes that do not form an image, is logged and its message
            ' left in Label.
            WriteCatch(ex, "")
            Label = ex.Message
        End Try

        Return False
    End Function

    Friend Sub StartUkMailLabels()
        ' Each failing statement is skipped, so a failed login still lets the consignment client
        ' be replaced below.
        On Error Resume Next

        If Ini.SectionExists("UKMailAPI_1") Then
            Account = Ini.Str("UKMailAPI_1", "Account", "")
            User = Ini.Str("UKMailAPI_1", "UserName", "")
            Pass = Ini.Enc("UKMailAPI_1", "Password", "")

            Using TheClient = New UKMail_Authentication.UKMAuthenticationServiceClient
                Dim TheWebRequest As LoginWebRequest = New LoginWebRequest()
                Dim TheWebResponse As UKMLoginResponse

                TheWebRequest.Username = User
                TheWebRequest.Password = Pass

                TheWebResponse = TheClient.Login(TheWebRequest)

                Token = TheWebResponse.AuthenticationToken
            End Using

            ' A faulted channel is aborted first, since closing a faulted client throws; after
            ' Abort, the Close call finds it already closed.
            If Client IsNot Nothing AndAlso Client.State = CommunicationState.Faulted Then Client.Abort()
            If Client IsNot Nothing Then Client.Close()
            Client = New UKMConsignmentServiceClient
        End If
    End Sub
End Module
