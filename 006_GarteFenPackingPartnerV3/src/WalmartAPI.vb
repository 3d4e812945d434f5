' Links the packing tool to Walmart Marketplace in two ways: through the seller order pages open
' in the browser, and through the REST API for order details and shipment updates. GetChannel must
' match an order-details page first, because it stores the DOMView in Web, and GetSellerID,
' GetSales, GetLastPage and MoveToNext all read from Web. CollectStart and UpdateStart call
' CheckCredentials, which stores token-bearing request headers in Headers and passes them on to
' the run. CollectRecord fills each record and writes "lineNumber=quantity" pairs into APIData.
' UpdateRecord later splits APIData to build the shipping request.
Imports GarteFen.Extensions
Imports GarteFen.Ordering
Imports CSBrowser

Public Class WalmartAPI
  Implements FXChannel

  Private Const ENGLISH = "Walmart English"
  Private Const ENCOLLECT = "Walmart English Collect"
  Private Const ENUPDATE = "Walmart English Update"
  Private Const EndPoint = "https://marketplace.walmartapis.com"
  Private Const BaseUrl = "https://seller.walmart.com/order-management/details?orderGroups=unShipped&poNumber="
  ''' <summary>
  ''' Filled by CheckCredentials after a token request succeeds and copied into Collect or Despatch
  ''' by the Start methods.
  ''' </summary>
  Private Headers() As String
  ''' <summary>
  ''' Set only by GetChannel on a successful match. The page-reading methods assume it is already
  ''' set.
  ''' </summary>
  Private Web As DOMView

  Public ReadOnly Property Name As String Implements FXChannel.Name
    Get
      Return ENGLISH
    End Get
  End Property

  ''' <summary>
  ''' Parses one APIData entry: "4=2" gives {"4","2"} and a bare "4" gives {"4","1"}, so a line with
  ''' no quantity is treated as a quantity of one.
  ''' </summary>
  Private Function APIPair(Item As String) As String()
    If Item.Contains("=") Then
      Return Item.Split("="c)
    Else
      Return {Item, "1"}
    End If
  End Function

  ''' <summary>
  ''' Returns True only when Check is set and a token came back. In every other case the function
  ''' ends without a Return, so its result is False and the outcome is shown through Msg.Show.
  ''' </summary>
  Public Function CheckCredentials(Section As String,
                                   Optional Check As Boolean = False) _
                                   As Boolean Implements FXChannel.CheckCredentials
    Dim clientId = Ini.Str(Section, "ClientID", "")
    Dim clientSecret = Ini.Enc(Section, "Secret", "")
    Using API As New HTTPReqCls
      API.Header = $"Authorization: Basic {ToBase64UTF($"{clientId}:{clientSecret}")}"
      API.Header = "Accept: application/json"
      API.Header = "Content-Type: application/x-www-form-urlencoded"
      ' Hashes the current time into a correlation id, so each token request carries a different
      ' value.
      API.Header = $"WM_QOS.CORRELATION_ID: {MD5UTF(Now.ToString)}"
      API.Header = "WM_SVC.NAME: Walmart Service Name"
      Dim body = "grant_type=client_credentials"
      Dim response = API.PostData($"{EndPoint}/v3/token", body)
      If response.Contains("access_token") Then
        Headers = API.Headers
        ' Takes a copy of the headers that were sent and puts the access token header at index 0
        ' in place of the entry there.
        Headers(0) = $"WM_SEC.ACCESS_TOKEN:{response.JsonValue("access_token")}"
      Else
        Headers.Clear()
      End If
      If Headers.Length Then
        If Check Then
          Return True
        Else
          Msg.Show("Successfully connected to Walmart API")
        End If
      Else
        Msg.Show("Cannot connect to Walmart API", , , , , , , response)
      End If
    End Using
  End Function

  Public Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd

  End Sub

  Public Sub CollectRecord(Sender As FXCollecterCls) _
                           Implements FXChannel.CollectRecord
    On Error Resume Next
    Dim response = Sender.GetData($"{EndPoint}/v3/orders/{Sender.Record.SaleID}")
    If response > "" Then
      Dim OrderData As Object = response.FromJson()("order")
      With Sender.Record
        .Customer = GetAddress(CType(OrderData("shippingInfo")("postalAddress"), Dictionary(Of String, Object)))
        .Customer.Email = OrderData("customerEmailId")
        .Customer.Phone = OrderData("shippingInfo")("phone")
        .BuyerID = .Customer.Name
        .SaleID = OrderData("purchaseOrderId")
        ' orderDate arrives as Java epoch time and is shifted back seven hours before it is
        ' stored.
        .SaleDate = CLng(OrderData("orderDate")).FromJavaTime.AddHours(-7)
        .ShipMethod = response.JsonValue("shipMethod")
        With .Invoice
          Dim ProdName As String = ""
          Dim Item As Integer = 0
          Dim Qty As Integer = 0
          ' Order lines that share a product name are merged into one invoice item, and their
          ' quantities are added together.
          For Each oLine In OrderData("orderLines")("orderLine")
            ProdName = oLine("item")("productName")
            Qty = oLine("orderLineQuantity")("amount")
            ' When no title matches, the loop ends with Item one past UBound, which equals Count.
            ' For example, two existing items give Item = 2, and an empty list gives Item = 0.
            ' That value is the signal tested below.
            For Item = 0 To UBound(.Items)
              If .Items(Item).Title = ProdName Then
                .Items(Item).Quantity += Qty
                Exit For
              End If
            Next
            If Item = .Items.Count Then
              ' Only a new item gets its image, cost, currency and mapping. Later lines that merge
              ' into it change only the quantity.
              Item = .Items.Extend(1)
              .Items(Item).Title = ProdName
              .Items(Item).Quantity = Qty
              Dim sku = oLine("item")("sku")
              .Items(Item).Image = GetImage(Sender, sku)
              Dim charge = oLine("charges")("charge")(0)
              .Items(Item).Cost = CDec(charge("chargeAmount")("amount"))
              ' Cost is taken from the first charge only: its amount plus its tax amount.
              .Items(Item).Cost += charge("tax")("taxAmount")("amount")
              .Items(Item).TaxRate = VAT.StdRate
              Sender.Record.Invoice.Currency = charge("chargeAmount")("currency")
              MapItems(.Items(Item), ENGLISH, sku, "", "")
            End If
            ' Recomputed on every line, so a merged item's total is its summed quantity times the
            ' cost of its first line.
            .Items(Item).Total = .Items(Item).Quantity * .Items(Item).Cost
            ' Builds the text that UpdateRecord parses, such as "1=2 3=1" once trimmed. Each
            ' Walmart line number keeps its own quantity, even when invoice items were merged.
            Sender.Record.APIData &= $"{oLine("lineNumber")}={Qty} "
          Next
          Sender.Record.APIData = Sender.Record.APIData.TrimEnd
          For Each MyItem As ItemStruct In .Items
            ' Adds onto whatever Total already held rather than resetting it.
            Sender.Record.Invoice.Total += MyItem.Total
          Next
          .TaxRate = VAT.StdRate
        End With
      End With
    End If
  End Sub

  Public Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart
    Dim RegSect = Credentials.SectionName(NameOf(WalmartAPI), Collect.SellerId)
    If CheckCredentials(RegSect, True) Then
      Collect.Headers = Headers
      Collect.Type = FXManual.TypeEnum.API
    Else
      Collect.Type = FXManual.TypeEnum.Abort
    End If
  End Sub

  Public Sub DownloadCustom(Cust As CustomStruct) _
                            Implements FXChannel.DownloadCustom

  End Sub
  ''' <summary>
  ''' The recipient name is stored both as Name and as the first address line, followed by the
  ''' postal fields in order.
  ''' </summary>
  Private Function GetAddress(Data As Dictionary(Of String, Object)) As ContactStruct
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

  ''' <summary>
  ''' Returns False by default when the address is not an order-details page, and in that case Web
  ''' keeps its previous value.
  ''' </summary>
  Public Function GetChannel(Collect As CollectCls, Old As FXBrowser) As Boolean Implements FXChannel.GetChannel
    Dim NewWeb As DOMView = GetCSWeb(Old)
    If NewWeb.Address.Contains("walmart.com/order-management/details") Then
      Collect.Channel = ENGLISH
      If NewWeb.Address.Contains("&poNumber") Then
        ' The order id is taken only when the URL carries a poNumber query value.
        Collect.OrderId = NewWeb.Address.UrlValue("poNumber")
      End If
      Web = NewWeb
      External.ExternalChannel = False
      Return True
    End If
  End Function
  ''' <summary>
  ''' Uses two lookups: the SKU's item record supplies a GTIN, and a catalog search on that GTIN
  ''' supplies the image URL. Only a non-empty URL is cached, so a miss is queried again the next
  ''' time that SKU appears.
  ''' </summary>
  Private Function GetImage(Sender As FXCollecterCls, SKU As String) As String
    Dim output As String() = {}
    If Sender.Cache.GetData(SKU, output) Then
      Return output(0)
    End If
    Dim response = Sender.GetData($"{EndPoint}/v3/items/{SKU}?productIdType=SKU")
    If response.Contains("gtin") Then
      response = Sender.GetData($"{EndPoint}/v3/items/walmart/search?gtin={response.JsonValue("gtin")}")
      Dim url = response.JsonValue("url")
      If url > "" Then
        Sender.Cache.SetData(SKU, {url})
        Return url
      End If
    End If
    Return ""
  End Function

  Public Sub GetLastPage(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.GetLastPage
    Dim NextButton As CSHTMLElement = Web.document.queryXPath("//button[@data-automation-id='pagination-next']")
    ' A missing button makes the conditional access yield Nothing, so LastPage becomes False. Only
    ' a present button that carries a disabled attribute ends paging.
    Collect.LastPage = NextButton?.getAttribute("disabled") IsNot Nothing
  End Sub

  Public Sub GetSales(Sales As SaleDataCls) _
                      Implements FXChannel.GetSales
    ' Each table row still adds an entry even if one of the cell lookups fails, because errors are
    ' skipped. Such an entry may have only some of its fields set.
    On Error Resume Next
    Dim tRows = Web.document.queryXPathAll("//div[@data-automation-id='order-table']/table/tbody/tr")
    For Each Row In tRows
      With Sales
        Dim i = .Items.Extend(1)
        With .Items(i)
          .Element = Row.queryXPath("td[1]/span/div/label/input")
          Dim link As CSAnchor = Row.queryXPath("td[2]/span/div/a")
          .Record.SaleID = link.innerText
          .Record.SaleURL = link.href
          ' The fourth column holds the order date, which is parsed with US formatting.
          .Record.SaleDate = Row.queryXPath("td[4]").innerText.ToDate("en-US")
        End With
      End With
    Next
  End Sub

  Public Sub GetSellerID(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.GetSellerID
    Dim Element = Web.document.getElementById("app-context-info")
    If Element IsNot Nothing Then
      ' The element's text is JSON, and orgName is used as the seller id for the credential
      ' lookup.
      Collect.SellerId = Element.textContent.JsonValue("orgName")
    End If
  End Sub

  Public Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As Gecko.DomMouseEventArgs) _
                         Implements FXChannel.MouseButton

  End Sub

  Public Sub MoveToNext(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.MoveToNext
    Dim NextButton As CSHTMLElement = Web.document.queryXPath("//button[@data-automation-id='pagination-next']")
    NextButton?.click()
  End Sub

  Public Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) _
                             Implements FXChannel.TextMenuOpening

  End Sub

  Public Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd

  End Sub

  Public Sub UpdateRecord(Sender As FXDespatcherCls) _
                          Implements FXChannel.UpdateRecord
    ' Builds an orderShipment.orderLines.orderLine array with one object per APIData entry. Each
    ' object holds one Shipped status carrying the quantity and tracking details.
    On Error Resume Next
    Dim API As New JSONBuilder
    Dim response As String
    With Sender.Update
      API.OpenBrace("orderShipment")
      API.OpenBrace("orderLines")
      API.OpenArray("orderLine")
      ' Split with no argument breaks on whitespace, which matches the space-separated pairs
      ' written by CollectRecord.
      For Each SKU In Sender.Update.APIData.Split
        Dim Pair = APIPair(SKU)
        API.OpenBrace("")
        API.AddPair("lineNumber", Pair.First)
        API.OpenBrace("orderLineStatuses")
        API.OpenArray("orderLineStatus")
        API.OpenBrace("")
        API.AddPair("status", "Shipped")
        API.OpenBrace("statusQuantity")
        API.AddPair("amount", CDec(Pair.Last))
        API.AddPair("unitOfMeasurement", "EACH")
        API.CloseBrace()
        API.OpenBrace("trackingInfo")
        API.OpenBrace("carrierName")
        API.AddPair("otherCarrier", .Carrier.Name)
        API.CloseBrace()
        If .ShipMethod > "" Then
          ' A stored ship method is sent in proper case. Without one, the literal "Value" is sent.
          API.AddPair("methodCode", .ShipMethod.ToCase(VbStrConv.ProperCase))
        Else
          API.AddPair("methodCode", "Value")
        End If
        API.AddPair("shipDateTime", .Status.ShipDate.ToJavaTime)
        ' Tracking number and URL are included only when a tracking number exists. Otherwise
        ' trackingInfo carries just the carrier, method and ship time.
        If .Carrier.TrackNo > "" Then
          API.AddPair("trackingNumber", .Carrier.TrackId)
          API.AddPair("trackingURL", .Carrier.TrackUrl)
        End If
        API.CloseBrace()
        API.CloseBrace()
        API.CloseArray()
        API.CloseBrace()
        API.CloseBrace()
      Next
      API.CloseArray()
      API.CloseBrace()
      API.CloseBrace()
      response = Sender.PostData($"{EndPoint}/v3/orders/{Sender.Update.SaleID}/shipping", API.ToString)
      ' INVALID_REQUEST_CONTENT is confirmed like a success. An empty response or one starting
      ' with "Error" is marked failed.
      If String.IsNullOrEmpty(response) Then
        Sender.NavState = FXManual.StateEnum.Failed
      ElseIf response.Contains("INVALID_REQUEST_CONTENT") Then
        Sender.NavState = FXManual.StateEnum.Confirmed
      ElseIf response.StartsWith("Error") Then
        Sender.NavState = FXManual.StateEnum.Failed
      Else
        Sender.NavState = FXManual.StateEnum.Confirmed
      End If
    End With
  End Sub

  Public Sub UpdateStart(Despatch As DespatchCls) _
                         Implements FXChannel.UpdateStart
    ' Follows the same credential check as CollectStart, but for a despatch run; a failed token
    ' request aborts the whole run.
    Dim RegSect = Credentials.SectionName(NameOf(WalmartAPI), Despatch.SellerId)
    If CheckCredentials(RegSect, True) Then
      Despatch.Headers = Headers
      Despatch.Type = FXManual.TypeEnum.API
    Else
      Despatch.Type = FXManual.TypeEnum.Abort
    End If
  End Sub

End Class
