Imports System.Xml
Imports PDFLibNet

''' <summary>
''' Landmark Global labels: one XML ShipRequest per record, posted to the ship endpoint. Each
''' package of the reply carries its tracking number and a base64 PDF label, saved page by page.
''' </summary>
Friend Module Landmark

    Private Const EndPoint As String = "https://api.landmarkglobal.com/v2/Ship.php"

    Private User As String
    Private Pass As String
    Private ClientID As String

    Public Sub CreateLandmarkLabel(ByRef Rec As RecordMod.RecordStruct)

        On Error GoTo ErrorHandler

        ' No request is made until StartLandmarkLabel has found the LandmarkAPI_1 section.
        If User = "" Then
            Rec.Carrier.LabelError = "No Landmark account has been set up"
            Exit Sub
        End If

        ' Entry 0 is the name line, which is sent from the Delivery fields instead.
        Dim Lines As String() = Fmt.Carrierlines(Rec.Delivery.Address)

        Dim XML As New XMLBuilder
        XML.OpenBranch("ShipRequest")

        XML.OpenBranch("Login")
        XML.AddTag("Username", User)
        XML.AddTag("Password", Pass)
        XML.CloseBranch()

        XML.AddTag("Test", "false")
        XML.AddTag("ClientID", ClientID)
        XML.AddTag("Reference", Rec.SaleID.Initial)

        XML.OpenBranch("ShipTo")
        XML.AddTag("Name", Rec.Delivery.Name)
        XML.AddTag("Attention", Rec.Delivery.Company)
        XML.AddTag("Address1", Lines(1))
        XML.AddTag("Address2", Lines(2))
        XML.AddTag("City", Lines(3))
        XML.AddTag("State", Lines(4))
        XML.AddTag("PostalCode", Lines(5))
        XML.AddTag("Country", Rec.Delivery.ISO2)
        XML.AddTag("Email", ShipEmail(Rec.Delivery.Email, True))
        XML.AddTag("Phone", ShipPhone(Rec.Delivery, True))
        XML.CloseBranch()

        XML.OpenBranch("ShipFrom")
        XML.AddTag("Name", APISender.Name)
        XML.AddTag("Attention", APISender.Company)
        XML.AddTag("Address1", APISender.Address1)
        XML.AddTag("Address2", APISender.Address2)
        XML.AddTag("City", APISender.City)
        XML.AddTag("State", APISender.County)
        XML.AddTag("PostalCode", APISender.PostCode)
        XML.AddTag("Country", APISender.ISOCountry)
        XML.AddTag("Email", APISender.Email)
        XML.AddTag("Phone", APISender.Phone)
        XML.CloseBranch()

        XML.AddTag("ShipMethod", CarrierAPI.ExportCode(Rec.Carrier))
        XML.AddTag("OrderTotal", Rec.Invoice.Total)
        XML.AddTag("ShipmentInsuranceFreight", Rec.Invoice.Carriage)
        XML.AddTag("ItemsCurrency", Rec.Invoice.Currency)
        XML.AddTag("IOSSNumber", Rec.Invoice.IOSSNumber)
        XML.AddTag("VATNumber", APICustoms.IntlVAT(Rec.Delivery.ISO2))
        XML.AddTag("LabelFormat", "PDF")
        XML.AddTag("LabelEncoding", "BASE64")

        ' Every package carries the same weight and dimensions.
        XML.OpenBranch("Packages")
        For Parcel As Integer = 1 To Rec.Carrier.Parcels
            XML.OpenBranch("Package")
            XML.AddTag("WeightUnit", "KG")
            XML.AddTag("Weight", Rec.ParcelWeight)
            XML.AddTag("DimensionsUnit", "CM")
            XML.AddTag("Length", Rec.Carrier.Depth.ToCM)
            XML.AddTag("Width", Rec.Carrier.Width.ToCM)
            XML.AddTag("Height", Rec.Carrier.Height.ToCM)
            XML.CloseBranch()
        Next
        XML.CloseBranch()

        XML.OpenBranch("Items")
        For Each Item As RecordMod.ItemStruct In Rec.Invoice.Items
            XML.OpenBranch("Item")
            XML.AddTag("Sku", Item.SKU.MaxLength(30, True))
            XML.AddTag("Quantity", Item.Quantity)
            XML.AddTag("UnitPrice", Item.Cost)
            XML.AddTag("Description", Item.Title.MaxLength(60, True))
            XML.AddTag("HSCode", Item.HSCode)
            XML.AddTag("CountryOfOrigin", Item.Origin)
            XML.CloseBranch()
        Next
        XML.CloseBranch()

        XML.CloseBranch() ' ShipRequest

        DemandLabel.DemandReq.Header = "Content-Type: text/xml; charset=utf-8"
        Dim Resp As String = DemandLabel.DemandReq.PostData(EndPoint, XML.ToString)

        If Resp.Contains("<Success>true</Success>") Then
            Dim TrackNo As String = Resp.Mid("<TrackingNumber>", "</TrackingNumber>")
            ' The tracking number is kept only when every label page was saved.
            If SaveLabels(Resp, Rec.MatchID, TrackNo, Rec.Carrier.Label) Then Rec.Carrier.TrackNo = TrackNo
        ElseIf Resp.Contains("<ErrorMessage>") Then
            Rec.Carrier.LabelError = Resp.Mid("<ErrorMessage>", "</ErrorMessage>")
        Else
            Rec.Carrier.LabelError = "Creating Landmark Shipping Label"
        End If

        Exit Sub

ErrorHandler:
        WriteError()
        Resume Next

    End Sub

    ''' <summary>
    ''' Saves every page of every package's label as Luid_001, Luid_002 and so on. Label ends as the
    ''' last name saved, or as the failure text.
    ''' </summary>
    Private Function SaveLabels(Reply As String, Luid As String, TrackId As String, ByRef Label As String) As Boolean

        Try
            Dim Doc As New XmlDocument
            Doc.LoadXml(Reply)
            Dim Page As Integer = 1
            For Each Node As XmlNode In Doc.GetElementsByTagName("LabelImage")
                Using Ms As New IO.MemoryStream(Convert.FromBase64String(Node.InnerText)),
                      Pdf As New PDFWrapper
                    LoadStream(Pdf, Ms, 200)
                    For Idx As Integer = 1 To Pdf.PageCount
                        Label = $"{Luid}_{Page:000}"
                        If Not SaveCarrierImage(PDFImageMod.GetImage(Pdf, Idx), Label, TrackId) Then
                            Label = $"Failed to save image {Page} from PDF"
                            Return False
                        End If
                        Page += 1
                    Next
                End Using
            Next
            Return Page > 1
        Catch Ex As Exception
            WriteCatch(Ex)
            Label = Ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Reads the LandmarkAPI_1 credentials; without that section no label is requested.
    ''' </summary>
    Public Sub StartLandmarkLabel()
        If Ini.SectionExists("LandmarkAPI_1") Then
            User = Ini.Str("LandmarkAPI_1", "Account", "")
            ClientID = Ini.Str("LandmarkAPI_1", "Client", "")
            Pass = Ini.Enc("LandmarkAPI_1", "Pass", "")
        Else
            User = ""
        End If
    End Sub

End Module
