' Books a shipment through the shipment web service and saves the carrier labels that come back as
' images. CreateWorldOptionsLabel fills one shared request from the sender settings and a record,
' then sends it. If the booking is confirmed, it passes the labels to SaveLabels, which hands each
' one to a PDF, PNG or ZPL saver according to its type. StartWorldOptionsLabels must run before
' the first booking, because GetServiceRequest copies the credentials into the request only once,
' when it creates the client. The client, request and crop rectangle live in module fields, so
' each booking overwrites the previous details, and the PDF saver reads the crop chosen for the
' current carrier.
Imports System.IO
Imports GarteFen.PackingPartnerV3.WorldOptionsShipment
Imports PDFLibNet

Friend Module WorldOptionsAPI

    ''' <summary>
    ''' Created on first use and reused for every later booking; nothing here resets it.
    ''' </summary>
    Private Service As ShipmentServiceClient
    Private Request As ShipmentBookingRequest
    Private Key As String, Pass As String, Meter As String
    ''' <summary>
    ''' Set for each booking from the chosen carrier and read later by SavePDFLabel; Nothing for
    ''' carriers without a crop.
    ''' </summary>
    Private CropRect As Rectangle

    ''' <summary>
    ''' Maps the first word of a carrier service name to a service company; "DHLParcel" and "UKMail"
    ''' both give DHLPARCEL, and a name that matches no case returns the enum's zero value.
    ''' </summary>
    Private Function CompanyType(Company As String) As wsServiceCompanyTypes
        Select Case Company
            Case "CitySprint" : Return wsServiceCompanyTypes.CITYSPRINT
            Case "DHL" : Return wsServiceCompanyTypes.DHL
            Case "DHLParcel", "UKMail" : Return wsServiceCompanyTypes.DHLPARCEL
            Case "DSV" : Return wsServiceCompanyTypes.DSV
            Case "DXExpress" : Return wsServiceCompanyTypes.DXEXPRESS
            Case "EXFreight" : Return wsServiceCompanyTypes.EXFreight
            Case "Fedex" : Return wsServiceCompanyTypes.FEDEX
            Case "Hermes" : Return wsServiceCompanyTypes.HERMES
            Case "TNT" : Return wsServiceCompanyTypes.TNT
            Case "UPS" : Return wsServiceCompanyTypes.UPS
            Case "Yodel" : Return wsServiceCompanyTypes.YODEL
        End Select
    End Function

    Friend Function CreateWorldOptionsLabel(ByRef Rec As RecordMod.RecordStruct) As Boolean
        ' With Resume Next, a failing statement is skipped instead of thrown; if DoShipment fails,
        ' Result stays Nothing and WorldOptionsError reads the pending exception from Err. The
        ' function returns False unless the booking and every label save succeed.
        On Error Resume Next
        If GetServiceRequest() Then
            Request.SendersDetails = New wsSender

            With Request.SendersDetails
                .Company = APISender.Company
                .Name = APISender.Name
                .Address1 = APISender.Address1
                .Address2 = APISender.Address2
                .Address3 = APISender.Address3
                .City = APISender.City
                .PostalCode = APISender.PostCode
                .CountryCode = APISender.ISOCountry
                .PhoneDialCode = "+"
                .Phone = APISender.Phone
                .Email = APISender.Email
            End With

            ' Elements 1 to 5 of the formatted lines are used as three address lines, then city,
            ' then postcode.
            Dim Lines As String() = Fmt.Carrierlines(Rec.Delivery.Address)

            With Request
                .RecipientsDetails = New wsRecipient
                .RecipientsDetails.Company = Rec.Delivery.Company
                .RecipientsDetails.Name = Rec.Delivery.Name
                .RecipientsDetails.Address1 = Lines(1)
                .RecipientsDetails.Address2 = Lines(2)
                .RecipientsDetails.Address3 = Lines(3)
                .RecipientsDetails.City = Lines(4)
                .RecipientsDetails.Postalcode = Lines(5)
                .RecipientsDetails.Country_Code = Rec.Delivery.ISO2
                .RecipientsDetails.PhoneDialCode = "+"
                .RecipientsDetails.Phone = ShipPhone(Rec.Delivery, True)
                .RecipientsDetails.Email = Rec.Delivery.Email
                ' VB string equality treats Nothing as equal to "", so a missing company also
                ' marks the recipient as residential.
                .RecipientsDetails.Residential = (Rec.Delivery.Company = "")
            End With

            Request.ShippingDetail = New wsShippingDetail

            With Request.ShippingDetail
                ' Split() with no arguments splits on whitespace, so a service such as "DHL
                ' Express" gives "DHL" and maps to DHL.
                .ServiceType = CompanyType(Rec.Carrier.Service.Split().First())
                .ServiceTypeCode = CarrierAPI.ExportCode(Rec.Carrier)
                .PackageTypeCode = PackageCode(Rec.Carrier.FormatName)
                .Description = "Goods"
                .Currency = CurrencyTypes.GBP
                .isPOD = False

                ' The crop is used only when a label arrives as a PDF; DHL, DHL Parcel and Hermes
                ' each get their own rectangle.
                Select Case .ServiceType

                    Case wsServiceCompanyTypes.DHL, wsServiceCompanyTypes.DHLPARCEL
                        CropRect = New Rectangle(140, 70, 1000, 1500)

                    Case wsServiceCompanyTypes.HERMES
                        CropRect = New Rectangle(60, 50, 860, 1290)

                    Case Else : CropRect = Nothing

                End Select


                ' Every parcel gets the same weight, dimensions and customs value taken straight
                ' from the record; for example, NumParcels 3 gives items 1, 2 and 3 with identical
                ' values.
                For Line = 1 To Rec.Carrier.NumParcels

                    Dim Piece As New wsShippingDetail.PackageDetail

                    With Piece
                        .ItemNumber = Line
                        .Wt = Rec.Carrier.Weight
                        .Length = Rec.Carrier.Depth.ToCM()
                        .Breadth = Rec.Carrier.Width.ToCM()
                        .Height = Rec.Carrier.Height.ToCM()
                        .CustomValue = Rec.Invoice.Total
                    End With

                    ' ItemNumber counts from 1, while the array slot is Line - 1; the details
                    ' object is new for each booking, so no pieces carry over from an earlier
                    ' request.
                    .PackageDetails.Extend(1)
                    .PackageDetails(Line - 1) = Piece

                Next

                .Insurance = 0
                .SenderVatNo = APICustoms.VATNo
                .CustomerReference = Rec.SaleID.Initial

            End With

            Request.BillingDetail = New wsBillingDetail

            With Request.BillingDetail

                .TransportationPayor = TransportationPayorTypes.Bill_To_Sender
                .TransportationAccNumber = ""
                .DutiesPayor = DutiesPayorTypes.Duties_To_Be_Paid_By_Sender
                .DutiesAccNumber = 0
                .CollectionOptions = CollectionOptionTypes.I_Need_To_Book_A_Collection
                ' In a custom format the "/" is the current culture's date separator, so the text
                ' sent depends on the machine's culture.
                .ReadyDate = Rec.Carrier.SendDate.ToString("dd/MM/yyyy")
                .ReadyTime = "09:00"
                .CloseTime = "17:00"
                .PickUpLocation = PickUpLocationTypes.Front
                .PersonalMessage = ""
                .RecipientEmailAddress = Rec.Delivery.Email
                .OnOurWayNotificationsEmail = False
                .OnOurWayNotificationsSMS = False
                .OtherShipmentNotification = False
                .OtherExceptionNotification = False
                .RecipientShipmentNotification = True
                .RecipientDeliveryNotification = True
                .RecipientExceptionNotification = True

            End With

            Dim Result As ShipmentBookingReply = Service.DoShipment(Request)

            If Result Is Nothing Then

                Rec.Carrier.LabelError = WorldOptionsError()

            ElseIf Result.Message = "Shipment booked successfully." Then

                ' Only this exact success message counts as booked; any other message is stored as
                ' the label error.
                Dim Track As String = Result.MasterTrackingNo

                ' SaveLabels writes into Rec.Carrier.Label by reference: the last label name on
                ' success, or error text on failure. The tracking number is stored only when every
                ' label saves.
                If SaveLabels(Result.Labels, Rec.MatchID, Track, Rec.Carrier.Label) Then
                    Rec.Carrier.TrackNo = Track
                    CreateWorldOptionsLabel = True
                End If

            Else

                Rec.Carrier.LabelError = Result.Message

            End If

        Else

            ' GetServiceRequest returns True whenever a client already exists, so this message
            ' appears only when the first creation fails.
            Rec.Carrier.LabelError = "Getting Service from World Options"

        End If

    End Function

    ''' <summary>
    ''' Builds the client and request only while Service is Nothing; the credentials are copied at
    ''' that moment and never refreshed, so later changes to Key, Pass or Meter are not picked up.
    ''' </summary>
    Private Function GetServiceRequest() As Boolean

        If Service Is Nothing Then

            Service = New ShipmentServiceClient
            Request = New ShipmentBookingRequest

            Request.AuthenticationDetail = New wsAuthenticationDetail
            Request.AuthenticationDetail.Key = Key
            Request.AuthenticationDetail.Password = Pass
            Request.AuthenticationDetail.MeterNumber = Meter

            Return Service IsNot Nothing

        End If

        Return True

    End Function

    ''' <summary>
    ''' A name that matches no case returns the enum's zero value, as in CompanyType.
    ''' </summary>
    Private Function PackageCode(ByVal Name As String) As wsPackageTypes
        Select Case Name
            Case "FedexBox" : Return wsPackageTypes.Fedex_Box
            Case "FedexEnvelope" : Return wsPackageTypes.Fedex_Envelope
            Case "FedexPak" : Return wsPackageTypes.Fedex_Pak
            Case "FedexYourPackaging" : Return wsPackageTypes.Fedex_Your_Packaging
            Case "UPSMyPackaging" : Return wsPackageTypes.UPS_My_Packaging
            Case "UPSEnvelope" : Return wsPackageTypes.UPS_Envelope
            Case "DHLDocument" : Return wsPackageTypes.DHL_Document
            Case "DHLNonDocument" : Return wsPackageTypes.DHL_NonDocument
            Case "YODELNonDocument" : Return wsPackageTypes.YODEL_NonDocument
            Case "YODELDocument" : Return wsPackageTypes.YODEL_Document
            Case "TNTNonDocument" : Return wsPackageTypes.TNT_NonDocument
            Case "TNTDocument" : Return wsPackageTypes.TNT_Document
            Case "TNTLTL" : Return wsPackageTypes.TNT_LTL
            Case "UKMAILNonDocument" : Return wsPackageTypes.UKMAIL_NonDocument
            Case "DXExpressParcel" : Return wsPackageTypes.DXExpress_Parcel
            Case "HermesParcel" : Return wsPackageTypes.Hermes_Parcel
            Case "DSVLTL" : Return wsPackageTypes.DSV_LTL
            Case "EXFLTL" : Return wsPackageTypes.EXF_LTL
            Case "EXFFCL" : Return wsPackageTypes.EXF_FCL
            Case "GlobalTranzLTL" : Return wsPackageTypes.GlobalTranz_LTL
            Case "CitySprintParcel" : Return wsPackageTypes.CitySprint_Parcel
        End Select

    End Function

    ''' <summary>
    ''' Labels are named from Luid plus a three-digit index counted from 1, so "M1" gives "M1_001",
    ''' "M1_002". The function stops at the first failed save with a message in Label; a type other
    ''' than .pdf, .png or .txt is skipped but still uses up an index.
    ''' </summary>
    Private Function SaveLabels(Labels As ShippingLabel(), Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Try
            Dim Index As Integer = 1
            For Each Lbl As ShippingLabel In Labels
                Label = $"{Luid}_{Index:000}"

                Using ms As New MemoryStream(Lbl.Image)

                    Select Case Lbl.LabelType
                        Case ".pdf"

                            If Not SavePDFLabel(ms, TrackId, Label) Then
                                Label = $"Failed to save image {Index} from PDF"
                                Return False
                            End If

                        Case ".png"

                            If Not SavePNGLabel(ms, TrackId, Label) Then
                                Label = $"Failed to save image {Index} from PNG"
                                Return False
                            End If

                        Case ".txt"

                            If Not SaveZPLLabel(ms.ToArray(), TrackId, Label) Then
                                Label = $"Failed to save image {Index} from ZPL"
                                Return False
                            End If

                    End Select

                End Using

                Index += 1

            Next

            Return True

        Catch ex As Exception
            ' Any exception ends here, including Labels being Nothing; the function then returns
            ' its default False, with Label holding the exception message.
            WriteCatch(ex, "")
            Label = ex.Message
        End Try

    End Function
    Private Function SavePDFLabel(ms As MemoryStream, TrackId As String, Label As String) As Boolean
        Using PDF As New PDFWrapper

            If LoadStream(PDF, ms, 200) Then
                ' Only page 1 is rendered, cropped by the module-level CropRect that the current
                ' booking set.
                Return SaveCarrierImage(PDFImageMod.GetImage(PDF, 1, CropRect), Label, TrackId)
            Else
                Return False
            End If

        End Using
    End Function
    Private Function SavePNGLabel(ms As MemoryStream, TrackId As String, Label As String) As Boolean
        ' The PNG bytes are decoded straight from the stream with no cropping.
        Return SaveCarrierImage(Image.FromStream(ms), Label, TrackId)
    End Function
    Private Function SaveZPLLabel(Bytes As Byte(), TrackId As String, Label As String) As Boolean
        Throttle.Reset()
        Using HTTP As New HTTPReqCls

            ' Posts the raw ZPL bytes to a public rendering service and decodes the returned bytes
            ' as an image; the URL path fixes the print density and label size.
            Dim Data As Byte() = HTTP.PostData("http://api.labelary.com/v1/printers/8dpmm/labels/4x6/0/", Bytes)

            Using ms As New MemoryStream(Data)
                Return SaveCarrierImage(Image.FromStream(ms), Label, TrackId)
            End Using
        End Using
    End Function

    Friend Sub StartWorldOptionsLabels()
        ' If the section is missing, the fields keep their earlier values, which are Nothing at
        ' startup, and bookings go out without credentials.
        If Ini.SectionExists("WorldOptionsAPI_1") Then
            Key = Ini.Str("WorldOptionsAPI_1", "User", "")
            Pass = Ini.Enc("WorldOptionsAPI_1", "Pass", "")
            Meter = Ini.Str("WorldOptionsAPI_1", "Meter", "")
        End If
    End Sub

    Private Function WorldOptionsError() As String
        ' Reports only the first validation detail when Err holds a
        ' FaultException(Of ValidationFault); otherwise the exception's own message.
        Dim ex As Exception = Err.GetException()
        Try
            Return DirectCast(ex, ServiceModel.FaultException(Of ValidationFault)).Detail.Details(0).Message
        Catch
            ' A failed DirectCast or an empty Details array throws into this Catch; ex?.Message
            ' gives Nothing when ex is Nothing.
            Return ex?.Message
        End Try
    End Function

End Module
