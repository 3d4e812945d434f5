' Talks to a SOAP shipping service to book, cancel and manifest shipments. CreateGFSLabel builds a
' ProcessShipments envelope, saves each returned package image as a label and keeps every carrier
' name used in a JSON file. CreateGFSManifest reads that file back, commits shipments per carrier,
' and saves and opens each returned manifest PDF. CancelGFSLabel sends a DeleteShipments request
' and clears the label on success. Every request embeds credentials through AddAuthSection, and
' StartGFSLabels must run first because it sets the endpoint, user and password.
Imports System.Xml
Imports System.IO

Module GFSAPILabel
    ''' <summary>
    ''' Ends in "?op=", so each call appends the operation name such as ProcessShipments.
    ''' </summary>
    Private EndPoint As String
    Private UserId As String
    Private Password As String
    Private GFSFolder As String = $"{CarrierFolder}GFS\"
    Private GFSCarriers As String = $"{GFSFolder}carriers.json"
    ''' <summary>
    ''' Carrier names seen in created shipments, persisted to GFSCarriers so a later manifest run
    ''' commits each of them.
    ''' </summary>
    Private Carriers() As String = {}

    ''' <summary>
    ''' Writes the version block and credentials at the builder's current position, so callers open
    ''' their request branch first and call this before any shipment data.
    ''' </summary>
    Private Sub AddAuthSection(ByRef XML As XMLBuilder)
        XML.OpenBranch("AuthenticationDetails")
        XML.OpenBranch("VersionId")
        XML.AddTag("Major", 5)
        XML.AddTag("Minor", 0)
        XML.AddTag("Intermediate", 1)
        XML.CloseBranch()
        XML.AddTag("UserID", UserId)
        XML.AddTag("UserPassword", Password)
        XML.CloseBranch()
    End Sub

    Friend Sub CancelGFSLabel(ByRef Rec As RecordStruct)
        Dim XML As New XMLBuilder
        XML.OpenSOAP("http://schemas.xmlsoap.org/soap/envelope/", "http://justshoutgfs.com/Client/Ship/v5/")
        XML.OpenBranch("RequestedDeleteShipments")
        XML.OpenBranch("Shipments")
        AddAuthSection(XML)
        XML.OpenBranch("RequestedShipments")
        ' Deletion is keyed on the consignment number held in TrackId, together with the same
        ' carrier name used when the shipment was booked.
        XML.AddTag("ConsignmentNo", Rec.Carrier.TrackId)
        XML.AddTag("Carrier", ExportName(Rec.Carrier))
        XML.CloseBranch()
        XML.CloseBranch()
        XML.CloseBranch()
        XML.CloseSOAP()
        '
        '   Send delete request
        '
        DemandReq.Header = "Content-Type: text/xml; charset=utf-8"
        Dim Data As String = DemandReq.PostData($"{EndPoint}DeleteShipments", XML.ToString)
        '
        '   Clear down deleted label
        '
        If Data?.Contains(">SUCCESS<") Then
            Rec.Carrier.TrackNo = ""
            DemandLabel.ClearCarrierLabel(Rec)
        End If
    End Sub

    Friend Sub CreateGFSLabel(ByRef Rec As RecordStruct)
        On Error GoTo L0
        Dim Address() As String = Fmt.Carrierlines(Rec.Delivery.Address)
        Dim XML As New XMLBuilder
        XML.OpenSOAP("http://schemas.xmlsoap.org/soap/envelope/", "http://justshoutgfs.com/Client/Ship/v5/")
        XML.OpenBranch("RequestedShipments")
        XML.OpenBranch("ShipRequests")
        AddAuthSection(XML)
        XML.OpenBranch("Shipments")
        XML.OpenBranch("RequestedShipment")
        XML.OpenBranch("Recipient")
        XML.AddTag("SequenceId", 0)
        XML.AddTag("SaveAB", 0)
        XML.AddTag("ShipmentReference", Rec.SaleID.Initial)
        XML.OpenBranch("AddressAndContact")
        If Rec.Delivery.Company > "" Then
            XML.AddTag("Company", Rec.Delivery.Company)
            XML.OpenBranch("ContactAddress")
            XML.AddTag("Street", Address(2))
            XML.AddTag("District", Address(3))
            XML.AddTag("Town", Address(4))
            XML.AddTag("Postcode", Address(5))
            XML.AddTag("CountryCode", Rec.Delivery.ISO2)
            XML.CloseBranch()
        Else
            XML.OpenBranch("ContactAddress")
            XML.AddTag("Residential", True)
            XML.AddTag("Street", Address(1))
            XML.AddTag("District", Address(2))
            XML.AddTag("Town", Address(3))
            XML.AddTag("Postcode", Address(5))
            XML.AddTag("CountryCode", Rec.Delivery.ISO2)
            XML.CloseBranch()
        End If
        XML.OpenBranch("ContactPerson")
        XML.AddTag("PersonName", Rec.Delivery.Name)
        XML.AddTag("Phone", Rec.Delivery.Phone)
        XML.AddTag("Mobile", Rec.Delivery.Mobile)
        XML.AddTag("E_Mail", Rec.Delivery.Email)
        XML.CloseBranch()
        XML.CloseBranch()    ' Address and contact
        XML.CloseBranch()    ' Recipient
        XML.OpenBranch("Shipment")
        XML.AddTag("Liquids", False)
        XML.AddTag("CarbonNeutral", False)
        XML.AddTag("ShipperId", 0)
        XML.AddTag("DespatchDate", Rec.Carrier.SendDate.ToString("yyyy-MM-dd"))
        Dim CarrierName As String = ExportName(Rec.Carrier)
        ' New carrier names are appended and the whole list is rewritten at once, so the manifest
        ' sees every carrier used since the file was last cleared.
        If Not Carriers.Contains(CarrierName) Then
            Dim I As Integer = Carriers.Extend(1)
            Carriers(I) = CarrierName
            JSONMod.WriteJSON(GFSCarriers, Carriers)
        End If
        XML.OpenBranch("CarrierService")
        XML.AddTag("ContractNo", Rec.Carrier.FormatName)
        XML.AddTag("Carrier", CarrierName)
        XML.AddTag("ServiceCode", CarrierAPI.ExportCode(Rec.Carrier))
        XML.AddTag("DropOff", "REGULAR_PICKUP")
        XML.CloseBranch()
        XML.OpenBranch("Shipper")
        XML.AddTag("EORI", DemandLabel.APICustoms.IntlVAT(Rec.Delivery.ISO2))
        XML.AddTag("VAT", DemandLabel.APICustoms.VATNo)
        XML.AddTag("IOSS", Rec.Invoice.IOSSNumber)
        XML.AddTag("Company", DemandLabel.APISender.Company)
        XML.OpenBranch("ContactAddress")
        XML.AddTag("Street", DemandLabel.APISender.Address1)
        XML.AddTag("District", DemandLabel.APISender.Address2)
        XML.AddTag("Town", DemandLabel.APISender.Address3)
        XML.AddTag("Postcode", DemandLabel.APISender.PostCode)
        XML.AddTag("CountryCode", DemandLabel.APISender.ISOCountry)
        XML.CloseBranch()
        XML.OpenBranch("ContactPerson")
        XML.AddTag("PersonName", DemandLabel.APISender.Name)
        XML.AddTag("Phone", DemandLabel.APISender.Phone)
        XML.AddTag("Mobile", DemandLabel.APISender.Phone)
        XML.AddTag("E_Mail", DemandLabel.APISender.Email)
        XML.CloseBranch()
        XML.CloseBranch()
        XML.AddTag("ConsolidateShipment", False)
        '
        '   Detailed contents
        '
        If Rec.IsCN22 Then
            XML.OpenBranch("CustomsDetails")
            XML.AddTag("DocOnly", False)
            XML.AddTag("Admissibility", "PKG")
            XML.OpenBranch("Commodities")
            ' The parcel weight is split evenly across the invoice item count; for 2.4 kg and 3
            ' items, each commodity is declared as 0.8.
            Dim ParcelWeight As Decimal = Rec.Carrier.Weight / Rec.Invoice.ItemCount
            For Each Item In Rec.Invoice.Items
                XML.OpenBranch("Commodity")
                XML.AddTag("SKU", Item.SKU)
                XML.AddTag("Description", Item.HSName)
                XML.AddTag("CountryOfManufacture", Item.Origin)
                XML.AddTag("HarmonoizedCode", Item.HSCode)
                XML.AddTag("NumberOfPieces", 1)
                XML.AddTag("Quantity", Item.Quantity)
                XML.OpenBranch("UnitPrice")
                XML.AddTag("Currency", Rec.Invoice.Currency)
                XML.AddTag("Amount", Item.Cost)
                XML.CloseBranch()
                XML.AddTag("Weight", ParcelWeight)
                XML.CloseBranch()
            Next
            XML.CloseBranch()
            XML.AddTag("TermsOfSale", "DDP")
            XML.AddTag("Purpose", "SOLD")
            XML.AddTag("RecipientType", "INDIVIDUAL")
            XML.CloseBranch()
        End If
        '
        '   Parcel summary
        '
        If Rec.IsCN22 Then
            XML.AddTag("PaymentType", "RECIPIENT")
            XML.OpenBranch("Cost")
            XML.AddTag("Currency", Rec.Invoice.Currency)
            XML.AddTag("Amount", Rec.Invoice.Total)
            XML.CloseBranch()
        End If
        XML.AddTag("Content", "Sale Goods")
        XML.AddTag("TotalWeight", Rec.Carrier.Weight)
        XML.AddTag("Packs", Rec.Carrier.Parcels)
        XML.AddTag("ShipmentID", 0)
        XML.CloseBranch()    ' Shipment
        XML.CloseBranch()    ' Requested shipment
        XML.CloseBranch()    ' Shipments
        ' Labels are requested as PNG images on 4x6 stock, which SaveLabels decodes directly
        ' without PDF rendering.
        XML.OpenBranch("PrintSpec")
        XML.AddTag("LabelSpecType", "PNG")
        XML.AddTag("LabelStock", "PAPER_4X6")
        XML.CloseBranch()    ' Printspec
        XML.CloseBranch()    ' Close ship requests
        XML.CloseBranch()    ' Close Requested shipments
        XML.CloseSOAP()
        '
        '   Send shipment
        '
        DemandReq.Header = "Content-Type: text/xml; charset=utf-8"
        Dim Data As String = DemandReq.PostData($"{EndPoint}ProcessShipments", XML.ToString)
        Dim Result As XmlDocument = XMLMod.FromXML(Data)
        '
        '   Check response
        '
        If Data?.Contains(">SUCCESS<") Then
            Dim TrackId As String = Result.GetElementsByTagName("ConsignmentNo")(0).InnerText
            If SaveLabels(Result, Rec.MatchID, TrackId, Rec.Carrier.Label) Then
                Rec.Carrier.TrackNo = TrackId
            End If
        Else
            ' On failure the first StatusDescription becomes the label error; if the reply has
            ' none, the resulting error goes to L0.
            Rec.Carrier.LabelError = Result.GetElementsByTagName("StatusDescription")(0).InnerText
        End If
        Exit Sub
L0:
        WriteError("CreateGFSLabel")
        ' Resume Next continues at the statement after the failing one, so later steps still run
        ' after an error is logged.
        Resume Next
    End Sub

    Friend Function CreateGFSManifest() As Boolean
        On Error GoTo L0
        ' The carrier list is reloaded from disk so shipments created in earlier sessions are
        ' included.
        ReadJson(Of String())(GFSCarriers, Carriers)
        If Carriers IsNot Nothing Then
            Dim XML As New XMLBuilder
            XML.OpenSOAP("http://schemas.xmlsoap.org/soap/envelope/", "http://justshoutgfs.com/Client/Ship/v5/")
            XML.OpenBranch("RequestedCommitShipments")
            XML.OpenBranch("CarrierShipments")
            AddAuthSection(XML)
            ' One CarrierServiceGroups entry per stored carrier, each with service ANY, commits
            ' all shipments for that carrier.
            For Each Carrier In Carriers
                XML.OpenBranch("CarrierServiceGroups")
                XML.AddTag("Carrier", Carrier)
                XML.AddTag("Service", "ANY")
                XML.CloseBranch()
            Next
            XML.CloseBranch()
            XML.CloseBranch()
            XML.CloseSOAP()
            '
            '   Send shipment
            '
            DemandReq.Header = "Content-Type: text/xml; charset=utf-8"
            Dim Data As String = DemandReq.PostData($"{EndPoint}CommitShipments", XML.ToString)
            Dim Result As XmlDocument = XMLMod.FromXML(Data)
            '
            '   Check response
            '
            If Data?.Contains(">SUCCESS<") Then
                ' Time parts are joined with dots because colons cannot appear in Windows file
                ' names; one timestamp is shared by every document saved in this run.
                Dim PdfName = $"{Now.ToString("ddd dd MMM yyyy HH.mm")}.pdf"
                For Each Doc As XmlElement In Result.GetElementsByTagName("CarrierDocuments")
                    ' Each carrier document is checked on its own; the function returns True if at
                    ' least one was saved, and False by default otherwise.
                    If Doc.GetElementsByTagName("Status")(0).InnerText = "SUCCESS" Then
                        Dim CarrierId As String = Doc.GetElementsByTagName("Carrier")(0).InnerText
                        Dim ManifestFile As String = $"{GFSFolder}{CarrierId} - {PdfName}"
                        WriteBase64(ManifestFile, Doc.GetElementsByTagName("Image")(0).InnerText)
                        ' Opens the saved PDF with the default program for the file type.
                        Process.Start(ManifestFile)
                        CreateGFSManifest = True
                    End If
                Next
            End If
        End If
        Exit Function
L0:
        WriteError("CreateGFSManifest")
        Resume Next
    End Function

    ''' <summary>
    ''' Saves the first Image of every Packages element as a separate label, numbered from 1 with
    ''' three digits, so the third becomes Luid_003. Label is ByRef: after the call it holds the
    ''' last saved name on success, or the failure text when a save fails or an exception is caught,
    ''' in which case the result is False.
    ''' </summary>
    Private Function SaveLabels(Doc As XmlDocument, Luid As String, TrackId As String, ByRef Label As String) As Boolean
        Try
            Dim Count As Integer = 1
            For Each Package As XmlElement In Doc.GetElementsByTagName("Packages")
                Dim ImageTag As XmlNode = Package.GetElementsByTagName("Image")(0)
                Dim Bytes() As Byte = Convert.FromBase64String(ImageTag.InnerText)
                Using mS As New MemoryStream(Bytes)
                    Label = $"{Luid}_{Count:000}"
                    If Not ImagesMod.SaveCarrierImage(Image.FromStream(mS), Label, TrackId) Then
                        Label = $"Failed to save image {Count} from GFS"
                        Return False
                    End If
                    Count += 1
                End Using
            Next
            Return True
        Catch ex As Exception
            WriteCatch(ex, "")
            Label = ex.Message
        End Try
    End Function

    Friend Sub StartGFSLabels()
        ' Nothing is configured unless the GFSAPI_1 section exists, which leaves EndPoint and the
        ' credentials empty.
        If Ini.SectionExists("GFSAPI_1") Then
            UserId = Ini.Str("GFSAPI_1", "Account", "")
            Password = Ini.Enc("GFSAPI_1", "Pass", "")
            ' The Test flag switches to the sandbox endpoint; otherwise the configured endpoint is
            ' used with "?op=" appended.
            If Ini("GFSAPI_1", "Test", False) Then
                EndPoint = "https://sandbox-enterprise.justshoutgfs.com/ClientServer_4861/ClientShipService.asmx?op="
            Else
                EndPoint = $"{Ini.Str("GFSAPI_1", "Endpoint", "")}?op="
            End If
            ReadJson(Of String())(GFSCarriers, Carriers)
            If Carriers Is Nothing Then
                Carriers.Clear()
                CreateFolder(GFSFolder)
            End If
        End If
    End Sub
End Module
