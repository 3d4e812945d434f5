' Reads orders from a shop admin site's pages in a browser and writes status changes back, serving
' as one channel behind the DVChannel interface. GetChannel recognises a sale page and captures
' the session token. GetSales lists orders, and GetRecord scrapes one order into Sender.Record,
' queueing each uncached product page. CollectRecord sends those product pages to GetProduct,
' which fills the queued item's size and weight and caches them by ItemId so later orders skip the
' fetch. For despatch, UpdateStart swaps each stored sale URL's token for the one GetChannel
' captured, then UpdateRecord sets the order status and waits for the result alert.
Imports DOMView2

Friend Class OpenCart3 : Implements DVChannel

    Private Const ENGLISH As String = "OpenCart English"
    Private Const ENCOLLECT As String = "OpenCart English Collect"
    Private Const ENUPDATE As String = "OpenCart English Update"
    ''' <summary>
    ''' Read in UpdateStart from the update section; when True, UpdateRecord ticks the notify box
    ''' before submitting.
    ''' </summary>
    Private NotifyCustomer As Boolean
    ''' <summary>
    ''' Whether scraped prices already include tax; read in CollectStart, and when False GetRecord
    ''' adds VAT at the standard rate to each item's cost and total.
    ''' </summary>
    Private ItemIncTax As Boolean
    ''' <summary>
    ''' Session token taken from the admin URL by GetChannel and written into every despatch URL by
    ''' UpdateStart.
    ''' </summary>
    Private UserToken As String

    Friend ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Reads the address in table column Index under the Payment Address header and moves the
    ''' postcode out of the third-from-last line onto the end of the second-to-last line, after a
    ''' line break. It tries ever longer trailing word runs of that line, from the last word back to
    ''' the whole line, until one passes IsPostCode. E.g. "Leeds LS1 4AB": "4AB" is tried first,
    ''' then "LS1 4AB" passes, so the line becomes "Leeds " and the next line gains "LS1 4AB". Needs
    ''' at least three lines; if nothing matches, the lines are joined unchanged.
    ''' </summary>
    Private Function Address(Sender As CollecterCls, Index As Integer) As String

        Dim Lines As String() = Sender.document.QueryXPath(String.Format("//td[text()='Payment Address']/../../../tbody/tr/td[{0}]", Index)).innerText.SplitLines
        Dim Top As Integer = Lines.UBound
        Dim Line As String = Lines(Top - 2)
        Dim Pos As Integer = Line.Length
        Do
            ' Searching from Pos - 2 skips the space just before the previously tested run (or the
            ' last character on the first pass), so each pass adds one more word.
            Pos = Line.LastIndexOf(" ", Pos - 2)
            ' No space left means the whole line is the candidate, and Pos = 0 ends the loop after
            ' this pass.
            Pos = If(Pos = -1, 0, Pos + 1)
            If Line.Substring(Pos).IsPostCode Then
                Lines(Top - 1) &= vbCrLf & Line.Substring(Pos)
                Lines(Top - 2) = Line.Substring(0, Pos)
                Exit Do
            End If
        Loop While Pos > 0
        Return Lines.JoinLines

    End Function

    Friend Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    End Function

    Friend Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    ''' <summary>
    ''' Product pages queued by GetRecord arrive here in a state other than Record and are told
    ''' apart by the page title.
    ''' </summary>
    Friend Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord

        If Sender.NavState = DVManual.StateEnum.Record Then
            GetRecord(Sender)
        ElseIf Sender.document.title = "Products" Then
            GetProduct(Sender)
        End If

    End Sub

    Friend Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        ' Defaults to True, so prices are taken as tax-inclusive unless the collect section says
        ' otherwise.
        ItemIncTax = Ini(ENCOLLECT, "CostIncTax", True)
    End Sub

    Friend Sub DownloadCustom(Cust As CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    ''' <summary>
    ''' Accepts only sale pages whose footer mentions Version 3. An order_id in the URL marks a
    ''' single order, whose SaleId is set with a leading "#", while an order list page only sets the
    ''' channel. Both paths store the session token; any other page returns False.
    ''' </summary>
    Friend Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

        With Web
            If .Url.ToString.Contains("?route=sale") Then
                If .document.QueryXPath("//footer[@id='footer']").innerText.Contains("Version 3") Then
                    If .Url.ToString.Contains("order_id") Then
                        UserToken = UrlToken(.Url.Query)
                        Collect.Channel = ENGLISH
                        Collect.SaleId = "#" & UrlValue(.Url.ToString, "order_id")
                        Return True
                    ElseIf .Url.ToString.Contains("/order") Then
                        UserToken = UrlToken(Web.Url.Query)
                        Collect.Channel = ENGLISH
                        Return True
                    End If
                End If
            End If
        End With

    End Function

    Friend Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' The list is on its last page when no ">" pager link exists; MoveToNext clicks that same
        ' link.
        Collect.LastPage = Web.document.QueryXPath("//a[text()='>']") Is Nothing
    End Sub

    ''' <summary>
    ''' Fills the invoice item at the queued index from a product edit page, normalising weight to
    ''' kilograms and sizes to millimetres, e.g. 2 inches becomes 50.8. On Error Resume Next lets a
    ''' missing field be skipped while the rest are still read.
    ''' </summary>
    Private Sub GetProduct(Sender As CollecterCls)

        On Error Resume Next
        Dim Sku As String
        Dim Model As String
        Dim Loc As String

        With Sender.Record.Invoice
            With .Items(Sender.QueueItem.Index)
                .Image = DVImg(Sender.document.QueryXPath("//a[@id='thumb-image']/img")).src
                .Weight = DVInput(Sender.document.QueryXPath("//input[@name='weight']")).value.ToDec(3)
                Select Case DVSelect(Sender.document.QueryXPath("//select[@name='weight_class_id']")).SelectedItem.text
                    ' Grams are divided by 1000, and pounds and ounces are multiplied by their
                    ' kilogram factors; any other unit is kept as entered.
                    Case "Gram" : .Weight /= 1000
                    Case "Pound" : .Weight *= 0.453592
                    Case "Ounce" : .Weight *= 0.0283495
                End Select
                .Height = DVInput(Sender.document.QueryXPath("//input[@name='height']")).value.ToDec(3)
                .Width = DVInput(Sender.document.QueryXPath("//input[@name='width']")).value.ToDec(3)
                .Depth = DVInput(Sender.document.QueryXPath("//input[@name='length']")).value.ToDec(3)
                Select Case DVSelect(Sender.document.QueryXPath("//select[@name='length_class_id']")).SelectedItem.text
                    ' Centimetres and inches become millimetres; other units are left as read.
                    Case "Centimeter" : .Height *= 10 : .Width *= 10 : .Depth *= 10
                    Case "Inch" : .Height *= 25.4 : .Width *= 25.4 : .Depth *= 25.4
                End Select
                Sku = DVInput(Sender.document.QueryXPath("//input[@name='sku']")).value
                Model = DVInput(Sender.document.QueryXPath("//input[@name='model']")).value
                Loc = DVInput(Sender.document.QueryXPath("//input[@name='location']")).value
            End With
            MapItems(.Items(Sender.QueueItem.Index), ENGLISH, Sku, Model, Loc)
            With Sender.Record.Invoice.Items(Sender.QueueItem.Index)
                ' Only items with an image are cached, so a page without one is fetched again next
                ' time. The value order here matches the Data indices read back in GetRecord.
                If .Image > "" Then
                    Sender.Cache.SetData(Me(Sender.Uri), .Image,
                        .Weight, .Height, .Width, .Depth, Sku, Model, Loc)
                End If
            End With
        End With

    End Sub

    ''' <summary>
    ''' Scrapes an open order page into Sender.Record: addresses, contact details, date, comment,
    ''' line items and the totals rows. Errors are logged and the next statement runs, so one
    ''' missing field does not lose the rest of the order.
    ''' </summary>
    Private Sub GetRecord(Sender As CollecterCls)

        On Error GoTo Local_Error
        With Sender.Record

            ' A page whose order_id differs from the sale being collected is treated as logged
            ' out, and nothing is read.
            If .SaleID <> "#" & UrlValue(Sender.Url.Query, "order_id") Then
                Sender.NavState = DVManual.StateEnum.LoggedOut : Exit Sub
            End If
            ' Column 2 of the address table is the delivery address and column 1 the payment
            ' address; each name is its address's first line.
            .Delivery.Address = Address(Sender, 2)
            .Delivery.Name = .Delivery.AddLines.First
            .Customer.Address = Address(Sender, 1)
            .Customer.Name = .Customer.AddLines.First
            .Customer.Email = RowValue(Sender, "E-Mail")
            .Customer.Phone = RowValue(Sender, "Telephone")
            .BuyerID = RowValue(Sender, "Customer")
            .SaleDate = RowValue(Sender, "Date Added").ToDate(0, 1, 2)
            .BuyerNotes1 = Sender.document.QueryXPath("//td[text()='Customer Comment']/../../../tbody/tr/td").textContent

            With .Invoice
                Dim Index As Integer

                For Each Row As DVHTMLElement In Sender.document.QueryXPathAll("//td[text()='Product']/../../../tbody/tr")
                    ' Rows whose first cell has class text-left are products; every other row is a
                    ' totals line.
                    If Row.firstElementChild.className = "text-left" Then
                        Dim Data As String() = {}

                        Index = .Items.Extend(1)
                        With .Items(Index)
                            Dim Url As String = DVAnchor(Row.QueryXPath("td[1]/a")).href
                            ' A cached product supplies size, weight and the mapping fields at
                            ' once. Otherwise the product page is queued with this item's index so
                            ' GetProduct can fill it later.
                            If Sender.Cache.GetData(Me(Url), Data) Then
                                .Image = Data(0)
                                .Weight = Data(1)
                                .Height = Data(2)
                                .Width = Data(3)
                                .Depth = Data(4)
                                MapItems(Sender.Record.Invoice.Items(Index), ENGLISH, Data(5), Data(6), Data(7))
                            Else
                                Sender.QueueUrl(Url, DVManual.StateEnum.GetItems, Index)
                            End If
                            .Title = Row.QueryXPath("td[1]/a").textContent
                            For Each Node As DVHTMLElement In Row.QueryXPathAll("td[1]//small")
                                ' Each small option line is appended with ", ", and TrimList then
                                ' tidies the list.
                                .Variation &= Node.textContent.TrimAll & ", "
                            Next
                            .Variation = .Variation.TrimList
                            .Quantity = Row.QueryXPath("td[3]").textContent.ToDec(3)
                            .Cost = Row.QueryXPath("td[4]").textContent.ToCur
                            .Total = Row.QueryXPath("td[5]").textContent.ToCur
                            .TaxRate = VAT.StdRate
                            ' With tax-exclusive prices, VAT is added and rounded to two places,
                            ' e.g. a cost of 10.00 at a 20% rate would become 12.00.
                            If ItemIncTax = False Then
                                .Cost = Round2(VAT.Inc(.Cost, .TaxRate))
                                .Total = Round2(VAT.Inc(.Total, .TaxRate))
                            End If
                        End With
                    Else
                        ' Totals rows are checked in this order: a value with a minus sign is the
                        ' discount, stored negated; then the row labelled Total; then a label
                        ' GetShipping accepts as carriage. Other rows, such as subtotals, are
                        ' ignored.
                        If Row.QueryXPath("td[2]").textContent.Contains("-") Then
                            .Discount = -Row.QueryXPath("td[2]").innerText.ToCur
                        ElseIf Row.firstElementChild.textContent = "Total" Then
                            Row.QueryXPath("td[2]").innerText.GetTotal(.Total, .Currency)
                        ElseIf GetShipping(Row.QueryXPath("td[1]").innerText, Sender.Record.ShipMethod) Then
                            .Carriage = Row.QueryXPath("td[2]").innerText.ToCur
                        End If
                    End If
                Next

                .TaxRate = VAT.StdRate
                .PayType = RowValue(Sender, "Payment Method")
            End With
        End With

        Exit Sub
Local_Error:
        WriteError("") : Resume Next

    End Sub

    ''' <summary>
    ''' Adds one sale per row checkbox on the order list; the row is the checkbox's grandparent
    ''' element. The order id comes from cell 2 with a "#" added, the date from the third-from-last
    ''' cell read as a day-first en-GB date, and the order link from the last cell.
    ''' </summary>
    Friend Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each Check As DVHTMLElement In Web.document.QueryXPathAll("//input[@name='selected[]']")
            Dim Index As Integer = Sales.Items.Extend(1)
            With Sales.Items(Index)
                .Element = Check
                Dim Row As DVHTMLElement = Check.parentElement.parentElement
                .Record.SaleID = Row.QueryXPath("td[2]").textContent.AddStart("#")
                .Record.SaleDate = Row.QueryXPath("td[last()]/preceding-sibling::td[2]").textContent.ToDate("en-GB")
                .Record.SaleURL = DVAnchor(Row.QueryXPath("td[last()]/div/div/a")).href
            End With
        Next
    End Sub

    Friend Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller id is the trimmed text of the first link that opens in a new tab.
        Collect.SellerId = Web.document.QueryXPath("//a[@target='_blank']").textContent.TrimAll
    End Sub

    ''' <summary>
    ''' Returns True and stores the trimmed label as the ship method when FindIn matches the label
    ''' against the pipe-separated word list. Otherwise it returns False and leaves ShipMethod
    ''' unchanged.
    ''' </summary>
    Private Function GetShipping(Text As String, ByRef ShipMethod As String) As Boolean

        If Text.FindIn("Courier|Econ|Free|Ship|Del|Europe|World|Weight|Post|First|Second|Track|Next|Mail|Jersey|1pm|Hour|Pickup|Collect|UK Before") Then
            ShipMethod = Text.Trim
            Return True
        End If

    End Function

    ''' <summary>
    ''' Cache key for a product: the URL's host name followed by its product_id value, so the same
    ''' id on two hosts gives different keys.
    ''' </summary>
    Friend Default ReadOnly Property ItemId(Url As String) As String
        Get
            Return HostName(Url) & UrlValue(Url, "product_id")
        End Get
    End Property

    Friend Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Friend Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.QueryXPath("//a[text()='>']").click()
    End Sub

    ''' <summary>
    ''' Finds the value cell beside the button whose title is Name, as used for order detail rows
    ''' such as E-Mail and Date Added.
    ''' </summary>
    Private Function RowValue(Sender As CollecterCls, ByVal Name As String) As String
        Return Sender.document.QueryXPath(String.Format("//button[@title='{0}']/../../td[2]", Name)).textContent.Trim
    End Function

    Friend Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Friend Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    ''' <summary>
    ''' Runs in two passes per order. The first sets the status, adds a tracking comment, ticks
    ''' notify if configured, submits the history and sets Timer. A Timer pass then reads the result
    ''' alert; if neither alert has appeared yet, the state stays Timer for another check.
    ''' </summary>
    Friend Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord

        On Error GoTo Local_Error
        If Sender.NavState = DVManual.StateEnum.Timer Then
            If Sender.document.QueryXPath("//div[@class='alert alert-success alert-dismissible']") IsNot Nothing Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            ElseIf Sender.document.QueryXPath("//div[@class='alert alert-danger alert-dismissible']") IsNot Nothing Then
                Sender.NavState = DVManual.StateEnum.Failed
            End If
            Exit Sub
        End If
        ' No status select means this is not an order page, so the update fails.
        Dim Sta As DVSelect = DVSelect(Sender.document.querySelector("#input-order-status"))
        If Sta Is Nothing Then
            Sender.NavState = DVManual.StateEnum.Failed : Exit Sub
        End If
        ' An order already at the target status is confirmed without submitting anything.
        If Sta.SelectedItem.text = Sender.Update.ChangeTo Then
            Sender.NavState = DVManual.StateEnum.Confirmed : Exit Sub
        End If
        SelectByText(Sta, Sender.Update.ChangeTo)
        ' If the selection still differs from the target, no option matched, so the update fails
        ' rather than submitting a different status.
        If Sta.SelectedItem.text <> Sender.Update.ChangeTo Then
            Sender.NavState = DVManual.StateEnum.Failed : Exit Sub
        End If
        If Sender.Update.Carrier.TrackNo > "" Then
            Sender.document.QueryXPath("//textarea[@id='input-comment']").textContent = $"Tracking ID: {Sender.Update.Carrier.TrackNo}"
        End If
        If NotifyCustomer = True Then
            DVInput(Sender.document.QueryXPath("//input[@id='input-notify']")).checked = True
        End If
        Sender.document.QueryXPath("//button[@id='button-history']").click()
        Sender.NavState = DVManual.StateEnum.Timer
        Exit Sub
Local_Error:
        ' Any error fails this update after logging.
        WriteError("") : Sender.NavState = DVManual.StateEnum.Failed

    End Sub

    Friend Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart

        ' Reads the notify flag and target status, defaulting to not notifying and "Shipped". Each
        ' update's sale URL then has its token replaced by UserToken, so URLs saved under an
        ' earlier session open under the current one; UserToken must already be set by GetChannel.
        NotifyCustomer = Ini(ENUPDATE, "NotifyCustomer", False)
        Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Shipped")
        Despatch.Type = DVManual.TypeEnum.HTTP

        Dim Token As String = ""
        For Each Update As UpdateStruct In Despatch.Updates
            Token = UrlToken(Update.SaleUrl)
            ' The new URL is written back through Despatch.Updates by index rather than into the
            ' loop variable.
            Despatch.Updates(Update.Index).SaleUrl = Update.SaleUrl.Replace(Token, UserToken)
        Next

    End Sub

    ''' <summary>
    ''' Prefers the user_token parameter and falls back to token when the URL has none.
    ''' </summary>
    Private Function UrlToken(Url As String) As String
        If Url.Contains("user_token") Then
            Return UrlValue(Url, "user_token")
        Else
            Return UrlValue(Url, "token")
        End If
    End Function

End Class
