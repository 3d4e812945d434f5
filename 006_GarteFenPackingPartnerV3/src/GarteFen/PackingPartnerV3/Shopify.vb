' Connects the packing program to Shopify. It recognises Shopify admin order pages in the browser,
' reads order rows from the order list, pulls each order's full details from the Shopify Admin
' REST API, and posts fulfilments with tracking back through the same API. GetChannel must run
' first: it sets BaseURL from the browser address, and CheckCredentials, the image lookups and the
' update URL are all built from BaseURL. CheckCredentials sets Header, which CollectStart and
' UpdateStart hand to the collector and despatcher for every API call. CollectRecord stores the
' fulfilment order id in APIData, and UpdateRecord later places that text into the fulfilment
' request.
Imports GarteFen.PackingPartnerV3
Imports System.IO

Namespace Global.GarteFen.PackingPartnerV3
Friend Class Shopify
    Implements DVChannel
    ''' <summary>
    ''' ENGLISH is both the channel name and the item-mapping key; the two derived constants name
    ''' the ini sections that hold the collect and update options.
    ''' </summary>
    Private Const ENGLISH As String = "Shopify English"
    Private Const ENCOLLECT As String = ENGLISH & " Collect"
    Private Const ENUPDATE As String = ENGLISH & " Update"
    ''' <summary>
    ''' GetSellerID cuts the page title at the first of these characters.
    ''' </summary>
    Private SplitChars() As Char = {"~"c, "·"c}
    ''' <summary>
    ''' Set only by GetChannel and always ends with "/", so "count.json" or an order id can be
    ''' appended directly; it is empty until an orders page has been seen.
    ''' </summary>
    Private BaseURL As String
    Private ImageUrl As String
    Private UpdateUrl As String
    Private Notify As Boolean
    ''' <summary>
    ''' Loaded in CollectStart from the collect section; when true, CanCollectItem accepts every
    ''' line item.
    ''' </summary>
    Private Removed As Boolean
    Private IOSSNumber As String
    ''' <summary>
    ''' The access-token header line built by CheckCredentials and reused for every request in both
    ''' collect and update.
    ''' </summary>
    Private Header As String
    ''' <summary>
    ''' Passed to ReplaceM on sale ids read from the grid layout of the order list.
    ''' </summary>
    Private EllipseReplace As String
    Private Function APIUrl(Url As String) As String
        Dim Part As String = Right(Url, "/")
        Return String.Format("{0}{1}", BaseURL, Part)
    End Function
    ''' <summary>
    ''' A line is skipped only when Removed is off, nothing is left to fulfil and it is not already
    ''' fulfilled.
    ''' </summary>
    Private Function CanCollectItem(Item As Dictionary(Of String, Object))
        Return Removed Or Item("fulfillable_quantity") > 0 Or Item("fulfillment_status") = "fulfilled"
    End Function
    ''' <summary>
    ''' Two ways to get a token: a stored Secret is exchanged at the oauth endpoint with client
    ''' credentials; otherwise a stored APIToken is used as-is. Either way the token is tested with
    ''' a GET of count.json, and the result is true only if the reply contains a "count" key.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        ' An empty BaseURL means GetChannel has not matched an orders page yet; the function then
        ' returns its default False.
        If BaseURL = "" Then
            Msg.Show("Please login to the admin/orders page in the browser, before testing the API", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Else
            Dim Secret As String = Ini.Enc(Section, "Secret", "")
            If Secret > "" Then
                Dim ClientId As String = Ini.Str(Section, "ClientId", "")
                Using Req As New HTTPReqCls
                    ' For example, ".../admin/orders/" becomes ".../admin/oauth/access_token/".
                    Dim Url As String = BaseURL.Replace("orders", "oauth/access_token")
                    Dim Response As String = Req.PostData(Url, String.Format("grant_type=client_credentials&client_id={0}&client_secret={1}", ClientId, Secret)).ToString
                    If Response.Contains("access_token") Then
                        Dim Token As String = JSONMod.JsonValue(Response, "access_token")
                        Header = String.Format("X-Shopify-Access-Token: {0}", Token)
                    Else
                        ' Shows the HTML title of the failed reply as the error text.
                        Msg.Show(String.Format("Error: {0}", Mid(Response, "<title>", "</title>")), "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                        Return False
                    End If
                End Using
            Else
                Dim Token As String = Ini.Enc(Section, "APIToken", "")
                Header = String.Format("X-Shopify-Access-Token: {0}", Token)
            End If
            Using Req As New HTTPReqCls
                Req.Headers = {Header}
                Dim Data As String = Req.GetData(BaseURL & "count.json")
                CheckCredentials = Data.Contains("""count""")
                ShowCheckCredentials("Shopify", CheckCredentials, Check)
            End Using
        End If
    End Function
    ''' <summary>
    ''' Finds this seller's credential section, and also loads the IOSS number that CollectRecord
    ''' attaches to non-VAT tax lines; with no section it reports missing credentials and returns
    ''' False.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section As String = Credentials.SectionName("ShopifyAPI", SellerId)
        If Section > "" Then
            IOSSNumber = Ini.Str(Section, "IOSSNumber", "")
            Return CheckCredentials(Section, True)
        End If
        ShowNoCredentials(SellerId)
        Return False
    End Function
    ''' <summary>
    ''' Gives the 1-based column of the Date header in the table layout. On any failure it returns
    ''' Nothing, which is 0 for an Integer, and GetSales treats 0 as "no Date column".
    ''' </summary>
    Private Function TblIndex(Web As DVBrowser) As Integer
        Try
            Return DOMView2.Globals.DVTableCell(Web.document.QueryXPath("//span[text()='Date']/ancestor::th")).cellIndex + 1
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns 0 when the XPath lookup or the cast throws.
    ''' </summary>
    Private Function DivIndex(Web As DVBrowser) As Integer
        Try
            Return DOMView2.Globals.DVTableCell(Web.document.QueryXPath("//div[@role='rowgroup'][2]/div[@role='row']")).cellIndex + 1
        Catch
            Return Nothing
        End Try
    End Function
    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub
    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub
    ''' <summary>
    ''' Builds one sale record from the order JSON, its fulfilment orders and per-item product
    ''' images. Because of On Error Resume Next, a failing step is logged and skipped, and the
    ''' record is kept even if only partly filled.
    ''' </summary>
    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error GoTo Catch_Err
        ' The query string is dropped so that ".json" lands on the path.
        If Sender.Record.SaleURL.Contains("?") Then Sender.Record.SaleURL = Sender.Record.SaleURL.Split("?"c).First
        Dim Data As String = Sender.GetData(String.Format("{0}.json", APIUrl(Sender.Record.SaleURL)))
        Dim Sale As Object = JSONMod.FromJson(Data)("order")
        With Sender.Record
            If Sale("billing_address") Is Nothing Then ShopifyContact(Sale("customer")("default_address"), .Customer) Else ShopifyContact(Sale("billing_address"), .Customer) ' B2B Customer has no Billing
            ShopifyContact(Sale("shipping_address"), .Delivery)
            ' The buyer id prefers the billing name and falls back to the delivery name.
            If .Customer.Name > "" Then .BuyerID = .Customer.Name Else .BuyerID = .Delivery.Name
            .SaleID = Sale("name")
            .SaleRef = Sale("id")
            .Customer.Email = Sale("email")
            .SaleDate = Date.Parse(Sale("processed_at"))
            .BuyerNotes1 = Sale("note")
            ' Keeps the text before " (", e.g. "Standard (2-3 days)" becomes "Standard".
            .ShipMethod = SplitStr(Sale("shipping_lines")(0)("title").ToString, " (", -1, CompareMethod.Binary).First
            ' Spaces out the API calls made for the same order.
            Sender.Pause(0.5)
            '1. Get Order ID For Fulfillment
            Data = Sender.GetData(String.Format("{0}/fulfillment_orders.json", APIUrl(.SaleURL)))
            ' Only the first fulfillment_order_id value that JsonValue finds is kept, wrapped as a
            ' JSON pair ready for UpdateRecord.
            .APIData = String.Format("""fulfillment_order_id"":""{0}""", JSONMod.JsonValue(Data, "fulfillment_order_id"))
            ' n is both the count of accepted items and the index of the next invoice slot, so
            ' skipped lines leave no gaps.
            Dim n As Integer
            For Each Item As Dictionary(Of String, Object) In Sale("line_items")
                If CanCollectItem(Item) Then
                    Resize(.Invoice.Items, n, False)
                    Dim ProductId = Item("product_id")
                    Dim Sku = Item("sku")
                    MapItems(.Invoice.Items(n), ENGLISH, ProductId, Sku, "")
                    With .Invoice.Items(n)
                        .Title = Item("title")
                        .Variation = Item("variant_title")
                        .Quantity = Item("quantity")
                        .Cost = Item("price")
                        ' Grams to kilograms, e.g. 250 becomes 0.25.
                        .Weight = Item("grams") / 1000
                        .Total = .Cost * .Quantity
                        ' Only the first tax line is read. A title containing "VAT" gives a
                        ' percentage (rate 0.2 becomes 20); any other tax title is treated as
                        ' IOSS, and the invoice takes that tax amount and the seller's IOSS
                        ' number.
                        If Item("tax_lines").Count Then
                            Dim Tax As Object = Item("tax_lines")(0)
                            If Tax("title").ToString.Contains("VAT") Then
                                .TaxRate = Tax("rate") * 100
                            Else
                                .TaxRate = 0
                                Sender.Record.Invoice.IOSSType = "IOSS"
                                Sender.Record.Invoice.IOSSValue = Tax("price")
                                Sender.Record.Invoice.IOSSNumber = IOSSNumber
                            End If
                        Else
                            ' With no tax lines, non-taxable items get 0 and the rest get the
                            ' standard VAT rate.
                            If Item("taxable") = False Then
                                .TaxRate = 0
                            Else
                                .TaxRate = VAT.StdRate
                            End If
                        End If
                        ' Item properties become one JSON object string; every pair except the
                        ' last gets a trailing comma, so the result looks like
                        ' {"Colour":"Red","channel":"shopify"}.
                        Dim Props As Object = Item("properties")
                        If Props.Count Then
                            For Each Prop In Props
                                .Custom &= JsonPair(Prop("name"), Prop("value"), True)
                            Next
                            .Custom = "{" & .Custom & JsonPair("channel", "shopify", False) & "}"
                        End If
                        ' Makes one more API call per collected item.
                        .Image = ShopifyImage(Sender, Item)
                        .Vendor = Item("vendor")
                        n += 1
                    End With
                End If
            Next
            With .Invoice
                If Sale("shipping_lines") IsNot Nothing Then
                    .Carriage = Sale("shipping_lines")(0)("price")
                End If
                ' A discount code wins and gives the first code's amount and name. Otherwise a
                ' change between the original and current discount totals is used (10 and 4 give
                ' 6). Otherwise the current total is used.
                If Sale("discount_codes").Count Then
                    .Discount = Sale("discount_codes")(0)("amount")
                    .DiscountName = Sale("discount_codes")(0)("code")
                ElseIf Sale("total_discounts") <> Sale("current_total_discounts") Then
                    .Discount = Sale("total_discounts") - Sale("current_total_discounts")
                Else
                    .Discount = Sale("current_total_discounts")
                End If
                ' Negative order adjustments on refunds raise the discount, e.g. an adjustment of
                ' -5 adds 5.
                For Each Refund As Object In Sale("refunds")
                    If Refund("order_adjustments").Count Then
                        For Each Adjust As Object In Refund("order_adjustments")
                            Dim Amount As Decimal = Adjust("amount")
                            If Amount < 0 Then .Discount -= Amount
                        Next
                    End If
                Next
                .PayType = Sale("payment_gateway_names")(0)
                .PayRef = Sale("checkout_id")
                .Currency = Sale("currency")
                ' The current total is used, so later edits and refunds are already reflected.
                .Total = Sale("current_total_price")
                ' The flag is compared as text, so it only matches when the value converts to
                ' "true".
                If Sale("taxes_included") = "true" Then .TaxRate = VAT.StdRate
            End With
        End With
        Exit Sub
' Logs the error and carries on at the statement after the one that failed.
Catch_Err:
        WriteError("")
        Resume Next
    End Sub
    ''' <summary>
    ''' Without valid credentials the collect is aborted; otherwise it runs in API mode with JSON
    ''' and token headers and a 0.6 call rate.
    ''' </summary>
    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            Removed = Ini(ENCOLLECT, "Removed", False)
            With Collect
                .Type = DVManual.TypeEnum.API
                .Headers = {"Content-Type: application/json", Header}
                .CallRate = 0.6
            End With
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub
    ''' <summary>
    ''' Each custom value that IsImageFile accepts is treated as a comma-separated list of URLs.
    ''' Each URL is downloaded to the temp folder and copied into the order folder under its file
    ''' name without the query string. The custom data is then saved as both HTML and JSON.
    ''' </summary>
    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
        Dim Custom As New JSONReader(Cust.Json)
        For Each Part As JSONData In Custom.Data.Items
            If IsImageFile(Part.Value) Then
                For Each Url As String In Part.Value.ToString.Split(","c)
                    Dim File As String = Path.GetFileName(Url.Split("?"c).First)
                    Dim TempFile As String = TempFolder & File
                    If DownloadFile(Url, TempFile) Then CopyFile(TempFile, Cust.Folder & File)
                Next
            End If
        Next
        Dim Html As String = CustomMod.CustomJsonToHtml(Cust.Json)
        WriteText(Cust.Folder & "custom.html", Html)
        WriteText(Cust.Folder & "custom.json", Cust.Json)
    End Sub
    ''' <summary>
    ''' Any Shopify orders URL selects this channel. A single-order page title also gives the SaleId
    ''' and sets NoQueue. Non-matching pages return the default False.
    ''' </summary>
    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        If CompareMod.Like(Web.Address, "*shopify.com/*/orders*") Then
            With Collect
                .Channel = ENGLISH
                If CompareMod.Like(Web.DocumentTitle, "* Orders · * · Shopify*") Then
                    .SaleId = Mid(Web.DocumentTitle, "Orders · ", " · Shopify")
                    .NoQueue = True
                End If
                If Web.Address.Contains("/store/") Then
                    BaseURL = String.Format("https://{0}.myshopify.com/admin/orders/", Web.Address.Split("/"c)(4))
                Else
                    BaseURL = String.Format("{0}/", Web.Address.Split("?"c).First.TrimEnd("/"c))
                End If
            End With
            ImageUrl = BaseURL.Replace("/orders", "/products")
            EllipseReplace = Ini.Str(ENCOLLECT, "Replace", "")
            Return True
        Else
        End If
    End Function
    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' A page with fewer than 50 row checkboxes is taken as the last page.
        Collect.LastPage = Web.document.body.QueryXPathAll("//input[starts-with(@id,'ResourceListItemCheckbox')]").Length < 50
    End Sub
    ''' <summary>
    ''' Handles two list layouts: a div grid when the page has no table, and a table whose Date
    ''' column is found by TblIndex. Each row adds one sale with its checkbox, id, URL, reference
    ''' and list date.
    ''' </summary>
    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        If Web.document.QuerySelector("table") Is Nothing Then
            For Each Row As DOMView2.DVHTMLElement In Web.document.QueryXPathAll("//div[@role='rowgroup'][2]/div[@role='row']")
                With Sales.Items(Extend(Sales.Items, 1))
                    .Element = Row.QuerySelector("input")
                    Dim Anchor = DOMView2.Globals.DVAnchor(Row.QuerySelector("a"))
                    .Record.SaleID = Anchor.innerText.ReplaceM(EllipseReplace)
                    .Record.SaleURL = Anchor.href
                    .Record.SaleRef = Right(.Record.SaleURL, "/").Left("e?")
                    ' In the grid layout the date is read from the fourth column.
                    .Record.SaleDate = SaleDate(DirectCast(Row.QuerySelector("div[aria-colindex='4']"), DOMView2.DVElement).innerText)
                End With
            Next
        Else
            Dim n As Integer = TblIndex(Web)
            ' With n = 0 no rows are read from the table layout.
            If n Then
                For Each Row As DOMView2.DVHTMLElement In Web.document.QueryXPathAll("//tr[starts-with(@id,'gid')]")
                    With Sales.Items(Extend(Sales.Items, 1))
                        .Element = Row.QueryXPath("td[1]/descendant::input")
                        ' The ellipsis in shortened ids is turned back into "#".
                        .Record.SaleID = Row.QueryXPath("td[2]/descendant::a").textContent.Replace("…", "#")
                        .Record.SaleURL = DOMView2.Globals.DVAnchor(Row.QueryXPath("td[2]/descendant::a")).href
                        .Record.SaleRef = Right(.Record.SaleURL, "/").Left("e?")
                        .Record.SaleDate = SaleDate(Row.QueryXPath(String.Format("td[{0}]/descendant::div", n)).textContent)
                    End With
                Next
            End If
        End If
    End Sub
    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller id is the trimmed part of the page title before the first "~" or "·".
        Collect.SellerId = Web.DocumentTitle.Split(SplitChars).First.Trim
    End Sub
    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub
    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.QueryXPath("//button[@aria-label='Next']").click()
    End Sub
    ''' <summary>
    ''' Turns the list's relative dates into Date values. A trailing am/pm is joined to the time
    ''' before it, so "Today at 3:15 pm" becomes "Today","at","3:15pm". Then it handles: one token;
    ''' "now"; "N minutes"; "Today/Yesterday/weekday at time", where a weekday is searched 2 to 7
    ''' days back; "day month at time", where the month is searched up to 11 months back; and "day
    ''' month year". If no case matches, the function keeps the default Date value.
    ''' </summary>
    Private Function SaleDate(Text As String) As Date
        Text = Text.Replace(" Sept ", " Sep ")
        Dim Part() As String = Text.Split
        If Part.Last = "am" Or Part.Last = "pm" Then
            Dim Time As String = Part.Last
            Resize(Part, Part.Length - 2, False)
            Part(Part.Length - 1) &= Time
        End If
        If Part.Length = 1 Then
            SaleDate = Date.Parse(Part.First)
        Else
            If Part(1) = "now" Then
                SaleDate = Date.Parse(Now.ToString)
            ElseIf Part(1) = "minutes" Then
                SaleDate = Date.Parse(Now.AddMinutes(-Part.First).ToString)
            ElseIf Part(1) = "at" Then
                Select Case Part.First
                    Case "Today"
                        SaleDate = Date.Parse(Part(2))
                    Case "Yesterday"
                        SaleDate = Date.Parse(Part(2)).AddDays(-1)
                    Case Else
                        For n = 2 To 7
                            If Today.AddDays(-n).ToString("dddd") = Part.First Then
                                SaleDate = Date.Parse(Part(2)).AddDays(-n)
                                Exit For
                            End If
                        Next
                End Select
            Else
                If Part(2) = "at" Then
                    For n = 0 To 11
                        If Today.AddMonths(-n).ToString("MMM") = Part(1) Then
                            ' "12 Mar at 3:15pm" becomes "12/03/<year of that month> 3:15pm",
                            ' which is day first, so Date.Parse must run under a day-first
                            ' culture.
                            SaleDate = Date.Parse(String.Format("{0}/{1:MM/yyyy} {2}", Part(0), Today.AddMonths(-n), Part(3)))
                            Exit For
                        End If
                    Next
                Else
                    For n = 0 To 11
                        If Today.AddMonths(n).ToString("MMM") = Part(1) Then
                            SaleDate = Date.Parse(String.Format("{0}/{1:MM}/{2}", Part(0), Today.AddMonths(n), Part(2)))
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' The name has double spaces collapsed once. Name, company, address lines, city, province,
    ''' postcode and country are added in that order, and province is left out for United Kingdom
    ''' addresses.
    ''' </summary>
    Private Sub ShopifyContact(Data As Dictionary(Of String, Object), ByRef Contact As ContactStruct)
        With Contact
            .Name = Data("name").ToString.Replace("  ", " ")
            .Company = Data("company")
            .AddLine(.Name, -1)
            .AddLine(.Company, -1)
            .AddLine(Data("address1"), -1)
            .AddLine(Data("address2"), -1)
            .AddLine(Data("city"), -1)
            If Data("country") <> "United Kingdom" Then .AddLine(Data("province"), -1)
            .AddLine(Data("zip"), -1)
            .AddLine(Data("country"), -1)
            .Phone = Data("phone")
        End With
    End Sub
    ''' <summary>
    ''' Prefers an image linked to the item's variant, then the image at position 1, then the first
    ''' image; it returns "" when there are no images or the reply has no "images" text.
    ''' </summary>
    Private Function ShopifyImage(Sender As CollecterCls, Item As Dictionary(Of String, Object)) As String
        Dim Pid As String = Item("product_id")
        Dim Vid As String = Item("variant_id")
        Dim Data As String = Sender.GetData(ImageUrl & Pid & "/images.json")
        If Data.Contains("images") Then
            Dim Images As Object = JSONMod.FromJson(Data)("images")
            For Each Image As Dictionary(Of String, Object) In Images
                If Image("variant_ids").Count Then
                    For Each Id In Image("variant_ids")
                        If Id = Vid Then Return Image("src")
                    Next
                End If
            Next
            For Each Image As Dictionary(Of String, Object) In Images
                If Image("position") = 1 Then Return Image("src")
            Next
            If Images.Count Then Return Images(0)("src")
            Return ""
        Else
            Return ""
        End If
    End Function
    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub
    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub
    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub
    ''' <summary>
    ''' Builds
    ''' {"fulfillment":{"notify_customer":...,"tracking_info":{"number","url","company"},"line_items_by_fulfillment_order":[{APIData}]}}.
    ''' Without a tracking number, number and url are sent as null.
    ''' </summary>
    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        Dim Json As String = "{""fulfillment"":{"
        Json &= JsonPair("notify_customer", Notify, True)
        Json &= """tracking_info"":{"
        If Sender.Update.Carrier.TrackNo > "" Then
            Json &= JsonPair("number", Sender.Update.Carrier.TrackId, True)
            Json &= JsonPair("url", Sender.Update.Carrier.TrackUrl, True)
        Else
            Json &= JsonPair("number", Nothing, True)
            Json &= JsonPair("url", Nothing, True)
        End If
        Json &= JsonPair("company", Sender.Update.Carrier.Name, False)
        Json &= "},""line_items_by_fulfillment_order"":[{"
        Json &= Sender.Update.APIData
        Json &= "}]}}"
        ' UpdateUrl is BaseURL without "/orders/", e.g. ".../admin", so this posts to
        ' ".../admin/api/2023-01/fulfillments.json".
        Dim Response As String = Sender.PostData(String.Format("{0}/api/2023-01/fulfillments.json", UpdateUrl), Json)
        ' Orders that are already fulfilled or closed count as confirmed; any other reply whose
        ' status is not "success" is logged as a failure.
        If Response.Contains(" already fulfilled") Or Response.Contains("closed") Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        ElseIf JSONMod.JsonValue(Response, "status") <> "success" Then
            Sender.NavState = DVManual.StateEnum.Failed
            WriteFail(Response)
        Else
            Sender.NavState = DVManual.StateEnum.Confirmed
        End If
    End Sub
    ''' <summary>
    ''' Without valid credentials the update is aborted; otherwise it reads the notify option and
    ''' derives the API root from BaseURL.
    ''' </summary>
    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            Notify = Ini(ENUPDATE, "NotifyCustomer", True)
            UpdateUrl = BaseURL.Replace("/orders/", "")
            With Despatch
                .Type = DVManual.TypeEnum.API
                .Headers = {"Content-Type: application/json", Header}
            End With
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub
    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property
End Class : End Namespace
