' Connects the packing application to an EKM shop: it collects orders and posts dispatch updates
' through the EKM REST API, while the browser-facing members read order rows, pages and the shop
' name from the EKM orders web page. CollectStart and UpdateStart first find the credential
' section for the seller and test its token, which stores the bearer header in AuthHeader. That
' header is then handed to the collector or despatcher as its request headers. CollectRecord
' fetches each order and its paged items into the record's contacts, notes, invoice lines and
' totals, and UpdateRecord sends tracking and a status change. Settings read at start time are
' kept in fields until the record calls use them.
Imports DOMView2

Friend Class EKMAPI
  Implements DVChannel
  Private Const ENGLISH As String = "EKM Powershop"
  Private Const ENCOLLECT As String = "EKM PowershopCollect"
  Private Const ENUPDATE As String = "EKM PowershopUpdate"
  Private UseTaxRate As Boolean
  Private SendEmail As Boolean
  ''' <summary>
  ''' Upper-cased status name set in UpdateStart; UpdateRecord both sends it and looks for it in the
  ''' reply.
  ''' </summary>
  Private ChangeTo As String
  ''' <summary>
  ''' Only set inside CheckCredentials, so the start methods copy it into headers after a successful
  ''' check.
  ''' </summary>
  Private AuthHeader As String

#Region "Collect"
  Public ReadOnly Property Name As String
    Get
      Return ENGLISH
    End Get
  End Property
  ''' <summary>
  ''' Requests order 0, which is not expected to exist: a valid token gets a reply containing "not
  ''' found.", so any other reply, such as an authorisation error, counts as failure.
  ''' </summary>
  Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    Using Req As New HTTPReqCls
      AuthHeader = String.Format("Authorization:bearer {0}", Ini.Str(Section, "Token"))
      Req.Header = AuthHeader
      Dim ret As String = Req.GetData("https://api.ekm.net/api/v2/orders/0")
      CheckCredentials = ret.Contains("not found.")
      ShowCheckCredentials("EKM", CheckCredentials, Check)
    End Using
  End Function
  ''' <summary>
  ''' Picks the first EKMAPI credential section whose Account equals the seller id; with no match it
  ''' reports the missing credentials and returns False.
  ''' </summary>
  Private Function CheckCredentials(SellerId As String) As Boolean
    Dim section As String = ""
    For Each Sect In Credentials.SectionNames("EKMAPI")
      If Ini.Str(Sect, "Account") = SellerId Then
        section = Sect
        Exit For
      End If
    Next

    If section > "" Then
      Return CheckCredentials(section, True)
    End If
    ShowNoCredentials(SellerId)
    Return False
  End Function
  Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

  End Sub
  Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

  End Sub
  Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
    ' Adds up the negated prices of items priced zero or below, which are dropped from the
    ' invoice; a -2.50 line adds 2.50, later added to discounts_total.
    Dim msgFail As Decimal
    ' Any failing statement is logged and skipped, so a missing JSON field leaves that value unset
    ' instead of abandoning the whole record.
    On Error GoTo Err
    With Sender.Record
      Dim id As String = OrderIdFromSaleId(.SaleID)
      Dim data As String = Sender.GetData(String.Format("https://api.ekm.net/api/v2/orders/{0}", id))
      ' The record is only filled when the reply mentions the order id; otherwise it is left as
      ' collected from the page.
      If data.Contains(id) Then
        Dim json = FromJson(data)("data")
        .SaleID = json("order_number")
        .SaleDate = json("order_date").ToString.ToDate()
        .ShipMethod = json("delivery_method")
        GetContact(json("customer_details"), .Customer)
        .BuyerID = .Customer.Name
        If json("shipping_address") IsNot Nothing Then GetContact(json("shipping_address"), .Delivery)


        .SellerNotes1 = CStr(json("internal_notes")).ParseHTML().innerText
        .BuyerNotes1 = CStr(json("customer_facing_notes")).ParseHTML().innerText
        ' Takes the text of the second child font element in the custom fields HTML.
        .BuyerNotes2 = CStr(json("custom_fields")).ParseHTML().Query("font:nth-child(2)").innerText

        With .Invoice
          Dim p As Integer = 1
          Dim pages As Integer = 1
          ' Reads 20 items per page and refreshes the page count from each reply; with 45 items
          ' pages_total is 3, so p runs 1, 2, 3.
          Do
            Dim itemData As String = Sender.GetData(String.Format("https://api.ekm.net/api/v2/orders/{0}/items?page={1}&limit=20", id, p))
            pages = JsonValue(itemData, "pages_total")
            For Each item In FromJson(itemData)("data")
              If item("item_price") > 0 Then
                Dim ProductCode As String = ""
                Dim ProductID As String = ""
                Dim i = .Items.Extend
                With .Items(i)
                  .Title = item("item_name")
                  .Cost = item("item_price")
                  .Weight = item("item_weight")
                  ProductCode = item("product_code")
                  ProductID = item("product_id")
                  ' Cached entries hold the image first and the variation last, and are only
                  ' stored when both are non-empty, so products lacking either are looked up again
                  ' each time.
                  Dim key As String = String.Format("EKM:{0}", ProductID)
                  Dim data2 As String() = {}
                  If Sender.Cache.GetData(key, data2) Then
                    .Image = data2.First
                    .Variation = data2.Last
                  Else
                    .Image = GetImage(Sender, ProductID)
                    .Variation = GetVariation(Sender, ProductID)
                    If (.Image > "") And (.Variation > "") Then
                      Sender.Cache.SetData(key, {.Image, .Variation})
                    End If
                  End If
                  If item("item_options") IsNot Nothing Then .Details = item("item_options")
                  .Quantity = item("quantity")
                  ' For example 4.50 times a quantity of 3 gives a line total of 13.50.
                  .Total = .Cost * .Quantity
                  .TaxRate = VAT.StdRate
                End With
                MapItems(.Items(i), ENGLISH, ProductCode, ProductID)
              Else
                msgFail -= item("item_price")
              End If
            Next
            p += 1
          Loop While p <= pages
          .TaxRate = VAT.StdRate
          .Discount = msgFail + json("discounts_total")
          .Carriage = json("total_delivery")
          .Total = json("total_cost")
          .Currency = "GBP"
        End With
      End If
    End With
Wrap:
    Exit Sub
Err:
    WriteError()
    Resume Next
  End Sub
  Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
    'should be checking credentials from collect
    'before each collection just to check they
    'haven't expired on us half-way through
    If CheckCredentials(Collect.SellerId) Then
      UseTaxRate = Ini(ENCOLLECT, "UseTaxRate")
      Collect.Type = DVManual.TypeEnum.API
      Collect.Headers = {AuthHeader}
      Collect.CallRate = 1
    Else
      Collect.Type = DVManual.TypeEnum.Abort
    End If
  End Sub
  ''' <summary>
  ''' Reads or sets a checkbox element's state from its class name, clicking only when the state
  ''' differs so a repeated Tick or UnTick does not toggle it back.
  ''' </summary>
  Private Function Custom(Elem As DVHTMLElement, State As TickEnum) As Boolean
    Select Case State
      Case TickEnum.GetState
        Custom = Elem.className = "uifw-checkbox checked"
      Case TickEnum.Tick
        If Elem.className = "uifw-checkbox" Then
          Elem.click()
        End If
      Case TickEnum.UnTick
        If Elem.className = "uifw-checkbox checked" Then
          Elem.click()
        End If
    End Select
  End Function
  Public Sub DownloadCustom(Cust As CustomStruct) Implements DVChannel.DownloadCustom

  End Sub
  Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
    ' Recognises the orders page by its title; pages with any other title fall through and return
    ' False.
    If Web.DocumentTitle.EndsWith("Orders - EKM") Then
      Web.Execute("accountUsername")
      If Web.Address.Contains("/#/") Then
        ' On an order page the last path segment of the address becomes the sale id.
        Collect.SaleId = Web.Address.Split("/"c).Last
      End If
      Collect.Channel = ENGLISH
      Return True
    Else

    End If
  End Function
  ''' <summary>
  ''' Address lines are added in a fixed order: name, company, both address lines, town, county,
  ''' post code, country.
  ''' </summary>
  Public Sub GetContact(Data As Dictionary(Of String, Object), ByRef Contact As ContactStruct)
    Contact.Email = Data.TryValue("email_address")
    Contact.Name = $"{Data("first_name")} {Data("last_name")}"
    Contact.Company = Data("company")
    Contact.Phone = Data("telephone")
    Contact.AddLine(Contact.Name)
    Contact.AddLine(Contact.Company)
    Contact.AddLine(Data("address"))
    Contact.AddLine(Data("address2"))
    Contact.AddLine(Data("town"))
    Contact.AddLine(Data("county"))
    Contact.AddLine(Data("post_code"))
    Contact.AddLine(Data("friendly_country"))
  End Sub
  ''' <summary>
  ''' Returns the CDN image of the first media entry, or an empty string when the product has no
  ''' media.
  ''' </summary>
  Public Function GetImage(Sender As CollecterCls, Id As Integer) As String

    Dim Data = Sender.GetData($"https://api.ekm.net/api/v2/products/{Id}/media")
    Dim Json = FromJson(Data)("data")
    If Json.Count Then
      Return Json(0)("image")("cdn")
    Else
      Return ""
    End If

  End Function
  Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage

    ' The last page is reached when the final pagination entry is disabled.
    Collect.LastPage = Web.document.querySelector("#pagination li:last-child.disabled") IsNot Nothing

  End Sub
  Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales

    ' Each order row yields a sale whose URL is the row link's href with the plain order id
    ' appended.
    For Each order In Web.document.querySelectorAll("div[class*=orderrow]")
      Dim i = Sales.Items.Extend
      With Sales.Items(i)
        .Selector = "div.row"
        .Element = order.querySelector("input")
        .Record.SaleID = order.querySelector("a").textContent.TrimStart("#"c)
        .Record.SaleURL = String.Format("{0}/{1}", order.querySelector("a").DVAnchor.href, OrderIdFromSaleId(.Record.SaleID))
        .Record.SaleDate = order.QueryXPath("div[2]").textContent.ToDate()
      End With
    Next

  End Sub
  Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID

    Collect.SellerID = Web.Execute("globalSettings.AccountDetails.ShopName")

  End Sub
  ''' <summary>
  ''' Looks up the master product and returns the combination name of the variant whose id equals
  ''' the given product id, or an empty string when there is none.
  ''' </summary>
  Public Function GetVariation(Sender As CollecterCls, Id As Integer) As String
    Dim Data = Sender.GetData($"https://api.ekm.net/api/v2/products/master/{Id}")
    Dim Json = FromJson(Data)("data")
    If Json("variants") IsNot Nothing Then
      For Each j In Json("variants")
        If j("id") = Id Then
          Return j("combination_name")
        End If
      Next
    End If
    Return ""
  End Function
  Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton

  End Sub
  Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext

    ' The last pagination entry is the forward link, so clicking it moves to the next page.
    Web.document.querySelector("#pagination li:last-child>a").click()

  End Sub
  ''' <summary>
  ''' For example "#123/4" becomes "123".
  ''' </summary>
  Public Function OrderIdFromSaleId(SaleId As String) As String
    Return SaleId.TrimStart("#"c).Split("/"c).First
  End Function
  Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

  End Sub
#End Region

#Region "Update"
  Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

  End Sub
  Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

  End Sub
  Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
    ' Tracking is only sent when a tracking id exists; the status change is always sent, and the
    ' record is confirmed only if the reply contains the new status.
    Dim id As String = OrderIdFromSaleId(Sender.Update.SaleID)
    Dim JSON As String = ""
    If Sender.Update.Carrier.TrackId > "" Then
      JSON = "{"
      JSON &= JsonPair("delivery_tracking_number", Sender.Update.Carrier.TrackId)
      JSON &= JsonPair("delivery_tracking_company", Sender.Update.Carrier.Name)
      JSON &= JsonPair("delivery_tracking_url", Sender.Update.Carrier.TrackUrl, False)
      JSON &= "}"
      Sender.PutData(String.Format("https://api.ekm.net/api/v2/orders/{0}/deliveryTracking", id), JSON)
    End If
    JSON = "{"
    JSON &= JsonPair("status", ChangeTo)
    JSON &= JsonPair("email_customer", SendEmail, False)
    JSON &= "}"
    Dim Res = Sender.PutData(String.Format("https://api.ekm.net/api/v2/orders/{0}/status", id), JSON)
    If Res.Contains(ChangeTo) Then
      Sender.NavState = DVManual.StateEnum.Confirmed
    Else
      Sender.NavState = DVManual.StateEnum.Failed
    End If

  End Sub
  Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
    If CheckCredentials(Despatch.SellerId) Then
      SendEmail = Ini("EKM Powershop Update", "SendEmail")
      ' Defaults to "Dispatched" and is upper-cased, for example to "DISPATCHED", before being
      ' sent and matched.
      ChangeTo = Ini.Str("EKM Powershop Update", "UpdateStatus", "Dispatched").ToUpper
      ' The JSON content type is added because both update calls send JSON bodies.
      Despatch.Headers = {AuthHeader, "content-type:application/json"}
      Despatch.Type = DVManual.TypeEnum.API
    Else
      Despatch.Type = DVManual.TypeEnum.Abort
    End If
  End Sub
#End Region

End Class
