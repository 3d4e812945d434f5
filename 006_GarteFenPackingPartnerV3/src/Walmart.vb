' Connects the browser-based collect and despatch flow to the Walmart marketplace. It recognises
' order-management pages and scrapes the order list and seller ID from the page. It then uses the
' REST API to fill each sale record and to post shipment confirmations. The credential check
' fetches an access token and leaves the request headers in the Headers field, which CollectStart
' and UpdateStart pass on, so it must succeed before any API call. CollectRecord stores each order
' line as "lineNumber=quantity" in APIData, and UpdateRecord reads those pairs back to build the
' shipping request.
Imports DOMView2

Public Class Walmart
    Implements DVChannel

    Private Const ENGLISH As String = "Walmart English"
    Private Const ENCOLLECT As String = ENGLISH & " Collect"
    Private Const ENUPDATE As String = ENGLISH & " Update"

    Private Const EndPoint As String = "https://marketplace.walmartapis.com"

    ''' <summary>
    ''' Headers from the last successful token call, shared with every API request made through the
    ''' collector and despatcher.
    ''' </summary>
    Private Headers() As String

    Public Sub New()
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' For example, "3=2" gives {"3","2"}, and a bare "3" gives {"3","1"}, so a missing quantity
    ''' counts as one.
    ''' </summary>
    Private Function APIPair(Item As String) As String()
        Return If(Item.Contains("="), Item.Split("="c), {Item, "1"})
    End Function

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Dim ClientID As String = Ini.Str(Section, "ClientID", "")
        Dim Secret As String = Ini.Enc(Section, "Secret", "")
        Using Request As New HTTPReqCls
            ' Basic authorization built from ClientID:Secret in Base64.
            Request.Header = $"Authorization: Basic {ToBase64UTF($"{ClientID}:{Secret}")}"
            Request.Header = "Accept: application/json"
            Request.Header = "Content-Type: application/x-www-form-urlencoded"
            Request.Header = $"WM_QOS.CORRELATION_ID: {MD5UTF(Now.ToString)}"
            Request.Header = "WM_SVC.NAME: Walmart Service Name"
            Dim Response As String = Request.PostData($"{EndPoint}/v3/token", "grant_type=client_credentials")
            If Response.Contains("access_token") Then
                Headers = Request.Headers
                ' Reuses the token request's headers, but puts the access-token header in the
                ' first slot.
                Headers(0) = $"WM_SEC.ACCESS_TOKEN:{JSONMod.JsonValue(Response, "access_token")}"
            Else
                Headers.Clear
            End If
            ' True when any headers remain, that is, when a token was found.
            CheckCredentials = Headers.Length
            ChannelMod.ShowCheckCredentials("Walmart", CheckCredentials, Check)
        End Using
    End Function

    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section As String = Credentials.SectionName("WalmartAPI", SellerId)
        ' Without a matching credential section the user is told, and the start methods abort.
        If Section > "" Then Return CheckCredentials(Section, True)
        ChannelMod.ShowNoCredentials(SellerId)
        Return False
    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' Any failing step is logged and execution resumes at the next statement. A missing JSON
        ' field therefore leaves that part of the record unset instead of dropping the whole
        ' order.
        On Error GoTo Warn
        Dim Content As String = Sender.GetData($"{EndPoint}/v3/orders/{Sender.Record.SaleID}")
        If Content > "" Then
            Dim Json = FromJson(Content)("order")
            With Sender.Record
                .Customer = GetAddress(Json("shippingInfo")("postalAddress"))
                .Customer.Email = Json("customerEmailId")
                .Customer.Phone = Json("shippingInfo")("phone")
                .BuyerID = .Customer.Name
                .SaleID = Json("purchaseOrderId")
                .SaleDate = FromJavaTime(Json("orderDate")).AddHours(-7)
                .ShipMethod = JsonValue(Content, "shipMethod")
                With .Invoice
                    Dim SKU As String = ""
                    Dim Item As Integer = 0
                    Dim Quantity As Integer = 0
                    .Items.Clear
                    ' Order lines are merged by product name: lines with the same name add their
                    ' quantities to one invoice item.
                    For Each OrderLine In Json("orderLines")("orderLine")
                        SKU = OrderLine("item")("productName")
                        Quantity = OrderLine("orderLineQuantity")("amount")
                        For Item = 0 To .Items.UBound
                            If .Items(Item).Title = SKU Then
                                .Items(Item).Quantity += Quantity
                                Exit For
                            End If
                        Next
                        ' When no title matched, the For loop ends with Item one past UBound,
                        ' which equals Count. With an empty list the loop never runs and Item
                        ' stays 0, which also equals Count.
                        If Item = .Items.Count Then
                            Item = .Items.Extend(1)
                            .Items(Item).Title = SKU
                            .Items(Item).Quantity = Quantity
                            Dim ProdID As Object = OrderLine("item")("sku")
                            .Items(Item).Image = GetImage(Sender, ProdID)
                            ' Only the first charge of a line is used, and its unit cost includes
                            ' that charge's tax. A merged item therefore keeps the cost of its
                            ' first line.
                            Dim Charge = OrderLine("charges")("charge")(0)
                            .Items(Item).Cost = Charge("chargeAmount")("amount")
                            .Items(Item).Cost += Charge("tax")("taxAmount")("amount")
                            .Items(Item).TaxRate = VAT.StdRate
                            Sender.Record.Invoice.Currency = Charge("chargeAmount")("currency")
                            CollectMod.MapItems(.Items(Item), ENGLISH, ProdID, "", "")
                        End If
                        ' Recomputed after every line, so two lines of 1 and 2 at a cost of 10 end
                        ' with quantity 3 and total 30.
                        .Items(Item).Total = .Items(Item).Quantity * .Items(Item).Cost
                        ' Every line is recorded, merged or not, for example "1=1 2=2", so the
                        ' shipment update can confirm each line number on its own.
                        Sender.Record.APIData &= $"{OrderLine("lineNumber")}={Quantity} "
                    Next OrderLine
                    Sender.Record.APIData = Sender.Record.APIData.TrimEnd
                    For Each ItemLine As ItemStruct In .Items
                        ' Adds each item total into the invoice total.
                        Sender.Record.Invoice.Total += ItemLine.Total
                    Next ItemLine
                    .TaxRate = VAT.StdRate
                End With
            End With
        End If
        Exit Sub
Warn:       WriteError("")
        Resume Next
    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        ' Credentials must pass before the collector gets the token headers; otherwise the run is
        ' aborted.
        If CheckCredentials(Collect.SellerId) Then
            Collect.Headers = Headers
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Private Function GetAddress(Data As Dictionary(Of String, Object)) As ContactStruct
        GetAddress = New ContactStruct
        With GetAddress
            .Name = Data("name")
            .AddLine(Data("name"), -1)
            .AddLine(Data("address1"), -1)
            .AddLine(Data("address2"), -1)
            .AddLine(Data("city"), -1)
            .AddLine(Data("state"), -1)
            .AddLine(Data("postalCode"), -1)
            .AddLine(Data("country"), -1)
        End With
    End Function

    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Matches any address containing walmart.com, order and manage in that order. Other pages
        ' fall through and return False.
        If CompareMod.Like(Web.Address, "*walmart.com*order*manage*") Then
            Collect.Channel = ENGLISH
            If Web.Address.Contains("&poNumber") Then
                ' The poNumber query value on an order page becomes the sale to collect.
                Collect.SaleId = Web.Address.UrlValue("poNumber")
            End If
            Return True
        End If
    End Function

    Private Function GetImage(Sender As CollecterCls, SKU As String) As String
        Dim Images() As String = {}
        ' Image URLs are cached per SKU, and a cache hit returns its first entry without an API
        ' call.
        If Sender.Cache.GetData(SKU, Images) Then Return Images(0)
        Dim Item As String = Sender.GetData($"{EndPoint}/v3/items/{SKU}?productIdType=SKU")
        ' The item is looked up by SKU, and a catalogue search by its GTIN then supplies the image
        ' URL. If either step yields nothing, an empty string is returned and nothing is cached,
        ' so the lookup is repeated next time.
        If Item.Contains("gtin") Then
            Item = Sender.GetData($"{EndPoint}/v3/items/walmart/search?gtin={JsonValue(Item, "gtin")}")
            Dim ImageURL As String = JsonValue(Item, "url")
            If ImageURL > "" Then
                Sender.Cache.SetData(SKU, {ImageURL})
                Return ImageURL
            End If
        End If
        Return ""
    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        Dim Button As DVHTMLElement = Web.document.QueryXPath("//button[@data-automation-id='pagination-next']")
        ' It is the last page when the next button has a disabled attribute. If the button is
        ' missing, the null-conditional yields Nothing and LastPage is False.
        Collect.LastPage = Button?.getAttribute("disabled") IsNot Nothing
    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each Row As DVHTMLElement In Web.document.QueryXPathAll("//div[@data-automation-id='order-table']/table/tbody/tr")
            ' Each order-table row adds one sale: its checkbox input, the order number and link
            ' from the second cell, and the date from the fourth cell, parsed in US format.
            With Sales.Items(Sales.Items.Extend(1))
                .Element = Row.QueryXPath("td[1]/span/div/label/input")
                Dim Anchor As DVAnchor = DirectCast(Row.QueryXPath("td[2]/descendant::a"), DVAnchor)
                .Record.SaleID = Anchor.innerText
                .Record.SaleURL = Anchor.href
                .Record.SaleDate = Row.QueryXPath("td[4]").innerText.ToDate("en-US")
            End With
        Next Row
    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        Dim Elem As DVHTMLElement = Web.document.getElementById("app-context-info")
        If Elem IsNot Nothing Then
            ' The seller ID is the orgName value in the JSON text of the app-context element.
            Collect.SellerId = JsonValue(Elem.textContent, "orgName")
        End If
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Dim Button As DVHTMLElement = Web.document.QueryXPath("//button[@data-automation-id='pagination-next']")
        ' Does nothing when the page has no next button.
        Button?.click()
    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        ' Errors skip the failing statement, so a bad line or field is left out of the JSON
        ' instead of stopping the update.
        On Error Resume Next
        Dim Data As New JSONBuilder
        With Sender.Update
            Data.OpenBrace("orderShipment")
            Data.OpenBrace("orderLines")
            Data.OpenArray("orderLine")
            ' Split with no argument breaks APIData on spaces, giving one orderLine entry per
            ' stored pair, each marked Shipped for its quantity.
            For Each Item As String In Sender.Update.APIData.Split
                Dim Pair As String() = APIPair(Item)
                Data.OpenBrace(Nothing)
                Data.AddPair("lineNumber", Pair.First)
                Data.OpenBrace("orderLineStatuses")
                Data.OpenArray("orderLineStatus")
                Data.OpenBrace(Nothing)
                Data.AddPair("status", "Shipped")
                Data.OpenBrace("statusQuantity")
                Data.AddPair("amount", CDec(Pair.Last))
                Data.AddPair("unitOfMeasurement", "EACH")
                Data.CloseBrace
                Data.OpenBrace("trackingInfo")
                Data.OpenBrace("carrierName")
                Data.AddPair("otherCarrier", .Carrier.Name)
                Data.CloseBrace
                ' The shipping method is sent in proper case, for example "standard" becomes
                ' "Standard".
                Data.AddPair("methodCode", .ShipMethod.ToCase(VbStrConv.ProperCase))
                Data.AddPair("shipDateTime", ToJavaTime(.Status.ShipDate))
                ' Tracking fields are added only when the carrier has a tracking number.
                If .Carrier.TrackNo > "" Then
                    Data.AddPair("trackingNumber", .Carrier.TrackId)
                    Data.AddPair("trackingURL", .Carrier.TrackUrl)
                End If
                Data.CloseBrace
                Data.CloseBrace
                Data.CloseArray
                Data.CloseBrace
                Data.CloseBrace
            Next
            Data.CloseArray
            Data.CloseBrace
            Data.CloseBrace
        End With
        ' Posts to this order's shipping endpoint; the response then sets the navigation state
        ' below.
        Dim Response As String = Sender.PostData($"{EndPoint}/v3/orders/{Sender.Update.SaleID}/shipping", Data.ToString(True))
        ' INVALID_REQUEST_CONTENT counts as confirmed. An empty response or one starting with
        ' "Error" marks the update failed.
        If String.IsNullOrEmpty(Response) Then
            Sender.NavState = DVManual.StateEnum.Failed
        ElseIf Response.Contains("INVALID_REQUEST_CONTENT") Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        ElseIf Response.StartsWith("Error") Then
            Sender.NavState = DVManual.StateEnum.Failed
        Else
            Sender.NavState = DVManual.StateEnum.Confirmed
        End If
    End Sub

    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' The same credential check as CollectStart, applied to the despatch run.
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Headers = Headers
            Despatch.Type = DVManual.TypeEnum.API
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

End Class
