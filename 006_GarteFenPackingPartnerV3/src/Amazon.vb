' Connects the program to Amazon Seller Central. It recognises order pages in the embedded
' browser, lists orders from the orders table and scrapes a single order page into a sale record.
' It also confirms shipments and uploads invoice PDFs through Amazon API helpers. GetSales and
' GetSellerID both call GetMarketDetails, which sets the MarketZone and MarketID fields from the
' page URL; credential checks, shipment confirmations, invoice uploads, listing dates and zone
' filtering all read those fields, so one of those two must run first. CollectRecord stores each
' item's order item ID and quantity in the record's APIData text, and UpdateRecord reads an
' update's APIData back as order items. Scraping relies on data-test-id attributes and visible
' label text, and most helpers return an empty value instead of throwing when an element is
' missing.
Imports DOMView2.Globals
Imports Extensions
Imports DOMView2

Friend Class Amazon
    Implements DVChannel

    ''' <summary>
    ''' Channel name that GetChannel assigns to the collect job and that MapItems receives with each
    ''' scraped item.
    ''' </summary>
    Private Const ENGLISH = "Amazon English"
    ''' <summary>
    ''' Settings section that CollectStart reads the UseTaxRate switch from.
    ''' </summary>
    Private Const ENCOLLECT = "Amazon English Collect"
    Private Const ENUPDATE = "Amazon English Update"

    ''' <summary>
    ''' Set once per collect run in CollectStart; when True, each item gets the standard VAT rate
    ''' instead of a rate derived from the page's tax figure.
    ''' </summary>
    Private UseTaxRate As Boolean

    Private Enum ZoneEnum
        Other
        AU
        CA
        EU
        IE
        MX
        UK
        US
    End Enum

    ''' <summary>
    ''' Marketplace identifier and zone of the page last passed to GetMarketDetails; both stay at
    ''' their defaults until GetSales or GetSellerID has run.
    ''' </summary>
    Private MarketID As String
    Private MarketZone As ZoneEnum

    Public Sub New()
    End Sub

    Private ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Any non-empty response counts as despatched only if it carries one of the two error codes,
    ''' which both mean there is nothing left to confirm; an empty or Nothing response (VB compares
    ''' Nothing as "") counts as success.
    ''' </summary>
    Private Function AmazonDespatched(Res As String) As Boolean
        If Res > "" Then
            Return Res.Contains("QuantityAlreadyFulfilled") Or Res.Contains("PackageToUpdateNotFound")
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Finds the span whose text equals Name, goes to its parent and returns the trimmed last part
    ''' of the parent text split at the colon with a limit of two, or "" when no such span exists.
    ''' </summary>
    Private Function AttrTxt(Cell As DVTableCell, Name As String) As String
        Dim zNode = Cell.QueryXPath($"descendant::span[text()='{Name}']/..")
        If zNode IsNot Nothing Then
            Return zNode.innerText.SplitStr(":", 2, CompareMethod.Binary).Last.Trim
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Reads the account and marketplace from the given settings section, taking only the first
    ''' space-separated word of MarketID. The cached access token is cleared first so the result
    ''' reflects a fresh seller-token request.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Dim zAccount = Ini.Str(Section, "Account", "")
        Dim zMarketID = Ini.Str(Section, "MarketID", "").Split.First

        AmazonClearAccessToken()
        If AmazonGetSellerToken(zAccount, zMarketID) Then
            ShowCheckCredentials("Amazon", True, Check)
            Return True
        Else
            ShowCheckCredentials("Amazon", False, Check)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the settings section for this seller and the current MarketID, so GetMarketDetails
    ''' must have set MarketID; with no section it reports missing credentials and returns False.
    ''' </summary>
    Public Function CheckCredentials(SellerId As String) As Boolean
        Dim Section = AmazonSection(SellerId, MarketID)
        If Section > "" Then Return CheckCredentials(Section, True)
        ShowNoCredentials(SellerId)
        Return False
    End Function

    Private Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    ''' <summary>
    ''' Any runtime error jumps to L1, is logged and execution resumes at the next statement, so one
    ''' missing element leaves that field unset instead of abandoning the whole record.
    ''' </summary>
    Private Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error GoTo L1

        With Sender.Record
            Dim zSection As DVHTMLElement

            ' The contact-buyer cell is the sign that the order page has rendered; until it
            ' appears the collector is left in Timer state and nothing is read.
            zSection = Sender.document.querySelector("td[data-test-id=shipping-section-contact-buyer-key]")
            If zSection Is Nothing Then
                Sender.NavState = DVManual.StateEnum.Timer
                Exit Sub
            End If

            Sender.NavState = DVManual.StateEnum.Record
            PauseThread(250)
            ' Once the record already has items it is not scraped again, which keeps repeated
            ' calls from appending duplicate items.
            If Not .Invoice.Items Is Nothing Then Exit Sub

            .SaleID = SpanTxt(Sender, "order-id-value")
            .SaleDate = SpanDate(Sender, "order-summary-purchase-date-value")
            .Stream = SpanTxt(Sender, "order-summary-sales-channel-value")
            .ShipMethod = SpanTxt(Sender, "order-summary-shipping-service-value")
            .SendByDate = SpanDate(Sender, "order-summary-shipby-value")
            ' Buyer names appear either as a link or as a static link; the second selector is
            ' tried only when the first finds nothing.
            zSection = Sender.document.querySelector("a[data-test-id=buyer-name-with-link]")
            If zSection Is Nothing Then
                zSection = Sender.document.querySelector("a[data-test-id=buyer-name-with-static-link]")
            End If
            .BuyerID = zSection.innerText
            ' Amazon-fulfilled orders get " - FBA" on the ship method; only merchant-fulfilled
            ' orders are checked for the Prime badge.
            If SpanTxt(Sender, "order-summary-fulfillment-channel-value") = "Amazon" Then
                .ShipMethod &= " - FBA"
            Else
                If Not Sender.document.querySelector("i[data-test-id='order-badge-prime'") Is Nothing Then
                    .ShipMethod &= " - Prime"
                End If
            End If
            zSection = Sender.document.querySelector("textarea")
            .SellerNotes1 = zSection.textContent

            With .Customer
                .Phone = SpanTxt(Sender, "shipping-section-phone")

                .Company = SpanTxt(Sender, "shipping-section-buyer-company")

                zSection = Div(Sender, "shipping-section-buyer-address")
                .Name = zSection.firstElementChild.innerText
                .Address = zSection.innerText
            End With

            .APIData = ""

            With .Invoice
                ' The quantity column is located by its header, because its position can vary;
                ' cellIndex is zero-based while XPath td[] is one-based, hence Qty + 1 below.
                Dim Qty = DVTableCell(Sender.document.querySelector("th[data-test-id='item-quantity-heading']")).cellIndex
                Dim eRow As DVHTMLElement
                For Each eRow In Sender.document.querySelectorAll("tr:has(td[data-test-id=item-status-cell])")
                    Dim zSKU = RowNode(eRow, "descendant::span[text()='SKU']")
                    Dim zAsin = RowText(eRow, "descendant::span[text()='ASIN']/following-sibling::b")
                    Dim zRef = RowNode(eRow, "descendant::span[text()='Order Item ID']")
                    Dim Idx = .Items.Extend(1)
                    With .Items(Idx)
                        ' Switches the thumbnail URL from the SX55_ size token to SX480_ to fetch
                        ' a larger image.
                        .Image = DVImg(eRow.querySelector("td>img")).src.Replace("SX55_", "SX480_")
                        .Title = RowText(eRow, "td[3]/div/div")
                        .Quantity = RowText(eRow, $"td[{Qty + 1}]").ToDec(3)
                        zSection = eRow.QueryXPath("descendant::span[text()='Item subtotal']").closest("div")
                        .Total = zSection.nextElementSibling.innerText.ToDec(3)
                        ' Unit cost is the line subtotal divided by quantity, for example 25.00
                        ' over 2 gives 12.50; a zero quantity raises an error that the handler
                        ' logs before continuing.
                        .Cost = Round2(.Total / .Quantity)
                        If UseTaxRate Then
                            .TaxRate = VAT.StdRate
                        Else
                            ' The cell two siblings after the subtotal label holds the tax amount;
                            ' the rate is derived from the net amount (total minus tax) and the
                            ' gross total.
                            Dim zTax = zSection.nextElementSibling.nextElementSibling.innerText
                            .TaxRate = VAT.Rate((.Total - zTax), .Total)
                        End If
                        .Condition = RowNode(eRow, "descendant::span[text()='Condition']")
                        .ItemRef = zRef
                        ' Builds one "SaleID ItemRef Quantity," entry per item, e.g. "111-222 333
                        ' 2,", which TrimList tidies after the loop.
                        Sender.Record.APIData &= $"{Sender.Record.SaleID} {zRef} {.Quantity},"
                        MapItems(Sender.Record.Invoice.Items(Idx), ENGLISH, zSKU, zAsin, zRef)
                    End With
                Next
                Sender.Record.APIData = Sender.Record.APIData.TrimList
                ' IOSS details exist only on some orders; the number sits three spans after the
                ' label's parent and the value is taken from the VAT Total row.
                zSection = Sender.document.QueryXPath("//span[starts-with(text(),'IOSS')]")
                If Not zSection Is Nothing Then
                    .IOSSNumber = zSection.QueryXPath("../following-sibling::span[3]").innerText
                    .IOSSValue = Sender.document.QueryXPath("//a[text()='VAT Total']/../../../../td[2]/span").innerText.ToDec(3)
                    .IOSSType = "IOSS"
                End If
                .TaxRate = VAT.StdRate
                .PayType = "Amazon"
                ' Shipping and grand totals are optional; GetTotal splits the grand total text
                ' into the invoice Total and Currency.
                zSection = Sender.document.QueryXPath("//span[text()='Shipping total']/../../../td[2]")
                If Not zSection Is Nothing Then .Carriage = zSection.innerText.ToDec(3)
                zSection = Sender.document.QueryXPath("//span[text()='Grand total']/../../../td[2]")
                If Not zSection Is Nothing Then
                    zSection.innerText.GetTotal(.Total, .Currency)
                End If
            End With

        End With
        Exit Sub
L1:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Prepares a collect run. It reads the tax-rate switch, then either sets an HTTP collection
    ''' with scripts enabled or aborts when the seller's credentials fail.
    ''' </summary>
    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", True)
        If CheckCredentials(Collect.SellerId) Then
            Collect.Type = DVManual.TypeEnum.HTTP
            Collect.Scripts = True
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    ''' <summary>
    ''' Returns the div with the given data-test-id, or Nothing if the lookup throws.
    ''' </summary>
    Private Function Div(Sender As CollecterCls, Id As String) As DVHTMLElement
        Try
            Return Sender.document.querySelector($"div[data-test-id='{Id}']")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A URL starting with http is downloaded to a temp zip named by the MD5 of the URL and
    ''' extracted into the custom folder; extraction errors, including files that already exist, are
    ''' only logged.
    ''' </summary>
    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
        Dim zHash As String, zFile As String
        Dim zTxt As String

        If Cust.Url.StartsWith("http") Then
            zHash = MD5Uni(Cust.Url)
            zFile = $"{TempFolder}{zHash}.zip"
            If DownloadFile(Cust.Url, zFile) Then
                Try
                    IO.Compression.ZipFile.ExtractToDirectory(zFile, Cust.Folder)
                Catch ex As Exception
                    WriteCatch(ex, "Unzip Amazon Custom")
                End Try
            End If
        ElseIf Cust.Url = "handmade" Then
            ' For handmade items, keeps the JSON after the "data": key and drops its last
            ' character, the outer object's closing brace. For example, {"a":1,"data":{"x":2}}
            ' becomes {"x":2}, which is saved and also rendered as HTML.
            zTxt = Cust.Json.Right(Chr(34) & "data" & Chr(34) & ":")
            zTxt = zTxt.Substring(0, zTxt.Length - 1)
            WriteText(Cust.Folder & "custom.json", zTxt)
            WriteText(Cust.Folder & "custom.html", CustomJsonToHtml(zTxt))
        End If
    End Sub

    ''' <summary>
    ''' Splits updates into those whose sale URL is in the current MarketZone and the rest. Matching
    ''' ones are compacted in place into Active, which is safe because ta never passes the element
    ''' being read. Others is sized to Active's count first so it can hold every element.
    ''' </summary>
    Public Sub GetActiveDespatch(ByRef Active() As UpdateStruct, ByRef Others() As UpdateStruct)
        Dim ta As Integer = -1, [to] As Integer = -1

        Others.Resize(Active.Count, False)
        For Each Up In Active
            If IsActiveZone(Up.SaleUrl) Then
                ta += 1
                Up.Index = ta
                Active(ta) = Up
            Else
                [to] += 1
                Up.Index = [to]
                Others([to]) = Up
            End If
        Next
        ' ta and to end as the last index used in each array, -1 when none were placed, and each
        ' update's Index was renumbered to its new position.
        Active.Resize(ta, False)
        Others.Resize([to], False)
    End Sub

    ''' <summary>
    ''' Claims the page only for a Seller Central orders-v3 URL where the account switcher label
    ''' shows a signed-in seller.
    ''' </summary>
    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        If CompareMod.Like(Web.Address, "*sellercentral.amazon*/orders-v3*") Then
            If Web.document.querySelector(".dropdown-account-switcher-header-label-global") IsNot Nothing Then
                If Web.Address.Contains("/order/") Then
                    ' On a single-order page the sale ID is the last path segment before any
                    ' query, e.g. ".../order/123-456?ref=x" gives "123-456".
                    Collect.SaleId = Web.Url.ToString.Right("/").Left("?", False)
                    Collect.SaleDate = SpanDate(Web, "order-summary-purchase-date-value")
                    Collect.Invoice = True
                Else
                    ' On list pages an invoice is wanted only for the missing-invoice view.
                    Collect.Invoice = Web.Address.Contains("missing-invoice")
                End If
                Collect.Channel = ENGLISH
                Return True
            End If
        End If
        Return False
    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' The page is the last one when it has no "Next" link; MoveToNext clicks that same link.
        Collect.LastPage = Web.document.QueryXPath("//a[text()='Next']") Is Nothing
    End Sub

    Private Sub GetMarketDetails(Url As Uri)
        MarketZone = ZoneFromUri(Url)
        MarketID = MarketplaceId(Url)
    End Sub

    ''' <summary>
    ''' Only table rows containing an input checkbox become sale items; the checkbox element is
    ''' kept, and the sale URL loses its query string.
    ''' </summary>
    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        GetMarketDetails(Web.Url)
        For Each eRow In Web.document.QueryXPathAll("//table[@id='orders-table']/tbody/tr")
            If eRow.QueryXPath("td/input") IsNot Nothing Then
                With Sales.Items(Sales.Items.Extend(1))
                    .Element = eRow.QueryXPath("td/input")
                    .Record.SaleID = eRow.QueryXPath("td[3]//a").textContent
                    .Record.SaleURL = DVAnchor(eRow.QueryXPath("td[3]//a")).href.Split("?"c).First
                    .Record.SaleDate = SaleDate(eRow)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prefers the account switcher label. Otherwise it fetches the partner dropdown component from
    ''' the same host and takes the unescaped text between the first &lt;b&gt; and &lt;/b&gt;.
    ''' </summary>
    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        Dim zNode As DVHTMLElement
        Dim rsp As String

        GetMarketDetails(Web.Url)
        zNode = Web.document.querySelector(".dropdown-account-switcher-header-label-global")
        If zNode IsNot Nothing Then
            Collect.SellerId = zNode.textContent
        Else
            rsp = Web.FetchText($"https://{Web.Url.Host}/trim/component/partner-dropdown", "GET", Nothing, "", 5000)
            Collect.SellerId = rsp.Mid("<b>", "</b>").UnEscape
        End If
    End Sub

    ''' <summary>
    ''' Converts lengths to millimetres and weights to kilograms, e.g. 2 inches gives 50.8 and 500
    ''' grams gives 0.5. An unknown unit falls through and returns the Decimal default 0, as does a
    ''' missing key through the catch.
    ''' </summary>
    Public Function GetSize(Item As Dictionary(Of String, Object)) As Decimal
        Try
            Select Case Item("unit")
                Case "inches"
                    Return Item("value") * 25.4
                Case "cm"
                    Return Item("value") * 10
                Case "mm"
                    Return Item("value")
                Case "pounds"
                    Return Item("value") * 0.453592
                Case "ounces"
                    Return Item("value") * 0.0283495
                Case "grams"
                    Return Item("value") / 1000
                Case "kg"
                    Return Item("value")
            End Select
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' True when the URL's host maps to the same zone that GetMarketDetails last stored.
    ''' </summary>
    Private Function IsActiveZone(Url As String) As Boolean
        Return MarketZone = ZoneFromUri(New Uri(Url))
    End Function

    ''' <summary>
    ''' Appends one line to a per-day despatch log named with that day's date in dd-MM-yyyy form.
    ''' </summary>
    Private Sub LogDespatchUpload(Text As String)
        AppendText($"{HistoryFolder}despatch log {Today.ToString("dd-MM-yyyy")}.txt", Text & vbNewLine)
    End Sub

    Private Sub LogInvoiceUpload(Text As String)
        AppendText($"{HistoryFolder}invoice log {Today.ToString("dd-MM-yyyy")}.txt", Text & vbNewLine)
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.QueryXPath("//a[text()='Next']").click()
    End Sub

    ''' <summary>
    ''' Finds a label span by XPath and returns the text of its parent's last child, i.e. the value
    ''' printed after the label; any failure returns "".
    ''' </summary>
    Private Function RowNode(Row As DVHTMLElement, Query As String) As String
        Try
            Return CType(Row.QueryXPath(Query).parentElement, DVNode).lastChild.textContent
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function RowText(Row As DVHTMLElement, Query As String) As String
        Try
            Return Row.QueryXPath(Query).innerText.Trim
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the listing row's date (fifth div) and time (seventh div) in the second cell. The
    ''' ToDate arguments change per zone because the US, CA and UK layouts order the date parts
    ''' differently; CA time text also goes through ReplaceM before AmazonDate.
    ''' </summary>
    Private Function SaleDate(Item As DVHTMLElement) As Date
        Select Case MarketZone
            Case ZoneEnum.US
                Dim zDate = CType(Item.QueryXPath("td[2]/descendant::div[5]"), DVNode).textContent.ToDate(1, 0, 2)
                Return AmazonDate(zDate, CType(Item.QueryXPath("td[2]/descendant::div[7]"), DVNode).textContent)
            Case ZoneEnum.CA
                Dim zDate = CType(Item.QueryXPath("td[2]/descendant::div[5]"), DVNode).textContent.ToDate(2, 1, 0)
                Return AmazonDate(zDate, CType(Item.QueryXPath("td[2]/descendant::div[7]"), DVNode).textContent.ReplaceM(".|"))
            Case ZoneEnum.UK
                Dim zDate = CType(Item.QueryXPath("td[2]/descendant::div[5]"), DVNode).textContent.ToDate(0, 1, 2)
                Return AmazonDate(zDate, CType(Item.QueryXPath("td[2]/descendant::div[7]"), DVNode).textContent)
            Case Else
                Dim zDate = CType(Item.QueryXPath("td[2]/descendant::div[5]"), DVNode).textContent.ToDate(0, 1, 2)
                Return AmazonDate(zDate, CType(Item.QueryXPath("td[2]/descendant::div[7]"), DVNode).textContent)
        End Select
    End Function

    ''' <summary>
    ''' Splits the span text on commas. With two parts, "Jan 14, 2022 3:42 PM UTC" gives date "Jan
    ''' 14 2022" and zone text "3:42 PM UTC". With three or four parts the date is the middle
    ''' part(s) and the last part goes to AmazonDate. Any other count returns the default Date.
    ''' </summary>
    Private Function SpanDate(Sender As DOMView2.DOMView, Id As String) As Date
        Dim zParts = SpanTxt(Sender, Id).Split(","c)
        Select Case zParts.Length
            Case 2  'Received: Jan 14, 2022 3:42 PM UTC
                Dim zDate = $"{zParts.First.Trim} {zParts.Last.Trim.Split(" "c).First}"
                Dim zZone = zParts.Last.Trim.Substring(zParts.Last.Trim.IndexOf(" "c) + 1)
                ' "Sept" is shortened to "Sep" because Date.Parse does not accept the four-letter
                ' month.
                Return AmazonDate(Date.Parse(zDate.Replace("Sept", "Sep")), zZone)
            Case 3
                Return AmazonDate(Date.Parse(zParts(1).Replace("Sept", "Sep")), zParts(2))
            Case 4
                Dim zDate = $"{zParts(1)}{zParts(2)}".Trim
                Return AmazonDate(Date.Parse(zDate.Replace("Sept", "Sep")), zParts(3))
        End Select
    End Function

    ''' <summary>
    ''' Returns the trimmed text of the span with the given data-test-id, or "" when it is missing.
    ''' </summary>
    Private Function SpanTxt(Sender As DOMView2.DOMView, Id As String) As String
        Try
            Return Sender.document.querySelector($"span[data-test-id='{Id}']").innerText.Trim
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    ''' <summary>
    ''' Builds the shipment-confirmation body for the sale: marketplace ID, one package with
    ''' reference "1", carrier details, the ship date in UTC ISO 8601, optional tracking number, and
    ''' each order item ID with its quantity from APIData.
    ''' </summary>
    Private Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error GoTo L0
        Dim jb As New JSONBuilder
        jb.OpenBrace(Nothing)
        jb.AddPair("marketplaceId", MarketID)
        jb.OpenBrace("packageDetail")
        jb.AddPair("packageReferenceId", "1")
        ' When AmazonAmendCarrier accepts the carrier its name is sent as both code and name;
        ' otherwise the code is "Other" and the name still identifies the carrier.
        If AmazonAmendCarrier(Sender.Update.Carrier) Then
            jb.AddPair("carrierCode", Sender.Update.Carrier.Name)
            jb.AddPair("carrierName", Sender.Update.Carrier.Name)
        Else
            jb.AddPair("carrierCode", "Other")
            jb.AddPair("carrierName", Sender.Update.Carrier.Name)
        End If
        jb.AddPair("shippingMethod", Sender.Update.Carrier.Method)
        jb.AddPair("shipDate", Sender.Update.Status.ShipDate.ToUniversalTime.ToISO8601(False))
        If Sender.Update.Carrier.TrackId > "" Then jb.AddPair("trackingNumber", Sender.Update.Carrier.TrackId)
        jb.OpenArray("orderItems")
        For Each it In AmazonGetItems(Sender.Update.APIData)
            jb.OpenBrace(Nothing)
            jb.AddPair("orderItemId", it.ItemId)
            jb.AddPair("quantity", it.Quantity)
            jb.CloseBrace()
        Next
        jb.CloseArray()
        jb.CloseBrace()
        jb.CloseBrace()

        ' The API reply decides the state: an empty reply, or one saying the items were already
        ' fulfilled or the package is unknown, marks the update Confirmed; anything else marks it
        ' Failed.
        Dim Res = AmazonAPIRequest($"/orders/v0/orders/{Sender.Update.SaleID}/shipmentConfirmation", jb.ToString(True), False)
        If AmazonDespatched(Res) Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If

        Exit Sub

L0:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Clears the cached token before checking credentials so each despatch run starts with a fresh
    ''' token, then either uses the API with a call rate of 0.5 or aborts.
    ''' </summary>
    Private Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        AmazonClearAccessToken()
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Type = DVManual.TypeEnum.API
            Despatch.CallRate = 0.5D
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    ''' <summary>
    ''' Uploads the PDF as an invoice feed for the current MarketID and logs the feedId on success,
    ''' or the raw response on failure.
    ''' </summary>
    Public Function UploadInvoice(PDF() As Byte, Record As RecordMod.RecordStruct) As Boolean
        Dim Res As String = ""

        If AmazonUploadInvoiceFeed(MarketID, PDF, Record, Res) Then
            LogInvoiceUpload($"{Record.SaleID} = {JsonValue(Res, "feedId")}")
            Return True
        Else
            LogInvoiceUpload($"{Record.SaleID} = {Res.TrimEnd}")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Order matters: "europe" is tested before ".com" so a European host ending in .com is not
    ''' taken as US, and ".com.au" or ".com.mx" hosts do not end in ".com", so they reach their own
    ''' checks.
    ''' </summary>
    Private Function ZoneFromUri(Url As Uri) As ZoneEnum
        If Url.Host.Contains("europe") Then
            Return ZoneEnum.EU
        ElseIf Url.Host.EndsWith("co.uk") Then
            Return ZoneEnum.UK
        ElseIf Url.Host.EndsWith(".com") Then
            Return ZoneEnum.US
        ElseIf Url.Host.EndsWith(".ca") Then
            Return ZoneEnum.CA
        ElseIf Url.Host.EndsWith(".com.au") Then
            Return ZoneEnum.AU
        ElseIf Url.Host.EndsWith(".com.mx") Then
            Return ZoneEnum.MX
        ElseIf Url.Host.EndsWith(".ie") Then
            Return ZoneEnum.IE
        Else
            Return ZoneEnum.Other
        End If
    End Function
End Class
