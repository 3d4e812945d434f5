''' <summary>
''' Connects the packing workflow to an online store's e-commerce REST API. It fills sale records
''' from order JSON and posts despatch fulfilments back. CollectStart and UpdateStart check the
''' stored credentials and pass the token and site id headers to the collector or despatcher, and
''' CollectRecord and UpdateRecord then run once per record. CollectRecord saves a JSON fragment of
''' line item ids and quantities in APIData, which UpdateRecord later splices into the fulfilment
''' body. GetChannel, GetSales and GetSellerID scrape the dashboard to detect order pages, list
''' sales and read the site name used as seller id.
''' </summary>
Class Wix : Implements DVChannel

#Region "Constants"

    ''' <summary>
    ''' Channel name returned by Name, given to collected records in GetChannel and passed to
    ''' MapItems.
    ''' </summary>
    Private Const ENGLISH As String = "Wix English"
    Private Const ENCOLLECT As String = "Wix English Collect"
    Private Const ENUPDATE As String = "Wix English Update"

#End Region

#Region "READ ONLY Properties"

    ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

#End Region

#Region "Implementations"

#Region "API"

    ''' <summary>
    ''' Set by CheckCredentials and copied into request headers by CollectStart and UpdateStart, so
    ''' those headers are only valid after a successful check.
    ''' </summary>
    Private APIToken As String
    Private SiteId As String
    Private AccountId As String

    Function CheckCredentials(ByVal Section As String, ByVal Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        APIToken = Ini.Str(Section, "Token")
        SiteId = Ini.Str(Section, "SiteId")
        Using Req As New HTTPReqCls
            Req.Header = $"Authorization: {APIToken}"
            Req.Header = $"wix-site-id: {SiteId}"
            ' Probes with order id 0: a reply containing either of the two error codes below
            ' counts as success, and any other reply counts as failure.
            Dim Res = Req.GetData($"https://www.wixapis.com/ecom/v1/orders/0")
            CheckCredentials = Res.Contains("MISSING_IDENTITY_CONTEXT") Or Res.Contains("ORDER_NOT_FOUND")
            ChannelMod.ShowCheckCredentials("Wix", CheckCredentials, Check)
        End Using
    End Function

    ''' <summary>
    ''' Seller-keyed overload: finds the WixAPI credential section for the seller and runs the check
    ''' with Check set to True; with no section it reports missing credentials and returns False.
    ''' </summary>
    Private Function CheckCredentials(ByVal SellerId As String) As Boolean
        Dim Section = Credentials.SectionName("WixAPI", SellerId)
        If Section > "" Then
            Return CheckCredentials(Section, True)
        Else
            ShowNoCredentials(SellerId)
            Return False
        End If
    End Function

#End Region

    Sub CollectEnd(ByVal Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Sub CollectNavigate(ByVal Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Sub CollectRecord(ByVal Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' A failing step is logged and execution resumes at the next line, so a missing JSON key
        ' leaves that field unset instead of dropping the whole record.
        On Error GoTo Err_

        ' Takes the text after the last "order-details/" and drops any query string, e.g.
        ' ".../order-details/abc?x=1" gives "abc".
        Dim ID = SplitStr(Sender.Record.SaleURL, "order-details/", -1).Last.Split("?").First
        Dim Res = Sender.GetData($"https://www.wixapis.com/ecom/v1/orders/{ID}")
        ' The reply must contain the id; otherwise the record is left unfilled and no error is
        ' raised.
        If Res.Contains(ID) Then
            Dim Data = FromJson(Res)("order")
            With Sender.Record
                .SaleID = $"#{Data("number")}"
                .SaleDate = Date.Parse(Data("createdDate"))
                ' The paid date comes from the second entry in the order's activity list.
                .PaidDate = Date.Parse(Data("activities")(1)("createdDate"))
                .Customer = WixContact(Data("billingInfo"))
                .Customer.Email = Data("buyerInfo")("email")
                ' The buyer id is the billing name, because no separate buyer identifier is read.
                .BuyerID = .Customer.Name
                If Data.containsKey("shippingInfo") Then
                    .Delivery = WixContact(Data("shippingInfo")("logistics")("shippingDestination"))
                    .ShipMethod = Data("shippingInfo")("title")
                Else
                    ' Without shipping info, the billing contact also serves as the delivery
                    ' address and a default ship method is used.
                    .Delivery = .Customer
                    .ShipMethod = "Standard"
                End If
                ' Builds a lineItems JSON array of item id and quantity, e.g. two items give
                ' "lineItems":[{..},{..}] once the trailing comma is trimmed on close.
                .APIData = """lineItems"":["
                For Each Item In Data("lineItems")
                    Dim ItemIndex = .Invoice.Items.Extend
                    With .Invoice.Items(ItemIndex)
                        .Quantity = Item("quantity").ToString.ToDec(3)
                        .Cost = Item("price")("amount").ToString.ToCur
                        .Title = $"{Item("productName")("translated").ToString}"
                        .Total = Item("price")("amount").ToString.ToDec(3)
                        .TaxRate = Item("taxDetails")("taxRate")
                        .Weight = Item("physicalProperties")("weight")
                        .Image = Item("image")("url")
                        For Each [Option] As Object In Item("catalogReference")("options")("options")
                            ' Each option name is cut at its first " - " and paired with its
                            ' selection, e.g. "Colour - Main" with "Red" gives "Colour: Red, ";
                            ' the trailing separator is trimmed after the loop.
                            .Variation &= $"{SplitStr([Option]("option").ToString, " - ").First}: {[Option]("selection")}, "
                        Next
                        .Variation = .Variation.TrimList
                        ' Links the line to stock by its SKU under the ENGLISH channel.
                        MapItems(Sender.Record.Invoice.Items(ItemIndex), ENGLISH, Item("physicalProperties")("sku"), "", "")
                        Sender.Record.APIData &= $"{{""id"":""{Item("id")}"",""quantity"":{Item("quantity").ToString.ToDec(3)}}},"
                    End With
                Next
                .APIData = $"{.APIData.TrimList}]"
                With .Invoice
                    .Discount = Data("priceSummary")("discount")("amount").ToString.ToCur
                    .Carriage = Data("priceSummary")("shipping")("amount").ToString.ToCur
                    .Total = Data("priceSummary")("total")("amount").ToString.ToCur
                    .Currency = Data("currency")
                    ' The rate is derived from net and gross, where net is total minus tax: a
                    ' total of 120 with tax of 20 passes 100 and 120.
                    .TaxRate = VAT.Rate(.Total - Data("priceSummary")("tax")("amount").ToString.ToCur, .Total)
                    .PayType = Data("billingInfo")("paymentMethod")
                    .PayRef = Data("billingInfo")("externalTransactionId")
                End With
            End With
        End If
        Exit Sub

Err_:
        WriteError("")
        Resume Next
    End Sub

    Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            ' These headers reuse the token and site id that CheckCredentials has just loaded.
            Collect.Headers = {
                "Content-Type:application/json",
                $"Authorization:{APIToken}",
                $"wix-site-id:{SiteId}"
            }
            Collect.Type = DVManual.TypeEnum.API

        Else
            ' Abort stops the collection when credentials are missing or rejected.
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
        ' Writes both the rendered HTML and the raw JSON into the custom folder.
        Dim HTML = CustomJsonToHtml(Cust.Json)
        WriteText(Cust.Folder & "custom.html", HTML)
        WriteText(Cust.Folder & "custom.json", Cust.Json)
    End Sub

    Function GetChannel(ByVal Collect As CollectCls, ByVal Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Matches any dashboard order page; a details page also yields the sale id, taken from the
        ' last word of the "Order ..." heading. Other pages fall through and return False.
        If CompareMod.Like(Web.Address, "*manage.wix.com/dashboard/*/order*") Then
            Collect.Channel = ENGLISH
            If Web.Address.Contains("details/") Then
                Collect.SaleId = Web.document.QueryXPath("//span[starts-with(text(),'Order ')]")?.textContent.Split.Last
            End If
            Collect.NoQueue = True
            Return True
        End If
    End Function

    Sub GetLastPage(Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetLastPage
    End Sub

    Sub GetSales(Sales As SaleDataCls, ByVal Web As DVBrowser) Implements DVChannel.GetSales
        ' Root is everything before "orders-list", so each row's data-key forms an order-details
        ' URL that CollectRecord and UpdateRecord later parse for the id.
        Dim Root = SplitStr(Web.Address, "orders-list").First
        For Each SaleNode In Web.document.QueryXPathAll("//tr[@data-table-row='dataTableRow']")
            With Sales.Items(Sales.Items.Extend)
                .Element = SaleNode.QueryXPath("td[1]/div/input")
                .Record.SaleID = SaleNode.QueryXPath("td[2]//span").innerText
                .Record.SaleURL = $"{Root}order-details/{SaleNode.getAttribute("data-key")}"
                ' List dates are parsed in British day-month order.
                .Record.SaleDate = ToDate(SaleNode.QueryXPath("td[3]//span").textContent, "en-GB")
            End With
        Next
    End Sub

    Sub GetSellerID(Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetSellerID
        Dim SellerNode = Web.document.body.QueryXPath("//span[@data-hook='current-site-sites-dropdown-trigger']")
        If SellerNode IsNot Nothing Then
            ' The selected site's name serves as seller id, which the credential lookup in
            ' CheckCredentials matches against.
            Collect.SellerId = SellerNode.textContent
        Else
            Collect.SellerId = ""
        End If
    End Sub

    Sub MouseButton(Collect As CollectCls, ByVal Web As DVBrowser, e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Sub MoveToNext(Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.MoveToNext

    End Sub

    Sub TextMenuOpening(Menu As ContextMenuStrip, ByVal Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error GoTo Err_

        ' Extracts the order id from the sale URL in the same way as CollectRecord.
        Dim ID = SplitStr(Sender.Update.SaleUrl, "order-details/", -1).Last.Split("?").First
        Dim JsonString As String
        JsonString = "{""fulfillment"":{"
        ' APIData is the lineItems fragment saved by CollectRecord, so the fulfilment covers the
        ' quantities collected.
        JsonString &= Sender.Update.APIData
        JsonString &= ",""completed"":true"
        JsonString &= ",""trackingInfo"":{"
        JsonString &= JsonPair("trackingNumber", Sender.Update.Carrier.TrackId, True)
        JsonString &= JsonPair("shippingProvider", Sender.Update.Carrier.Name, True)
        JsonString &= JsonPair("trackingLink", Sender.Update.Carrier.TrackUrl, False)
        JsonString &= "}}}"
        Dim Res As String = ""
        Res = Sender.PostData($"https://www.wixapis.com/ecom/v1/fulfillments/orders/{ID}/create-fulfillment", JsonString)
        ' A quantity threshold error is treated as confirmed, the same as a reply carrying the
        ' fulfilled order.
        If Res.Contains("orderWithFulfillments") Or Res.Contains("QUANTITY_THRESHOLD_VIOLATION") Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If
        Exit Sub

Err_:
    WriteError("")
    Resume Next
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Headers = {
                "Content-Type:application/json",
                $"Authorization:{APIToken}",
                $"wix-site-id:{SiteId}"
            }
            Despatch.Type = DVManual.TypeEnum.API
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

#End Region

#Region "FUNCTIONS"

    Function WixContact(ByVal Data As Dictionary(Of String, Object)) As ContactStruct
        ' Errors are skipped line by line, so a missing contact or address key only blanks that
        ' part.
        On Error Resume Next

        WixContact = Nothing
        WixContact.Name = $"{Data("contactDetails")("firstName")} {Data("contactDetails")("lastName")}"
        WixContact.Phone = Data("contactDetails")("phone")
        ' The address lines run name, street line, city, postcode, then the country name formatted
        ' from its code.
        WixContact.AddLine(WixContact.Name, -1)
        WixContact.AddLine(Data("address")("addressLine"), -1)
        WixContact.AddLine(Data("address")("city"), -1)
        WixContact.AddLine(Data("address")("postalCode"), -1)
        WixContact.AddLine(Fmt.CountryName(Data("address")("country"), GarteFen.Extensions.FormatAdd.CountryEnum.ISO3), -1)
    End Function

#End Region

End Class
