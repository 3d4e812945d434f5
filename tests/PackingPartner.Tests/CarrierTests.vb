Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports ServiceHosts
Imports Xunit

''' <summary>
''' Carrier labels made through the carriers' APIs (DemandLabel and the carrier modules, against the
''' stand-ins in stubs/ServiceHosts), carrier export files, parcel metrics, and the rules they rest
''' on.
''' </summary>
Public Class CarrierTests

    Shared Sub New()
        UseHome(Path.Combine(Path.GetTempPath, "pp-tests-" & Guid.NewGuid.ToString("N")))
        ' The sender, as the shipper settings hold it.
        For Each Pair In {"Company=Packing Co", "Name=Sam Sender", "Phone=01000 000000", "Email=sam@example.com", "Address1=2 Mill Lane",
                          "City=Upton", "County=Downshire", "Postcode=CD3 4EF", "ISO=GB"}
            Ini.Str("Shipper", Pair.Split("="c)(0)) = Pair.Split("="c)(1)
        Next
    End Sub

    Private Shared Function Parcel(Id As String, Export As String, Service As String) As RecordStruct
        Dim Rec As New RecordStruct With {.Channel = "Shop", .SaleID = Id, .SaleDate = Today, .Luid = "L" & Id & Now.Ticks, .Guid = "G" & Id}
        Rec.Delivery.Name = "Ann Smith"
        Rec.Delivery.Address = $"Ann Smith{vbCrLf}1 High Street{vbCrLf}Little Town{vbCrLf}Bigshire{vbCrLf}AB1 2CD{vbCrLf}UNITED KINGDOM"
        Rec.Delivery.Phone = "01234 567890"
        Rec.Delivery.Email = "ann@example.com"
        Rec.Invoice.Items = {New ItemStruct With {.Title = "Widget", .SKU = "W1", .Quantity = 2, .Cost = 5D, .Total = 10D}}
        Rec.Invoice.SubTotal = 10D
        Rec.Invoice.Total = 12.5D
        Rec.Invoice.Currency = "GBP"
        Rec.Carrier.Export = Export
        Rec.Carrier.Service = Service
        ' As the carrier settings dialog sets them.
        Rec.Carrier.Account = ""
        Rec.Carrier.FormatName = ""
        Rec.Carrier.FormatCode = ""
        Rec.Carrier.FormatClass = ""
        Rec.Carrier.NumParcels = 1
        Rec.Carrier.Weight = 1.2D
        Rec.Carrier.SendDate = Today
        Return Rec
    End Function

    ''' <summary>
    ''' DemandLabel makes one label the way its batch and client paths do once the label credits
    ''' were taken: CreateSingleLabel (private; the credit check is in its callers).
    ''' </summary>
    Private Shared Sub CreateLabel(ByRef Rec As RecordStruct)
        DemandLabel.StartDemandCarriers({Rec})
        Dim Args As Object() = {Rec}
        GetType(DemandLabel).GetMethod("CreateSingleLabel", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Args)
        Rec = CType(Args(0), RecordStruct)
    End Sub

    ' REST/JSON: a Click & Drop order is created and its label PDF saved as the label images
    ' {MatchID}_001.png …; the credit check before it refuses while the account server does.
    <Fact>
    Public Sub ClicknDropLabelIsCreatedAndSaved()
        Using Hosts As New HostServer
            Dim CnD As New ClicknDrop
            Hosts.Add("api.parcel.royalmail.com", AddressOf CnD.Serve)
            Ini.Enc("CnDAPI_1", "Key") = "key-1"
            Dim Rec = Parcel("1001", "2D Label", "TPN24")
            Rec.Carrier.FormatName = "Small Parcel"

            Assert.False(DemandLabel.CreateDemandLabel(Rec))
            Assert.Equal("Insufficient label credits to create a label", Rec.Carrier.LabelError)
            Assert.Empty(CnD.Orders)

            Rec.Carrier.Label = ""
            CreateLabel(Rec)
            Assert.Equal("", Rec.Carrier.LabelError)
            Dim Order = Assert.Single(CnD.Orders)
            Assert.Equal("1001", Order.Reference)
            Assert.Equal("TPN24", Order.Service)
            Assert.Equal({"Ann Smith", "1 High Street", "AB1 2CD", "GB"}, {Order.Address(0), Order.Address(2), Order.Address(6), Order.Address(7)})
            Assert.Equal(Order.TrackingNumber, Rec.Carrier.TrackNo)
            Assert.Equal($"{Rec.MatchID}_001", Rec.Carrier.Label)
            Assert.True(File.Exists(Rec.Carrier(1)))
            Assert.Equal(Order.TrackingNumber, ImagesMod.TrackIdFromImage(Rec.Carrier(1)))
            Assert.Contains("""smallParcel""", Hosts.Received.Last.Text)
        End Using
    End Sub


    ' SOAP: UKMail through its generated WCF clients — login, the day's collection, then the
    ' consignment with one label image a parcel.
    <Fact>
    Public Sub UKMailConsignmentIsBookedThroughWcf()
        Using Hosts As New HostServer
            Dim UKM As New UKMail
            Hosts.Add("api.ukmail.com", AddressOf UKM.Serve)
            Ini.Str("UKMailAPI_1", "Account") = "K123456"
            Ini.Str("UKMailAPI_1", "UserName") = "packer"
            Ini.Enc("UKMailAPI_1", "Password") = "secret"
            Dim Rec = Parcel("3001", "API Label", "1")
            Rec.Carrier.Account = "UKMail"
            Rec.Carrier.FormatCode = "Yes"
            Rec.Carrier.FormatClass = "Email"
            Rec.Carrier.NumParcels = 2
            Rec.Carrier.Weight = 2.1D

            CreateLabel(Rec)
            Assert.Equal("", Rec.Carrier.LabelError)
            Dim Taken = Assert.Single(UKM.Consignments)
            Assert.Equal(Taken.Number, Rec.Carrier.TrackNo)
            Assert.Equal({1, 2, 3D}, {Taken.ServiceKey, Taken.Items, Taken.Weight})
            Assert.Equal({"1 High Street", "Little Town", "AB1 2CD", "GBR"}, {Taken.Address(2), Taken.Address(3), Taken.Address(6), Taken.Address(7)})
            Assert.Equal($"{Rec.MatchID}_002", Rec.Carrier.Label)
            Assert.True(File.Exists(Rec.Carrier(2)))
        End Using
    End Sub

    ' UKMail: when the next day's collection cannot be booked, no consignment goes on the day
    ' before's collection and the failure is the label's error.
    <Fact>
    Public Sub UKMailLabelFailsWhenTheCollectionCannotBeBooked()
        Using Hosts As New HostServer
            Dim UKM As New UKMail, Down = False
            Hosts.Add("api.ukmail.com", Function(r) If(Down AndAlso r.Text.Contains("BookCollection"), New HostReply("Unavailable", 503, "text/plain"), UKM.Serve(r)))
            Ini.Str("UKMailAPI_1", "Account") = "K123456"
            Ini.Str("UKMailAPI_1", "UserName") = "packer"
            Ini.Enc("UKMailAPI_1", "Password") = "secret"
            Dim First = Parcel("3101", "API Label", "1"), Second = Parcel("3102", "API Label", "1")
            First.Carrier.Account = "UKMail"
            Second.Carrier.Account = "UKMail"
            First.Carrier.SendDate = Today.AddDays(1)
            Second.Carrier.SendDate = Today.AddDays(2)

            CreateLabel(First)
            Assert.Single(UKM.Consignments)
            Down = True
            CreateLabel(Second)
            Assert.Single(UKM.Consignments)
            Assert.Equal(0, Second.Carrier.LabelCount)
            Assert.NotEqual("There was an unknown error creating the label", Second.Carrier.LabelError)
        End Using
    End Sub

    ' XML: a Yodel (NetDespatch) job is booked and its label PDF fetched from the URL the reply
    ' gives; a Northern Ireland postcode makes it an international job with the tariff's NI code.
    <Fact>
    Public Sub YodelJobIsBookedAndItsLabelFetched()
        Using Hosts As New HostServer
            Dim Yod As New Yodel
            Hosts.Add("xmlapi.emea.netdespatch.com", AddressOf Yod.Serve)
            Ini.Str("YodelAPI_1", "Account") = "99123"
            Ini.Str("YodelAPI_1", "UserId") = "packer"
            Ini.Str("YodelAPI_1", "Cutoff") = "5pm"
            Ini.Enc("YodelAPI_1", "Pass") = "secret"
            Dim Rec = Parcel("4001", "API Label", "1CN")
            Rec.Carrier.Account = "Yodel"
            Rec.Delivery.Address = Rec.Delivery.Address.Replace("AB1 2CD", "BT1 1AA")
            Rec.Invoice.Items(0).HSName = "Widgets"
            Rec.Invoice.Items(0).HSCode = "847330"
            Rec.Invoice.Items(0).Origin = "GB"

            CreateLabel(Rec)
            Assert.Equal("", Rec.Carrier.LabelError)
            Dim Job = Assert.Single(Yod.Jobs)
            Assert.Equal("1CNNI", Job.Tariff)
            Assert.True(Job.International)
            Assert.Equal(Job.Barcode, Rec.Carrier.TrackNo)
            Assert.Equal($"{Rec.MatchID}_001", Rec.Carrier.Label)
            Assert.Equal(Job.Barcode, ImagesMod.TrackIdFromImage(Rec.Carrier(1)))
            Assert.Equal($"/NDServe/labels/{Job.Number}.pdf", Hosts.Received.Last.Path)
        End Using
    End Sub

    ' ITD Global through Scurri: the label's consignment is posted to the company's consignments,
    ' and the error the reply gives for it is the label's error.
    <Fact>
    Public Sub ITDScurriConsignmentIsPosted()
        Using Hosts As New HostServer
            Hosts.Add("api.scurri.co.uk", Function(r) New HostReply("{""errors"":{""0"":""Unknown service""},""success"":[]}"))
            Ini.Str("ITDGlobal_1", "Slug") = "packco"
            Ini.Enc("ITDGlobal_1", "Token") = "tok-1"
            Dim Rec = Parcel("6001", "API Label", "DPD|NEXT")

            ITDScurri.StartITDScurri()
            ITDScurri.CreateITDScurri(Rec)
            Dim Sent = Assert.Single(Hosts.Received)
            Assert.Equal({"POST", "/v1/company/packco/consignments"}, {Sent.Method, Sent.Path})
            Assert.Contains("""order_number"":""6001""", Sent.Text)
            Assert.Equal("Unknown service", Rec.Carrier.LabelError)
        End Using
    End Sub

    ' GFS: each commodity of a customs shipment is declared in an element of its own, and the
    ' status the reply gives is the label's error.
    <Fact>
    Public Sub GFSShipmentDeclaresEachCommodity()
        Using Hosts As New HostServer
            Hosts.Add("gfs.example", Function(r) New HostReply("<Reply><StatusDescription>No contract</StatusDescription></Reply>", 200, "text/xml"))
            Ini.Str("GFSAPI_1", "Endpoint") = "https://gfs.example/ClientShipService.asmx"
            Dim Rec = Parcel("6101", "API Label", "GFS|24")
            Rec.ShipExtra = "CN22"
            Rec.Invoice.Items = {Rec.Invoice.Items(0), New ItemStruct With {.Title = "Gadget", .SKU = "G1", .Quantity = 1, .Cost = 2.5D, .Total = 2.5D}}
            GFSAPILabel.StartGFSLabels()
            GFSAPILabel.CreateGFSLabel(Rec)
            Dim Sent = XDocument.Parse(Assert.Single(Hosts.Received).Text)
            Assert.Equal({"W1", "G1"}, Sent.Descendants.Where(Function(e) e.Name.LocalName = "Commodity").Select(Function(c) c.Elements.First.Value))
            Assert.Equal("No contract", Rec.Carrier.LabelError)
        End Using
    End Sub

    ' Wayfair: the labels of a second seller's account in the same session take that account's
    ' own token.
    <Fact>
    Public Sub WayfairTokenIsTheSellersOwn()
        Using Hosts As New HostServer
            Hosts.Add("sso.auth.wayfair.com", Function(r) New HostReply($"{{""access_token"":""T-{JsonValue(r.Text, "client_id")}""}}"))
            Ini.Str("WayfairAPI_1", "Account") = "sellerA"
            Ini.Str("WayfairAPI_1", "ClientID") = "id-a"
            Ini.Str("WayfairAPI_2", "Account") = "sellerB"
            Ini.Str("WayfairAPI_2", "ClientID") = "id-b"

            Assert.True(WayfairMod.WayfairGetToken("sellerA"))
            Assert.True(WayfairMod.WayfairGetToken("sellerB"))
            Assert.Equal({"id-a", "id-b"}, Hosts.Received.Select(Function(r) JsonValue(r.Text, "client_id")))
        End Using
    End Sub

    ' Split PDF labels: a Click & Drop PDF of labels is split into the label images of the
    ' orders it matches; a customs page goes with the label before it, a label of no open order is
    ' left out.
    <Fact>
    Public Sub LabelPdfIsSplitIntoMatchedOrders()
        Dim A = Parcel("5001", "Click & Drop", "TPN24"), B = Parcel("5002", "Click & Drop", "TPN24")
        A.Index = 0
        B.Index = 1
        Dim Label = Function(Id As Integer, Ref As String, Document As String) New ClicknDrop.Order With {.Identifier = Id, .Reference = Ref,
            .Service = "TPN24", .TrackingNumber = $"TP{Id:000000000}GB", .Address = A.Delivery.AddLines}.Page(Document)
        Dim FileName = CarrierFolder() & "labels.pdf"
        File.WriteAllBytes(FileName, CarrierLabel.LabelsPdf({Label(1, A.MatchID, ""), Label(1, A.MatchID, "CN22"), Label(2, "L0000", ""), Label(3, B.MatchID, "")}))

        Dim Extract As New LabelExtractCls With {.Records = {A, B}, .FileName = FileName}
        Assert.True(Extract.ExtractPDFLabels)
        Assert.Equal({A.MatchID, B.MatchID}, Extract.Records.Select(Function(r) r.MatchID))
        Assert.Equal({$"{A.MatchID}_002", $"{B.MatchID}_001"}, Extract.Records.Select(Function(r) r.Carrier.Label))
        Assert.Equal({"TP 0000 0000 1GB", "TP 0000 0000 3GB"}, Extract.Records.Select(Function(r) r.Carrier.TrackNo))
        Using Img = Image.FromFile(Extract.Records(0).Carrier(2))
            Assert.Equal(New Size(800, 1200), Img.Size)
        End Using
    End Sub

    ' The carrier export writes an export's CSV into the carrier folder, a row an item under the
    ' carrier's own header; it stays behind the export's feature (not enabled here).
    <Fact>
    Public Sub ClicknDropExportRowsFollowItsHeader()
        Dim Rec = Parcel("6001", "Click & Drop", "TPN24")
        Rec.Carrier.FormatName = "Small parcel"
        Rec.Carrier.FormatCode = "SE"
        Rec.Carrier.FormatClass = "750"
        Dim FileName = CarrierFolder() & "clickdrop.csv"
        File.Delete(FileName)

        CarrierMod.ExportCarrier({Rec}, 1)
        Assert.False(File.Exists(FileName))
        GetType(CarrierMod).GetMethod("ExportClicknDrop", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        Dim Lines = File.ReadAllLines(FileName)
        Assert.Equal(2, Lines.Length)
        Dim Head = Lines(0).Split(","c), Row = Lines(1).Split(","c)
        Assert.Equal(Head.Length, Row.Length)
        Dim Column = Function(Name As String) Row(Array.IndexOf(Head, Name)).Trim(""""c)
        Assert.Equal({"Ann Smith", "1 High Street", "AB1 2CD", "1.200", "Small parcel", "TPN24", "2", "5.00"},
                     {"Full name", "Address line 1", "Postcode", "Weight", "Package size", "Service code", "Quantity", "Unit price"}.Select(Column))
        Assert.Equal({"Y", "Y", "N", "750", "001 W1"},
                     {"Obtain a signature", "Email notification", "SMS notification", "Consequential loss", "Identifier (SKU)"}.Select(Column))
        Assert.StartsWith(Today.AddDays(1).ToString("dd/MM/yyyy "), Column("Planned despatch date"))
        Assert.Equal(Today.AddDays(1).ToString("dd/MM/yyyy HH:mm:ss"), Column("Planned despatch date"))
    End Sub

    ' The DPD export's row follows its header: job type 1, then the account as customer code.
    <Fact>
    Public Sub DPDExportPutsTheAccountUnderCustomerCode()
        Dim Rec = Parcel("6002", "DPD", "12")
        Rec.Carrier.Account = "ACC1"
        Dim FileName = CarrierFolder() & "dpd.csv"
        File.Delete(FileName)

        CarrierMod.ExportCarrier({Rec}, 1)
        GetType(CarrierMod).GetMethod("ExportDPD", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        Dim Lines = File.ReadAllLines(FileName)
        Dim Head = Lines(0).Split("|"c), Row = Lines(1).Split("|"c)
        Assert.Equal({"1", "ACC1", "Ann Smith", "AB1 2CD"}, {"Job Type", "Customer Code", "Name", "Postcode"}.Select(Function(Name) Row(Array.IndexOf(Head, Name))))
    End Sub

    ' The carrier settings dialog shows the orders' carrier ("(mixed)" where they differ), a
    ' preset chosen fills its fields, and its presets are kept, sorted, when it closes.
    <Fact>
    Public Sub CarrierSettingsShowOrdersAndKeepPresets()
        Dim A = Parcel("7001", "API Label", "1"), B = Parcel("7002", "API Label", "2")
        A.Carrier.Account = "UKMail"
        B.Carrier.Account = "UKMail"
        Using Dlg As New CarrierSettingsDlg
            Dlg.SetCarrier({A, B})
            Dlg.Show()
            Assert.Equal({"UKMail", "(mixed)"}, {Dlg.Ctl.txAccount.Text, Dlg.Ctl.txService.Text})
            Dlg.cbPresets.Items.Add(New QuickCarrierStruct With {.Name = "Zed", .Carrier = A.Carrier})
            Dlg.cbPresets.SelectedIndex = Dlg.cbPresets.Items.Add(New QuickCarrierStruct With {.Name = "Alpha", .Carrier = B.Carrier})
            Assert.Equal("2", Dlg.GetCarrier.Service)
            Assert.Equal(DemandLabel.DemandEnum.API, Dlg.GetCarrier.Type)
            Dlg.Close()
        End Using
        CarrierPresetMod.LoadCarrierPresets()
        Assert.Equal({"Alpha", "Zed"}, CarrierPresetMod.CarrierPresets.Select(Function(p) p.Name))
        Assert.Equal("1", CarrierPresetMod.CarrierPresets(1).Carrier.Service)
    End Sub

    ' The parcel metrics dialog shows and hands back a parcel's weight and sizes and keeps its
    ' presets when it closes; the metrics kept for an order's items go to the next order of the same
    ' items when its shipping is set, but not while stored metrics are off.
    <Fact>
    Public Sub ParcelMetricsAreEditedKeptAndReused()
        Dim Rec = Parcel("8001", "Other Carrier", "1")
        Using Dlg As New ParcelMetricsDlg
            Dlg.SetMetrics(Rec.Carrier)
            Dlg.Show()
            Assert.Equal("1.200", Dlg.TxtWeight.Text)
            Dlg.TxtWeight.Text = "2.5"
            Dlg.TxtHeight.Text = "100"
            Dlg.TxtWidth.Text = "200"
            Dlg.TxtDepth.Text = "300"
            Dim Preset As New ParcelMetrics.QuickMetricStruct With {.Name = "Box A"}
            Dlg.GetMetrics(Preset)
            Dlg.cbPresets.Items.Add(Preset)
            Dlg.GetMetrics(Rec.Carrier)
            Dlg.Close()
        End Using
        ParcelMetrics.LoadMetricPresets()
        Assert.Equal(300D, ParcelMetrics.MetricPresets.Single(Function(p) p.Name = "Box A").Metrics.Depth)
        Assert.Equal({2.5D, 100D, 200D, 300D}, {Rec.Carrier.Weight, Rec.Carrier.Height, Rec.Carrier.Width, Rec.Carrier.Depth})

        Dim Stored = Gbl.UseStored, BySKU = Gbl.MatchSKU
        Try
            StoredMetrics.KeepStoredMetrics(Rec)
            Dim Later = Parcel("8002", "Other Carrier", "1")
            ShippingMod.AddShipping(Later)
            Assert.Equal(1.2D, Later.Carrier.Weight)
            Gbl.UseStored = True
            ShippingMod.AddShipping(Later)
            Assert.Equal({2.5D, 100D, 200D, 300D}, {Later.Carrier.Weight, Later.Carrier.Height, Later.Carrier.Width, Later.Carrier.Depth})
            Assert.Equal(OriginEnum.Stored, Later.Carrier.OriginW)
            Dim Other = Parcel("8003", "Other Carrier", "1")
            Other.Invoice.Items(0).Quantity = 3
            ShippingMod.AddShipping(Other)
            Assert.Equal(1.2D, Other.Carrier.Weight)
            ' Matched by SKU, an order with an item that has none is not the order of its SKU items.
            Gbl.MatchSKU = True
            StoredMetrics.KeepStoredMetrics(Rec)
            Dim Mixed = Parcel("8004", "Other Carrier", "1")
            Mixed.Invoice.Items = {Mixed.Invoice.Items(0), New ItemStruct With {.Title = "Gift card", .Quantity = 1}}
            ShippingMod.AddShipping(Mixed)
            Assert.Equal(1.2D, Mixed.Carrier.Weight)
        Finally
            Gbl.UseStored = Stored
            Gbl.MatchSKU = BySKU
        End Try
    End Sub

    ' Service codes: a Parcelforce label goes through Click & Drop with its service code turned by the
    ' cover (FormatName) and the Parcelforce package; duty costs go only with the codes that take them.
    <Fact>
    Public Sub ServiceCodesFollowTheCarriersRules()
        Dim Code = "NDA"
        ClicknDropAPI.GetPForceCode(Code, "1000")
        Assert.Equal("NDC", Code)
        Code = "SND"
        ClicknDropAPI.GetPForceCode(Code, "2500")
        Assert.Equal("SN3", Code)
        ClicknDropAPI.GetPForceCode(Code, "0")
        Assert.Equal("SN3", Code)

        Using Hosts As New HostServer
            Dim CnD As New ClicknDrop
            Hosts.Add("api.parcel.royalmail.com", AddressOf CnD.Serve)
            Ini.Enc("CnDAPI_1", "Key") = "key-1"
            Dim Force = Parcel("9201", "Other Carrier", "SUP")
            Force.Carrier.Account = "Parcelforce"
            Force.Carrier.FormatName = "750"
            Dim Duty = Parcel("9202", "Royal Mail", "DE6")
            Duty.Carrier.FormatName = "Large letter"
            CreateLabel(Force)
            CreateLabel(Duty)
            Assert.Equal({"SU1", "DE6"}, CnD.Orders.Select(Function(o) o.Service))
            Dim Sent = Hosts.Received.Where(Function(r) r.Method = "POST").Select(Function(r) JSONMod.FromJson(r.Text)("items")(0)).ToArray
            Assert.Equal({"Parcel", "largeLetter"}, Sent.Select(Function(i) CStr(i("packages")(0)("packageFormatIdentifier"))))
            Assert.Equal({False, True}, Sent.Select(Function(i) CType(i, Dictionary(Of String, Object)).ContainsKey("customsDutyCosts")))
            Assert.False(CType(Sent(0)("postageDetails"), Dictionary(Of String, Object)).ContainsKey("department"))
        End Using
    End Sub

    ' Weight and parcel splitting: each parcel of an order is sent with its share of the weight and
    ' every item line, the unit weight shared out over the units; a Royal Mail format warns when
    ' the weight is over its limit.
    <Fact>
    Public Sub ParcelsShareTheOrdersWeight()
        Using Hosts As New HostServer
            Dim CnD As New ClicknDrop
            Hosts.Add("api.parcel.royalmail.com", AddressOf CnD.Serve)
            Ini.Enc("CnDAPI_1", "Key") = "key-1"
            Dim Rec = Parcel("9301", "Royal Mail", "TPN24")
            Rec.Carrier.FormatName = "Parcel"
            Rec.Carrier.NumParcels = 2
            CreateLabel(Rec)
            Dim Packages = CType(JSONMod.FromJson(Hosts.Received.Single.Text)("items")(0)("packages"), IEnumerable).Cast(Of Object)
            Assert.Equal({600D, 600D}, Packages.Select(Function(p) CDec(p("weightInGrams"))))
            Assert.Equal({300D, 300D}, Packages.Select(Function(p) CDec(p("contents")(0)("unitWeightInGrams"))))
            Assert.Equal({"001 W1", "002 W1"}, Packages.Select(Function(p) CStr(p("contents")(0)("SKU"))))
        End Using

        Dim Small = Parcel("9302", "Royal Mail", "Small Parcel 1st")
        Dim Issue = ""
        DemandLabel.GetCarrierWarnings(Small, New System.Text.StringBuilder, Issue, 0)
        Assert.Equal("", Issue)
        Small.Carrier.Weight = 2.5D
        DemandLabel.GetCarrierWarnings(Small, New System.Text.StringBuilder, Issue, 0)
        Assert.Equal("Weight or size is too big for the service", Issue)
    End Sub

    ' Customs: shipping marks Northern Ireland, Channel Islands and abroad for a declaration;
    ' customs papers are made for declared parcels with a carrier export, and a 2D label abroad
    ' needs the items' HS details.
    <Fact>
    Public Sub CustomsAreNeededForDeclaredParcels()
        Dim Sender = Gbl.SenderCountry
        Try
            Gbl.SenderCountry = "United Kingdom"
            Dim Home = Parcel("9401", "Royal Mail", "TPN24"), Belfast = Parcel("9402", "Royal Mail", "TPN24"), Paris = Parcel("9403", "Royal Mail", "MTV")
            Belfast.Delivery.Address = Belfast.Delivery.Address.Replace("AB1 2CD", "BT1 1AA")
            Paris.Delivery.Address = $"Jean Dupont{vbCrLf}5 Rue Neuve{vbCrLf}75001 PARIS{vbCrLf}FRANCE"
            ShippingMod.AddShipExtra(Home)
            ShippingMod.AddShipExtra(Belfast)
            ShippingMod.AddShipExtra(Paris)
            Assert.Equal({False, True, True}, {Home, Belfast, Paris}.Select(AddressOf CarrierMod.IsCustomsNeeded))
            Paris.Carrier.Export = ""
            Assert.False(CarrierMod.IsCustomsNeeded(Paris))

            Paris.Carrier.Export = "Royal Mail"
            Dim Issue = ""
            DemandLabel.GetCarrierWarnings(Paris, New System.Text.StringBuilder, Issue, 0)
            Assert.Equal("HS details are required for products", Issue)
            Paris.Invoice.Items(0).HSName = "Widgets"
            Paris.Invoice.Items(0).HSCode = "847330"
            Paris.Invoice.Items(0).Origin = "GB"
            Issue = ""
            DemandLabel.GetCarrierWarnings(Paris, New System.Text.StringBuilder, Issue, 0)
            Assert.Equal("MTV incurs extra RM costs", Issue)

            ' A declared parcel over 270 gets its CN23 from Click & Drop as a customs document.
            Using Hosts As New HostServer
                Dim CnD As New ClicknDrop
                Hosts.Add("api.parcel.royalmail.com", AddressOf CnD.Serve)
                Ini.Enc("CnDAPI_1", "Key") = "key-1"
                Paris.Invoice.Total = 300D
                CreateLabel(Paris)
                Assert.Equal("FR", CnD.Orders.Single.Address(7))
                Assert.Equal($"{Paris.MatchID}_cn_001", Paris.Carrier.Document)
                Assert.True(File.Exists(Paris.Carrier.DocumentPath(1)))
            End Using
        Finally
            Gbl.SenderCountry = Sender
        End Try
    End Sub

    ' Label file naming: a split parcel's label images are named from its MatchID ("{Luid}-2_001");
    ' the label made for it is restored on a rerun instead of being bought again, clearing the
    ' whole despatch's label leaves them, and clearing its own removes them.
    <Fact>
    Public Sub LabelsAreNamedForTheParcelAndNotBoughtTwice()
        Using Hosts As New HostServer
            Dim CnD As New ClicknDrop
            Hosts.Add("api.parcel.royalmail.com", AddressOf CnD.Serve)
            Ini.Enc("CnDAPI_1", "Key") = "key-1"
            Dim Rec = Parcel("9501", "Royal Mail", "TPN24")
            Rec.Status.ParcelID = 2
            CreateLabel(Rec)
            Assert.Equal($"{Rec.Luid}-2_001", Rec.Carrier.Label)
            Assert.True(File.Exists($"{PrintFolder()}{Rec.Luid}-2_001.png"))

            Dim Again = Rec
            Again.Carrier.Label = ""
            Again.Carrier.TrackNo = ""
            CreateLabel(Again)
            Assert.Single(CnD.Orders)
            Assert.Equal({Rec.Carrier.Label, Rec.Carrier.TrackNo}, {Again.Carrier.Label, Again.Carrier.TrackNo})

            Dim Whole = Rec
            Whole.Status.ParcelID = 0
            Whole.Carrier.Label = $"{Whole.MatchID}_001"
            DemandLabel.ClearCarrierLabel(Whole)
            Assert.True(File.Exists($"{PrintFolder()}{Rec.Luid}-2_001.png"))

            DemandLabel.ClearStoredLabel(Again)
            DemandLabel.ClearCarrierLabel(Again)
            Assert.Equal(0, Again.Carrier.LabelCount)
            Assert.False(File.Exists($"{PrintFolder()}{Rec.Luid}-2_001.png"))
        End Using
    End Sub

    ' Address lines: an address goes to the carriers' fields with town and postcode parted where
    ' they share a line; a Channel Islands postcode gives its own country code and an Irish county
    ' is found for Parcelforce's third line.
    <Fact>
    Public Sub AddressLinesGoToTheCarrierFields()
        Dim Lines = Fmt.CarrierLines($"Jean Dupont{vbCrLf}5 Rue Neuve{vbCrLf}75001 PARIS{vbCrLf}FRANCE")
        Assert.Equal({"Jean Dupont", "5 Rue Neuve", "PARIS", "75001"}, {Lines(0), Lines(1), Lines(4), Lines(5)})
        Dim ISO = "GB"
        Assert.True(ShippingMod.IsChannelIsles("JE2 3AB", ISO))
        Assert.Equal("JE", ISO)
        Assert.Equal("Galway", DemandLabel.PFAddLine3("Main Street, Oranmore, Co. Galway"))
    End Sub

End Class
