' Adds Fruugo as a sales channel: it recognises the retailer pages in a browser, adds selection
' checkboxes to order lists, and turns each row into a sale record. For each record it downloads
' the order XML from the order API with a Basic auth header built from stored credentials, then
' fills delivery, invoice lines and totals, and can confirm pending orders. Despatch posts the
' order reference and an optional tracking code to the ship endpoint. CollectStart and UpdateStart
' must run first, because they load User and Pass through CheckCredentials, and CollectStart sets
' the Confirm flag that CollectRecord reads.
Imports System.Xml
Imports GarteFen.Extensions
Imports DOMView2

Friend Class Fruugo : Implements DVChannel

    ' Fruugo information
    Private Const ENGLISH = "Fruugo English"
    Private Const ENCOLLECT = "Fruugo English Collect"

    Private Const CheckStyle =
        "<style>input.checkbox{appearance:checkbox}input.checkbox:checked:before{display:none}</style>"

    ' Local declarations
    Private User As String = ""
    ''' <summary>
    ''' User and Pass start empty and are only filled by CheckCredentials; BasicAuth reads them each
    ''' time, so a header built before a credentials check carries an empty pair.
    ''' </summary>
    Private Pass As String = ""

    ''' <summary>
    ''' Set by CollectStart from the ini setting, which defaults to True; CollectRecord confirms
    ''' only PENDING orders, and only while this is set.
    ''' </summary>
    Private Confirm As Boolean

    ''' <summary>
    ''' Skips pages that already have the select-all box, so repeated GetChannel calls never add a
    ''' second column, and skips tables with one body row or fewer. The inserted cell becomes td[1]
    ''' of each row, so the original first column moves to td[2], which is the numbering GetSales
    ''' uses.
    ''' </summary>
    Private Sub AddCheckboxes(Web As DOMView)
        If Web.document.querySelector("input#ppv3_selectAll") Is Nothing Then
            If Web.document.querySelectorAll("tbody>tr").length > 1 Then
                Web.document.DeferLayout()
                Dim p = Web.document.querySelector("thead>tr")
                p.insertAdjacentHTML("afterBegin",
                                     String.Format("<th>{0}</th>", "<input class=checkbox type=checkbox id=ppv3_selectAll>"))
                For Each o In Web.document.querySelectorAll("tbody>tr")
                    o.insertAdjacentHTML("afterBegin",
                                         String.Format("<td>{0}</td>",
                                                       "<input class=checkbox type=checkbox name=ppv3_checkbox>"))
                Next
                Web.document.ApplyLayout()
            End If
        End If

    End Sub

    ' Name for display in the form
    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

#Region "Credentials"
    ''' <summary>
    ''' Built fresh on each read, so it always reflects the current User and Pass.
    ''' </summary>
    Private ReadOnly Property APIHeaders As String()
        Get
            Return New String() {String.Format("Authorization:Basic {0}", BasicAuth)}
        End Get
    End Property

    ''' <summary>
    ''' With User "a" and Pass "b", the encoded text is "a:b".
    ''' </summary>
    Private ReadOnly Property BasicAuth As String
        Get
            Return ToBase64UTF(String.Format("{0}:{1}", User, Pass))
        End Get
    End Property

    ''' <summary>
    ''' Loads the username and the stored password from the given ini section, then asks for an
    ''' order download. Success is judged by the response text containing "orders merchantId", not
    ''' by a status code. Check is passed on to ShowCheckCredentials with the result.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Using Http As New HTTPReqCls
            User = Ini.Str(Section, "Username", "")
            Pass = Ini.Enc(Section, "Password", "")
            Dim Response As String

            ' From and to are both the current time, so the window is empty and the call only
            ' tests access.
            Response =
                Request(String.Format("download?from={0}&to={1}", Now.ToISO8601(False), Now.ToISO8601(False)))

            ' Check that we're connected
            CheckCredentials =
                Response.Contains("orders merchantId")

            ShowCheckCredentials("Fruugo", CheckCredentials, Check)
        End Using

    End Function

    ''' <summary>
    ''' An empty section name means no stored credentials for this seller, so a message is shown and
    ''' False returned; otherwise the check runs with Check set to True.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section = Credentials.SectionName("FruugoAPI", SellerId)
        If Section > "" Then
            Return CheckCredentials(Section, True)
        Else
            ShowNoCredentials(SellerId)
            Return False
        End If
    End Function
#End Region

#Region "Collect"
    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failing step be skipped and the next line run. A missing XML
    ''' element therefore leaves that field unset instead of stopping collection, and the record can
    ''' end up only partly filled.
    ''' </summary>
    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error Resume Next
        With Sender.Record
            ' Set sale date if not set
            If .SaleDate.ToFileTime = 0 Then
                ' A zero file time is taken to mean the date is unset; it is read from the "Order
                ' placed" heading on the active browser page.
                .SaleDate = BrowseTab.ActiveBrowser.document.QueryXPath(
                    "//h3[text()='Order placed']/../p/span").textContent.ToDate("en-GB")
            End If

            ' Get the xml download of the most recent orders
            Dim Xml As String =
                Sender.GetData(String.Format("https://www.fruugo.com/orders/download?from={0}",
                                             .SaleDate.ToUniversalTime.ToISO8601(False)))

            ' Check if we got the data
            If Xml.Contains("merchantId") Then
                ' Only responses containing merchantId are parsed; any other reply leaves the
                ' record unchanged apart from the sale date.
                Dim Doc As New XmlDocument
                Doc.LoadXml(Xml)

                ' The download starts at this record's sale date, so the order whose ID matches
                ' this record's sale ID is read. Without a sale ID the first order is read.
                Dim Order As XmlNode = Doc.DocumentElement.FirstChild
                If .SaleID > "" Then
                    Order = Nothing
                    For Each Node As XmlNode In Doc.DocumentElement.ChildNodes
                        ' Each element is checked against Nothing before its InnerText is read, so
                        ' orders lacking either ID are passed over rather than raising errors.
                        If (Node.Item("o:customerOrderId") IsNot Nothing AndAlso
                            Node.Item("o:customerOrderId").InnerText = .SaleID) OrElse
                           (Node.Item("o:orderId") IsNot Nothing AndAlso
                            Node.Item("o:orderId").InnerText = .SaleID) Then
                            Order = Node
                            Exit For
                        End If
                    Next
                    ' With no match the record keeps only its list-page values.
                    If Order Is Nothing Then Exit Sub
                End If
                .Delivery = GetDelivery(Order.Item("o:shippingAddress"))
                .BuyerID = .Delivery.Name
                ' SaleID is overwritten with customerOrderId and SaleRef with orderId. A record
                ' matched on orderId therefore ends with the customer ID in SaleID. SaleRef is
                ' what ConfirmOrder and UpdateRecord post.
                .SaleID = Order.Item("o:customerOrderId").InnerText
                .SaleRef = Order.Item("o:orderId").InnerText
                .SaleDate = Order.Item("o:orderDate").InnerText.ToDate("en-GB")
                .ShipMethod = Order.Item("o:shippingMethod").InnerText

                With .Invoice
                    ' Sort out line items
                    For Each Child As XmlNode In Order.Item("o:orderLines").ChildNodes
                        Dim Index = .Items.Extend(1)
                        With .Items(Index)
                            .Title = Child.Item("o:skuName").InnerText
                            .Quantity = Child.Item("o:totalNumberOfItems").InnerText
                            .Cost = Child.Item("o:itemPriceInclVat").InnerText.ToCur
                            .TaxRate = Child.Item("o:vatPercentage").InnerText.ToDec(3)
                            .Total = Child.Item("o:totalPriceInclVat").InnerText.ToCur
                            .Image = GetImage(Sender,
                                              .Title,
                                              Child.Item("o:fruugoProductId").InnerText,
                                              Child.Item("o:fruugoSkuId").InnerText)
                        End With

                        MapItems(.Items(Index),
                                 ENGLISH,
                                 Child.Item("o:skuId").InnerText,
                                 Child.Item("o:productId").InnerText,
                                 "")

                        ' Currency is set once per line, so the last line's code wins. Total is
                        ' not reset first: lines of 10.00 and 5.50 add 15.50 to whatever Total
                        ' already held.
                        .Currency = Child.Item("o:currencyCode").InnerText

                        ' Total up the invoice amounts
                        .Total += Child.Item("o:totalPriceInclVat").InnerText.ToCur
                    Next

                    ' Carriage is kept separately and is not added to Total.
                    .Carriage = Order.Item("o:shippingCostInclVAT").InnerText.ToCur
                    .IOSSNumber = Order.Item("o:fruugoTaxID").InnerText

                    ' Runs after the lines, carriage and IOSS number are in place on the invoice.
                    GetIOSSValue(Sender.Record)
                End With

                ' Confirm this order
                If Confirm AndAlso Order.Item("o:orderStatus").InnerText = "PENDING" Then ConfirmOrder(Sender)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Confirm is only read once the credentials pass. On success the Basic auth header is handed
    ''' to the collection and the API type is set; otherwise the collection is marked Abort.
    ''' </summary>
    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        ' Check we have credentials
        If CheckCredentials(Collect.SellerId) Then
            Confirm = Ini(ENCOLLECT, "ConfirmOrder", True)

            Collect.Headers = APIHeaders
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub


    ''' <summary>
    ''' The order's SaleRef is posted as orderId, and the response is not checked.
    ''' </summary>
    Private Sub ConfirmOrder(Sender As CollecterCls)
        Dim Post = String.Format("orderId={0}",
                                 Sender.Record.SaleRef)
        Sender.PostData("https://www.fruugo.com/orders/confirm",
                        Post)
    End Sub

    Public Sub DownloadCustom(Cust As CustomStruct) Implements DVChannel.DownloadCustom

    End Sub

    ''' <summary>
    ''' Only URLs containing retailer.fruugo.com/secure are claimed; for any other URL the result
    ''' stays False. On an order detail page the sale ID is taken with Mid between "order/" and "?";
    ''' any other secure page is treated as a list and gets checkboxes.
    ''' </summary>
    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Check which page we should be collecting from
        If Web.Url.ToString.Contains("retailer.fruugo.com/secure") Then
            If Web.Url.ToString.Contains("/order/") Then
                Collect.SaleId = Mid(Web.Url.ToString, "order/", "?")
            Else
                AddCheckboxes(Web)
            End If
            Collect.Channel = ENGLISH

            GetChannel = True
        End If
    End Function

    ''' <summary>
    ''' Address lines are added in this order: name, street, city, optional province, postal code,
    ''' then the English country name for the code. Phone and email are set only when present. A
    ''' missing required element throws here, which in CollectRecord skips the whole Delivery
    ''' assignment.
    ''' </summary>
    Public Function GetDelivery(Node As XmlNode) As ContactStruct
        With Node
            GetDelivery.Name = String.Format("{0} {1}", .Item("o:firstName").InnerText, .Item("o:lastName").InnerText)
            GetDelivery.AddLine(GetDelivery.Name, -1)
            GetDelivery.AddLine(.Item("o:streetAddress").InnerText, -1)
            GetDelivery.AddLine(.Item("o:city").InnerText, -1)

            If .Item("o:province") IsNot Nothing Then GetDelivery.AddLine(.Item("o:province").InnerText, -1)

            GetDelivery.AddLine(.Item("o:postalCode").InnerText, -1)
            GetDelivery.AddLine(Fmt.CountryName(.Item("o:countryCode").InnerText, Extensions.FormatAdd.CountryEnum.EN), -1)

            If .Item("o:phoneNumber") IsNot Nothing Then GetDelivery.Phone = .Item("o:phoneNumber").InnerText
            If .Item("o:emailAddress") IsNot Nothing Then GetDelivery.Email = .Item("o:emailAddress").InnerText
        End With
    End Function

    ''' <summary>
    ''' Images are cached by title, and a cache hit returns the first stored value. The slug drops
    ''' "&amp;", "-" and "/", turns spaces into hyphens, lowercases, then does one pass of "--" to
    ''' "-". For example, "Red &amp; Blue Mug" becomes "red--blue-mug" and then "red-blue-mug".
    ''' Failures return an empty string without caching, so the lookup is retried next time.
    ''' </summary>
    Private Function GetImage(Sender As CollecterCls, Title As String, Product As String, Sku As String) As String
        Dim Parts As String() = {}

        If Sender.Cache.GetData(Title, Parts) Then
            Return Parts.First
        Else
            Using Http As New HTTPReqCls
                Try
                    Dim Url As String = String.Format("https://www.fruugo.co.uk/{0}/p-{1}-{2}",
                                                      Title.
                                                        Replace("&", "").
                                                        Replace("-", "").
                                                        Replace("/", "").
                                                        Replace(" ", "-").
                                                      ToLower.
                                                        Replace("--", "-"),
                                                    Product,
                                                    Sku)
                    Dim Html As String = Http.GetData(Url)

                    ' GetData reports failure by returning text that starts with "Error:".
                    If Not Html.StartsWith("Error:") Then
                        Dim Image = MSHTMLMod.Query(ParseHTML(Html), "main>div>div>img").src.ToString

                        Sender.Cache.SetData(Title,
                             {Image})

                        Return Image
                    End If
                    Return ""
                Catch ex As Exception
                    Return ""
                End Try
            End Using
        End If

    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage

    End Sub

    ''' <summary>
    ''' Every checkbox in the table is added, ticked or not, and Element keeps the checkbox. Cells
    ''' are counted with the inserted checkbox as td[1]: td[2] holds the sale ID, td[3] the date and
    ''' td[8] the order link.
    ''' </summary>
    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each Check In Web.document.QueryXPathAll("//input[@name='ppv3_checkbox']")
            With Sales.Items(Sales.Items.Extend(1))
                .Element = Check
                .Record.SaleID = Check.QueryXPath("ancestor::tr/td[2]").textContent
                ' The page gives the date in day-first form, hence the en-GB parse.
                .Record.SaleDate = Check.QueryXPath("ancestor::tr/td[3]").textContent.ToDate("en-GB")
                .Record.SaleURL = Globals.DVAnchor(Check.QueryXPath("ancestor::tr/td[8]/a")).href
            End With
        Next
    End Sub

    ''' <summary>
    ''' Any script error leaves the seller ID empty, which makes the later credentials lookup show
    ''' the no-credentials message.
    ''' </summary>
    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        Try
            Collect.SellerId = Web.Execute("Fruugo.NavigationProps.companyName")
        Catch
            Collect.SellerId = ""
        End Try
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext

    End Sub

    ''' <summary>
    ''' Each call opens its own request with the auth headers for the current User and Pass and
    ''' returns the response text.
    ''' </summary>
    Private Function Request(EndPoint As String) As String
        Using Http As New HTTPReqCls
            Http.Headers = APIHeaders

            Return Http.GetData(String.Format("https://www.fruugo.com/orders/{0}",
                                              EndPoint))
        End Using
    End Function

#End Region

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

#Region "Update"
    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

    End Sub

    ''' <summary>
    ''' The post is orderId alone, or, for example, "orderId=R1&amp;trackingCode=T9" when a tracking
    ''' number exists. A reply containing SHIPPED or PROCESSED marks the update Confirmed; any other
    ''' reply marks it Failed.
    ''' </summary>
    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        With Sender.Update
            Dim Post As String = String.Format("orderId={0}",
                                               .SaleRef)

            If .Carrier.TrackNo > "" Then
                Post += String.Format("&trackingCode={0}",
                                      .Carrier.TrackNo)
            End If

            Dim Rtn = Sender.PostData("https://www.fruugo.com/orders/ship",
                                      Post)

            If Rtn.Contains("SHIPPED") Or Rtn.Contains("PROCESSED") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Sender.NavState = DVManual.StateEnum.Failed
            End If
        End With
    End Sub

    ''' <summary>
    ''' Follows the same credentials check as CollectStart, but without reading the Confirm setting.
    ''' </summary>
    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' Check we have credentials
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Headers = APIHeaders
            Despatch.Type = DVManual.TypeEnum.API
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub
#End Region

End Class
