' Connects the packing tool to the OnBuy marketplace, both by reading the seller web pages in the
' embedded browser and by calling the OnBuy v2 REST API. CollectStart and UpdateStart each get an
' access token through CheckCredentials, keep it in the shared AuthKey field and pass it on as an
' Authorization header before any record is handled. GetSales reads order rows from the order list
' page, then CollectRecord fetches each order's JSON by sale ID and fills the customer, delivery
' and invoice fields. UpdateRecord sends dispatch and tracking details back and marks each record
' Confirmed or Failed from the response text.
Imports DOMView2

Friend Class OnBuy
	Implements DVChannel

	Private Const ENGLISH = "OnBuy English"
	Private Const ENCOLLECT = "OnBuy English Collect"
    Private Const ENUPDATE = "OnBuy English Update"

    ''' <summary>
    ''' AuthKey is written only by CheckCredentials and read by the two Start methods, so a token
    ''' request must run before any header is built.
    ''' </summary>
    Private AuthKey, SecretKey, ConsumerKey As String
	Public ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property

    ''' <summary>
    ''' Reads both keys from the given ini section, substitutes them into the OnBuyAuth multipart
    ''' template and posts it; the credentials count as valid only when the response yields a
    ''' non-empty access_token.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        SecretKey = Ini.Str(Section, "SecretKey", "")
        ConsumerKey = Ini.Str(Section, "ConsumerKey", "")

        Using R As New HTTPReqCls()
            ' The server splits the posted body on the boundary named here, so the OnBuyAuth
            ' template must use the same marker.
            R.Header = "Content-Type: multipart/form-data; boundary=----WebKitFormBoundarymlzQl3btDd9fchqN"
            Dim Body As String = My.Resources.OnBuyAuth.Replace("{sk}", SecretKey) _
                                               .Replace("{ck}", ConsumerKey)
            Dim Response As String = R.PostData("https://api.onbuy.com/v2/auth/request-token", Body)
            AuthKey = JsonValue(Response, "access_token")
            ' VB string comparison treats Nothing as an empty string, so a missing token also
            ' gives False here.
            Dim Cred As Boolean = AuthKey > ""
            ShowCheckCredentials("OnBuy", Cred, Check)
            CheckCredentials = Cred
        End Using
    End Function

    ''' <summary>
    ''' Looks up the OnBuyAPI section for this seller; when none exists it reports that and returns
    ''' False without making any network request.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section As String = Credentials.SectionName("OnBuyAPI", SellerId)

        If Section > "" Then
            CheckCredentials = CheckCredentials(Section, True)
        Else
            ShowNoCredentials(SellerId)
            Return False
        End If
    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

    End Sub

	Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

	End Sub

	Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' Any failing step, such as a missing key or a bad date, is logged at L1 and skipped, so
        ' the record is filled as far as the data allows rather than abandoned.
        On Error GoTo L1

        Dim saleId As String = Sender.Record.SaleID
        ' The same site_id is sent in the dispatch body built by UpdateRecord.
        Dim Response As String = Sender.GetData($"https://api.onbuy.com/v2/orders/{saleId}?site_id=2000")
        Dim order As Object = JSONMod.FromJson(Response)("results")

        With Sender.Record
            'Customer Details
            .Customer = GetAddress(order("billing_address"))
            .Customer.AddLine(order("buyer")("name"), 0)
            .Customer.Name = order("buyer")("name")
            .Customer.Email = order("buyer")("email")
            .Customer.Phone = order("buyer")("phone")

            'Here is the customer Delivery Address
            .Delivery = GetAddress(order("delivery_address"))
            .Delivery.AddLine(order("delivery_address")("name"), 0)
            .Delivery.Name = order("delivery_address")("name")

            'Other order details
            .BuyerID = .Name
            .SaleID = order("order_id")
            .SaleDate = Date.Parse(order("date"))
            .ShipMethod = order("delivery_service")
            'Items Ordered
            With .Invoice
                ' Each product extends Items by one and fills the new slot X; SKU and OPC are held
                ' locally and passed to MapItems once the row is filled.
                For Each product In order("products")
                    Dim ProductSKU As String = "", ProductOPC As String = ""
                    Dim X As Integer = .Items.Extend(1)
                    With .Items(X)
                        ProductSKU = product("sku")
                        ProductOPC = product("opc")
                        .Title = product("name")
                        .Condition = product("condition")
                        .Quantity = product("quantity")
                        .Cost = product("unit_price")
                        .Total = product("total_price")
                        .Image = product("image_urls")("thumb")
                        .TaxRate = VAT.StdRate
                    End With
                    MapItems(.Items(X), ENGLISH, ProductSKU, ProductOPC, "")

                Next

                'Set up the Invoice
                .TaxRate = VAT.StdRate
                .Discount = order("price_discount")
                .Carriage = order("price_delivery")
                .Currency = order("currency_code")
                .Total = order("price_total")
                ' Stripe is checked first, so it wins when both IDs are present; when neither is
                ' present, PayRef and PayType are left unchanged.
                If order("stripe_transaction_id") > "" Then
                    .PayRef = order("stripe_transaction_id")
                    .PayType = "Stripe"
                ElseIf order("paypal_capture_id") > "" Then
                    .PayRef = order("paypal_capture_id")
                    .PayType = "PayPal"
                End If
            End With

        End With

        Exit Sub

L1:
        WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' A failed token check sets the type to Abort, so no records are collected without a valid
    ''' Authorization header.
    ''' </summary>
    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            Collect.Type = DVManual.TypeEnum.API
            Collect.Headers = {$"Authorization: {AuthKey}"}
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Public Sub DownloadCustom(Cust As CustomStruct) Implements DVChannel.DownloadCustom

	End Sub

    ''' <summary>
    ''' Starts from Nothing and appends a blank first line, then the address parts in a fixed order,
    ''' converting the country code to a country name for the last line.
    ''' </summary>
    Private Function GetAddress(Data As Dictionary(Of String, Object)) As ContactStruct
        GetAddress = Nothing
        With GetAddress
            .AddLine("", -1)
            .AddLine(Data("line_1"), -1)
            .AddLine(Data("line_2"), -1)
            .AddLine(Data("line_3"), -1)
            .AddLine(Data("town"), -1)
            .AddLine(Data("county"), -1)
            .AddLine(Data("postcode"), -1)
            .AddLine(Fmt.CountryName(Data("country_code")), -1)
        End With
    End Function

    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Only an order page gives a sale ID, read from the order-number block; any address that
        ' does not match the pattern falls through and returns False.
        If CompareMod.Like(Web.Address, "*seller.onbuy.com/*orders*") Then
            Collect.Channel = ENGLISH
            If Web.document.title = "View Order" Then Collect.SaleId = Web.document.QueryXPath("//div[@class='info order-number']/div[2]").textContent
            Return True
        Else
        End If

    End Function

	Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage

	End Sub

    Private Function GetOnbuyDate(Text As String) As Date
        ' Drops everything after the last space and parses the rest as a UK date, so text such as
        ' "dd/mm/yyyy hh:mm" becomes "dd/mm/yyyy"; text with no space makes LastIndexOf return -1
        ' and Substring throw.
        GetOnbuyDate = Text.Substring(0, Text.LastIndexOf(" ")).ToDate("en-GB")
    End Function

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        ' Rows with one cell or fewer are skipped; the others are read from fixed cell positions:
        ' 0 for the element, 1 for the date, 4 for the sale ID and 9 for the view link.
        For Each Row As DVTableRow In Web.document.querySelectorAll("#order_table>tbody>tr")
            If Row.cells.Count > 1 Then
                With Sales.Items(Sales.Items.Extend(1))
                    .Element = Row.cells(0).firstElementChild
                    .Record.SaleDate = GetOnbuyDate(Row.cells(1).firstElementChild.innerText)
                    .Record.SaleID = Row.cells(4).querySelector("div>span").textContent
                    .Record.SaleURL = DVAnchor(Row.cells(9).querySelector(".view-order")).href
                End With
            End If
        Next
    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' When the fetched page cannot be parsed, SellerId is left as it was.
        Dim doc As mshtml.IHTMLElement = ParseHTML(Web.FetchText("https://seller.onbuy.com/settings/account-details/", "GET", Nothing, "", 5000))

        If doc IsNot Nothing Then
            Collect.SellerId = doc.Query("div.trading>div>div:nth-child(2)").innerText
        End If
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton

	End Sub

	Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext

	End Sub

	Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

	End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub

	Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

	End Sub

	Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
		' Builds {"site_id":2000,"orders":[{"order_id":...,"tracking":{...}}]}; the tracking
		' object is added only when a tracking number exists, and its url only when a tracking URL
		' exists.
		Dim B As New JSONBuilder
        With B
            .AddPair("site_id", 2000)
            .OpenArray("orders")
            .OpenBrace(Nothing)
            .AddPair("order_id", Sender.Update.SaleId)
            If Sender.Update.Carrier.TrackNo > "" Then
                .OpenBrace("tracking")
                .AddPair("supplier_name", Sender.Update.Carrier.Name)
                .AddPair("number", Sender.Update.Carrier.TrackID)
                If Sender.Update.Carrier.TrackURL > "" Then .AddPair("url", Sender.Update.Carrier.TrackURL)
                .CloseBrace()
            End If
            .CloseBrace()
            .CloseArray()
            Dim Response As String = Sender.PutData("https://api.onbuy.com/v2/orders/dispatch", B.ToString(True))
            ' An InvalidOrderStatus reply is treated as a success, so the record is marked
            ' Confirmed rather than Failed.
            If Response.Contains("InvalidOrderStatus") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            ElseIf Response.Contains("true}}}") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Sender.NavState = DVManual.StateEnum.Failed
            End If
        End With
    End Sub

    ''' <summary>
    ''' Also sends a JSON content type, since UpdateRecord's PutData body is JSON.
    ''' </summary>
    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Type = DVManual.TypeEnum.API
            Despatch.Headers = {$"Authorization: {AuthKey}", "Content-Type: application/json"}
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

End Class
