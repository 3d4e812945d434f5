' Connects the packing tool to the marketplace's open API through a relay endpoint. Order
' collection and despatch confirmation go over the API, while the seller's order pages in the
' embedded browser supply the seller ID, sale rows and paging. Every request is a flat JSON object
' signed by SignTemu, and the saved token is loaded by CheckCredentials. A collect run checks
' credentials in CollectStart, then CollectRecord fills each record from the shipping, order and
' amount queries. A despatch run checks credentials and loads the carrier table and warehouse ID
' in UpdateStart before UpdateRecord posts each shipment.
Imports DOMView2

Friend Class TemuAPI : Implements DVChannel

    ''' <summary>
    ''' One entry per line of the carrier resource, holding a lower-cased carrier name and the
    ''' numeric carrier ID the API expects.
    ''' </summary>
    Private Structure Carriers
        Dim Name As String
        Dim Id As Long
    End Structure

    Private Const ENGLISH As String = "Temu English"
    Private Const ENCOLLECT As String = "Temu English Collect"
    Private Const ENUPDATE As String = "Temu English Update"
    Private Endpoint As String = "https://relay-host.example/relay/temu.php"
    ''' <summary>
    ''' Filled by LoadDespatchDetails and searched by TemuCarrierId, so it is only populated after
    ''' UpdateStart.
    ''' </summary>
    Private CarrierList As New List(Of Carriers)
    ''' <summary>
    ''' Set by GetTemuWarehouseId, which sets it to an empty string when the warehouse list call
    ''' does not answer with a list.
    ''' </summary>
    Private WarehouseId As String
    ''' <summary>
    ''' Every request builder reads this, so CheckCredentials must run first to load it from the
    ''' seller's section.
    ''' </summary>
    Private Token As String = ""

    Public ReadOnly Property Key As String
        Get
            Return "YOUR_TEMU_APP_KEY"
        End Get
    End Property

    Public ReadOnly Property Secret As String
        Get
            Return "YOUR_TEMU_APP_SECRET"
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' The token is tested with an order query for order "0". A reply containing "Order not found"
    ''' means the call was authenticated and reached the lookup, so the credentials count as valid.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Token = Ini.Enc(Section, "Token", "")
        Using Req As New HTTPReqCls
            Dim Json As String = TemuOrderRequest("0")
            Dim JsonReturn As String = Req.PostData(Endpoint, Json)
            CheckCredentials = JsonReturn.Contains("Order not found")
            ShowCheckCredentials("Temu API", CheckCredentials, Check)
        End Using
    End Function

    ''' <summary>
    ''' An empty section name means no stored credentials for this seller, so the user is told and
    ''' the run cannot start.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section As String = Credentials.SectionName(NameOf(TemuAPI), SellerId)
        If Section > "" Then
            Return CheckCredentials(Section, True)
        Else
            ShowNoCredentials(SellerId)
            Return False
        End If
    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

    End Sub

    ''' <summary>
    ''' Shipping must come first because GetTemuOrderDetails copies Delivery.Name into BuyerID.
    ''' </summary>
    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        GetTemuShipping(Sender)
        GetTemuOrderDetails(Sender)
    End Sub

    Private Sub LoadDespatchDetails()
        CarrierList.Clear()
        ' Each resource line is "name:id". The first and last colon-separated pieces are used, so
        ' any middle pieces are ignored.
        For Each Line In My.Resources.Temu_Carriers.ToString.SplitLines
            Dim Parts() As String = Line.Split(":"c)
            Dim Carrier As Carriers = Nothing
            Carrier.Name = Parts.First.ToLower
            Carrier.Id = CLng(Parts.Last)
            CarrierList.Add(Carrier)
        Next
        ' The despatch request needs the warehouse ID, so it is fetched alongside the carrier
        ' table.
        GetTemuWarehouseId()
    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

    End Sub

    ''' <summary>
    ''' Matching addresses always set the channel. Only order-detail pages also supply the sale ID
    ''' from the parent_order_sn query value and the URL. When the address does not match, the
    ''' function falls through and returns False.
    ''' </summary>
    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        If CompareMod.Like(Web.Address, "*.temu.com/order*.html*") Then
            If Web.Address.Contains("order-detail") Then
                Collect.SaleId = Web.Address.UrlValue("parent_order_sn")
                Collect.Url = Web.Url
            End If
            Collect.Channel = ENGLISH
            Return True
        End If
    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' A disabled "next" pager item means there are no more pages.
        Collect.LastPage = Web.document.querySelector("li.PGT_next_123.PGT_disabled_123") IsNot Nothing
    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each Row As DVTableRow In Web.document.querySelectorAll("tr[data-testid=beast-core-table-body-tr]")
            ' Extend(1) adds one slot and returns its index, so each table row gets its own sale
            ' entry.
            With Sales.Items(Sales.Items.Extend(1))
                .Element = Row.querySelector("input")
                ' The order number is the span just before the "Copy" span in the row, and it is
                ' reused to build the detail URL.
                .Record.SaleID = Row.QueryXPath("descendant::span[text()='Copy']/preceding-sibling::span").innerText
                .Record.SaleURL = $"https://seller-eu.temu.com/order-detail.html?parent_order_sn={ .Record.SaleID}"
                .Record.SaleDate = TemuDate(Row.querySelector("td:nth-child(2)>div>div:nth-child(2)").innerText)
            End With
        Next
    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        Dim Details As DVHTMLElement = Web.document.getElementById("mms-layout-user-setting")
        If Not Details Is Nothing Then
            ' The seller ID is the first line of the user-setting element's text, or empty if the
            ' element is absent.
            Collect.SellerId = Details.innerText.SplitLines.First
        Else
            Collect.SellerId = ""
        End If
    End Sub

    ''' <summary>
    ''' Must run after GetTemuOrderDetails. Prices are written into Items by position, so the amount
    ''' reply's orderList is assumed to match the order-detail orderList order. API amounts are in
    ''' minor units, for example 1299 becomes 12.99.
    ''' </summary>
    Private Sub GetTemuAmountDetails(ByRef Sender As CollecterCls)
        With Sender.Record
            Dim json As String = TemuAmountRequest(.SaleID)
            Dim Result As String = Sender.PostData(Endpoint, json)
            If Result.Contains("parentOrderMap") Then
                Dim Details As Object = FromJson(Result)("result")
                With .Invoice
                    Dim I As Integer = 0
                    For Each Item In Details("orderList")
                        With .Items(I)
                            .Cost = Nval(Item("unitRetailPriceVatIncl")("amount")) / 100
                            ' The VAT rate is derived from the ex-VAT and inc-VAT unit prices of
                            ' the same item.
                            .TaxRate = VAT.Rate(Nval(Item("unitRetailPriceVatExcl")("amount")) / 100, .Cost)
                            .Total = Nval(Item("retailPriceTotalTaxIncl")("amount")) / 100
                        End With
                        I = I + 1
                    Next
                    Dim Amounts As Object = Details("parentOrderMap")
                    .Carriage = Nval(Amounts("shipAmountTotalTaxIncl")("amount")) / 100
                    .Discount = Nval(Amounts("totalDiscount")("amount")) / 100
                    ' The invoice total adds carriage to the goods total. For example, goods 2598
                    ' and carriage 3.99 give 25.98 + 3.99 = 29.97.
                    .Total = (Nval(Amounts("retailPriceTotalTaxIncl")("amount")) / 100) + .Carriage
                    .Currency = Amounts("retailPriceTotalTaxIncl")("currency")
                    ' Raw minor-unit amounts are passed here, so the ratio gives the same rate as
                    ' the divided values.
                    .TaxRate = VAT.Rate(Nval(Amounts("retailPriceTotalTaxExcl")("amount")), Nval(Amounts("retailPriceTotalTaxIncl")("amount")))
                End With
            End If
        End With
    End Sub

    Private Sub GetTemuOrderDetails(ByRef Sender As CollecterCls)
        ' Any error is logged and execution resumes at the following statement, so one bad field
        ' does not stop the rest of the record.
        On Error GoTo L0
        With Sender.Record
            Dim json As String = TemuOrderRequest(.SaleID)
            Dim Result As String = Sender.PostData(Endpoint, json)
            If Result.Contains("parentOrderMap") Then
                Dim Details As Object = FromJson(Result)("result")
                Dim Order As Object = Details("parentOrderMap")
                ' Relies on GetTemuShipping having already filled the delivery name.
                .BuyerID = .Delivery.Name
                .SaleID = Order("parentOrderSn")
                .ShipMethod = "Standard"
                ' parentOrderTime is a Unix timestamp, converted to local time for the sale date.
                .SaleDate = FromUnixTime(Order("parentOrderTime")).ToLocalTime
                With .Invoice
                    For Each Product In Details("orderList")
                        Dim Custom As String = ""
                        Dim SKU As String = ""
                        Dim Index As Integer = .Items.Extend(1)
                        With .Items(Index)
                            Custom = Product("productList")(0)("extCode")
                            SKU = Product("skuId")
                            .Title = Product("goodsName")
                            .Quantity = Product("quantity")
                            .Image = Product("thumbUrl")
                            ' Each product adds an object like
                            ' {"orderSn":…,"parentOrderSn":…,"quantity":n}, with a trailing comma.
                            ' This becomes the orderSendInfoList later sent by
                            ' TemuDespatchRequest.
                            Sender.Record.APIData += "{"
                            Sender.Record.APIData += JsonPair("orderSn", Product("orderSn"), True)
                            Sender.Record.APIData += JsonPair("parentOrderSn", Sender.Record.SaleID, True)
                            Sender.Record.APIData += JsonPair("quantity", .Quantity, False)
                            Sender.Record.APIData += "},"
                        End With
                        ' The product's extCode and skuId are handed to the shared item mapping,
                        ' keyed by the channel name.
                        MapItems(.Items(Index), ENGLISH, Custom, SKU, "")
                    Next
                End With
                ' Strips the list's trailing separator so APIData can sit directly inside a JSON
                ' array.
                .APIData = .APIData.TrimList
                GetTemuAmountDetails(Sender)
            End If
        End With
        Exit Sub
L0:
        WriteError("")
        Resume Next
    End Sub

    Private Sub GetTemuShipping(ByRef Sender As CollecterCls)
        On Error GoTo L0
        With Sender.Record
            Dim json As String = TemuShippingRequest(Sender.Record.SaleID)
            Dim Result As String = Sender.PostData(Endpoint, json)
            ' Only the address fields are read. The receiver name is also added as the first
            ' address line, followed by the street lines, the regions, the post code and
            ' regionName1 last.
            If Result.Contains("result") Then
                Dim Details As Object = FromJson(Result)("result")
                With Sender.Record.Delivery
                    .Name = Details("receiptName")
                    .Mobile = Details("mobile")
                    .Email = Details("mail")
                    .AddLine(.Name, -1)
                    .AddLine(Details("addressLine1"), -1)
                    .AddLine(Details("addressLine2"), -1)
                    .AddLine(Details("regionName3"), -1)
                    .AddLine(Details("regionName2"), -1)
                    .AddLine(Details("postCode"), -1)
                    .AddLine(Details("regionName1"), -1)
                End With
            End If
        End With
        Exit Sub
L0:
        WriteError("")
        Resume Next
    End Sub

    Private Sub GetTemuWarehouseId()
        Using Req As New HTTPReqCls
            Dim json As String = TemuWarehouseRequest()
            Dim Result As String = Req.PostData(Endpoint, json)
            If Result.Contains("warehouseList") Then
                WarehouseId = JsonValue(Result, "warehouseId")
            Else
                WarehouseId = ""
            End If
        End Using
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton

    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        Web.document.querySelector("li.PGT_next_123").click()
    End Sub

    Private Function TemuAmountRequest(OrderNo As String) As String
        ' Each request builder follows the same pattern: token, app key, timestamp and method
        ' type, then its own fields. The signature is computed over everything built so far and
        ' appended last, before the closing brace.
        Dim UnixTime As Integer = Now.ToUniversalTime.ToUnixTime
        TemuAmountRequest = "{" & JsonPair("access_token", Token, True)
        TemuAmountRequest &= JsonPair("app_key", Key, True)
        TemuAmountRequest &= JsonPair("timestamp", UnixTime, True)
        TemuAmountRequest &= JsonPair("type", "bg.order.amount.query", True)
        TemuAmountRequest &= JsonPair("parentOrderSn", OrderNo, True)
        TemuAmountRequest &= JsonPair("sign", SignTemu(TemuAmountRequest), False)
        TemuAmountRequest &= "}"
    End Function

    Private Function TemuDate(Text As String) As Date
        ' Drops the last space-separated word of the page's date text before parsing.
        Dim PosDot As Integer = Text.LastIndexOf(" ")
        Return Date.Parse(Text.Substring(0, PosDot))
    End Function

    Private Function TemuWarehouseRequest() As String
        Dim UnixTime As Integer = Now.ToUniversalTime.ToUnixTime
        TemuWarehouseRequest = "{" & JsonPair("access_token", Token, True)
        TemuWarehouseRequest &= JsonPair("app_key", Key, True)
        TemuWarehouseRequest &= JsonPair("timestamp", UnixTime, True)
        TemuWarehouseRequest &= JsonPair("type", "bg.logistics.warehouse.list.get", True)
        TemuWarehouseRequest &= JsonPair("sign", SignTemu(TemuWarehouseRequest), False)
        TemuWarehouseRequest &= "}"
    End Function

    Private Function TemuDespatchRequest(Update As DespatchMod.UpdateStruct) As String
        Dim UnixTime As Integer = Now.ToUniversalTime.ToUnixTime
        TemuDespatchRequest = "{" & JsonPair("access_token", Token, True)
        TemuDespatchRequest &= JsonPair("app_key", Key, True)
        TemuDespatchRequest &= JsonPair("timestamp", UnixTime, True)
        TemuDespatchRequest &= JsonPair("type", "bg.logistics.shipment.v2.confirm", True)
        TemuDespatchRequest &= JsonPair("sendType", 0, True)
        TemuDespatchRequest &= """sendRequestList"":[{"
        ' The carrier ID is found by name from the loaded carrier table.
        TemuDespatchRequest &= JsonPair("carrierId", TemuCarrierId(Update.Carrier.Name.ToLower), True)
        TemuDespatchRequest &= JsonPair("selfShippingWarehouseId", WarehouseId, True)
        TemuDespatchRequest &= JsonPair("trackingNumber", Update.Carrier.TrackId, True)
        TemuDespatchRequest &= """orderSendInfoList"":["
        ' Inserts the per-product objects saved in the record's APIData during collection.
        TemuDespatchRequest &= Update.APIData
        TemuDespatchRequest &= "]}],"
        ' The signed text includes the nested sendRequestList array, which SignTemu serialises
        ' back to JSON.
        TemuDespatchRequest &= JsonPair("sign", SignTemu(TemuDespatchRequest), False)
        TemuDespatchRequest &= "}"
    End Function

    ''' <summary>
    ''' Returns the first table entry whose name appears within the given name, so table order
    ''' decides between overlapping names. With no match the function returns the Long default, 0.
    ''' </summary>
    Private Function TemuCarrierId(Name As String) As Long
        For Each Carrier In CarrierList
            If Name.Contains(Carrier.Name) Then Return Carrier.Id
        Next
    End Function

    Private Function TemuOrderRequest(OrderNo As String) As String
        Dim UnixTime As Integer = Now.ToUniversalTime.ToUnixTime
        TemuOrderRequest = "{" & JsonPair("access_token", Token, True)
        TemuOrderRequest &= JsonPair("app_key", Key, True)
        TemuOrderRequest &= JsonPair("timestamp", UnixTime, True)
        TemuOrderRequest &= JsonPair("type", "bg.order.detail.v2.get", True)
        TemuOrderRequest &= JsonPair("parentOrderSn", OrderNo, True)
        TemuOrderRequest &= JsonPair("sign", SignTemu(TemuOrderRequest), False)
        TemuOrderRequest &= "}"
    End Function

    Private Function SignTemu(Json As String) As String
        ' The request is still open and ends with a comma. It is closed with "}" and parsed into a
        ' key-sorted dictionary, so the parameters are signed in alphabetical key order.
        Dim FmtJson As SortedDictionary(Of String, Object) = FromJson(Of SortedDictionary(Of String, Object))(Json.TrimEnd(","c) & "}")
        Dim Sign As String = Secret
        For Each Item In FmtJson
            ' Plain values are appended as key plus value. Nested objects or arrays are appended
            ' as key plus compact JSON.
            If TypeOf Item.Value Is String Or TypeOf Item.Value Is ValueType Then
                Sign &= Item.Key & Item.Value
            Else
                Sign &= Item.Key & ToJson(Item.Value, False)
            End If
        Next
        Sign &= Secret
        ' The signature is the MD5 of secret + sorted key/value text + secret.
        Return MD5UTF(Sign)
    End Function

    Private Function TemuShippingRequest(OrderNo As String) As String
        Dim UnixTime As Integer = Now.ToUniversalTime.ToUnixTime
        TemuShippingRequest = "{" & JsonPair("access_token", Token, True)
        TemuShippingRequest &= JsonPair("app_key", Key, True)
        TemuShippingRequest &= JsonPair("timestamp", UnixTime, True)
        TemuShippingRequest &= JsonPair("type", "bg.order.shippinginfo.v2.get", True)
        TemuShippingRequest &= JsonPair("parentOrderSn", OrderNo, True)
        TemuShippingRequest &= JsonPair("sign", SignTemu(TemuShippingRequest), False)
        TemuShippingRequest &= "}"
    End Function

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

    End Sub

    ''' <summary>
    ''' The shipment counts as confirmed if the reply reports success or says the order has already
    ''' shipped, so repeating a despatch is not treated as a failure. Errors mark the record as
    ''' failed instead of resuming.
    ''' </summary>
    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error GoTo L0
        Dim json As String = TemuDespatchRequest(Sender.Update)
        Dim Info As String = Sender.PostData(Endpoint, json)
        If Info.Contains("has been shipped") Or Info.Contains("""success"":true") Then
            Sender.NavState = DVManual.StateEnum.Confirmed
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If
        Exit Sub
L0:
        WriteError("")
        Sender.NavState = DVManual.StateEnum.Failed
    End Sub

    ''' <summary>
    ''' Credentials must load the token before LoadDespatchDetails, because the warehouse query is
    ''' signed with it.
    ''' </summary>
    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            LoadDespatchDetails()
            Despatch.Type = DVManual.TypeEnum.API
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub


End Class
