' Reads WooCommerce admin pages through a browser document to fill sale records, and writes
' carrier, tracking and order status back to an order. Collection starts in GetChannel, which
' tells an order list from a single order by the page title. GetSales, GetLastPage and MoveToNext
' then walk the list pages, and CollectRecord sends each loaded page to GetRecord or GetProduct.
' GetRecord takes product sizes from Sender.Cache when it has them, or queues the product page
' with the item's index; GetProduct later fills that item and caches its values. UpdateStart loads
' the target status, which UpdateRecord both compares against and applies.
Imports DOMView2
Imports mshtml

<Serializable>
Friend Class WooCommerce : Implements DVChannel

    Const ENGLISH = "WooCommerce English"
    Const ENCOLLECT = "WooCommerce English Collect"
    ''' <summary>
    ''' Ini section that UpdateStart reads the target order status from.
    ''' </summary>
    Const ENUPDATE = "WooCommerce English Update"

    ''' <summary>
    ''' Status that UpdateRecord applies and checks for; it stays "Completed" until UpdateStart
    ''' replaces it with the Ini value.
    ''' </summary>
    Dim UpdateStatus As String = "Completed"

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Takes the paragraph after the h3 whose text contains Name, turns &lt;br&gt; into new lines,
    ''' then appends the country from the select with id "_" &amp; lower-case Name &amp; "_country",
    ''' such as "_shipping_country". The country text is cut at "(", so "United Kingdom (UK)"
    ''' becomes "United Kingdom " with its trailing space. The placeholder option is not appended.
    ''' </summary>
    Private Function Address(Sender As CollecterCls, Name As String) As String
        Dim Adr As String =
            Sender.document.queryXPath(String.Format("//h3[contains(text(),'{0}')]/following::div/p", Name)).innerHTML.Replace("<br>", vbNewLine)
        Dim Ctry As String =
           DVSelect(Sender.document.queryXPath(String.Format("//select[@id='_{0}_country']", Name.ToLower))).selectedItem.text.Split("(").First()
        If Ctry <> "Select a country…" Then
            Adr += vbNewLine & Ctry
        End If
        Return Adr
    End Function

    ''' <summary>
    ''' Tries the two plugin tracking-service inputs in order and falls back to
    ''' custom_tracking_provider; each found query is run a second time to return it.
    ''' </summary>
    Private Function CarrierName(Sender As DespatcherCls) As DVInput
        If Sender.document.queryXPath("//input[@id='wpl_tracking_service_name']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='wpl_tracking_service_name']")
        If Sender.document.queryXPath("//input[@id='wpla_tracking_service_name']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='wpla_tracking_service_name']")
        Return Sender.document.queryXPath("//input[@id='custom_tracking_provider']")
    End Function

    Private Function CarrierSelect(Sender As DespatcherCls) As DVSelect
        Return Sender.document.queryXPath("//select[@id='tracking_provider']")
    End Function

    ''' <summary>
    ''' Finds the td whose text contains Text, then returns the trimmed text of the first child of
    ''' the second td after it. The path starts with //, so the search runs over the whole document
    ''' that Tbl belongs to.
    ''' </summary>
    Private Function CellText(Tbl As DVTable, Text As String) As String
        Return CType(Tbl.queryXPath(String.Format("//td[contains(text(),'{0}')]/following::td[2]/*[1]", Text)),
            DVNode).textContent.TrimAll
    End Function

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

    End Function


    Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

    End Sub

    Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

    End Sub

    ''' <summary>
    ''' A Record state means an order page. Every other state is treated as a product page queued by
    ''' GetRecord.
    ''' </summary>
    Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        If Sender.NavState = DVManual.StateEnum.Record Then GetRecord(Sender) Else GetProduct(Sender)
    End Sub

    Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        Collect.Type = DVManual.TypeEnum.HTTP
        Collect.Scripts = False
    End Sub

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

    End Sub

    ''' <summary>
    ''' The note is the last text node of the element that holds the "Customer provided note:"
    ''' label; without that label the result is "".
    ''' </summary>
    Private Function GetBuyerNote(Sender As CollecterCls) As String
        Dim Elm As DVHTMLElement = Sender.document.queryXPath("//strong[text()='Customer provided note:']/..")
        If Elm IsNot Nothing Then Return CType(Elm, DVNode).lastChild.nodeValue Else Return ""
    End Function

    ''' <summary>
    ''' The title must end with " — WordPress" or " — WooCommerce". "Orders " marks the list page,
    ''' and "Edit " marks an order page, whose SaleId is the eighth part (index 7) of the heading
    ''' split on whitespace. Any other title falls through and returns False.
    ''' </summary>
    Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        If Web.DocumentTitle.EndsWith(" — WordPress") Or Web.DocumentTitle.EndsWith(" — WooCommerce") Then
            If Web.DocumentTitle.StartsWith("Orders ") Then
                Collect.Channel = ENGLISH
                Return True
            ElseIf Web.DocumentTitle.StartsWith("Edit ") Then
                Collect.Channel = ENGLISH
                Collect.SaleId = CType(Web.document.queryXPath("//h2[@class='woocommerce-order-data__heading']"), DVNode).textContent.Split()(7)
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' A link to email-protection means the address is masked; the resource script runs with {em}
    ''' replaced by the href's Right("#") part, and its result is returned. Otherwise the text of
    ''' the link after "Email address:" is used.
    ''' </summary>
    Private Function GetEmail(Sender As CollecterCls) As String
        Dim Elm As DVHTMLElement = Sender.document.queryXPath("//a[contains(@href,'email-protection')]")
        If Elm IsNot Nothing Then
            Return Sender.Execute(My.Resources.WooEmail_min.Replace("{em}", DVAnchor(Elm).href.Right("#")))
        Else
            Return CType(Sender.document.queryXPath("//strong[text()='Email address:']/following::a"), DVNode).textContent
        End If
    End Function

    ''' <summary>
    ''' Handles two item layouts. Without a "SKU:" strong label, it walks the rows of the second
    ''' cell until one carries data-meta_id; a "SKU:" row sets SKU, and other rows with a value add
    ''' "Title Value, ". With the label, SKU is the trimmed last text node beside it, and the
    ''' display_meta rows build Variation. For example, "Colour:" "Red" gives "Colour: Red, " before
    ''' TrimList. On Error Resume Next lets a missing node leave the values partly filled.
    ''' </summary>
    Private Sub GetItemData(Parent As DVHTMLElement, ByRef Variation As String, ByRef SKU As String)
        On Error Resume Next
        Dim S As DVHTMLElement = Parent.queryXPath("descendant::strong[text()='SKU:']")
        If S Is Nothing Then
            For Each Elm As DVHTMLElement In Parent.queryXPathAll("td[2]/descendant::tr")
                If Elm.getAttribute("data-meta_id") > "" Then Exit For
                Dim Ti As String = CType(Elm.firstElementChild, DVNode).textContent
                Dim Vr As String = CType(Elm.queryXPath("td/p"), DVNode).textContent
                If Ti = "SKU:" Then
                    SKU = Vr
                Else
                    If Vr > "" Then Variation += Ti & Space(1) & Vr & ", "
                End If
            Next
        Else
            SKU = CType(S.parentElement, DVNode).lastChild.nodeValue.Trim
            For Each Elm As DVHTMLElement In Parent.queryXPathAll("descendant::table[@class='display_meta']/tbody/tr")
                Dim Ti As String = CType(Elm.firstElementChild, DVNode).textContent
                Dim Vr As String = CType(Elm.queryXPath("td/p"), DVNode).textContent
                If Vr > "" Then Variation += Ti & Space(1) & Vr & ", "
            Next
        End If
        Variation = Variation.TrimList
    End Sub

    ''' <summary>
    ''' The list is on its last page when no next-page link exists. MoveToNext needs that link.
    ''' </summary>
    Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        Collect.LastPage = (Web.document.queryXPath("//a[@class='next-page button']") Is Nothing)
    End Sub

    Private Sub GetProduct(Sender As CollecterCls)
        On Error Resume Next
        ' Only a URL with a post value is handled, and that value keys the cache that GetRecord
        ' reads.
        Dim Uri As String = Sender.Uri.UrlValue("post")
        If Uri > "" Then
            With Sender.Record.Invoice.Items(Sender.QueueItem.Index)
                ' The _weight value is divided by 1000, so "250" becomes 0.25.
                .Weight = DVInput(Sender.document.getElementById("_weight")).value.ToDec(3) / 1000
                .Height = DVInput(Sender.document.getElementById("product_height")).value.ToDec(3)
                .Width = DVInput(Sender.document.getElementById("product_width")).value.ToDec(3)
                .Depth = DVInput(Sender.document.getElementById("product_depth")).value.ToDec(3)
                ' Values are cached only when the weight is non-zero, in the order weight, height,
                ' width, depth that GetRecord reads back by index.
                If CBool(.Weight) Then Sender.Cache.SetData(Uri, New String() {.Weight, .Height, .Width, .Depth})
            End With
        End If
    End Sub

    Private Sub GetRecord(Sender As CollecterCls)
        On Error GoTo PROC_ERR
        With Sender.Record
            .Delivery.Address = Address(Sender, "Shipping")
            ' The name is taken as the first line of the address that Address built.
            .Delivery.Name = .Delivery.Address.FirstLine
            .Customer.Address = Address(Sender, "Billing")
            .Customer.Name = .Customer.Address.FirstLine
            .Customer.Email = GetEmail(Sender)
            .Customer.Phone = CType(Sender.document.queryXPath("//strong[text()='Phone:']/following::a"), DVNode).textContent
            .BuyerNotes1 = GetBuyerNote(Sender)
            .BuyerID = .Customer.Name
            .ShipMethod = DVInput(Sender.document.queryXPath("//input[@Class='shipping_method_name']")).value
            .SaleDate = SaleDate(Sender)
            ' Keeps the text between the first "=" and the next "&", so
            ' "post.php?post=123&action=edit" gives "123".
            .SaleAlt = Sender.Address.Mid("=", "&")
            MoveEbayShipCode(Sender.Record)
            With .Invoice
                ' A Location column header means the third cell of each item row holds the SKU.
                Dim HasSku As Boolean = Sender.document.queryXPath("//th[text()='Location']") IsNot Nothing
                Dim Idx As Integer = 0
                ' Rows with an order-item thumbnail start a new item. Rows with a tc-epo thumbnail
                ' add an option to the item most recently started, which is index 0 if no item
                ' came first.
                For Each Prod As DVHTMLElement In Sender.document.queryXPathAll("//tbody[@id='order_line_items']/tr")
                    If Prod.queryXPath("td/div[@class='wc-order-item-thumbnail']") IsNot Nothing Then
                        Idx = .Items.Extend(1)
                        Dim Variation As String = "", SKU As String = ""
                        With Sender.Record.Invoice.Items(Idx)
                            ' The item's own Variation gets the attribute text, and the local
                            ' Variation gets the SKU read by GetItemData; both then go to
                            ' MapItems.
                            GetItemData(Prod, .Variation, Variation)
                            Dim Img As DVHTMLElement = Prod.queryXPath("td[1]//img")
                            If Img IsNot Nothing Then .Image = CType(Img, DVElement).getAttribute("src")
                            Dim Lnk As DVHTMLElement = Prod.queryXPath("td[2]/*")
                            .Title = CType(Lnk, DVElement).innerText
                            If CType(Lnk, DVElement).tagName = "A" Then
                                Dim Uri As String = DVAnchor(Lnk).href, Det As String() = {}
                                ' On a cache miss the product URL is queued in GetItems state with
                                ' Idx, so GetProduct later fills this same item.
                                If Sender.Cache.GetData(Uri.UrlValue("post"), Det) Then
                                    .Weight = Det(0)
                                    .Height = Det(1)
                                    .Width = Det(2)
                                    .Depth = Det(3)
                                Else
                                    Sender.QueueUrl(Uri, DVManual.StateEnum.GetItems, Idx)
                                End If
                            End If
                            If HasSku Then SKU = CType(Prod.queryXPath("td[3]"), DVElement).innerText
                            .Cost = Nval(CType(Prod.queryXPath("td[@class='item_cost']"), DVElement).innerText)
                            .Quantity = Nval(CType(Prod.queryXPath("td[@class='quantity']"), DVElement).innerText)
                            ' For example, Cost 10 and Quantity 2 with line tax 4 give Cost 12 and
                            ' Total 24, and the rate comes from VAT.Rate(20, 24).
                            .Total = .Cost * .Quantity
                            If Prod.queryXPath("td[@class='line_tax']") Is Nothing Then
                                .TaxRate = VAT.StdRate
                            Else
                                Dim Tx As Decimal = Nval(CType(Prod.queryXPath("td[@class='line_tax']"), DVElement).innerText)
                                .Cost += Tx / .Quantity
                                .Total += Tx
                                .TaxRate = VAT.Rate(.Total - Tx, .Total)
                            End If
                        End With
                        MapItems(.Items(Idx), ENGLISH, Variation, SKU, "")
                    ElseIf Prod.queryXPath("td/div[@class='tc-epo-wc-order-item-thumbnail']") IsNot Nothing Then
                        If .Items(Idx).Variation > "" Then .Items(Idx).Variation &= ", "
                        .Items(Idx).Variation &= String.Format("{0}: {1}",
                            CType(Prod.queryXPath("td[2]/div[1]"), DVNode).textContent.TrimAll,
                            CType(Prod.queryXPath("td[2]/div[2]"), DVNode).textContent.TrimAll)
                    End If
                Next

                Dim TbTot As DVHTMLElement = Sender.document.queryXPath("//table[@class='wc-order-totals']")

                'Shipping
                Dim Dis As DVHTMLElement
                ' The standard rate is set first so that the shipping conversion below can use it.
                .TaxRate = VAT.StdRate
                ' When a VAT row exists, shipping is shown without tax and is raised to a gross
                ' value with VAT.Inc.
                If CType(TbTot.queryXPath("descendant::td[text()='VAT:']"), DVElement) Is Nothing Then
                    .Carriage = Nval(CellText(TbTot, "Shipping:"))
                Else
                    Dim Ex As Decimal = Nval(CellText(TbTot, "Shipping:"))
                    .Carriage = VAT.Inc(Ex, .TaxRate)
                End If

                'Discount
                Dis = TbTot.queryXPath("descendant::td[contains(text(),'-')]")
                If Dis IsNot Nothing Then
                    .Discount = -CType(Dis, DVNode).textContent.ToCur
                    .DiscountName = CType(Dis.queryXPath("preceding-sibling::td"), DVNode).textContent.TrimEnd(":")
                End If


                'Final Total
                GetTotal(CellText(TbTot, "Total:"), .Total, .Currency)

                'Payment Method
                Dis = Sender.document.queryXPath("//p[@class='woocommerce-order-data__meta order_number']")
                ' The pay type is the word between "via " and the next space in the order meta
                ' line; the link inside that line supplies the reference and URL.
                .PayType = CType(Dis, DVElement).innerText.Mid("via ", Space(1)).TrimAll
                Dis = Dis.queryXPath("a")
                .PayRef = CType(Dis, DVElement).innerText
                .PayUrl = DVAnchor(Dis).href
            End With
        End With
        Exit Sub
' Logs the error and resumes at the next statement, so one missing node does not stop the rest of
' the record.
PROC_ERR:
        WriteError("")
        Resume Next
    End Sub

    Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        ' Each input whose name contains "[]" starts a new sale entry. Its row supplies the ID,
        ' the URL and the date.
        For Each Elm As DVHTMLElement In Web.document.queryXPathAll("//input[contains(@name,'[]')]")
            With Sales.Items(Sales.Items.Extend(1))
                .Element = Elm

                Elm = Elm.closest("tr")
                ' The ID is the first whitespace-separated word of the strong text inside the
                ' row's second link. The date comes from the time element's datetime attribute,
                ' parsed as en-GB.
                .Record.SaleID = CType(Elm.queryXPath("td[1]/a[2]/strong"), DVNode).textContent.Split().First
                .Record.SaleURL = DVAnchor(Elm.queryXPath("td[1]/a[2]")).href
                .Record.SaleDate = CType(Elm.queryXPath("descendant::time"), DVElement).getAttribute("datetime").ToDate("en-GB")
            End With
        Next
    End Sub

    Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller is the text of the first child of the admin bar's site-name item.
        Collect.SellerId = CType(CType(Web.document.getElementById("wp-admin-bar-site-name"), DVElement).firstElementChild, DVNode).textContent
    End Sub

    Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton

    End Sub

    Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        ' Assumes the next-page link exists; GetLastPage reports when it does not.
        CType(Web.document.queryXPath("//a[@class='next-page button']"), DVElement).click()
    End Sub

    Private Function SaleDate(sender As CollecterCls) As Date
        Dim D As String = DVInput(sender.document.queryXPath("//input[@name='order_date']")).value
        Dim H As String = DVInput(sender.document.queryXPath("//input[@name='order_date_hour']")).value
        Dim M As String = DVInput(sender.document.queryXPath("//input[@name='order_date_minute']")).value
        ' Joins the date, hour and minute fields as "D H:M" and parses that with Date.Parse under
        ' the current culture.
        Return Date.Parse(String.Format("{0} {1}:{2}", D, H, M))
    End Function

    ''' <summary>
    ''' Checks the eBay feedback button, then the Amazon shipment button, then falls back to "Save
    ''' Tracking".
    ''' </summary>
    Private Function SaveButton(Sender As DespatcherCls) As DVHtmlElement
        If Sender.document.queryXPath("//input[@id='btn_update_ebay_feedback']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='btn_update_ebay_feedback']")
        If Sender.document.queryXPath("//input[@id='btn_update_amazon_shipment']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='btn_update_amazon_shipment']")
        Return Sender.document.queryXPath("//button[text()='Save Tracking']")
    End Function

    Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    ''' <summary>
    ''' Uses the same lookup order as CarrierName: the two plugin inputs first, then the plain
    ''' tracking_number field.
    ''' </summary>
    Private Function TrackNumber(Sender As DespatcherCls) As DVInput
        If Sender.document.queryXPath("//input[@id='wpl_tracking_number']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='wpl_tracking_number']")
        If Sender.document.queryXPath("//input[@id='wpla_tracking_number']") IsNot Nothing Then Return Sender.document.queryXPath("//input[@id='wpla_tracking_number']")
        Return Sender.document.queryXPath("//input[@id='tracking_number']")
    End Function

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate


    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error GoTo PROC_ERR
        Dim Lst As DVSelect = DVSelect(Sender.document.queryXPath("//select[@id='order_status']"))
        ' A missing status select or a timed-out load both count as failure. Or evaluates both
        ' sides.
        If Lst Is Nothing Or Sender.NavState = DVManual.StateEnum.TimedOut Then
            Sender.NavState = DVManual.StateEnum.Failed
        Else
            ' When the page already shows the target status, the order is reported as confirmed
            ' and nothing is written.
            If Lst.selectedItem.text = UpdateStatus Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                ' The carrier name goes into the free-text provider field when it exists, and
                ' otherwise selects the matching provider option.
                If Sender.document.getElementById("custom_tracking_provider") IsNot Nothing Then
                    DVInput(Sender.document.queryXPath("//input[@id='custom_tracking_provider']")).value = Sender.Update.Carrier.Name
                Else
                    SelectByText(DVSelect(Sender.document.getElementById("tracking_provider")), Sender.Update.Carrier.Name)
                End If
                ' The tracking number and the custom link are written only when a number is
                ' present. Clearing TrackNo afterwards means a later pass with this update writes
                ' no number again.
                If Sender.Update.Carrier.TrackNo > "" Then
                    DVInput(Sender.document.queryXPath("//input[@id='tracking_number']")).value = Sender.Update.Carrier.TrackNo
                    If Sender.document.getElementById("custom_tracking_link") IsNot Nothing Then
                        DVInput(Sender.document.getElementById("custom_tracking_link")).value = Sender.Update.Carrier.TrackUrl
                    End If
                    Sender.Update.Carrier.TrackNo = ""
                End If
                ' Sets the target status and submits; the Loaded state leaves confirmation to the
                ' next call, which compares the reloaded status.
                SelectByText(Lst, UpdateStatus)
                CType(Sender.document.queryXPath("//button[text()='Update']"), DVElement).click()
                Sender.NavState = DVManual.StateEnum.Loaded
            End If
        End If
        Exit Sub
PROC_ERR:
        WriteError("")
        Resume Next
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        Despatch.Type = DVManual.TypeEnum.HTTP
        Despatch.Scripts = False
        ' Reads Status from the ENUPDATE section and keeps "Completed" when it is absent.
        UpdateStatus = Ini.Str(ENUPDATE, "Status", "Completed")
    End Sub



End Class
