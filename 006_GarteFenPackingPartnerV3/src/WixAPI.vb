' Links a Wix store to the FXChannel workflow. It recognises a Wix dashboard order page in the
' browser, reads order rows from the list, then fetches each order's JSON over the Wix REST API
' into the sale record, and later posts tracking back as a fulfilment. CollectStart and
' UpdateStart must run first: they load the refresh token through the credential check and clear
' AccessToken, so the first record call gets a fresh token. APIData written during collection is
' later embedded by UpdateRecord in the fulfilment body. Option Compare Text makes =, > and Like
' comparisons case-insensitive.
Option Compare Text
Imports Gecko
Imports CSBrowser
Imports GarteFen.Extensions
<Serializable>
Friend Class WixAPI
    Implements FXChannel

    ''' <summary>
    ''' ENGLISH is the channel's Name, the value given to Collect.Channel and the key passed to
    ''' MapItems.
    ''' </summary>
    Const ENGLISH As String = "Wix English"
    Const ENCOLLECT As String = "Wix English Collect"
    Const ENUPDATE As String = "Wix English Update"
    ''' <summary>
    ''' Set only by CheckCredentials and read by GetWixAccessToken, so a credential check must
    ''' happen before any token request.
    ''' </summary>
    Dim RefreshToken As String
    Dim AccessToken As String
    Dim Expires As Date
    ''' <summary>
    ''' Assigned by GetChannel and read by GetSales and GetSellerID; it is Nothing when the current
    ''' page is not a Wix order page.
    ''' </summary>
    Dim Web As DOMView

    Friend ReadOnly Property Name As String Implements FXChannel.Name
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Uses the first credential section whose Account value equals SellerId, compared without
    ''' regard to case. If no section matches, it shows a message and returns False.
    ''' </summary>
    Public Function CheckActiveCredentials(SellerId As String)
        Dim Account As String = ""
        For Each Sect As String In Credentials.SectionNames("WixAPI")
            If Ini.Str(Sect, "Account") = SellerId Then
                Account = Sect
                Exit For
            End If
        Next
        If Account > "" Then
            Return CheckCredentials(Account, True)
        Else
            Msg.Show($"Cannot find Wix credentials for {SellerId}")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Also stores the section's refresh token in RefreshToken as a side effect. It returns True
    ''' only when Check is set and the reply contains access_token. Every other path shows a message
    ''' and ends with the function's default False.
    ''' </summary>
    Public Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean Implements FXChannel.CheckCredentials
        RefreshToken = Ini.Str(Section, "Token")
        Dim postData As String = "{"
        postData &= JsonPair("grant_type", "refresh_token", True)
        postData &= JsonPair("client_id", Ext.Str("WAPP"), True)
        postData &= JsonPair("client_secret", Ext.Str("WSEC"), True)
        postData &= JsonPair("refresh_token", RefreshToken)
        postData &= "}"
        Using Request As New HTTPReqCls
            Request.Headers = {"Content-Type: application/json"}
            Dim Json As String = Request.PostData("https://www.wixapis.com/oauth/access", postData)
            ' Success is judged by the substring alone; the reply is not parsed here.
            If Json.Contains("access_token") Then
                If Check Then
                    Return True
                Else
                    Msg.Show($"Successfully connected to your Wix account")
                End If
            Else
                Msg.Show($"There was an error connecting to your Wix account")
            End If
        End Using
    End Function

    Friend Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd
    End Sub
    Friend Sub CollectRecord(Sender As FXCollecterCls) Implements FXChannel.CollectRecord
        ' A missing JSON key or a failed parse skips just that statement, so the record can be
        ' left partly filled rather than aborted.
        On Error Resume Next
        Dim valid As Boolean = GetWixAccessToken(Sender)
        If valid Then
            Sender.Headers = {"Content-Type: application/json", $"Authorization: {AccessToken}"}
            ' Takes the text after the last "order-details/", e.g. ".../order-details/abc123"
            ' gives "abc123". GetSales builds SaleURL in this form.
            Dim OrderId As String = SplitStr(Sender.Record.SaleURL, "order-details/").Last
            Dim Json As String = Sender.GetData($"https://www.wixapis.com/stores/v2/orders/{OrderId}")
            ' Reading on only when the reply echoes the order id guards against error bodies.
            If Json.Contains(OrderId) Then
                Dim Order = FromJson(Json)("order")
                With Sender.Record
                    ' Order number 10023 becomes SaleID "#10023".
                    .SaleID = $"#{Order("number")}"
                    .SaleDate = Date.Parse(Order("dateCreated"))
                    .PaidDate = Date.Parse(Order("billingInfo")("paidDate"))
                    .Customer = WixContact(Order("billingInfo")("address"))
                    .Delivery = WixContact(Order("shippingInfo")("shipmentDetails")("address"))
                    .BuyerID = .Customer.Name
                    .ShipMethod = Order("shippingInfo")("deliveryOption")
                    ' Builds a JSON fragment, not a full object. For two items it ends as
                    ' "lineItems":[{"index":1,"quantity":2},{"index":2,"quantity":1}].
                    ' UpdateRecord inserts it inside the fulfillment object.
                    .APIData = """lineItems"":["
                    For Each Item In Order("lineItems")
                        ' Extend appends an item; its returned index is used for the With block
                        ' and for MapItems below.
                        Dim Index As Integer = .Invoice.Items.Extend
                        With .Invoice.Items(Index)
                            .Quantity = Item("quantity").ToString.ToDec(3)
                            .Cost = Item("price").ToString.ToCur
                            .Title = Item("translatedName").ToString
                            .Total = Item("totalPrice").ToString.ToDec(3)
                            ' When the price includes tax, the rate comes from the net (total
                            ' minus tax) and the gross total.
                            If Item("taxIncludedInPrice") = True Then
                                .TaxRate = VAT.Rate(.Total - Item("tax").ToString.ToDec(3), .Total)
                            End If
                            .Image = Item("mediaItem")("url")
                            For Each ItemOption In Item("options")
                                ' Keeps only the option name before " - ". For example, option
                                ' "Size - Shirts" with selection "L" adds "Size: L, ", and
                                ' TrimList then drops the trailing separator.
                                .Variation &= $"{SplitStr(ItemOption("option").ToString, " - ").First}: {ItemOption("selection")}, "
                            Next
                            .Variation = .Variation.TrimList
                            ' Custom JSON is written only for items with custom text fields. It
                            ' opens with a channel pair, then adds one pair per field title and
                            ' value.
                            If Item("customTextFields").Count Then
                                .Custom = "{" & JsonPair("channel", "wix") & ","
                                For Each Opt In Item("customTextFields")
                                    .Custom &= JsonPair(Opt("title"), Opt("value"), True)
                                Next
                                .Custom = .Custom.TrimList & "}"
                            End If
                        End With
                        ' Runs after the item fields are filled, passing the channel key and the
                        ' Wix SKU.
                        MapItems(.Invoice.Items(Index), ENGLISH, Item("sku"))
                        .APIData &= $"{{""index"":{Item("index")},""quantity"":{Item("quantity").ToString.ToDec(3)}}},"
                    Next
                    .APIData = .APIData.TrimList & "]"
                    With .Invoice
                        .Discount = Order("totals")("discount").ToString.ToCur
                        .Carriage = Order("totals")("shipping").ToString.ToCur
                        .Total = Order("totals")("total")
                        .Currency = Order("currency")
                        ' The whole-order tax rate uses the same net/gross method as line items,
                        ' from the order totals.
                        .TaxRate = VAT.Rate(.Total - Order("totals")("tax").ToString.ToCur, .Total)
                        .PayType = Order("billingInfo")("paymentMethod")
                        .PayRef = Order("billingInfo")("externalTransactionId")
                    End With
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' A seller with no matching credentials sets the type to Abort. Clearing AccessToken makes the
    ''' first record request a new token.
    ''' </summary>
    Friend Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart
        If CheckActiveCredentials(Collect.SellerId) Then
            Collect.Type = FXManual.TypeEnum.API
            AccessToken = ""
        Else
            Collect.Type = FXManual.TypeEnum.Abort
        End If
    End Sub

    Friend Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements FXChannel.DownloadCustom
        Dim customHtml As String = CustomMod.CustomJsonToHtml(Cust.Json)
        WriteText(Cust.Folder & "custom.html", customHtml)
        WriteText(Cust.Folder & "custom.json", Cust.Json)
    End Sub

    ''' <summary>
    ''' Returns True only for a dashboard orders URL; every other page clears Me.Web and returns the
    ''' default False.
    ''' </summary>
    Friend Function GetChannel(Collect As CollectCls, Old As FXBrowser) As Boolean Implements FXChannel.GetChannel
        Dim Web As DOMView = GetCSWeb(Old)
        If Web.Address Like "*manage.wix.com/dashboard/*/order*" Then
            Collect.Channel = ENGLISH
            ' On a details page the order id is the last word of the span reading "Order ...",
            ' e.g. "Order #1005" gives "#1005". If the span is absent, ?. leaves the value
            ' Nothing.
            If Web.Address.Contains("details/") Then Collect.OrderId = Web.document.queryXPath("//span[starts-with(text(),'Order ')]")?.textContent.Split.Last
            Collect.NoQueue = True
            ExternalChannel = False
            Me.Web = Web
            Return True
        Else
            Me.Web = Nothing
        End If
    End Function

    Friend Sub GetLastPage(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetLastPage
    End Sub

    Friend Sub GetSales(Sales As SaleDataCls) Implements FXChannel.GetSales
        ' Any failure stops the loop silently, so rows added before it stay in Sales.
        Try
            ' Everything before "orders-list" becomes the base for detail URLs, which
            ' CollectRecord later splits on "order-details/".
            Dim URL As String = SplitStr(Web.Address, "orders-list").First
            For Each Node As CSHTMLElement In Web.document.queryXPathAll("//tr[@data-table-row='dataTableRow']")
                With Sales.Items(Sales.Items.Extend)
                    .Element = Node.queryXPath("td[1]/div/input")
                    .Record.SaleID = Node.queryXPath("td[2]").innerText
                    .Record.SaleURL = $"{URL}order-details/{Node.getAttribute("data-key")}"
                    ' Dates are read with en-GB culture, i.e. day before month.
                    .Record.SaleDate = Node.queryXPath("td[3]//span").textContent.ToDate("en-GB")
                End With
            Next
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub GetSellerID(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.GetSellerID
        ' Reads the site dropdown of the page stored by GetChannel, not Old. The text found is
        ' matched later against the Account values in CheckActiveCredentials.
        Dim SellerId As CSHTMLElement = Web.document.body.queryXPath("//span[@data-hook='current-site-sites-dropdown-trigger']")
        If SellerId IsNot Nothing Then
            Collect.SellerId = SellerId.textContent
        End If
    End Sub

    ''' <summary>
    ''' Caches the access token. A new one is requested only when none is held or Expires has
    ''' passed, so a token is reused for just under five minutes.
    ''' </summary>
    Private Function GetWixAccessToken(sender As FXManual) As Boolean
        If AccessToken = "" Or Expires < Now Then
            Dim postData As String = "{"
            postData &= JsonPair("grant_type", "refresh_token", True)
            postData &= JsonPair("client_id", Ext.Str("WAPP"), True)
            postData &= JsonPair("client_secret", Ext.Str("WSEC"), True)
            postData &= JsonPair("refresh_token", RefreshToken)
            postData &= "}"
            sender.Headers = {"Content-Type: application/json"}
            Dim Json As String = sender.PostData("https://www.wixapis.com/oauth/access", postData)
            If Json.Contains("access_token") Then
                Expires = Now.AddMinutes(4.9)
                AccessToken = JsonValue(Json, "access_token")
            Else
                ' On failure the token is cleared, so the next call tries again and this one
                ' returns False.
                AccessToken = ""
            End If
        End If
        Return AccessToken > ""
    End Function

    Friend Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) Implements FXChannel.MouseButton
    End Sub
    Friend Sub MoveToNext(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.MoveToNext
    End Sub
    Friend Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) Implements FXChannel.TextMenuOpening
    End Sub

    Friend Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd
    End Sub
    Friend Sub UpdateRecord(Sender As FXDespatcherCls) Implements FXChannel.UpdateRecord
        ' An error while posting leaves Json at its initial "" and the state falls to Failed.
        On Error Resume Next
        Dim valid As Boolean = GetWixAccessToken(Sender)
        If valid Then
            ' Also drops any query string, e.g. ".../order-details/abc?tab=1" gives "abc".
            Dim OrderId As String = SplitStr(Sender.Update.SaleUrl, "order-details/").Last.Split("?"c).First
            ' The final body has the form
            ' {"fulfillment":{"lineItems":[...],"trackingInfo":{...}}}, using the APIData saved
            ' during collection.
            Dim postData As String = "{""fulfillment"":{"
            postData &= Sender.Update.APIData
            postData &= ",""trackingInfo"":{"
            postData &= JsonPair("shippingProvider", Sender.Update.Carrier.Name, True)
            postData &= JsonPair("trackingNumber", Sender.Update.Carrier.TrackId, True)
            postData &= JsonPair("trackingLink", Sender.Update.Carrier.TrackUrl)
            postData &= "}}}"
            Sender.Headers = {"Content-Type: application/json", $"Authorization: {AccessToken}"}
            Dim Json As String = ""
            Json = Sender.PostData($"https://www.wixapis.com/stores/v2/orders/{OrderId}/fulfillments", postData)
            ' Either reply text marks the update Confirmed; any other reply, including an empty
            ' one, marks it Failed.
            If Json.Contains("ORDER_FULFILLED") Or Json.Contains("QUANTITY_THRESHOLD_VIOLATION") Then
                Sender.NavState = FXManual.StateEnum.Confirmed
            Else
                Sender.NavState = FXManual.StateEnum.Failed
            End If
        Else
            Sender.NavState = FXManual.StateEnum.Failed
        End If
    End Sub
    ''' <summary>
    ''' Mirrors CollectStart for despatch: missing credentials abort the run, and the cleared token
    ''' forces a refresh on the first update.
    ''' </summary>
    Friend Sub UpdateStart(Despatch As DespatchCls) Implements FXChannel.UpdateStart
        If CheckActiveCredentials(Despatch.SellerId) Then
            Despatch.Type = FXManual.TypeEnum.API
            AccessToken = ""
        Else
            Despatch.Type = FXManual.TypeEnum.Abort
        End If
    End Sub

    ''' <summary>
    ''' A missing field skips only its own line, so a contact can lack address lines, email or
    ''' phone. The name is first and last name joined by a space.
    ''' </summary>
    Public Function WixContact(Data As Dictionary(Of String, Object)) As ContactStruct
        On Error Resume Next
        With WixContact
            .Name = $"{Data("fullName")("firstName")} {Data("fullName")("lastName")}"
            .AddLine(.Name)
            .AddLine(Data("addressLine1"))
            .AddLine(Data("addressLine2"))
            .AddLine(Data("city"))
            .AddLine(Data("zipCode"))
            .AddLine(WixCountry(Data("country")))
            .Email = Data("email")
            .Phone = Data("phone")
        End With
    End Function
    ''' <summary>
    ''' Only the first two characters of the country value are passed to CountryName. A shorter
    ''' value raises an error, which the caller's On Error Resume Next skips.
    ''' </summary>
    Private Function WixCountry(Abbr As String) As String
        Return Fmt.CountryName(Abbr.Substring(0, 2), FormatAdd.CountryEnum.Name)
    End Function

End Class
