' Scrapes an OpenCart version 2 admin panel through a Gecko browser as one FXChannel: it
' recognises the sales pages, lists orders from the sale list, reads each order's addresses,
' contacts, line items and totals, and sets order status on despatch. GetRecord reads an order
' page and fills each line item either from a cache of product details or by queueing the product
' page. A later GetProduct visit to that page fills the same item and refills the cache. The
' session token captured in GetChannel is written into stored sale URLs by UpdateStart.
' UpdateRecord works in two passes: it submits a status change, then reads the result alert.
Imports Gecko
Imports Gecko.DOM

<Serializable>
Friend Class OpenCart2
    Implements FXChannel

    ''' <summary>
    ''' Serves both as the channel name reported by Name and GetChannel and as the prefix of the ini
    ''' sections read at collect and update start.
    ''' </summary>
    Const ENGLISH As String = "OpenCart English"
    Const ENCOLLECT As String = ENGLISH & " Collect"
    Const ENUPDATE As String = ENGLISH & " Update"

    ''' <summary>
    ''' Set in UpdateStart and read in UpdateRecord; CostIncTax is set in CollectStart and read in
    ''' GetRecord; UserToken is captured by GetChannel and used by UpdateStart.
    ''' </summary>
    Dim NotifyCustomer As Boolean
    Dim CostIncTax As Boolean
    Dim UserToken As String

    ''' <summary>
    ''' Index picks a column of the address table: 1 for the payment address, 2 for the shipping
    ''' address. A postcode found at the end of the third-from-last line is moved onto the next
    ''' line.
    ''' </summary>
    Private Function Address(Sender As FXCollecterCls, Index As Integer) As String
        Dim Lines = GeckoMod.InnerText(GeckoMod.XPath(Sender.Document, $"//td[text()='Payment Address']/../../../tbody/tr/td[{Index}]")).SplitLines
        With Lines
            ' Each pass searches for a space starting two characters before the previous cut, so
            ' the candidate suffix grows by one word. For "London SW1A 1AA" it first tries "1AA",
            ' then "SW1A 1AA", and it stops when IsPostCode accepts one or the start of the line
            ' is reached.
            Dim LineN = UBound(Lines), Line = Lines(LineN - 2), LineP As Integer = Line.Length
            Do
                LineP = Line.LastIndexOf(" ", LineP - 2) : LineP = If(LineP = -1, 0, LineP + 1)
                If Line.Substring(LineP).IsPostCode Then
                    Lines(LineN - 1) &= vbCrLf & Line.Substring(LineP)
                    Lines(LineN - 2) = Line.Substring(0, LineP) : Exit Do
                End If
            Loop Until LineP = 0
            Return Lines.JoinLines
        End With
    End Function

    Friend Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean Implements FXChannel.CheckCredentials
    End Function

    Friend Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd
    End Sub

    Friend Sub CollectRecord(Sender As FXCollecterCls) Implements FXChannel.CollectRecord
        ' GetRecord queues product pages with the GetItems state, so any state other than Record
        ' is treated as a product page.
        If Sender.NavState = FXManual.StateEnum.Record Then
            GetRecord(Sender)
        Else
            GetProduct(Sender)
        End If
    End Sub

    Friend Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart
        ' When False, scraped prices are taken as tax-exclusive and GetRecord adds tax to them.
        CostIncTax = Ini(ENCOLLECT, "CostIncTax", True)
    End Sub

    Friend Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements FXChannel.DownloadCustom
    End Sub

    Friend Function GetChannel(Collect As CollectCls, Web As FXBrowser) As Boolean Implements FXChannel.GetChannel
        ' Matches only sale routes whose footer names version 2. Otherwise the function falls
        ' through and returns False.
        If Web.Url.ToString.Contains("?route=sale") Then
            If GeckoMod.InnerText(GeckoMod.XPath(Web.Document, "//footer[@id='footer']")).Contains("Version 2") Then
                UserToken = UrlToken(Web.Url.Query)
                Collect.Channel = ENGLISH
                If Web.Url.ToString.Contains("order_id") Then
                    ' The "#" prefix matches the SaleID format built in GetSales and checked in
                    ' GetRecord.
                    Collect.OrderId = $"#{UrlValue(Web.Url.ToString, "order_id")}"
                End If
                Return True
            End If
        End If
    End Function

    Friend Sub GetLastPage(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetLastPage
        ' The last page is the one with no ">" pagination link, the same link MoveToNext clicks.
        Collect.LastPage = GeckoMod.XPath(Web.Document, "//a[text()='>']") Is Nothing
    End Sub

    Private Sub GetProduct(Sender As FXCollecterCls)
        On Error Resume Next
        ' The item index comes from the queue entry GetRecord created, so this page fills the same
        ' invoice line that queued it.
        Dim ItemN As Integer = Sender.QueueItem.Index, SkuN, ModelN, LocateN As String
        With Sender.Record.Invoice
            With .Items(ItemN)
                .Image = GeckoMod.ImgSrc(GeckoMod.XPath(Sender.Document, "//a[@id='thumb-image']/img"))
                .Weight = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='weight']")).Value.ToDec(3)
                ' Weight is normalised to kilograms, so 500 Gram becomes 0.5; any other unit, such
                ' as Kilogram, is kept as entered.
                Select Case GeckoMod.SelectedItem(GeckoMod.DOMSelect(GeckoMod.XPath(Sender.Document, "//select[@name='weight_class_id']"))).Text
                    Case "Gram" : .Weight /= 1000
                    Case "Pound" : .Weight *= 0.453592
                    Case "Ounce" : .Weight *= 0.0283495
                End Select
                .Height = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='height']")).Value.ToDec(3)
                .Width = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='width']")).Value.ToDec(3)
                .Depth = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='length']")).Value.ToDec(3)
                ' Dimensions are normalised to millimetres, so 2 Inch becomes 50.8; any other unit
                ' is kept as entered.
                Select Case GeckoMod.SelectedItem(GeckoMod.DOMSelect(GeckoMod.XPath(Sender.Document, "//select[@name='length_class_id']"))).Text
                    Case "Centimeter"
                        .Height *= 10 : .Width *= 10 : .Depth *= 10
                    Case "Inch"
                        .Height *= 25.4 : .Width *= 25.4 : .Depth *= 25.4
                End Select
            End With
            SkuN = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='sku']")).Value
            ModelN = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='model']")).Value
            LocateN = GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@name='location']")).Value
            CollectMod.MapItems(.Items(ItemN), ENGLISH, SkuN, ModelN, LocateN)
        End With
        With Sender.Record.Invoice.Items(ItemN)
            ' The eight values are stored in the order GetRecord reads them back as Prod(0) to
            ' Prod(7). Nothing is cached when no image was found.
            If .Image > "" Then Sender.Cache.SetData(ItemId(Sender.Uri), New String() {.Image, CStr(.Weight), CStr(.Height), CStr(.Width), CStr(.Depth), SkuN, ModelN, LocateN})
        End With
    End Sub

    Private Sub GetRecord(Sender As FXCollecterCls)
        On Error Resume Next
        With Sender.Record
            ' A page whose order_id differs from the expected sale is treated as a lost session.
            If .SaleID <> $"#{UrlValue(Sender.Url.Query, "order_id")}" Then Sender.NavState = FXManual.StateEnum.LoggedOut : Exit Sub

            .Delivery.Address = Address(Sender, 2)
            ' The first line of each address is taken as the person's name.
            .Delivery.Name = .Delivery.AddLines.First
            .Customer.Address = Address(Sender, 1)
            .Customer.Name = .Customer.AddLines.First
            .Customer.Email = RowValue(Sender, "E-Mail")
            .Customer.Phone = RowValue(Sender, "Telephone")
            .BuyerID = RowValue(Sender, "Customer")
            .SaleDate = RowValue(Sender, "Date Added").ToDate(0, 1, 2)
            .BuyerNotes1 = GeckoMod.XPath(Sender.Document, "//td[text()='Customer Comment']/../../../tbody/tr/td").TextContent

            With .Invoice
                For Each Row In GeckoMod.XPathAll(Sender.Document, "//table[2]/tbody/tr")
                    ' Product rows have no colspan on their first cell; colspan rows are the
                    ' totals block below the products.
                    If GeckoMod.FirstElement(Row).GetAttribute("colspan") Is Nothing Then
                        ' Extend returns the new item's index, and LastTD lets the line total be
                        ' read from the last cell whatever the column count.
                        Dim ItemN As Integer = .Items.Extend(1), LastTD = Row.GetElementsByTagName("td").Count

                        Dim Prod = New String() {}
                        With .Items(ItemN)
                            .Title = GeckoMod.XPath(Row, "td[1]/a").TextContent
                            Dim Href = GeckoMod.DOMAnchor(GeckoMod.XPath(Row, "td[1]/a")).Href
                            ' On a cache miss the product page is queued with this item's index,
                            ' and GetProduct later fills and maps the item.
                            If Sender.Cache.GetData(ItemId(Href), Prod) Then
                                .Image = Prod(0) : .Weight = Prod(1) : .Height = Prod(2) : .Width = Prod(3) : .Depth = Prod(4)
                            Else
                                Sender.QueueUrl(Href, FXManual.StateEnum.GetItems, ItemN)
                            End If
                            For Each Variation In GeckoMod.XPathAll(Row, "td[1]//small")
                                .Variation &= Variation.TextContent.TrimAll & ", "
                            Next
                            .Variation = .Variation.TrimList
                            .Quantity = GeckoMod.XPath(Row, "td[3]").TextContent.ToDec(3)
                            .Cost = GeckoMod.XPath(Row, "td[4]").TextContent.ToCur
                            .Total = GeckoMod.XPath(Row, $"td[{LastTD}]").TextContent.ToCur
                            .TaxRate = VAT.StdRate
                            ' Adds tax at the standard rate to both cost and total, rounded to two
                            ' decimals.
                            If CostIncTax = False Then
                                .Cost = Round2(VAT.Inc(.Cost, .TaxRate)) : .Total = Round2(VAT.Inc(.Total, .TaxRate))
                            End If
                            ' Runs only after a cache hit, because GetProduct does the mapping
                            ' itself on a miss.
                            If Prod.Count Then CollectMod.MapItems(Sender.Record.Invoice.Items(ItemN), ENGLISH, Prod(5), Prod(6), Prod(7))
                        End With
                    Else
                        ' Checks run in this order, so a row with a minus sign is always taken as
                        ' the discount before the label tests. A row matching none of the three
                        ' tests is ignored.
                        If GeckoMod.XPath(Row, "td[2]").TextContent.Contains("-") Then
                            ' The discount is stored as the negation of the parsed amount.
                            .Discount = -GeckoMod.InnerText(GeckoMod.XPath(Row, "td[2]")).ToCur
                        ElseIf GeckoMod.FirstElement(Row).TextContent = "Total" Then
                            GeckoMod.InnerText(GeckoMod.XPath(Row, "td[2]")).GetTotal(.Total, .Currency)
                        ElseIf GetShipping(GeckoMod.InnerText(GeckoMod.XPath(Row, "td[1]")), Sender.Record.ShipMethod) Then
                            .Carriage = GeckoMod.InnerText(GeckoMod.XPath(Row, "td[2]")).ToCur
                        End If
                    End If
                Next
                .TaxRate = VAT.StdRate
                .PayType = RowValue(Sender, "Payment Method")
            End With
        End With
    End Sub

    Friend Sub GetSales(Sales As SaleDataCls) Implements FXChannel.GetSales
        ' One is added because the XPath td index below is one-based.
        Dim DateC = GeckoMod.ColumnIndex(GeckoMod.XPath(Sales.Document, "//table[@class='table table-bordered table-hover']"), "Date Added") + 1
        For Each Check In GeckoMod.XPathAll(Sales.Document, "//input[@name='selected[]']")
            Dim SaleN As Integer = Sales.Items.Extend(1)
            With Sales.Items(SaleN)
                ' The checkbox itself is kept as Element, then Check moves up from input to cell
                ' to row so the cells can be read relative to the row.
                .Element = Check : Check = Check.Parent.Parent
                .Record.SaleID = GeckoMod.XPath(Check, "td[2]").TextContent.AddStart("#")
                .Record.SaleURL = GeckoMod.DOMAnchor(GeckoMod.XPath(Check, "descendant::a[contains(@href,'=sale')]")).Href
                .Record.SaleDate = GeckoMod.XPath(Check, $"td[{DateC}]").TextContent.ToDate(0, 1, 2)
            End With
        Next
    End Sub

    Friend Sub GetSellerID(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetSellerID
        Collect.SellerId = GeckoMod.XPath(Web.Document, "//a[@target='_blank']").TextContent.TrimAll
    End Sub

    Private Function GetShipping(Text As String, ByRef ShipMethod As String) As Boolean
        ' A label containing any of these words marks the shipping row; its trimmed text becomes
        ' ShipMethod through the ByRef argument. Without a match the function returns False and
        ' ShipMethod is left alone.
        If Text.FindIn("Courier|Econ|Free|Ship|Del|Europe|World|Weight|Post|First|Second|Track|Next|Mail|Jersey|1pm|Hour|Pickup|Collect") Then
            ShipMethod = Text.Trim : Return True
        End If
    End Function

    Private ReadOnly Property ItemId(Url As String) As String
        Get
            ' The host is included so the same product_id on different stores gives different
            ' cache keys. GetProduct builds its key from the product page URL, and GetRecord
            ' builds it from the product link.
            Return HostName(Url) & UrlValue(Url, "product_id")
        End Get
    End Property

    Friend Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) Implements FXChannel.MouseButton
    End Sub

    Friend Sub MoveToNext(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.MoveToNext
        GeckoMod.XPath(Web.Document, "//a[text()='>']").Click()
    End Sub

    Friend ReadOnly Property Name As String Implements FXChannel.Name
        Get
            Return ENGLISH
        End Get
    End Property

    Private Function RowValue(Sender As FXCollecterCls, Name As String) As String
        ' Finds the button titled Name, climbs to its table row and returns that row's second
        ' cell.
        Return GeckoMod.XPath(Sender.Document, $"//button[@title='{Name}']/../../td[2]").TextContent.Trim
    End Function

    Friend Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) Implements FXChannel.TextMenuOpening
    End Sub

    Friend Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd
    End Sub

    Friend Sub UpdateRecord(Sender As FXDespatcherCls) Implements FXChannel.UpdateRecord
        On Error Resume Next
        ' The Timer pass follows the button click of the previous pass. If neither alert is
        ' present yet, the state stays Timer.
        If Sender.NavState = FXManual.StateEnum.Timer Then
            If GeckoMod.XPath(Sender.Document, "//div[@class='alert alert-success']") IsNot Nothing Then
                Sender.NavState = FXManual.StateEnum.Confirmed
            ElseIf GeckoMod.XPath(Sender.Document, "//div[@class='alert alert-danger']") IsNot Nothing Then
                Sender.NavState = FXManual.StateEnum.Failed
            End If
        Else
            Dim Status As GeckoSelectElement = GeckoMod.DOMSelect(GeckoMod.XPath(Sender.Document, "//select[@id='input-order-status']"))
            If Status Is Nothing Then Sender.NavState = FXManual.StateEnum.Failed : Exit Sub
            ' An order already at the target status is confirmed without submitting history.
            If GeckoMod.SelectedItem(Status).Text = Sender.Update.ChangeTo Then Sender.NavState = FXManual.StateEnum.Confirmed : Exit Sub
            GeckoMod.SelectItem(Status, Sender.Update.ChangeTo)
            ' The selection is read back, so a status option missing from the list fails instead
            ' of submitting the wrong status.
            If GeckoMod.SelectedItem(Status).Text <> Sender.Update.ChangeTo Then Sender.NavState = FXManual.StateEnum.Failed : Exit Sub

            If Sender.Update.Carrier.TrackNo > "" Then
                GeckoMod.XPath(Sender.Document, "//textarea[@id='input-comment']").TextContent = $"Tracking ID: {Sender.Update.Carrier.TrackNo}"
            End If
            If NotifyCustomer Then GeckoMod.DOMInput(GeckoMod.XPath(Sender.Document, "//input[@id='input-notify']")).Checked = True
            GeckoMod.XPath(Sender.Document, "//button[@id='button-history']").Click()

            ' Timer makes the next call read the result alert instead of submitting again.
            Sender.NavState = FXManual.StateEnum.Timer
        End If
    End Sub

    Friend Sub UpdateStart(Despatch As DespatchCls) Implements FXChannel.UpdateStart
        On Error Resume Next
        NotifyCustomer = Ini(ENUPDATE, "NotifyCustomer", False)
        Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Shipped")

        ' Stored sale URLs carry the token of the session that listed them. Each is swapped for
        ' the token captured by GetChannel, so GetChannel must have run in the current session
        ' first.
        Dim token = "" : For Each item In Despatch.Updates
            token = UrlToken(item.SaleUrl) : Despatch.Updates(item.Index).SaleUrl = item.SaleUrl.Replace(token, UserToken)
        Next
    End Sub

    Private Function UrlToken(Url As String) As String
        ' Accepts either parameter name and prefers user_token when the URL contains it.
        If Url.Contains("user_token") Then
            Return UrlValue(Url, "user_token")
        Else
            Return UrlValue(Url, "token")
        End If
    End Function

End Class
