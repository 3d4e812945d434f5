' Connects the DOMView2 channel interface to the English PrestaShop back office by reading and
' driving its pages. GetChannel recognises order pages and records the sale id. GetSales,
' GetLastPage and MoveToNext walk the order grid one page at a time, and CollectRecord scrapes a
' single order page, using Contact for the two addresses. For despatch, UpdateStart rewrites each
' sale URL with the active tab's query string. UpdateRecord then runs on each page load: it first
' submits carrier and tracking, then the Shipped status, and uses NavState to tell a repeated load
' from the first one.
Imports GarteFen.PackingPartnerV3.CollectMod
Imports DOMView2

Class Prestashop : Implements DVChannel

    ''' <summary>
    ''' ENGLISH is the only one of these three constants the shown code reads; it serves both as
    ''' Name and as the channel tag that GetChannel assigns.
    ''' </summary>
    Const ENGLISH As String = "PrestaShop English"
    Const ENCOLLECT As String = "PrestaShop English Collect"
    Const ENUPDATE As String = "PrestaShop English Update"

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

    End Sub

    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord

        ' Each failing statement is logged through WriteError and execution resumes at the
        ' statement after it, so a missing element leaves only that field unset instead of
        ' aborting the whole record.
        On Error GoTo Err_Handler

        With Sender.Record
            .Delivery = Contact(Sender, "addressShipping")
            ' The customer has to be built here, before the next lines write Email and BuyerID
            ' onto it.
            .Customer = Contact(Sender, "addressInvoice")

            .Customer.Email = Sender.Document.QueryXPath("//a[starts-with(@href,'mailto:')]").textContent.Trim

            .BuyerID = .Customer.Name

            ' Leading # characters are stripped, so "#123" becomes "123"; the bold text that
            ' follows supplies SaleAlt.
            .SaleId = Sender.Document.QueryXPath("//strong[@class='text-muted']").textContent.TrimStart("#"c)
            .SaleAlt = Sender.Document.QueryXPath("//strong[@class='text-muted']/following-sibling::strong").textContent
            ' Date, pay type and pay reference all come from the first row of the table whose
            ' header has a Transaction ID column, using cells 1, 2 and 3 in turn.
            .SaleDate = Sender.Document.QueryXPath("//th[text()='Transaction ID']/../../../tbody/tr/td[1]").textContent.ToDate("en-GB")
            .ShipMethod = Sender.Document.QueryXPath("//th[text()='Carrier']/../../../tbody/tr/td[3]").textContent

            .BuyerNotes1 = Sender.Document.querySelector("p.mb-0.message.customer-message").innerText

            .SellerNotes1 = Sender.Document.querySelector("#private_note_note").textContent

            With .Invoice
                ' total starts as the page's product total, and each row's line total is
                ' subtracted from it in the loop.
                Dim total = Sender.Document.getElementById("orderProductsTotal").textContent.ToCur

                For Each Tr In Sender.Document.QueryXPathAll("//table[@id='orderProductsTable']/tbody/tr")
                    ' Rows from the add-product row onward are not order lines, so the loop stops
                    ' there.
                    If Tr.id = "addProductTableRow" Then Exit For

                    With .Items(.Items.Extend(1))
                        .Image = DVImg(Tr.QueryXPath("td[1]/img")).src
                        .Title = Tr.QueryXPath("td[2]/a").innerText

                        ' A title that carries a reference spans several lines: the first line is
                        ' kept as the title, and the SKU is taken from the third line using its
                        ' label.
                        If .Title.Contains("Reference number:") Then
                            Dim lines = .Title.SplitLines
                            .Title = lines(0)
                            .SKU = lines(2).Right("Reference number: ")
                        End If

                        .Url = DVAnchor(Tr.QueryXPath("td[2]/a")).href
                        .Cost = Tr.QueryXPath("td[3]").textContent.ToCur
                        .Quantity = Tr.QueryXPath("td[4]").innerText.ToDec(3)
                        .Total = Tr.QueryXPath("td[8]").textContent.ToCur

                        .TaxRate = VAT.StdRate

                        total -= .Total
                    End With
                Next

                ' A non-zero remainder means the row totals do not add up to the product total,
                ' and then every item is dropped. For example, a product total of 30.00 with rows
                ' of 10.00 and 15.00 leaves 5.00, so the list is cleared, while rows of 10.00 and
                ' 20.00 leave 0 and are kept.
                If total Then .Items.Clear()

                .Carriage = Sender.Document.QueryXPath("//th[text()='Carrier']/../../../tbody/tr/td[5]").textContent.ToCur
                .PayType = Sender.Document.QueryXPath("//th[text()='Transaction ID']/../../../tbody/tr/td[2]").textContent
                .PayRef = Sender.Document.QueryXPath("//th[text()='Transaction ID']/../../../tbody/tr/td[3]").textContent

                .TaxRate = VAT.StdRate

                ' GetTotal fills both the invoice Total and its Currency from the order total
                ' text.
                Sender.Document.QueryXPath("//span[@id='orderTotal']").textContent.GetTotal(.Total, .Currency)
            End With

        End With

        Exit Sub

Err_Handler:
        WriteError("")
        Resume Next
    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        Collect.Scripts = False
    End Sub

    ''' <summary>
    ''' Builds a contact from every paragraph in the div with the given id. Text that IsPhone
    ''' accepts becomes Phone, anything else is appended as an address line, and Name is the first
    ''' address line. Starting from Nothing gives a fresh default structure on each call.
    ''' </summary>
    Public Function Contact(Sender As CollecterCls, Name As String) As ContactStruct
        Contact = Nothing

        For Each p In Sender.document.QueryXPathAll($"//div[@id='{Name}']/p")

            If p.textContent.IsPhone Then
                Contact.Phone = p.textContent
            Else
                Contact.AddLine(p.textContent, -1)
            End If

        Next

        Contact.Name = Contact.AddLines(0)
    End Function

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

    End Sub

    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Only order pages match; any other URL falls through, and the function returns its
        ' default of False. On a view page the sixth URL segment, minus its slash, is the sale id;
        ' for a path /a/b/sell/orders/42/view that gives 42.
        If Web.Url.ToString.Contains("/sell/orders/") Then
            If Web.Url.ToString.Contains("view") Then Collect.SaleId = Web.Url.Segments(5).Trim("/"c)

            Collect.Channel = ENGLISH
            Return True
        End If
    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' The last page is reached when the link holding the next arrow sits inside an element
        ' with class disabled; MoveToNext clicks that same link.
        Collect.LastPage = Web.document.QueryXPath("//i[@class='icon-angle-right']/../parent::*[@class='disabled']") IsNot Nothing
    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each tr In Web.document.QueryXPathAll("//table[@id='order_grid_table']/tbody/tr")

            ' Each grid row adds one sale. Its checkbox is kept as Element and the checkbox value
            ' is the sale id, the tenth cell holds the date, and the last link in the eleventh
            ' cell leads to the order page.
            With Sales.Items(Sales.Items.Extend(1))
                .Element = tr.QueryXPath("td[1]/div/label/input")
                .Record.SaleID = DVInput(tr.QueryXPath("td[1]/div/label/input")).value
                .Record.SaleDate = tr.QueryXPath("td[10]").innerText.ToDate("en-GB")

                .Record.SaleURL = DVAnchor(tr.QueryXPath("td[11]/div/div/a[last()]")).href
            End With

        Next
    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller id is read from the page title using the bullet separator.
        Collect.SellerId = Web.document.title.Right("• ")
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton

    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.QueryXPath("//i[@class='icon-angle-right']/..").click()
    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

    End Sub

    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord

        On Error GoTo Err_Handler

        ' The status badge decides the branch; when it has no text, the page is not treated as an
        ' order page and the update fails.
        Dim s = Sender.document.QueryXPath("//span[@class='badge rounded badge-print-light']").innerText

        If s = "" Then
            Sender.NavState = DVManual.StateEnum.Failed

        ElseIf Sender.Update.Carrier.TrackNo > "" Then

            ' With a tracking number pending, the first option whose lowercased text contains both
            ' the carrier name and the method is selected; each option's text is rewritten in
            ' lower case as it is compared.
            With DVSelect(Sender.document.QueryXPath("//select[@id='update_order_shipping_new_carrier_id']"))
                For Each o As DVOption In .options
                    o.text = o.text.ToLower
                    If o.text.Contains(Sender.Update.Carrier.Name.ToLower) Then
                        If o.text.Contains(Sender.Update.Carrier.Method.ToLower) Then
                            o.selected = True
                            Exit For
                        End If
                    End If
                Next
            End With

            With DVInput(Sender.document.QueryXPath("//input[@id='update_order_shipping_tracking_number']"))
                .value = Sender.Update.Carrier.TrackId
                ' Clearing TrackNo means the next load of this page skips this branch and goes on
                ' to the status checks.
                Sender.Update.Carrier.TrackNo = ""

                With DVForm(.form)
                    ' The form is submitted with an extra current_order_carrier_id field, carrying
                    ' the id read from the link's data attribute.
                    Dim id = Sender.document.QueryXPath("//a[@data-order-carrier-id]").getAttribute("data-order-carrier-id")
                    .insertAdjacentHTML("beforeEnd", $"<input name=update_order_shipping[current_order_carrier_id] value={id}>")
                    .submit()
                End With
            End With

        ElseIf s = "Shipped" Then
            Sender.NavState = DVManual.StateEnum.Confirmed

        Else
            ' Loaded marks that Shipped has already been submitted once, so if the page comes back
            ' still not Shipped the record fails instead of submitting again.
            If Sender.NavState = DVManual.StateEnum.Loaded Then
                Sender.NavState = DVManual.StateEnum.Failed
            Else
                Sender.NavState = DVManual.StateEnum.Loaded

                With DVSelect(Sender.document.QueryXPath("//select[@id='update_order_status_new_order_status_id']"))
                    .SelectByText("Shipped")
                    .form.submit()
                End With
            End If
        End If

        Exit Sub

Err_Handler:
        WriteError("")
        Resume Next
    End Sub

    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart

        Despatch.Scripts = False

        ' Each sale URL keeps its path but takes the active tab's query string; for example,
        ' .../orders/5/view?x=1 with an active query of ?y=2 becomes .../orders/5/view?y=2.
        Dim q = PublicMod.BrowseTab.ActiveBrowser.Url.Query

        For Each o In Despatch.Updates
            Despatch.Updates(o.Index).SaleUrl = $"{o.SaleUrl.Split("?"c).First}{q}"
        Next
    End Sub

End Class
