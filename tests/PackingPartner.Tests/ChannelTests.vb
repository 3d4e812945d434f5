Imports System.IO
Imports System.Reflection
Imports GarteFen.PackingPartnerV3
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.PackingPartnerV3.TrailMod
Imports ServiceHosts
Imports Xunit

''' <summary>
''' The sales channels: the browser's channel detection and collect (DVBrowser, CollectMod,
''' CollectDlg), the Shopify API collect and despatch (DespatchMod, DespatchDlg) against a
''' stand-in shop, the Express download and despatch confirmation (ExpressFrm) against the
''' account service's stand-in, and stored credentials (CredentialsDlg, Credentials).
''' </summary>
Public Class ChannelTests

  ''' <summary>One server for the hosts these tests stand in for.</summary>
  Private Shared ReadOnly Hosts As New HostServer

  Private Const ShopPage = "https://admin.shopify.com/store/teashop/orders"

  Private Const ShopOrder = "{""email"":""Ann.Lee@Example.com"",""processed_at"":""2024-05-01T10:15:00+01:00"",""note"":""Leave at door""," &
    """currency"":""GBP"",""taxes_included"":true,""checkout_id"":77,""payment_gateway_names"":[""shopify_payments""]," &
    """current_total_price"":""27.50"",""total_discounts"":""2.50"",""current_total_discounts"":""2.50""," &
    """discount_codes"":[{""code"":""SPRING"",""amount"":""2.50""}],""refunds"":[]," &
    """shipping_lines"":[{""title"":""Standard (2-3 days)"",""price"":""4.00""}]," &
    """shipping_address"":{""name"":""Ann  Lee"",""company"":null,""address1"":""1 High Street"",""address2"":"""",""city"":""Leeds""," &
    """province"":""West Yorkshire"",""zip"":""LS1 4AB"",""country"":""United Kingdom"",""phone"":""07700 900123""}," &
    """billing_address"":{""name"":""Ann Lee"",""company"":null,""address1"":""1 High Street"",""address2"":"""",""city"":""Leeds""," &
    """province"":""West Yorkshire"",""zip"":""LS1 4AB"",""country"":""United Kingdom"",""phone"":""""}," &
    """line_items"":[{""product_id"":301,""variant_id"":401,""sku"":""TEA-GRN"",""title"":""Green tea"",""variant_title"":""100g""," &
    """quantity"":2,""price"":""8.00"",""grams"":250,""taxable"":true,""vendor"":""Leaf Co"",""properties"":[]," &
    """tax_lines"":[{""title"":""GB VAT"",""rate"":0.2,""price"":""2.67""}]}," &
    "{""product_id"":302,""variant_id"":402,""sku"":""MUG-1"",""title"":""Mug"",""variant_title"":null,""quantity"":1," &
    """price"":""10.00"",""grams"":400,""taxable"":true,""vendor"":""Leaf Co"",""properties"":[{""name"":""Gift"",""value"":""Yes""}]," &
    """tax_lines"":[]}]}"

  Shared Sub New()
    ' What the main window's load does.
    CacheGlobals()
  End Sub

  Public Sub New()
    ' What the start does, in the data folder of this test.
    CreateAppFolders()
  End Sub

  ''' <summary>
  ''' Runs Action, answering each message box it shows with the next of Buttons (1 for the first
  ''' button) and any further one with the first; returns the messages shown.
  ''' </summary>
  Private Shared Function Answering(Action As Action, ParamArray Buttons As Integer()) As List(Of String)
    Dim Shown As New List(Of String)
    Using Tick As New Timer With {.Interval = 50}
      AddHandler Tick.Tick,
        Sub()
          For Each Box In Application.OpenForms.OfType(Of MessageDlg).Where(Function(b) b.Visible AndAlso b.DialogResult = DialogResult.None).ToArray
            Shown.Add(Box.LblCaption.Text)
            Box.pnButtons.Items(If(Shown.Count <= Buttons.Length, Buttons(Shown.Count - 1), 1)).PerformClick()
          Next
        End Sub
      Tick.Start()
      Action()
    End Using
    Return Shown
  End Function

  ''' <summary>Calls a handler or step of a screen that its own events and timers call.</summary>
  Private Shared Function Invoke(Target As Object, Name As String, ParamArray Args As Object()) As Object
    Return Target.GetType.GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, Args)
  End Function

  ''' <summary>A page loaded in the browser: what the engine's NavigationCompleted starts.</summary>
  Private Shared Function PageLoaded(Url As String) As DVBrowser
    Dim Web As New DVBrowser
    Web.Navigate(Url)
    Invoke(Web, "DVBrowser_NavigationCompleted", Web)
    Return Web
  End Function

  Private Shared Sub ShopCredentials(Token As String)
    Ini.Str("ShopifyAPI_1", "Account") = "teashop"
    Ini.Enc("ShopifyAPI_1", "APIToken") = Token
  End Sub

  ' A browser channel is found from the page; the sales are read from the page through
  ' DOMView2, whose engine gives no answer here, so the collect ends asking to select sales. An
  ' Amazon order page is claimed only when the page shows its account switcher, so it is not.
  <Fact>
  Public Sub BrowserCollectReadsTheSalesFromThePage()
    Dim Web = PageLoaded(ShopPage)
    Assert.True(Web.CanCollect AndAlso Web.CanQueue AndAlso Web.CanDespatch)
    Assert.Equal({"No sales selected, select all on this page?", "No sales selected, select all on this page?"},
                 Answering(Sub() Web.StartCollectSales(), 1, 2))
    Assert.False(PageLoaded("https://sellercentral.amazon.co.uk/orders-v3/ref=xx_myo_dnav_xx?page=1").CanCollect)
    ' TikTok's order list dates this week's sales by day and 12-hour time.
    Dim Tik = GetChannel(Of TikTok)()
    Assert.Equal(Today.AddHours(20.5), Tik.GetDate("Today 8:30 PM"))
    Assert.Equal(Today.AddDays(-2).AddHours(8.5), Tik.GetDate(Today.AddDays(-2).ToString("dddd") & " 8:30 AM"))
    ' Amazon's order list gives the market's time and zone; a winter time in MET is an hour on from UK time.
    Assert.Equal(#1/15/2026 9:00 AM#, AmazonMod.AmazonDate(#1/15/2026#, "10:00 MET"))
  End Sub

  ' Every channel the program has is offered to each page, the script channel last; the older
  ' screens have theirs.
  <Fact>
  Public Sub EveryChannelIsOfferedToThePages()
    Dim Classes = GetType(DVChannel).Assembly.GetTypes.Where(Function(t) GetType(DVChannel).IsAssignableFrom(t) AndAlso t.IsClass).ToArray
    Assert.Equal(Classes.Length, ChannelMod.Channels.Select(Function(c) c.GetType).Distinct.Count)
    Assert.IsType(Of ScriptChannel)(ChannelMod.Channels.Last)
    Assert.Contains(ChannelMod.FXChannels, Function(c) TypeOf c Is OSCommerce)
    Assert.Contains(ChannelMod.CSChannels, Function(c) TypeOf c Is Etsy)
  End Sub

  ' The Shopify channel collects the sales of its order page through the shop's API into
  ' records, and marks a shipped record fulfilled on the shop with its tracking.
  <Fact>
  Public Sub ShopifyOrdersAreCollectedAndDespatched()
    Dim Shop As New ShopifyShop("teashop", "shpat_11")
    Hosts.Add(Shop.Host, AddressOf Shop.Serve)
    Dim Id = Shop.AddOrder(ShopOrder)
    Shop.Images(301) = {New Dictionary(Of String, Object) From {{"position", 1}, {"src", "https://cdn.example/tea.jpg"}, {"variant_ids", New Object() {401}}}}
    ShopCredentials("shpat_11")
    Dim Channel = GetChannel(Of Shopify)()
    PageLoaded(ShopPage)

    ' The sales the order list shows, ticked: what DVBrowser queues before it collects.
    Dim Collect As New CollectCls With {.Channel = "Shopify English", .SellerId = "teashop"}
    Collect.Records = {New RecordStruct With {.SaleID = "#1001", .SaleURL = $"{ShopPage}/{Id}?x=1", .SaleRef = CStr(Id), .SaleDate = Today}}
    Collect.SetRecords()
    Assert.Empty(Answering(Sub() Assert.True(CollectMod.CollectRecords(Collect, Channel))))
    Dim Rec = Collect.Records.Single
    Assert.Equal(TrailStateEnum.Ready, Rec.Status.TrailState)
    Assert.Equal("Ann Lee", Rec.Delivery.Name)
    Assert.Contains("LS1 4AB", Rec.Delivery.Address)
    Assert.Equal("Standard", Rec.ShipMethod)
    Assert.Equal({"Green tea 100g x2", "Mug  x1"}, Rec.Invoice.Items.Select(Function(i) $"{i.Title} {i.Variation} x{i.Quantity}"))
    Assert.Equal({0.25D, 0.4D}, Rec.Invoice.Items.Select(Function(i) i.Weight))
    Assert.Equal("https://cdn.example/tea.jpg", Rec.Invoice.Items(0).Image)
    Assert.Equal(27.5D, Rec.Invoice.Total)
    Assert.Equal(2.5D, Rec.Invoice.Discount)
    Assert.Equal("SPRING", Rec.Invoice.DiscountName)

    ' Shipped with a tracking number, the record's update is queued and sent to the shop.
    Rec.Status.TrailState = TrailStateEnum.Shipped
    Rec.Carrier.Name = "Royal Mail"
    Rec.Carrier.TrackNo = "AB 1234 5678 GB"
    DespatchMod.QueueStatusUpdate({Rec})
    Dim Despatch As New DespatchCls With {.Channel = Rec.Channel, .SellerId = "teashop"}
    DespatchMod.ReadUpdates(UpdateFolder() & "Shopify English - teashop.update", Despatch.Updates)
    Assert.Empty(Answering(Sub() Assert.True(DespatchMod.ShowDespatchDlg(Despatch, Channel))))
    Assert.Equal(TrailStateEnum.Complete, Despatch.Updates.Single.Status.TrailState)
    Dim Sent = Shop.Fulfillments.Single
    Assert.Equal(Id, CLng(Sent("order_id")))
    Assert.Equal("AB12345678GB", Sent("tracking_number"))
    Assert.Equal("Royal Mail", Sent("tracking_company"))
    Assert.Equal("fulfilled", Shop.Orders.Single()("fulfillment_status"))
  End Sub

  ' Amazon: the token of a seller's German, French, Italian, Spanish or Indian market sends the
  ' requests to the European endpoint, also when it is used again after another account's token
  ' for another region; when another account's token cannot be had, none is given.
  <Fact>
  Public Sub AmazonTokenIsTheMarketsAndTheAccountsOwn()
    Hosts.Add("api.amazon.com", Function(r) If(r.Text.Contains("rt-1"), New HostReply("{""access_token"":""at-1""}"), New HostReply("{""error"":""invalid_grant""}", 400)))
    Dim EndPoint = GetType(AmazonMod).GetField("EndPoint", BindingFlags.Static Or BindingFlags.NonPublic)
    Ini.Str("AmazonMWS_1", "Account") = "leafshop"
    Ini.Enc("AmazonMWS_1", "RefToken") = "rt-1"
    Ini.Str("AmazonMWS_2", "Account") = "teashop"
    Ini.Enc("AmazonMWS_2", "RefToken") = "rt-2"
    Try
      For Each Site In {"de", "fr", "it", "es", "in"}
        Dim Market = AmazonMod.MarketplaceId(New Uri($"https://sellercentral.amazon.{Site}/orders-v3"))
        Ini.Str("AmazonMWS_1", "MarketID") = Market
        AmazonMod.AmazonClearAccessToken()
        Assert.True(AmazonMod.AmazonGetSellerToken("leafshop", Market))
        Assert.Equal("https://sellingpartnerapi-eu.amazon.com", EndPoint.GetValue(Nothing))
      Next
      Ini.Str("AmazonMWS_2", "MarketID") = "ATVPDKIKX0DER"
      Assert.False(AmazonMod.AmazonGetSellerToken("teashop", "ATVPDKIKX0DER"))
      Assert.True(AmazonMod.AmazonGetSellerToken("leafshop", "A21TJRUUN4KGV"))
      Assert.Equal("https://sellingpartnerapi-eu.amazon.com", EndPoint.GetValue(Nothing))
      Assert.False(AmazonMod.AmazonGetShippingToken("parcels"))
    Finally
      Ini.DeleteSection("AmazonMWS_1")
      Ini.DeleteSection("AmazonMWS_2")
    End Try
  End Sub

  ' A sale the shop does not know fails alone: the collect's error dialog opens (its list blank
  ' here) and Continue goes on with the good sales.
  <Fact>
  Public Sub CollectGoesOnPastASaleTheShopDoesNotKnow()
    Dim Shop As New ShopifyShop("teashop", "shpat_13")
    Hosts.Add(Shop.Host, AddressOf Shop.Serve)
    Dim Id = Shop.AddOrder(ShopOrder)
    ShopCredentials("shpat_13")
    Dim Channel = GetChannel(Of Shopify)()
    PageLoaded(ShopPage)
    Dim Collect As New CollectCls With {.Channel = "Shopify English", .SellerId = "teashop"}
    Collect.Records = {New RecordStruct With {.SaleID = "#1001", .SaleURL = $"{ShopPage}/{Id}?x=1", .SaleRef = CStr(Id), .SaleDate = Today},
                       New RecordStruct With {.SaleID = "#1002", .SaleURL = $"{ShopPage}/999?x=1", .SaleRef = "999", .SaleDate = Today}}
    Collect.SetRecords()
    ' Queued, as the browser ticks them.
    For Index = 0 To 1
      Collect.Records(Index).Status.TrailState = TrailStateEnum.Queued
    Next
    Using Reply As New Answers
      Reply.Window(Of CollectErrorDlg)(Sub(Dlg) Dlg.BtnContinue.PerformClick())
      Assert.True(CollectMod.CollectRecords(Collect, Channel))
    End Using
    Assert.Equal("#1001", Collect.Records.Single.SaleID)
  End Sub

  ' An update the shop has already fulfilled counts as done; one it refuses stays shipped, and the
  ' despatch ends telling that some sales were not marked.
  <Fact>
  Public Sub RefusedDespatchesStayShipped()
    Dim Shop As New ShopifyShop("teashop", "shpat_12")
    Hosts.Add(Shop.Host, AddressOf Shop.Serve)
    Dim Id = Shop.AddOrder(ShopOrder)
    ShopCredentials("shpat_12")
    Dim Channel = GetChannel(Of Shopify)()
    PageLoaded(ShopPage)
    Dim Order = Shop.FulfillmentOrders.Single
    Order("status") = "closed"
    Dim Despatch As New DespatchCls With {.Channel = "Shopify English", .SellerId = "teashop"}
    Despatch.Updates = {New DespatchMod.UpdateStruct With {.Index = 0, .SaleID = "#1001", .APIData = $"""fulfillment_order_id"":""{Order("id")}"""},
                        New DespatchMod.UpdateStruct With {.Index = 1, .SaleID = "#1002", .APIData = """fulfillment_order_id"":""1"""}}
    For Each Index In {0, 1}
      Despatch.Updates(Index).Status.TrailState = TrailStateEnum.Shipped
    Next
    Dim Shown = Answering(Sub() Assert.True(DespatchMod.ShowDespatchDlg(Despatch, Channel)))
    Assert.Equal({"Complete", "Shipped"}, Despatch.Updates.Select(Function(u) u.Status.TrailState.ToString))
    Assert.Equal({"Some sales were not marked as despatched."}, Shown)
    Assert.Empty(Shop.Fulfillments)
  End Sub

  ' The channel's item map chooses which collected field fills the SKU, code and location, and a
  ' lookup field's tagged values fill the rest.
  <Fact>
  Public Sub ItemMapChoosesTheItemFields()
    Ini.Str("Test Channel Collect", "ItemMap") = "Product ID|SKU|Bin"
    Ini.Str("Test Channel Collect", "ItemSKU") = "SKU"
    Ini.Str("Test Channel Collect", "ItemCode") = "Product ID"
    Ini.Str("Test Channel Collect", "ItemLocation") = "None"
    Ini.Str("Test Channel Collect", "ItemLookup") = "Bin"
    Try
      CollectMod.LoadMappingList("Test Channel")
      Dim Item As New ItemStruct With {.Quantity = 2}
      Item.MapItems("Test Channel", "P-9", "TEA-GRN", "L:A3 K:0.5 P:0.05")
      Assert.Equal({"TEA-GRN", "P-9", "A3"}, {Item.SKU, Item.Code, Item.Location})
      Assert.Equal({1D, 0.05D}, {Item.Weight, Item.Package})
      Item.MapItems("Test Channel", "P-9", "TEA-GRN", "L:A3 G:250")
      Assert.Equal(0.5D, Item.Weight)
    Finally
      Ini.DeleteSection("Test Channel Collect")
    End Try
  End Sub

  ' Express is refused at subscription level None; below the gate the download takes the
  ' account's waiting sales into Express records and confirms the batch, and a despatched record
  ' is confirmed to the service with its tracking.
  <Fact>
  Public Sub ExpressDownloadsAndConfirmsBehindTheGate()
    Dim Service As New ExpressCollect
    Hosts.Add(New Uri(AccountAPI.APIEndpoint).Host, AddressOf Service.Serve)
    Service.AddSale(4, "teashop", "{""BuyerID"":""annlee"",""Channel"":""Shopify English"",""Stream"":""API"",""SellerID"":""teashop""," &
      """SaleID"":""#2001"",""SaleAlt"":"""",""SaleRef"":""9001"",""SaleURL"":"""",""SaleDate"":""2024-05-02 09:00:00"",""PaidDate"":""2024-05-02 09:01:00""," &
      """ShipMethod"":""Standard"",""BuyerNote1"":"""",""SellerNote1"":"""",""APIData"":""{9001}"",""CName"":""Ann Lee"",""CCompany"":"""",""CEmail"":""ann@example.com""," &
      """CPhone"":""07700900123"",""CMobile"":"""",""CAddress1"":""1 High Street"",""CAddress2"":"""",""CAddress3"":""Leeds"",""CAddress4"":"""",""CAddress5"":""""," &
      """CPostcode"":""LS1 4AB"",""CCountry"":""GB"",""CScore"":"""",""DName"":""Ann Lee"",""DCompany"":"""",""DEmail"":"""",""DPhone"":"""",""DMobile"":""""," &
      """DAddress1"":""1 High Street"",""DAddress2"":"""",""DAddress3"":""Leeds"",""DAddress4"":"""",""DAddress5"":"""",""DPostcode"":""LS1 4AB"",""DCountry"":""GB""," &
      """Carriage"":3.5,""Chrg"":0,""ChrgName"":"""",""Disc"":0,""DiscName"":"""",""InvoiceTotal"":19.5,""Currency"":""GBP"",""PayType"":""Card"",""PayRef"":""p1"",""PayUrl"":""""," &
      """Taxes"":[],""Items"":[{""Condition"":"""",""Comment"":"""",""Price"":8,""Custom"":"""",""Details"":"""",""GiftMessage"":"""",""GiftOption"":"""",""ImageURL"":""""," &
      """Quantity"":2,""TaxRate"":20,""Title"":""Green tea"",""Total"":16,""Var"":""100g"",""Height"":10.2,""Width"":5,""Depth"":5,""Weight"":0.25,""Code1"":""TEA-GRN"",""Code2"":"""",""Code3"":""""}]}")
    ' The account's channel comes with the shared credentials; the account is collected here.
    File.WriteAllText(ResourceFolder() & "credentials.txt", "ShopifyExpress=Shopify Express" & vbCrLf & vbTab & "Channel=Shopify#4" & vbCrLf & vbTab & "Account==Account name")
    Ini.Str("Express", "Collect") = "Shopify - teashop"
    Dim Express = ExpressTab
    Try
      Express.Show()
      ' A change of subscription features, as the main window tells each tab.
      Dim Raise = GetType(ExpressFrm).GetMethod("RaiseAppChanged", BindingFlags.Instance Or BindingFlags.NonPublic)
      Raise.Invoke(Express, {[Enum].Parse(Raise.GetParameters.Single.ParameterType, "Features")})
      Assert.Equal("Silver or Gold subscription is required to use Express Collect", Express.lbMessage.Text)
      Assert.False(Express.btDownload.Enabled)

      ' Below the gate: what the screen enables once the subscription is active, then Download.
      Invoke(Express, "EnableCollect", True)
      Express.btDownload.PerformClick()
      Pump(Function() Not Express.bgCheck.IsBusy)
      Dim Rec = Express.ExpressRecords.Single
      Assert.Equal({"#2001", "teashop", "Shopify English", "4"}, {Rec.SaleID, Rec.SellerID, Rec.Channel, Rec.PlatformID})
      Assert.Equal(TrailStateEnum.Ready, Rec.Status.TrailState)
      Assert.Equal(11, Rec.Invoice.Items.Single.Height)
      Assert.True(Service.Sales.Single.Collected)

      ' Shipped, its despatch is queued and sent on the next check of the service.
      Rec.Carrier.Name = "Royal Mail"
      Rec.Carrier.TrackNo = "AB 1234 5678 GB"
      Rec.Status.ShipDate = Today
      Express.QueueDespatchFromRecords({Rec})
      Invoke(Express, "tCheck_Tick", Nothing, EventArgs.Empty)
      Pump(Function() Not Express.bgCheck.IsBusy)
      Dim Sent = Service.Despatches.Single
      Assert.Equal({"4", "teashop", "#2001", "AB12345678GB"}, {Sent("p_id"), Sent("a_id"), Sent("s_id"), Sent("tk_no")})
      Assert.Empty(Directory.GetFiles(ExpressFolder(), "*.despatch.json"))
    Finally
      File.Delete(ResourceFolder() & "credentials.txt")
      Ini.DeleteSection("Express")
    End Try
  End Sub

  ''' <summary>Handles the screens' messages until Done (20 seconds at most), and those it queued.</summary>
  Private Shared Sub Pump(Done As Func(Of Boolean))
    PumpUntil(Done, 20)
    For n = 1 To 20
      Application.DoEvents()
    Next
  End Sub

  ' Credentials entered in the credentials screen are saved to settings.ini encrypted and read
  ' back by the channels.
  <Fact>
  Public Sub CredentialsAreSavedEncryptedAndReadBack()
    ' The settings file as the start loads it: the installed one, or what is set so far.
    Dim Text = Ini.ToString
    File.WriteAllText(Ini.RegFile, If(Text.Trim > "", Text, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini"))))
    Ini.LoadSettings()
    Dim Name = Credentials.OrdinalName("ShopifyAPI")
    Using Dlg As New CredentialsDlg
      Dlg.Show()
      ' What the screen's rows store when they are saved.
      Dlg.Creds.ItemValue(Name & ".Account") = "leafshop"
      Dlg.Creds.ItemValue(Name & ".!APIToken") = "shpat_secret"
      Dlg.BtnSave.PerformClick()
    End Using
    Dim Saved = File.ReadAllText(Ini.RegFile)
    Assert.Contains($"[{Name}]", Saved)
    Assert.DoesNotContain("shpat_secret", Saved)
    Dim Back As New IniCls With {.RegFile = Ini.RegFile}
    Back.LoadSettings()
    Assert.Equal("shpat_secret", Back.Enc(Name, "APIToken"))
    Assert.Equal(Name, Credentials.SectionName("ShopifyAPI", "leafshop"))
    Ini.DeleteSection(Name)
    Ini.SaveSettings()
    ' SureCart's check sends the saved token as a bearer token.
    Hosts.Add("api.surecart.com", Function(r) New HostReply(If(r.Headers("Authorization") = "Bearer sc_1", "{""code"":""order.not_found""}", "{}")))
    Ini.Enc("SureCartAPI_1", "Token") = "sc_1"
    Assert.Equal({"The SuperCart credentials are valid."}, Answering(Sub() GetChannel(Of SureCart).CheckCredentials("SureCartAPI_1", False)))
    Ini.DeleteSection("SureCartAPI_1")
  End Sub

End Class
