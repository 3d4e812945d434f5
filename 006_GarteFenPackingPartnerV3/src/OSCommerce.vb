' Two FXChannel implementations drive an osCommerce admin orders page inside a Gecko browser, both
' to collect orders and to push a despatch status back. GetChannel recognises the orders page. On
' an edit page it records the order id; on the list page it injects checkboxes, which GetSales
' then turns into sale items, while GetLastPage and MoveToNext page through the list. CollectStart
' reads the UseTaxRate setting, which CollectRecord uses as it scrapes one order's addresses,
' date, lines and totals. UpdateStart reads the notify, append and target-status settings that
' UpdateRecord writes into the status form before submitting it. The two classes differ in how
' they recognise the page and in the order-page layout they read: the first uses bold-labelled
' table cells, the second uses legend-labelled blocks and section divs.
#Region " Imports "

Imports Gecko
Imports Gecko.DOM

#End Region

#Region " OSCommerce "

''' <summary>
''' Channel for pages that carry a link whose text is exactly 'osCommerce'. Its three Boolean fields
''' are filled by CollectStart or UpdateStart and read later, so the matching start call has to run
''' before CollectRecord or UpdateRecord.
''' </summary>
<Serializable>
Friend Class OSCommerce : Implements FXChannel
    ''' <summary>
    ''' The constant is returned as Name, stored as Collect.Channel and passed to MapItems. It is
    ''' also the prefix of the ini sections, giving 'osCommerce English Collect' and 'osCommerce
    ''' English Update'.
    ''' </summary>
    Private Const ENGLISH = "osCommerce English"
    Private Const ENCOLLECT = ENGLISH & " Collect"
    Private Const ENUPDATE = ENGLISH & " Update"
    Private Notify As Boolean
    Private Append As Boolean
    Private UseTaxRate As Boolean
#Region " Get Channel "

    ''' <summary>
    ''' Puts a select-all checkbox cell at the start of the heading row and a ppv3_checkbox cell at
    ''' the start of every row whose onclick begins with 'document'. Because the new cell comes
    ''' first, the column positions used in GetSales count it as td[1].
    ''' </summary>
    Private Sub AddCheckBoxes(Web As FXBrowser)

        Dim th = XPath(Web.Document, "//tr[@class='dataTableHeadingRow']")
        th.InsertAdjacentHTML("afterbegin",
            String.Format("<td style='text-align:center'>{0}</td>",
                "<input class=checkbox type=checkbox id=ppv3_selectAll>"))

        For Each tr In XPathAll(Web.Document, "//tr[starts-with(@onclick,'document')]")
            tr.InsertAdjacentHTML("afterbegin",
                String.Format("<td>{0}</td>",
                    "<input class=checkbox type=checkbox name=ppv3_checkbox>"))
            ' Click events bubble up from the checkbox to its row, so the row's own onclick
            ' handler is removed to keep a tick from also triggering it.
            tr.SetAttribute("onclick", Nothing)
        Next

    End Sub

#End Region
#Region " Collect "

    ''' <summary>
    ''' Finds the b element whose text equals the label exactly, colon included, goes up to its
    ''' parent and returns the inner text of the first td after it in document order.
    ''' </summary>
    Private Function CellValue(Sender As FXCollecterCls, Text As String) As String

        Return InnerText(XPath(Sender.Document, String.Format("//b[text()='{0}']/../following::td", Text)))

    End Function

    Friend Sub CollectRecord(Sender As FXCollecterCls) Implements FXChannel.CollectRecord

        ' When a lookup finds nothing, the failing statement is skipped, so a missing field is
        ' simply left unset and the rest of the record is still read.
        On Error Resume Next

        With Sender.Record

            ' An oID in the page query that differs from the record's SaleId means the browser is
            ' not on the expected order. NavState is then set to LoggedOut and no fields are read.
            If .SaleId <> UrlValue(Sender.Url.Query, "oID") Then

                Sender.NavState = FXManual.StateEnum.LoggedOut
                Return

            End If

            .Delivery.Address = CellValue(Sender, "Shipping Address:")
            ' The name is the first address line, so the address must be assigned before it; the
            ' same holds for Customer below.
            .Delivery.Name = .Delivery.AddLines.First

            .Customer.Address = CellValue(Sender, "Customer:")
            .Customer.Name = .Customer.AddLines.First
            .Customer.Phone = CellValue(Sender, "Telephone Number:")
            .Customer.Email = CellValue(Sender, "E-Mail Address:")

            .BuyerID = .Customer.Name

            ' Takes the first cell of the second row of the table holding the 'Date Added'
            ' heading, cuts it at a space with Left and parses it with ToDate using the 0, 1, 2
            ' field order.
            .SaleDate = ToDate(Left(
                XPath(Sender.Document, "//td/b[text()='Date Added']/../../../tr[2]/td").TextContent,
                    " ", False), 0, 1, 2)

            With .Invoice

                ' Each row whose class starts with 'dataTableRow' becomes one item. Extend grows
                ' the array by one, and the returned index is the slot that is filled below.
                For Each tr In XPathAll(Sender.Document, "//tr[starts-with(@class,'dataTableRow')]")

                    Dim index = Extend(.Items, 1)

                    With .Items(index)

                        ' Column layout read here: td[1] quantity, td[2] title, td[3] the key
                        ' given to MapItems, td[4] tax rate, td[6] cost and td[8] line total.
                        .Quantity = ToDec(XPath(tr, "td[1]").TextContent, 3)
                        .Title = XPath(tr, "td[2]").TextContent.Trim

                        ' With UseTaxRate on, the rate shown in td[4] is ignored and every line
                        ' gets VAT.StdRate.
                        If UseTaxRate Then

                            .TaxRate = VAT.StdRate

                        Else

                            .TaxRate = ToDec(XPath(tr, "td[4]").TextContent, 3)

                        End If

                        .Cost = ToDec(XPath(tr, "td[6]").TextContent, 3)
                        .Total = ToDec(XPath(tr, "td[8]").TextContent, 3)

                    End With

                    MapItems(.Items(index), ENGLISH, XPath(tr, "td[3]").TextContent.Trim, "", "")

                Next

                ' Walks every row of the table containing a cell whose text is exactly
                ' 'Sub-Total:'. 'Total:' fills Total and Currency, and the sub-total row is
                ' skipped. Any other row sets Carriage and ShipMethod, so the last such row wins.
                ' The method is the label up to the first '(' with colons trimmed, so 'Flat Rate:'
                ' gives 'Flat Rate'.
                For Each tr In XPathAll(Sender.Document, "//td[text()='Sub-Total:']/../../tr")

                    Select Case XPath(tr, "td[1]").TextContent

                        Case "Total:"

                            GetTotal(XPath(tr, "td[2]").TextContent, .Total, .Currency)

                        Case "Sub-Total:"

                        Case Else

                            .Carriage = ToCur(XPath(tr, "td[2]").TextContent)

                            Sender.Record.ShipMethod = XPath(tr, "td[1]").TextContent.
                                Split({"("c}).First.Trim(":"c)

                    End Select

                Next

                ' The invoice-level TaxRate is set to VAT.StdRate whatever UseTaxRate says; only
                ' the line rates depend on that setting.
                .PayType = CellValue(Sender, "Payment Method:")
                .TaxRate = VAT.StdRate

            End With

        End With

    End Sub

    Friend Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart

        ' Defaults to False, so line tax rates come from the page unless the ini section says
        ' otherwise.
        UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)

    End Sub

    Friend Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd

    End Sub

    Friend Function GetChannel(Collect As CollectCls, Web As FXBrowser) As Boolean Implements FXChannel.GetChannel

        ' Returns True only for an orders.php URL on a page with the 'osCommerce' link; any other
        ' page falls through to the Boolean default, False. The ppv3_selectAll check keeps
        ' repeated calls on the same list page from inserting a second set of checkboxes.
        If Web.Url.ToString.Contains("orders.php") Then

            If XPath(Web.Document, "//a[text()='osCommerce']") IsNot Nothing Then

                If Web.Url.Query.Contains("action=edit") Then

                    Collect.OrderId = UrlValue(Web.Url.Query, "oID")

                Else

                    If XPath(Web.Document, "//input[@id='ppv3_selectAll']") Is Nothing Then

                        Me.AddCheckBoxes(Web)

                    End If

                End If

                Collect.Channel = ENGLISH

                Return True

            End If

        End If

    End Function

    Friend Sub GetLastPage(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetLastPage

        ' LastPage is True when no link follows the page selector. MoveToNext clicks that same
        ' link, so both must keep the same XPath.
        Collect.LastPage = XPath(Web.Document, "//form[@name='pages']/select/following-sibling::a") Is Nothing

    End Sub

    Friend Sub GetSales(Sales As SaleDataCls) Implements FXChannel.GetSales

        ' Each injected checkbox gives one sale item. The checkbox element itself is stored, then
        ' the loop climbs two parents (input to td to tr) so that the cells are read from the row:
        ' the order link in td[2], its oID, and the date in td[4].
        For Each i In XPathAll(Sales.Document, "//input[@name='ppv3_checkbox']")

            Dim index = Extend(Sales.Items, 1)

            With Sales.Items(index)

                .Element = i
                i = i.Parent.Parent

                With .Record

                    .SaleURL = DOMAnchor(XPath(i, "td[2]/a")).Href
                    .SaleId = UrlValue(.SaleURL, "oID")
                    .SaleDate = ToDate(Left(XPath(i, "td[4]").TextContent,
                        " ", False), 0, 1, 2)

                End With

            End With

        Next

    End Sub

    Friend Sub GetSellerID(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetSellerID

        ' Each shop is told apart by the host name of the current URL.
        Collect.SellerId = HostName(Web.Url)

    End Sub

    Friend Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) Implements FXChannel.MouseButton

    End Sub

    Friend Sub MoveToNext(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.MoveToNext

        ' The link clicked is the one whose presence GetLastPage checks for.
        XPath(Web.Document, "//form[@name='pages']/select/following-sibling::a").Click()

    End Sub

    Friend Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) Implements FXChannel.TextMenuOpening

    End Sub

#End Region
#Region " General "

    ''' <summary>
    ''' Both classes return this same constant, so they share one Name, one Channel value and the
    ''' same ini sections.
    ''' </summary>
    Friend ReadOnly Property Name As String Implements FXChannel.Name

        Get

            Return ENGLISH

        End Get

    End Property

    Friend Sub DownloadCustom(Cust As CustomStruct) Implements FXChannel.DownloadCustom

    End Sub

    ''' <summary>
    ''' The body is empty, so the function returns False.
    ''' </summary>
    Friend Function CheckCredentials(Section As String,
        Optional Check As Boolean = False) As Boolean Implements FXChannel.CheckCredentials

    End Function

#End Region
#Region " Update "

    Friend Sub UpdateRecord(Sender As FXDespatcherCls) Implements FXChannel.UpdateRecord

        On Error Resume Next

        Dim list As GeckoSelectElement
        list = DOMSelect(XPath(Sender.Document, "//select[@name='status']"))

        ' Checks run in order. A status list already showing the target status means Confirmed,
        ' then a 'not updated' message means Failed, then the success message means Confirmed.
        ' Only if none matches is the form filled and submitted, and that branch leaves NavState
        ' unchanged.
        If SelectedItem(list).Text = Sender.Update.ChangeTo Then

            Sender.NavState = FXManual.StateEnum.Confirmed

        ElseIf InnerText(Sender.Document.Body).Contains("The order was not updated") Then

            Sender.NavState = FXManual.StateEnum.Failed

        ElseIf InnerText(Sender.Document.Body).Contains("Order has been successfully updated") Then

            Sender.NavState = FXManual.StateEnum.Confirmed

        Else

            SelectItem(list, Sender.Update.ChangeTo)
            DOMInput(XPath(Sender.Document, "//input[@name='notify']")).
                Checked = Notify
            DOMInput(XPath(Sender.Document, "//input[@name='notify_comments']")).
                Checked = Append

            With Sender.Update.Carrier

                ' The comments box is filled only when there is a tracking number, as 'Tracking
                ' ID: ' followed by it.
                If .TrackNo > "" Then

                    XPath(Sender.Document, "//textarea[@name='comments']").TextContent =
                        "Tracking ID: " & .TrackNo

                End If

            End With

            DOMForm(XPath(Sender.Document, "//form[@name='status']")).Submit()

        End If

    End Sub

    Friend Sub UpdateStart(Despatch As DespatchCls) Implements FXChannel.UpdateStart

        ' Both checkboxes default to ticked and the status to 'Despatched'. The status text stored
        ' on Despatch.ChangeTo is what UpdateRecord selects and compares against through
        ' Sender.Update.ChangeTo.
        Append = Ini(ENUPDATE, "AppendComments", True)
        Notify = Ini(ENUPDATE, "NotifyCustomer", True)

        Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Despatched")

    End Sub

    Friend Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd

    End Sub

#End Region

End Class

#End Region
#Region " OSCommerce2 "

''' <summary>
''' Same flow as OSCommerce, for pages with an image whose alt text contains 'v2.3.4'. The order
''' page is read from legend-labelled p blocks and from the products and status-history section
''' divs.
''' </summary>
<Serializable>
Friend Class OSCommerce2 : Implements FXChannel
    Private Const ENGLISH = "osCommerce English"
    Private Const ENCOLLECT = ENGLISH & " Collect"
    Private Const ENUPDATE = ENGLISH & " Update"
    Private Notify As Boolean
    Private Append As Boolean
    Private UseTaxRate As Boolean
#Region " Get Channel "

    Private Sub AddCheckBoxes(Web As FXBrowser)

        Dim th = XPath(Web.Document, "//tr[@class='dataTableHeadingRow']")
        th.InsertAdjacentHTML("afterbegin",
            String.Format("<td style='text-align:center'>{0}</td>",
                "<input class=checkbox type=checkbox id=ppv3_selectAll>"))

        For Each tr In XPathAll(Web.Document, "//tr[starts-with(@onclick,'document')]")
            tr.InsertAdjacentHTML("afterbegin",
                String.Format("<td>{0}</td>",
                    "<input class=checkbox type=checkbox name=ppv3_checkbox>"))
            tr.SetAttribute("onclick", Nothing)
        Next

    End Sub

#End Region
#Region " Collect "

    ''' <summary>
    ''' Any payment text containing 'Sage Pay' collapses to just 'Sage Pay', so 'Sage Pay Form
    ''' (card)' becomes 'Sage Pay'; other text is returned unchanged.
    ''' </summary>
    Private Function Payment(Sender As FXCollecterCls) As String

        Dim pay = InnerText(XPath(Sender.Document, "//legend[text()='Payment Method:']/following::p"))

        If pay.Contains("Sage Pay") Then

            Return "Sage Pay"

        Else

            Return pay

        End If

    End Function

    Friend Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd

    End Sub

    ''' <summary>
    ''' Returns the inner text of the first p that follows the legend whose text equals Title
    ''' exactly.
    ''' </summary>
    Private Function Address(Document As GeckoDocument, Title As String) As String

        Return InnerText(XPath(Document, String.Format("//legend[text()='{0}']/following::p",
            Title)))

    End Function

    Friend Sub CollectRecord(Sender As FXCollecterCls) Implements FXChannel.CollectRecord

        On Error Resume Next

        With Sender.Record

            If .SaleId <> UrlValue(Sender.Url.Query, "oID") Then

                Sender.NavState = FXManual.StateEnum.LoggedOut
                Return

            End If

            .Delivery.Address = Address(Sender.Document, "Shipping Address:")
            .Delivery.Name = .Delivery.AddLines.First

            .Customer.Address = Address(Sender.Document, "Customer:")
            .Customer.Name = .Customer.AddLines.First
            ' Phone is the first child node of the second p after the Customer legend, and Email
            ' is the text of the link inside that same p.
            .Customer.Phone = XPath(Sender.Document, "//legend[text()='Customer:']/following::p[2]").FirstChild.NodeValue
            .Customer.Email = XPath(Sender.Document, "//legend[text()='Customer:']/following::p[2]/a").TextContent

            .BuyerID = .Customer.Name

            ' LastElement of the history tbody is its last row and FirstElement is that row's
            ' first cell. Its text is parsed as an en-US date, so the month comes before the day.
            .SaleDate = ToDate(
                FirstElement(LastElement(XPath(Sender.Document, "//div[@id='section_status_history_content']/table/tbody"))).TextContent,
                    "en-US")

            With .Invoice

                For Each tr In XPathAll(Sender.Document, "//div[@id='section_products_content']/table/tbody/tr")

                    ' Only rows whose class is exactly 'dataTableRow' become items; other rows in
                    ' the products table are passed over.
                    If tr.ClassName = "dataTableRow" Then

                        Dim index = Extend(.Items, 1)

                        With .Items(index)

                            .Quantity = ToDec(XPath(tr, "td[1]").TextContent, 3)
                            .Title = XPath(tr, "td[2]").TextContent.Trim

                            If UseTaxRate Then

                                .TaxRate = VAT.StdRate

                            Else

                                .TaxRate = ToDec(XPath(tr, "td[4]").TextContent, 3)

                            End If

                            .Cost = ToDec(XPath(tr, "td[6]").TextContent, 3)
                            .Total = ToDec(XPath(tr, "td[8]").TextContent, 3)

                        End With

                        MapItems(.Items(index), ENGLISH, XPath(tr, "td[3]").TextContent.Trim, "", "")

                    End If

                Next

                ' "Order Total:" sets Total and Currency. A label starting with "Discount"
                ' sets the discount amount and its name. The sub-total row is skipped. Every
                ' other row sets Carriage and ShipMethod, and the last one read wins.
                For Each tr In XPathAll(Sender.Document, "//td[starts-with(text(),'Sub-Total:')]/../../tr")

                    ' Trailing whitespace is trimmed so that labels such as 'Order Total: ' still
                    ' match the exact comparison below.
                    Dim text = XPath(tr, "td[1]").TextContent.TrimEnd

                    If text = "Order Total:" Then

                        GetTotal(XPath(tr, "td[2]").TextContent,
                            .Total, .Currency)

                    ElseIf text.StartsWith("Sub-Total:") Then

                    ElseIf text.StartsWith("Discount") Then

                        .Discount = ToCur(XPath(tr, "td[2]").TextContent)
                        ' Mid receives the label with '(' and ')' as markers, so a label like
                        ' 'Discount (SUMMER):' yields the text between them as the name.
                        .DiscountName = Mid(text, "(", ")")

                    Else

                        .Carriage = ToCur(XPath(tr, "td[2]").TextContent)

                        Sender.Record.ShipMethod = ShipMethod(XPath(tr, "td[1]").TextContent)

                    End If

                Next

                .PayType = Payment(Sender)
                .TaxRate = VAT.StdRate

            End With

        End With

    End Sub

    ''' <summary>
    ''' A label containing 'Available' is cut at that word; any other label is cut at ' (' using
    ''' Left.
    ''' </summary>
    Private Function ShipMethod(Text As String) As String

        If Text.Contains("Available") Then

            Return Left(Text, "Available", False)

        Else

            Return Left(Text, " (", False)

        End If

    End Function

    Friend Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart

        UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)

    End Sub

    Friend Function GetChannel(Collect As CollectCls, Web As FXBrowser) As Boolean Implements FXChannel.GetChannel

        If Web.Url.ToString.Contains("orders.php") Then

            ' Recognition uses an image whose alt contains 'v2.3.4' rather than the 'osCommerce'
            ' link used by the first class.
            If XPath(Web.Document, "//img[contains(@alt,'v2.3.4')]") IsNot Nothing Then

                If Web.Url.Query.Contains("action=edit") Then

                    Collect.OrderId = UrlValue(Web.Url.Query, "oID")

                Else

                    If XPath(Web.Document, "//input[@id='ppv3_selectAll']") Is Nothing Then

                        Me.AddCheckBoxes(Web)

                    End If

                End If

                Collect.Channel = ENGLISH

                Return True

            End If

        End If

    End Function

    Friend Sub GetSales(Sales As SaleDataCls) Implements FXChannel.GetSales

        For Each i In XPathAll(Sales.Document, "//input[@name='ppv3_checkbox']")

            Dim index = Extend(Sales.Items, 1)

            With Sales.Items(index)

                .Element = i
                i = i.Parent.Parent

                With .Record

                    .SaleURL = DOMAnchor(XPath(i, "td[2]/a")).Href
                    .SaleId = UrlValue(.SaleURL, "oID")
                    ' The list date is parsed with en-US rules, matching the date handling in
                    ' CollectRecord.
                    .SaleDate = ToDate(Left(XPath(i, "td[4]").TextContent,
                        " ", False), "en-US")

                End With

            End With

        Next

    End Sub

    Friend Sub MoveToNext(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.MoveToNext

        XPath(Web.Document, "//form[@name='pages']/select/following-sibling::a").Click()

    End Sub

    Friend Sub GetLastPage(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetLastPage

        Collect.LastPage = XPath(Web.Document, "//form[@name='pages']/select/following-sibling::a") Is Nothing

    End Sub

    Friend Sub GetSellerID(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetSellerID

        Collect.SellerId = HostName(Web.Url)

    End Sub

    Friend Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) Implements FXChannel.TextMenuOpening

    End Sub

    Friend Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) Implements FXChannel.MouseButton

    End Sub

#End Region
#Region " General "

    Friend ReadOnly Property Name As String Implements FXChannel.Name

        Get

            Return ENGLISH

        End Get

    End Property

    Friend Sub DownloadCustom(Cust As CustomStruct) Implements FXChannel.DownloadCustom

    End Sub

    Friend Function CheckCredentials(Section As String,
        Optional Check As Boolean = False) As Boolean Implements FXChannel.CheckCredentials

    End Function

#End Region
#Region " Update "

    Friend Sub UpdateRecord(Sender As FXDespatcherCls) Implements FXChannel.UpdateRecord

        On Error Resume Next

        Dim list As GeckoSelectElement
        list = DOMSelect(XPath(Sender.Document, "//select[@name='status']"))

        ' Same order of checks as the first class: target status already selected, then the
        ' failure message, then the success message, and otherwise the form is filled and
        ' submitted.
        If SelectedItem(list).Text = Sender.Update.ChangeTo Then

            Sender.NavState = FXManual.StateEnum.Confirmed

        ElseIf InnerText(Sender.Document.Body).Contains("The order was not updated") Then

            Sender.NavState = FXManual.StateEnum.Failed

        ElseIf InnerText(Sender.Document.Body).Contains("Order has been successfully updated") Then

            Sender.NavState = FXManual.StateEnum.Confirmed

        Else

            SelectItem(list, Sender.Update.ChangeTo)
            DOMInput(XPath(Sender.Document, "//input[@name='notify']")).
                Checked = Notify
            DOMInput(XPath(Sender.Document, "//input[@name='notify_comments']")).
                Checked = Append

            With Sender.Update.Carrier

                If .TrackNo > "" Then

                    XPath(Sender.Document, "//textarea[@name='comments']").TextContent =
                        "Tracking ID: " & .TrackNo

                End If

            End With

            DOMForm(XPath(Sender.Document, "//form[@name='status']")).Submit()

        End If

    End Sub

    Friend Sub UpdateStart(Despatch As DespatchCls) Implements FXChannel.UpdateStart

        ' Defaults match the first class, and because the ini section names are identical both
        ' classes read the same settings.
        Append = Ini(ENUPDATE, "AppendComments", True)
        Notify = Ini(ENUPDATE, "NotifyCustomer", True)

        Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Despatched")

    End Sub

    Friend Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd

    End Sub

#End Region

End Class

#End Region
