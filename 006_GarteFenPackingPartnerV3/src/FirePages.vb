' Connects Firepages admin order pages (orders.php) to the DVChannel interface, using HTTP mode
' for both collecting and updating. GetChannel recognises the site by its stylesheet link. On an
' edit URL it takes the sale ID; otherwise it injects a checkbox column into the order list once.
' GetSales then builds one sale per injected checkbox, while GetLastPage and MoveToNext use the
' same link after the page selector. CollectRecord reads an order's edit page by its labelled
' cells, and UpdateRecord sets and submits the status form using the values UpdateStart loads.
Imports System.Windows.Forms
Imports DOMView2
Imports DVManual

Class Firepages
    Implements DVChannel

    Private Const ENGLISH = "Firepages"
    Private Const ENCOLLECT = "Firepages Collect"
    Private Const ENUPDATE = "Firepages Update"

    ''' <summary>
    ''' Loaded in UpdateStart from NotifyCustomer (default True) and copied into the form's notify
    ''' checkbox.
    ''' </summary>
    Private Notify As Boolean
    ''' <summary>
    ''' When True, each product line gets VAT.StdRate instead of the tax column shown on the page.
    ''' </summary>
    Private UseTaxRate As Boolean

    ''' <summary>
    ''' Prepends a select-all cell to the heading row and a checkbox cell to every row whose onclick
    ''' starts with "document", then clears that onclick. Each prepended cell shifts the original
    ''' columns right by one, which is why GetSales reads the link from td[2] and the date from
    ''' td[4].
    ''' </summary>
    Private Sub AddCheckBoxes(Web As DVBrowser)
        Web.document.DeferLayout()
        DirectCast(Web.document.QueryXPath("//tr[@class='pageHeading']"), DVElement).insertAdjacentHTML("afterbegin", String.Format("<td style='text-align:center'>{0}</td>", "<input class=checkbox type=checkbox id=ppv3_selectAll>"))
        For Each Row As DVHTMLElement In Web.document.QueryXPathAll("//tr[starts-with(@onclick,'document')]")
            DirectCast(Row, DVElement).insertAdjacentHTML("afterbegin", String.Format("<td>{0}</td>", "<input class=checkbox type=checkbox name=ppv3_checkbox>"))
            DirectCast(Row, DVElement).setAttribute("onclick", Nothing)
        Next Row
        Web.document.ApplyLayout()
    End Sub

    ''' <summary>
    ''' Finds the &lt;b&gt; element whose text exactly equals Text, goes up to its parent and
    ''' returns the first td after it. For example, "Telephone Number:" returns the text of the cell
    ''' that follows that label. The label sits inside single quotes in the XPath, so it must not
    ''' contain an apostrophe.
    ''' </summary>
    Private Function CellValue(Sender As CollecterCls, Text As String) As String
        Return DirectCast(Sender.document.QueryXPath(String.Format("//b[text()='{0}']/../following::td", Text)), DVElement).innerText()
    End Function

    Public Function CheckCredentials(ByVal Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    End Function

    Public Sub CollectEnd(ByVal Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    ''' <summary>
    ''' If the record's SaleID differs from the page's oID query value, the page is not the expected
    ''' order, so the state is set to LoggedOut and nothing is read.
    ''' </summary>
    Public Sub CollectRecord(ByVal Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error GoTo ErrorHandler
        With Sender.Record
            If .SaleID <> Sender.Url.Query.UrlValue("oID") Then
                Sender.NavState = DVManual.StateEnum.LoggedOut
                Exit Sub
            End If

            ' Each address is set as a whole first; its first address line then becomes the
            ' contact name, which is also used as BuyerID.
            .Delivery.Address = CellValue(Sender, "Delivery Address:")
            .Delivery.Name = .Delivery.AddLines.First()
            .Customer.Address = CellValue(Sender, "Customer:")
            .Customer.Name = .Customer.AddLines.First()
            .Customer.Phone = CellValue(Sender, "Telephone Number:")
            .Customer.Email = CellValue(Sender, "E-Mail Address:")
            .BuyerID = .Customer.Name
            ' Notes come from the fourth cell of the row after the "Date Added" header; the sale
            ' date is the first whitespace-separated token of the following table row.
            .BuyerNotes1 = Sender.document.QueryXPath("//td[text()='Date Added']/../following-sibling::tr/td[4]").textContent()
            .SaleDate = Sender.document.QueryXPath("//td[text()='Date Added']/../../tr[2]/td").textContent().Split().First.ToDate(0, 1, 2)

            With .Invoice
                ' Only rows with an image in the first cell become lines. Their columns are 2
                ' quantity, 3 title, 4 product code, 5 tax rate, 7 cost and 9 total.
                For Each Product As DVHTMLElement In Sender.document.QueryXPathAll("//td[text()='Products']/../../tr[starts-with(@class,'dataTableRow')]")
                    If DirectCast(Product, DVElement).QueryXPath("td[1]/img") IsNot Nothing Then
                        Dim ItemPlace As Integer = .Items.Extend()
                        Dim ProdCode As String
                        With .Items(ItemPlace)
                            .Image = DVImg(DirectCast(Product, DVElement).QueryXPath("td[1]/img")).src
                            .Quantity = DirectCast(Product, DVElement).QueryXPath("td[2]").textContent.ToDec()
                            .Title = DirectCast(Product, DVElement).QueryXPath("td[3]").textContent().Trim
                            If UseTaxRate = True Then
                                .TaxRate = VAT.StdRate
                            Else
                                .TaxRate = DirectCast(Product, DVElement).QueryXPath("td[5]").textContent.ToDec()
                            End If

                            .Cost = DirectCast(Product, DVElement).QueryXPath("td[7]").textContent.ToDec()
                            .Total = DirectCast(Product, DVElement).QueryXPath("td[9]").textContent.ToDec()

                            ProdCode = DirectCast(Product, DVElement).QueryXPath("td[4]").textContent.Trim

                        End With
                        MapItems(.Items(ItemPlace), ENGLISH, ProdCode)
                    End If
                Next Product

                ' "Total:" gives the total and currency. A title starting with "Discount" gives a
                ' negated amount, with its third word as the name, so "Discount Coupon ABC:" gives
                ' "ABC:". Any other row except "Sub-Total:" is carriage, and its method is the
                ' text before "(", so "Flat Rate (Courier):" gives "Flat Rate".
                For Each Total As DVHTMLElement In Sender.document.QueryXPathAll("//td[text()='Sub-Total:']/../../tr")
                    Dim TotalTitle As String = DirectCast(Total, DVElement).QueryXPath("td[1]").textContent()

                    If TotalTitle = "Total:" Then
                        DirectCast(Total, DVElement).QueryXPath("td[2]").textContent.GetTotal(.Total, .Currency)
                    ElseIf TotalTitle.StartsWith("Discount") Then
                        .Discount = -DirectCast(Total, DVElement).QueryXPath("td[2]").textContent.ToCur()
                        .DiscountName = TotalTitle.Split()(2)
                    ElseIf TotalTitle <> "Sub-Total:" Then
                        .Carriage = DirectCast(Total, DVElement).QueryXPath("td[2]").textContent.ToCur()
                        Sender.Record.ShipMethod = TotalTitle.Split("(").First.Trim
                    End If
                Next Total

                .PayType = CellValue(Sender, "Payment Method:")
                ' The invoice-level rate is VAT.StdRate whatever UseTaxRate says; only the line
                ' rates depend on it.
                .TaxRate = VAT.StdRate
            End With
        End With
        Exit Sub
ErrorHandler:
        WriteError()
        Resume Next
    End Sub

    Public Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart
        UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)
        Collect.Type = DVManual.TypeEnum.HTTP
    End Sub

    Public Sub DownloadCustom(ByVal Cust As CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    ''' <summary>
    ''' Requires orders.php in the URL and "firepages.css" as the href of the first link element;
    ''' otherwise it returns False. The ppv3_selectAll check stops the checkbox column from being
    ''' injected again on repeated calls for the same list.
    ''' </summary>
    Public Function GetChannel(ByVal Collect As CollectCls, ByVal Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

        If Web.Url.ToString().Contains("orders.php") Then
            If DirectCast(Web.document.QueryXPath("//link"), DVElement).getAttribute("href") = "firepages.css" Then

                If Web.Url.Query.Contains("action=edit") Then
                    Collect.SaleId = Web.Url.Query.UrlValue("oID")
                Else
                    ' Add checkboxes
                    If Web.document.QueryXPath("//input[@id='ppv3_selectAll']") Is Nothing Then
                        AddCheckBoxes(Web)
                    End If
                End If

                Collect.Channel = ENGLISH
                Return True
            End If
        End If

    End Function

    Public Sub GetLastPage(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetLastPage
        ' There is no further page when no link follows the select in the "pages" form; MoveToNext
        ' clicks that same link.
        Collect.LastPage = Web.document.QueryXPath("//form[@name='pages']/select/following-sibling::a") Is Nothing
    End Sub

    Public Sub GetSales(ByVal Sales As SaleDataCls, ByVal Web As DVBrowser) Implements DVChannel.GetSales
        ' .Element is set to the checkbox before Check is reassigned to the row two parents up,
        ' the <tr> that holds the order link and date.
        For Each Check As DVHTMLElement In Web.document.QueryXPathAll("//input[@name='ppv3_checkbox']")
            Dim ItemPlace As Integer = Sales.Items.Extend()
            With Sales.Items(ItemPlace)
                .Element = Check

                'Find the <tr>...</tr>
                Check = DirectCast(DirectCast(Check, DVElement).parentElement, DVElement).parentElement
                .Record.SaleURL = DVAnchor(DirectCast(Check, DVElement).QueryXPath("td[2]/a")).href.Replace("http:", "https:")
                ' The oID taken from the link is the same value CollectRecord later compares with
                ' the edit page's query.
                .Record.SaleID = .Record.SaleURL.UrlValue("oID")
                .Record.SaleDate = DirectCast(Check, DVElement).QueryXPath("td[4]").textContent.ToDate(0, 1, 2)
            End With
        Next Check
    End Sub

    Public Sub GetSellerID(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller ID is the host name of the current URL, so each Firepages site counts as its
        ' own seller.
        Collect.SellerId = Web.Url.HostName()
    End Sub

    Public Sub MouseButton(ByVal Collect As CollectCls, ByVal Web As DVBrowser, ByVal e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.MoveToNext
        DirectCast(Web.document.QueryXPath("//form[@name='pages']/select/following-sibling::a"), DVElement).click()
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    Public Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip, ByVal Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    Public Sub UpdateEnd(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    ''' <summary>
    ''' Errors are skipped line by line. The checks run in order: a status already at ChangeTo or
    ''' the success message confirms, and the "not updated" message fails. Only when none of them
    ''' match is the form filled and submitted, so if the page shown after a submit is checked
    ''' again, it is judged by its status or message rather than submitted again.
    ''' </summary>
    Public Sub UpdateRecord(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error Resume Next

        Dim Status As DVSelect = DVSelect(Sender.document.QueryXPath("//select[@name='status']"))
        If Status.SelectedItem.text = Sender.Update.ChangeTo Then
            Sender.NavState = DVManual.StateEnum.Confirmed
            Exit Sub
        End If

        If DirectCast(Sender.document.body, DVElement).innerText.Contains("The order was not updated") Then
            Sender.NavState = DVManual.StateEnum.Failed
            Exit Sub
        End If

        If DirectCast(Sender.document.body, DVElement).innerText.Contains("Order has been successfully updated") Then
            Sender.NavState = DVManual.StateEnum.Confirmed
            Exit Sub
        End If

        ' If no option text matches, the selection is left as it is and the form is still
        ' submitted.
        For ItemNo As Integer = 0 To Status.options.Count - 1
            If Status.options.item(ItemNo).text = Sender.Update.ChangeTo Then
                Status.selectedIndex = ItemNo
                Exit For
            End If
        Next ItemNo

        ' The customer notify box follows the Notify setting, while the box for notifying comments
        ' is always ticked.
        DVInput(Sender.document.QueryXPath("//input[@name='notify']")).checked = Notify
        DVInput(Sender.document.QueryXPath("//input[@name='notify_comments']")).checked = True

        With Sender.Update.Carrier
            ' A tracking number is written into the comments only when it compares greater than
            ' "", that is, when it is non-empty; for example, "AB123" gives "Tracking ID: AB123".
            If .TrackNo > "" Then DirectCast(Sender.document.QueryXPath("//textarea[@name='comments']"), DVElement).textContent = $"Tracking ID: {.TrackNo}"
        End With
        DVForm(Sender.document.QueryXPath("//form[@name='status']")).submit()

    End Sub

    Public Sub UpdateStart(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' Despatch.ChangeTo defaults to "Despatched" and is the status text UpdateRecord looks for
        ' among the select's options.
        Notify = Ini(ENUPDATE, "NotifyCustomer", True)
        Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Despatched")
        Despatch.Type = DVManual.TypeEnum.HTTP
    End Sub

    Public Sub CollectNavigate(ByVal Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Public Sub UpdateNavigate(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

End Class
