' Connects a CubeCart admin order screen to the DVChannel interface by reading and driving its web
' pages. GetChannel recognises the orders page once it has finished loading and reports the
' channel and order id. GetSales turns each order row into a sale item. CollectRecord then either
' scrapes the open order into Sender.Record or caches a product image, depending on NavState.
' UpdateRecord marks the order "Order Complete", and ShopName is fetched from the settings page
' once and then kept.
Imports DOMView2

Friend Class CubeCart
    Implements DVChannel

    Private Const ENGLISH = "CubeCart English"
    Private Const ENCOLLECT = "CubeCart English Collect"
    Private Const ENUPDATE = "CubeCart English Update"

    ''' <summary>
    ''' Injected into the first header cell of the orders table; clicking it clicks the page's own
    ''' a.check-all link, so it drives the page's select-all.
    ''' </summary>
    Private CheckAll As String = "<input id=pp_select_all type=checkbox style=opacity:1 onclick=document.querySelector('a.check-all').click()>"
    ''' <summary>
    ''' An empty value means the name has not been fetched yet; GetSellerID fills it at most once
    ''' per instance unless the fetch returns empty.
    ''' </summary>
    Private ShopName As String = ""

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Index is the XPath position of the fieldset: 1 is read as delivery and 2 as customer. The
    ''' fieldset's first line is stripped as its heading and the rest is trimmed.
    ''' </summary>
    Private Function Address(Sender As CollecterCls, Index As Integer) As String
        Dim Add = Sender.Document.QueryXPath($"//fieldset[@class='order_address'][{Index}]")
        Dim Text = Add.innerText
        Return Text.Replace(Text.SplitLines.First, "").TrimCR
    End Function

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' Record state means the order page is open; any other state is handled as an image page.
        If Sender.NavState = DVManual.StateEnum.Record Then
            GetRecord(Sender)
        Else
            GetImage(Sender)
        End If
    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Private Function FieldValue(Doc As DVDocument, Name As String) As String
        ' Matches a label whose text equals Name exactly and returns the text of its sibling span.
        Return Doc.QueryXPath($"//label[text()='{Name}']/../span").innerText
    End Function

    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

        ' Claims the page only when the URL, the CubeCart logo and a hidden loading panel all
        ' agree; if any check fails, the function falls through and returns False.
        If Web.document.URL.Contains("_g=orders") Then
            If Web.document.QueryXPath("//img").DVImg.src.EndsWith("logo.cubecart.png") Then
                If Web.document.QueryXPath("//div[@id='loading_content']").style.getPropertyValue("display") = "none" Then
                    ' The id check stops the checkbox from being injected again on every call.
                    If Web.document.getElementById("pp_select_all") Is Nothing Then
                        Web.document.querySelector("div#orders>table>thead>tr>td").innerHTML = CheckAll
                    End If
                    Collect.Channel = ENGLISH
                    Collect.SaleId = Web.document.uri.Query.UrlValue("order_id")
                    Return True
                End If
            End If
        End If
    End Function

    Private Sub GetImage(Sender As CollecterCls)
        Dim Result = Sender.Document.QueryXPath("//td/a/img").DVImg.src
        ' A string comparison, so this is true for any non-empty src.
        If Result > "" Then
            Sender.SetCacheImage(Result)
        End If
    End Sub

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
    End Sub

    Private Sub GetRecord(Sender As CollecterCls)
        ' A failing lookup skips only that statement, so missing fields keep their previous
        ' values.
        On Error Resume Next
        With Sender.Record
            ' Guards against scraping a page that belongs to a different order; a mismatch sets
            ' NavState to LoggedOut.
            If .SaleID <> Sender.Url.Query.UrlValue("order_id") Then
                Sender.NavState = DVManual.StateEnum.LoggedOut
                Exit Sub
            End If
            .Delivery.Address = Address(Sender, 1)
            ' Depends on Address having been set on the line above.
            .Delivery.Name = .Delivery.AddLines.First
            .Customer.Address = Address(Sender, 2)
            .Customer.Name = .Customer.AddLines.First
            .Customer.Email = FieldValue(Sender.Document, "Email")
            .Customer.Phone = FieldValue(Sender.Document, "Phone")
            .BuyerID = .Customer.Name

            ' The date is the text node after the "Order Date:" label and is parsed as en-GB (day
            ' before month).
            .SaleDate = Sender.Document.QueryXPath("//strong[text()='Order Date:']/..").lastChild.nodeValue.ToDate("en-GB")
            .ShipMethod = FieldValue(Sender.Document, "Shipping Method")

            With .Invoice
                For Each El As DVHTMLElement In Sender.Document.QueryXPathAll("//fieldset[@id='items']/div[@id='item']")
                    Dim Count = .Items.Extend
                    Dim Code As String = ""
                    With .Items(Count)
                        ' Item text such as "2 x Widget" gives quantity 2 and title "Widget"; the
                        ' limit of 2 keeps any later " x " inside the title.
                        Dim Parts = CType(El.firstElementChild, DVElement).textContent.SplitStr(" x ", 2)
                        .Quantity = CDec(Parts(0))
                        .Title = Parts(1)
                        ' Skips the quantity line and postage lines; lines such as "Size: Large"
                        ' are appended as "Size: Large, ", and TrimList then tidies the list.
                        For Each Bit In El.innerText.SplitLines
                            If Bit.Contains(" x ") Or Bit.StartsWith("Postage") Then
                            Else
                                .Variation &= GetVariation(Bit)
                            End If
                        Next
                        .Variation = .Variation.TrimList

                        ' The second element gives the product code in Parts(0) and the unit cost
                        ' in Parts(1); for example, a cost of 9.99 with quantity 2 gives a total
                        ' of 19.98.
                        Parts = CType(El.firstElementChild, DVElement).nextSibling.textContent.TrimAll.SplitStr(" (")
                        Code = Parts(0)
                        .Cost = CDec(Parts(1))
                        .Total = .Cost * .Quantity
                        .TaxRate = CollectMod.VAT.StdRate
                        ' Queues a product search by code whose image is tied to item Count;
                        ' CollectRecord later handles that page through GetImage.
                        Sender.GetCacheImage($"{Sender.Url.PathOnly()}?_g=products&q={Code}", Count)
                    End With
                    ' Runs after the With block so it sees the item's completed fields.
                    CollectMod.MapItems(.Items(Count), ENGLISH, Code, "", "")

                Next
                .PayType = FieldValue(Sender.Document, "Gateway")
                .Carriage = TotalValue(Sender.Document, "Shipping").ToCur
                .Discount = TotalValue(Sender.Document, "Total Discount").ToCur
                Sender.Document.QueryXPath("//strong[text()='Total:']/span").textContent.GetTotal(.Total, .Currency)
            End With
        End With
    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        ' Each multi-order checkbox stands for one row; the checkbox is stored as Element before
        ' Box is reassigned to its row. Column 2 holds the order link and column 6 holds the date.
        For Each Box As DVHTMLElement In Web.document.QueryXPathAll("//input[@name='multi-order[]']")
            Dim Index = Sales.Items.Extend
            With Sales.Items(Index)
                .Element = Box
                Box = Box.QueryXPath("ancestor::tr")
                .Record.SaleID = CType(Box.QueryXPath("td[2]/a"), DVElement).textContent
                .Record.SaleURL = CType(Box.QueryXPath("td[2]/a"), DVElement).DVAnchor.href
                .Record.SaleDate = CType(Box.QueryXPath("td[6]"), DVElement).textContent.ToDate("en-GB")
            End With
        Next

    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        If ShopName = "" Then GetShopName(Web.Url)
        Collect.SellerId = ShopName
    End Sub

    Private Sub GetShopName(Url As Uri)
        Using Web As New DVManual
            Web.AllowIncludes = False
            ' Uses a separate DVManual browser with includes turned off, so the user's page stays
            ' where it is; Using disposes it afterwards.
            Web.Navigate($"{Url.PathOnly}?_g=settings", 5000)
            ShopName = Web.Document.QueryXPath("//input[@id='store_name']").DVInput.value
        End Using
    End Sub

    Private Function GetVariation(Text As String) As String
        ' Splits at the first ": " into a name and a value; the trailing ", " acts as a separator
        ' for TrimList.
        Dim bits = Text.SplitStr(": ", 2)
        Return $"{bits(0).Right(" - ")}: {bits(1)}, "
    End Function

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        ' There are no more pages when the pagination has no ">" link.
        Collect.LastPage = Web.document.QueryXPath("//div[@class='pagination']//a[text()='>']") Is Nothing
    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Private Function TotalValue(Doc As DVDocument, Name As String) As String
        Return Doc.QueryXPath($"//div[starts-with(text(),'{Name}')]/span").textContent
    End Function

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        Dim Status = CType(Sender.document.QueryXPath("//select[@id='o_status']"), DVElement).DVSelect
        ' A missing status select means this is not an order edit page, so the update fails.
        If Status IsNot Nothing Then
            ' The first call selects "Order Complete" and submits; a later call that finds it
            ' already selected confirms the update.
            If Status.SelectedItem.text = "Order Complete" Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Status.SelectByText("Order Complete")
                CType(Sender.document.QueryXPath("//input[@name='submit_cont']"), DVElement).click()
            End If
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If
    End Sub

    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart

    End Sub
End Class
