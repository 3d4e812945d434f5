' Drives a Bluepark order manager by reading and clicking its web pages, with no API. GetChannel
' recognises the order list and single-order pages. GetSales, GetLastPage and MoveToNext walk the
' list through its Forward control. CollectRecord reads one order page into the record, using
' ColumnValue for labelled fields and two address helpers. UpdateRecord is called again after each
' page load and acts as a small state machine: first it sets the status and saves, then it checks
' the reloaded page. SendEmail, set in UpdateStart, is the only state kept between calls.
Imports DOMView2

Friend Class Bluepark : Implements DVChannel

    Private Const ENGLISH As String = "Bluepark English"
    Private Const ENCOLLECT As String = "Bluepark English Collect"
    Private Const ENUPDATE As String = "Bluepark English Update"

    Private SendEmail As Boolean

    ' #################################################################################################################################################
    ' # GENERAL

    ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ' #################################################################################################################################################
    ' # UTILITY

    Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    End Function

    ' #################################################################################################################################################
    ' # COLLECTION

    Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error GoTo DoneError
        With Sender.Record
            ' A page whose order number differs from the expected sale id is treated as a
            ' logged-out session, and the record is left untouched.
            If .SaleID <> ColumnValue(Sender.document, "Order Number") Then
                Sender.NavState = DVManual.StateEnum.LoggedOut
                Exit Sub
            End If
            ' CUSTOMER / DELIVERY
            .Delivery.Address = DelAddress(Sender)
            ' The name is taken from the first address line, and the same holds for the customer.
            .Delivery.Name = .Delivery.AddLines(0)
            .Customer.Address = CusAddress(Sender)
            .Customer.Name = .Customer.AddLines(0)
            .Customer.Email = Sender.document.QueryXPath("//a[@title='Send email']").textContent
            ' The phone number is the text node after the bold Telephone label, inside the same
            ' parent.
            .Customer.Phone = Sender.document.QueryXPath("//b[text()='Telephone:']/..").lastChild.nodeValue
            .BuyerID = .Delivery.Name
            .BuyerNotes1 = Sender.document.QueryXPath("//table[@id='comments']//td[2]").innerText
            .SaleDate = ColumnValue(Sender.document, "Order Date").ToDate(0, 1, 2)
            ' Keeps the text before " (", so "Standard (2-3 days)" becomes "Standard".
            .ShipMethod = ColumnValue(Sender.document, "Shipping Method").SplitStr(" (", -1, CompareMethod.Binary)(0)
            MoveEbayShipCode(Sender.Record)
            ' Cost, total and image cells are found relative to the cell count of the first header
            ' bar. With 6 header cells, cost is td[5], total td[6] and the image link td[7], one
            ' past the header width.
            Dim numCols As Integer = Sender.document.QueryXPathAll("//tr[@class='bar'][1]/td").Count
            With .Invoice
                Dim I As Integer = 0
                For Each Ele As DVHTMLElement In Sender.document.QueryXPathAll("//tr[@class='switch']")
                    ' Rows with a span in their first cell are products. Any other "switch" row
                    ' carries a gift message for the item most recently added through I.
                    If Ele.QueryXPath("td[1]/span") IsNot Nothing Then
                        I = .Items.Extend(1)
                        With .Items(I)
                            ' SKU and title can be plain text or inside a link. For a link, only
                            ' its first text node is taken as the title, so the nested variation
                            ' span is left out.
                            If Ele.QueryXPath("td[2]/a") Is Nothing Then
                                .SKU = Ele.QueryXPath("td[2]").textContent
                            Else
                                .SKU = Ele.QueryXPath("td[2]/a").textContent
                            End If
                            If Ele.QueryXPath("td[3]/a") Is Nothing Then
                                .Title = Ele.QueryXPath("td[3]").textContent
                            Else
                                .Title = Ele.QueryXPath("td[3]/a").firstChild.nodeValue
                            End If
                            .Variation = Ele.QueryXPath("td[3]//span").textContent
                            .Quantity = Ele.QueryXPath("td[4]").textContent.ToDec(3)
                            .Cost = Ele.QueryXPath($"td[{numCols - 1}]").textContent.ToCur
                            .Total = Ele.QueryXPath($"td[{numCols}]").textContent.ToCur
                            .Image = DVAnchor(Ele.QueryXPath($"td[{numCols + 1}]/a")).href
                            .TaxRate = VAT.StdRate
                        End With
                    Else
                        .Items(I).GiftMessage = Ele.QueryXPath("descendant::td[5]").textContent
                    End If
                Next
                ' The invoice and every item get the standard rate. No per-line rate is read from
                ' the page.
                .TaxRate = VAT.StdRate
                .PayType = ColumnValue(Sender.document, "Payment Method")
                .Carriage = ColumnValue(Sender.document, "Shipping Charge")
                ColumnValue(Sender.document, "Total").GetTotal(.Total, .Currency)
            End With
        End With
        Exit Sub
DoneError:
        WriteError("")
        Resume Next
    End Sub

    Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
    End Sub

    ''' <summary>
    ''' Finds the bold "Name:" label, moves to its parent and returns the text of the first td after
    ''' it.
    ''' </summary>
    Private Function ColumnValue(Document As DVDocument, Name As String) As String
        Return Document.QueryXPath($"//b[text()='{Name}:']/../following::td").innerText
    End Function

    ''' <summary>
    ''' Falls back to the plain "Address:" label when the page has no separate billing block. Each
    ''' Substring skips the label plus two more characters: 8+2 for "Address:" and 16+2 for "Billing
    ''' Address:".
    ''' </summary>
    Private Function CusAddress(Sender As CollecterCls) As String
        If Sender.document.QueryXPath("//b[text()='Billing Address:']/..") Is Nothing Then
            Return Sender.document.QueryXPath("//b[text()='Address:']/..").innerText.Substring(10)
        Else
            Return Sender.document.QueryXPath("//b[text()='Billing Address:']/..").innerText.Substring(18)
        End If
    End Function

    ''' <summary>
    ''' Follows the same fallback for shipping. "Shipping Address:" is 17 characters, plus 2 gives
    ''' 19.
    ''' </summary>
    Private Function DelAddress(Sender As CollecterCls) As String
        If Sender.document.QueryXPath("//b[text()='Shipping Address:']/..") Is Nothing Then
            Return Sender.document.QueryXPath("//b[text()='Address:']/..").innerText.Substring(10)
        Else
            Return Sender.document.QueryXPath("//b[text()='Shipping Address:']/..").innerText.Substring(19)
        End If
    End Function

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' The Order Manager counts as the list page only when the "object" table that GetSales
        ' reads is present. The Order Processor is a single order whose id is the "object" query
        ' value.
        If Web.DocumentTitle = "Bluepark - Order Manager" AndAlso Web.document.getElementById("object") IsNot Nothing Then
            Collect.Channel = ENGLISH
            GetChannel = True
        ElseIf Web.DocumentTitle = "Bluepark - Order Processor" Then
            Collect.Channel = ENGLISH
            Collect.SaleId = UrlValue(Web.Url.Query, "object")
            GetChannel = True
        End If
    End Function

    Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' Splits the text before Forward on whitespace and treats equal third and fifth words as
        ' the last page. For text like "1 - 50 of 50", both are "50".
        Dim PageInfo As String() = Web.document.QueryXPath("//span[@title='Forward']").previousSibling.nodeValue.Trim.Split()
        Collect.LastPage = PageInfo(2) = PageInfo(4)
    End Sub

    Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        Dim I As Integer
        ' Adds an offset of 2 to the Submitted header index to address the date td in each row.
        Dim DateCol As Integer = DOMViewMod.ColIndex(DVTable(Web.document.QueryXPath("//table[@id='object']")), "Submitted") + 2
        For Each Ele As DVHTMLElement In Web.document.QueryXPathAll("//input[@onclick='processSelected()']")
            I = Sales.Items.Extend(1)
            With Sales.Items(I)
                Dim E As DVElement = Ele
                .Element = Ele
                ' The checkbox's grandparent is its table row.
                E = E.parentElement.parentElement
                .Record.SaleID = E.QueryXPath("td[2]//a").innerText
                .Record.SaleURL = DVAnchor(E.QueryXPath("td[2]//a")).href
                .Record.SaleDate = E.QueryXPath($"td[{DateCol}]").textContent.ToDate("en-GB")
            End With
        Next 'Ele
    End Sub

    Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The host name serves as the seller id.
        Collect.SellerId = Web.Url.ToString().HostName
    End Sub
    Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.QueryXPath("//span[@title='Forward']").click()
    End Sub

    Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    ' #################################################################################################################################################
    ' # UPDATE

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord

        ' Any failing step, such as a missing control, is skipped silently. The state set so far
        ' decides the next call.
        On Error Resume Next
        Dim Cntrl As DVSelect = Globals.DVSelect(Sender.document.QueryXPath("//select[@id='status']"))
        ' A reloaded page showing Completed is confirmed. A page that is still not Completed after
        ' a save, so the state is Loaded, fails. Otherwise the form is filled and saved.
        If Cntrl.SelectedItem.text = "Completed" Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        ElseIf Sender.NavState = DVManual.StateEnum.Loaded Then
            Sender.NavState = DVManual.StateEnum.Failed
        Else
            SelectByText(Cntrl, "Completed")
            ' The tracking field is filled only when TrackNo is set, and it takes TrackId.
            If Sender.Update.Carrier.TrackNo > "" Then _
                    DVInput(Sender.document.QueryXPath("//input[@name='tracking']")).value = Sender.Update.Carrier.TrackId
            DVInput(Sender.document.QueryXPath("//input[@name='send_email']")).checked = SendEmail
            Sender.document.QueryXPath("//input[@title='Save changes']").click()
            ' Marks that a save was submitted, so the next call checks the result instead of
            ' saving again.
            Sender.NavState = DVManual.StateEnum.Loaded
        End If
        Cntrl = Nothing
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' The default is True. The value is copied into the send_email checkbox on each save.
        SendEmail = Ini(ENUPDATE, "SendEmail", True)
    End Sub

End Class
