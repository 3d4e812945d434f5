' Builds a shipment XML request from a sale record, posts it to the Parcelhub API and saves the
' returned base64 PNG label with its tracking number. CreateWhistlLabel first calls
' GetAccountLogin, which calls GetCredentials to load the module-level Cred from the ini section
' (cached in Creds by account) and then requests a bearer token when Cred has none. Cred is the
' state these functions share: the label request reads its account, department and token, and
' login failures leave their text in Cred.Message. SaveLabel decodes and stores the image, and
' StartWhistlLabels empties the credential cache.
Imports System.IO
Imports System.Xml

Module WhistlAPILabel

    ''' <summary>
    ''' Credentials for the record being processed; GetCredentials overwrites it on every call.
    ''' </summary>
    Dim Cred As CredStruct

    ''' <summary>
    ''' Keyed by the ini "Account" value, not by section name.
    ''' </summary>
    Private Creds As New Dictionary(Of String, CredStruct)

    ''' <summary>
    ''' {u} and {p} are replaced with the XML-escaped username and password in GetAccountLogin.
    ''' </summary>
    Private TokenXML As String = "<?xml version=""1.0"" encoding=""utf-8""?><RequestToken><grant_type>bearer</grant_type><username>{u}</username><password>{p}</password></RequestToken>"
    ''' <summary>
    ''' {id} takes Rec.Carrier.Service and {sz} takes 4 or 6 from the label format.
    ''' </summary>
    Private LiveUrl As String = "https://api.parcelhub.net/1.0/Shipment/ShipmentsUsingServicePreference?ServicePreferenceListId={id}&RequestedLabelFormat=PNG&RequestedLabelSize={sz}"

    Friend Function CreateWhistlLabel(ByRef Rec As RecordMod.RecordStruct) As Boolean

        ' Any failing statement jumps to LabelFailed, which stores the error text, so the
        ' function returns False unless a label is saved.
        On Error GoTo LabelFailed

        If GetAccountLogin(Rec.Carrier) = True Then

            Dim XML As New XMLBuilder

            XML.OpenBranch("Shipment")
            XML.AddAttribute("xmlns", "http://api.parcelhub.net/schemas/api/parcelhub-api-v0.4.xsd")
            XML.AddTag("Account", Cred.Account)
            XML.AddTag("Department", Cred.Department)

            XML.OpenBranch("CollectionDetails")
            XML.AddTag("CollectionDate", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
            XML.AddTag("CollectionReadyTime", "16:00:00")
            XML.AddTag("LocationCloseTime", "17:00:00")
            XML.CloseBranch()

            XML.OpenBranch("CollectionAddress")
            XML.AddTag("ContactName", DemandLabel.APISender.Name)
            XML.AddTag("CompanyName", DemandLabel.APISender.Company)
            XML.AddTag("Email", DemandLabel.APISender.Email)
            XML.AddTag("Phone", DemandLabel.APISender.Phone)
            XML.AddTag("Address1", DemandLabel.APISender.Address1)
            XML.AddTag("Address2", DemandLabel.APISender.Address2)
            XML.AddTag("City", DemandLabel.APISender.City)
            XML.AddTag("Postcode", DemandLabel.APISender.PostCode)
            XML.AddTag("Country", DemandLabel.APISender.ISOCountry)
            XML.AddTag("AddressType", "Business")
            XML.CloseBranch()

            ' Used below as 1-2 address lines, 3 city, 4 area, 5 postcode.
            Dim Add = Fmt.Carrierlines(Rec.Delivery.Address)

            XML.OpenBranch("DeliveryAddress")
            XML.AddTag("ContactName", Rec.Delivery.Name)
            XML.AddTag("CompanyName", Rec.Delivery.Company)
            XML.AddTag("Email", Rec.Delivery.Email)
            XML.AddTag("Phone", CarrierMod.ShipPhone(Rec.Delivery, False))
            ' Address lines are cut to 32 characters.
            XML.AddTag("Address1", Add(1).MaxLength(32, True))
            XML.AddTag("Address2", Add(2).MaxLength(32, True))
            XML.AddTag("City", Add(3))
            XML.AddTag("Area", Add(4))
            XML.AddTag("Postcode", Add(5))
            ' ISO is a local copy, so whatever IsChannelIsles does with it reaches the Country tag
            ' without altering Rec.Delivery.ISO2.
            Dim ISO As String = Rec.Delivery.ISO2
            IsChannelIsles(Add(5), ISO)
            XML.AddTag("Country", ISO)
            XML.CloseBranch()

            XML.AddTag("Reference1", Rec.SaleID)
            XML.AddTag("ContentsDescription", "Sale Goods")

            XML.OpenBranch("Packages")
            XML.OpenBranch("Package")
            XML.AddTag("PackageType", "Parcel")

            XML.OpenBranch("Dimensions")
            XML.AddTag("Length", CStr(Rec.Carrier.Depth.ToCM))
            XML.AddTag("Width", CStr(Rec.Carrier.Width.ToCM))
            XML.AddTag("Height", CStr(Rec.Carrier.Height.ToCM))
            XML.CloseBranch()

            XML.AddTag("Weight", Rec.Carrier.Weight.fKgs("0.000"))
            XML.AddTag("Value", CStr(Rec.Invoice.Total))
            XML.AddAttribute("Currency", Rec.Invoice.Currency)
            ' An empty Items list fails here and jumps to LabelFailed, so the division below never
            ' sees a zero count.
            XML.AddTag("Contents", Rec.Invoice.Items(0).Title)

            XML.OpenBranch("PackageCustomsDeclaration")

            XML.AddTag("Weight", String.Format("{0} kg", Rec.Carrier.Weight.ToKG(2)))
            XML.AddTag("Value", CStr(Rec.Invoice.Total))
            XML.AddAttribute("Currency", Rec.Invoice.Currency)

            XML.CloseBranch()

            ' Splits the total weight evenly across invoice lines, ignoring quantity: a weight of
            ' 1.5 with 3 lines gives 0.5 per line.
            Dim ItemWt As Decimal = Rec.Carrier.Weight / Rec.Invoice.Items.Count

            XML.OpenBranch("ItemLevelDeclarations")
            For Each Item In Rec.Invoice.Items

                XML.OpenBranch("ItemLevelDeclaration")
                XML.AddTag("ProductSKU", Item.SKU)
                XML.AddTag("ProductDescription", Item.Title)
                XML.AddTag("ProductType", Item.Title)
                XML.AddTag("ProductQuantity", CStr(Item.Quantity))
                XML.AddTag("ProductValue", CStr(Item.Total))
                XML.AddTag("ProductCountryOfOrigin", Item.Origin)
                XML.AddTag("ProductHarmonisedCode", Item.HSCode)
                XML.AddTag("ProductWeight", CStr(ItemWt))
                XML.CloseBranch()

            Next
            ' These three close ItemLevelDeclarations, Package and Packages in that order; the
            ' final CloseBranch below closes Shipment.
            XML.CloseBranch()
            XML.CloseBranch()
            XML.CloseBranch()

            XML.AddTag("CurrencyCode", Rec.Invoice.Currency)
            XML.OpenBranch("CustomsDeclarationInfo")
            XML.AddTag("IOSSNumber", Rec.Invoice.IOSSNumber)
            XML.AddTag("TermsOfTrade", "DutiesAndTaxesPaid")
            XML.AddTag("CategoryOfItem", "Sold")
            XML.CloseBranch()
            XML.CloseBranch()

            DemandLabel.DemandReq.Header = "Content-Type: application/xml"
            ' The token here is the one GetAccountLogin left in Cred.
            DemandLabel.DemandReq.Header = $"Authorization: bearer {Cred.Token}"
            DemandLabel.DemandReq.Header = "Accept-encoding: gzip, deflate, br"

            ' "4x3" asks for size 4; every other format name asks for size 6.
            Dim iSize As Integer = If(Rec.Carrier.FormatName = "4x3", 4, 6)

            Dim Url As String = LiveUrl.Replace("{id}", Rec.Carrier.Service).Replace("{sz}", CStr(iSize))
            Dim Resp As String = DemandLabel.DemandReq.PostData(Url, XML.ToString)
            ' A response holding <Message> or <string> is treated as an API error; the text
            ' becomes LabelError and the function returns False.
            If Resp.Contains("<Message>") Then
                Rec.Carrier.LabelError = Resp.Mid("<Message>", "</Message>")
            ElseIf Resp.Contains("<string>") Then
                Rec.Carrier.LabelError = Resp.Mid("<string>", "</string>")
            Else

                ' The label name is set before saving, so it stays set even when SaveLabel fails
                ' and the function returns False.
                Rec.Carrier.Label = $"{Rec.MatchID}_001"
                Dim Track As String = Resp.Mid("<CourierTrackingNumber>", "</CourierTrackingNumber>")

                If SaveLabel(Resp.Mid("<LabelData>", "</LabelData>"), Track, Rec.Carrier.Label) Then
                    Rec.Carrier.TrackNo = Track
                    Return True
                End If

            End If

        Else
            Rec.Carrier.LabelError = Cred.Message
        End If
        ' Without this, the success and failure paths would fall into LabelFailed and overwrite
        ' LabelError with Err.Description.
        Exit Function

LabelFailed:
        Rec.Carrier.LabelError = Err.Description
    End Function

    ''' <summary>
    ''' Returns True only when a non-empty token is in Cred; otherwise returns False, with
    ''' Cred.Message set when the section lookup or the token request failed.
    ''' </summary>
    Private Function GetAccountLogin(ByRef Carrier As RecordMod.CarrierStruct) As Boolean
        If GetCredentials(Carrier) = True Then

            If Cred.Token = "" Then

                DemandLabel.DemandReq.Header = "Content-Type: text/xml"

                ' Escaping keeps characters such as & or < in a password from breaking the token
                ' XML.
                Dim Resp As String = DemandLabel.DemandReq.PostData("https://api.parcelhub.net/1.0/TokenV2",
                                                    TokenXML.Replace("{u}", System.Security.SecurityElement.Escape(Cred.User)).
                                                    Replace("{p}", System.Security.SecurityElement.Escape(Cred.Pass)))

                If Resp.Contains("<Message>") Then
                    Cred.Message = Resp.Mid("<Message>", "</Message>")
                    Return False
                Else
                    Cred.Token = Resp.Mid("<access_token>", "</access_token>")
                End If

            End If

            ' Any non-empty string compares greater than "", so this is True exactly when a token
            ' was found.
            Return (Cred.Token > "")

        Else
            Cred.Message = "API account section not found."
        End If
    End Function

    ''' <summary>
    ''' Section starts as "WhistlAPI" and goes through GetAPIAccountSection with the carrier's API
    ''' account before any ini key is read; returns False when that lookup fails.
    ''' </summary>
    Public Function GetCredentials(Carrier As RecordMod.CarrierStruct) As Boolean

        Dim Section As String = "WhistlAPI"
        If GetAPIAccountSection(Carrier.APIAccount, Section) = True Then

            Dim Account As String = Ini.Str(Section, "Account", "")
            ' Two sections with the same Account value share the entry loaded first, including its
            ' department and login.
            If Creds.ContainsKey(Account) = True Then
                Cred = Creds(Account)

            Else

                Cred = New CredStruct

                With Cred
                    .Account = Ini.Str(Section, "Account", "")
                    .Department = Ini.Str(Section, "Department", "")
                    .User = Ini.Str(Section, "Username", "")
                    .Pass = Ini.Enc(Section, "Password", "")
                End With

                Creds.Add(Account, Cred)

            End If

            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns False when the data is not valid base64, is not an image, or saving throws; the
    ''' exception goes to WriteCatch.
    ''' </summary>
    Private Function SaveLabel(Data As String, TrackId As String, Name As String) As Boolean

        Try
            ' The image is saved while the stream is still open, before Using disposes it.
            Using MS As New MemoryStream(Convert.FromBase64String(Data))
                Return SaveCarrierImage(Image.FromStream(MS), Name, TrackId)
            End Using

        Catch ex As Exception
            WriteCatch(ex, "")
        End Try

    End Function

    Friend Sub StartWhistlLabels()
        ' Makes the next GetCredentials call reread each ini section.
        Creds.Clear()
        DemandLabel.DemandReq.UserAgent = True
    End Sub

    ''' <summary>
    ''' Token and Message are filled at run time; the other fields come from the ini.
    ''' </summary>
    Private Structure CredStruct

        Dim Account As String
        Dim Department As String
        Dim User As String
        Dim Pass As String
        Dim Test As Boolean

        Dim Token As String
        Dim Message As String

    End Structure

End Module
