' Pulls Magento 2 orders into packing records through the store's REST API and posts shipments
' back, using a browser logged in to the admin orders pages. GetChannel and GetSellerID read the
' open page to fill Server and MediaUrl, which every later REST URL depends on, so they must run
' before CollectStart or UpdateStart. CollectRecord fills a record from one order and leaves a
' partial JSON shipment body in APIData, which UpdateRecord completes and posts. All requests
' share one OAuthCreator: each call sets OAuth.Request before reading OAuth.Authorization, so the
' signature matches that URL.
Imports GarteFen.Extensions
Imports DOMView2
Imports GarteFen.Extensions.FormatAdd

Friend Class Magento2
  Implements DVChannel

  ''' <summary>
  ''' ENCOLLECT and ENUPDATE are the ini sections read by CollectStart and UpdateStart.
  ''' </summary>
  Const ENGLISH As String = "Magento English"
  Const ENCOLLECT As String = "Magento English Collect"
  Const ENUPDATE As String = "Magento English Update"
  ''' <summary>
  ''' Shared signer: CheckCredentials sets the keys and the GET method, and UpdateStart switches it
  ''' to POST for the ship calls.
  ''' </summary>
  Private OAuth As New OAuthCreator
  ''' <summary>
  ''' Admin site domain, set by GetChannel; stays empty until an admin order page has been seen.
  ''' </summary>
  Private Server As String = ""
  Private MediaUrl As String = ""
  Private Email As Boolean = False
  Private Kilo As Boolean = False

  Public ReadOnly Property Name() As String
    Get
      Return ENGLISH
    End Get
  End Property

  Function CheckCredentials(ByVal Section As String, ByVal Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

    ' With no server known, no request can be built, so the function returns False.
    If Server = "" Then
      Msg.Show("Please login to the admin/orders page in the browser, before testing the API", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
    Else
      Using Post As New HTTPReqCls
        OAuth.Method = "GET"
        OAuth.Request = $"{Server}/rest/V1/orders/0"
        OAuth.ConsumerKey = Ini.Str(Section, "ConsumerKey", "")
        OAuth.ConsumerSecret = Ini.Str(Section, "ConsumerSecret", "")
        OAuth.AccessToken = Ini.Str(Section, "AccessToken", "")
        OAuth.AccessSecret = Ini.Str(Section, "AccessSecret", "")
        Post.Header = $"Authorization:{OAuth.Authorization}"
        Post.Header = "User-Agent: PackingPartner"
        Post.Header = "Accept: application/json"
        Dim Response As String = Post.GetData(OAuth.Request)
        ' Order 0 cannot exist, so an authorised request gets back the "An ID is needed" error,
        ' while a rejected signature gets a different body; that text alone decides the result.
        CheckCredentials = Response.Contains("An ID is needed")
        ShowCheckCredentials("Magento 2", CheckCredentials, Check)
      End Using
    End If

  End Function

  ''' <summary>
  ''' Returns False by default when the seller has no saved section, after telling the user.
  ''' </summary>
  Private Function CheckCredentials(ByVal SellerId As String) As Boolean

    Dim Section As String = Credentials.SectionName("Magento2API", SellerId)
    If Section > "" Then
      Return CheckCredentials(Section, True)
    Else
      ShowNoCredentials(SellerId)
    End If

  End Function

  Sub CollectEnd(ByVal Collect As CollectCls) Implements DVChannel.CollectEnd
  End Sub

  Sub CollectNavigate(ByVal Sender As CollecterCls) Implements DVChannel.CollectNavigate
  End Sub

  Sub CollectRecord(ByVal Sender As CollecterCls) Implements DVChannel.CollectRecord
    ' Any error is logged and execution resumes at the next statement, so a missing JSON key loses
    ' only that one field.
    On Error GoTo Err
    Dim Total As Decimal
    ' The order id is the text between "_id/" and the next "/" of the sale URL, so
    ' ".../order_id/123/" requests orders/123.
    OAuth.Request = $"{Server}/rest/V1/orders/{Mid(Sender.Record.SaleURL, "_id/", "/")}"
    Sender.Headers = {"Accept:application/json", $"Authorization:{OAuth.Authorization}"}
    Sender.APIText = Sender.GetData(OAuth.Request)
    ' Only a real order body has base_currency_code, so error replies leave the record untouched.
    If Sender.APIText.Contains("base_currency_code") Then
      Dim Data As Dictionary(Of String, Object) = FromJson(Sender.APIText)
      With Sender.Record
        GetContact(Data("billing_address"), .Customer)
        ' The delivery address comes from the first shipping assignment only.
        GetContact(Data("extension_attributes")("shipping_assignments")(0)("shipping")("address"), .Delivery)
        .Customer.Email = Data("customer_email")
        If .Customer.Name > "" Then
          .BuyerID = .Customer.Name
        Else
          .BuyerID = .Delivery.Name
        End If
        .SaleID = Data("increment_id")
        .SaleDate = DateValue(Data("created_at"))
        ' The method is the text after " - ", ending at " |" when the description has a pipe,
        ' otherwise at the next " - ".
        If Data("shipping_description").ToString.Contains(" |") Then
          .ShipMethod = Mid(Data("shipping_description").ToString, " - ", " |")
        Else
          .ShipMethod = Mid(Data("shipping_description").ToString, " - ", " - ")
        End If
        MoveEbayShipCode(Sender.Record)
        ' Starts the shipment body "{"items": [{"; UpdateRecord later appends notify and tracks
        ' and closes it.
        .APIData = "{""items"": [{"
        Dim Idx As Integer
        Dim SKU As String = ""
        For Each Item As Dictionary(Of String, Object) In Data("items")
          ' Items carrying parent_item are skipped, so only top-level lines become invoice items
          ' and shipment entries.
          If Not Item.ContainsKey("parent_item") Then
            Idx = .Invoice.Items.Extend(1)
            SKU = Item("sku")
            With .Invoice.Items(Idx)
              .Title = Item("name")
              .Quantity = Item("qty_ordered")
              .Total = Item("row_total_incl_tax")
              ' Unit price including tax, e.g. a row total of 30 for quantity 3 gives 10.
              .Cost = .Total / .Quantity
              .TaxRate = VAT.Rate(Item("row_total"), .Total)
              ' Total collects the negated item discounts; with item discounts 2 and 3 it ends at
              ' -5.
              Total -= Item("discount_amount")
              If Kilo Then
                ' Row weight per unit; unless the Weights setting is "Kilo" it is also divided by
                ' 1000, e.g. 1500 for 3 units gives 0.5.
                .Weight = Item("row_weight") / .Quantity
              Else
                .Weight = Item("row_weight") / .Quantity / 1000
              End If
              .Image = GetImage(Sender, SKU)
              ' Variations cost extra REST calls per item, one for each custom or configurable
              ' option.
              .Variation = GetVariations(Sender, Item)
            End With
            MapItems(.Invoice.Items(Idx), ENGLISH, SKU, "", "")
            ' The first entry follows the opening "[{", so only later ones need ",{" to start a
            ' new object.
            If .APIData.EndsWith("}") Then .APIData &= ",{"
            .APIData &= """order_item_id"": " & Item("item_id") & ",""qty"": " & Item("qty_ordered") & "}"
          End If
        Next
        ' Closes the items array but leaves the object open for UpdateRecord.
        .APIData &= $"],"
        With .Invoice
          .Carriage = Data("shipping_incl_tax")
          ' Order discount_amount minus Total, so with Total at -5 an order discount_amount of 5
          ' gives 10.
          .Discount = Data("discount_amount") - Total
          .DiscountName = Data("discount_description")
          .Total = Data("grand_total")
          .Currency = Data("order_currency_code")
          ' Uses only the first applied tax for the invoice rate.
          .TaxRate = Data("extension_attributes")("applied_taxes")(0)("percent")
          .PayType = Data("payment")("method")
          ' IOSS data is taken from the first source present: a shipping description with "IOSS",
          ' then a taxamo number, then a billing fax value other than "false".
          If Data("shipping_description").ToString.Contains("IOSS") Then
            Dim Check As String() = Data("shipping_description").ToString.Split("|"c)
            .IOSSType = "GST"
            ' The number sits in the third pipe-separated part, between ": " and the next space.
            .IOSSNumber = Mid(Check(2), ": ", " ")
            .IOSSValue = Data("base_shipping_incl_tax")
          Else
            If Data("extension_attributes").ContainsKey("taxamo_ioss_number") Then
              .IOSSType = "IOSS"
              .IOSSNumber = Data("extension_attributes")("taxamo_ioss_number")
              .IOSSValue = Data("extension_attributes")("applied_taxes")(0)("base_amount")
            Else
              If Data("billing_address").ContainsKey("fax") Then
                If Data("billing_address")("fax") <> "false" Then
                  .IOSSNumber = Data("billing_address")("fax")
                End If
              End If
            End If
          End If
        End With
        GetMagentoExtra(Sender.Record)
      End With
    End If
    Exit Sub
Err:
    WriteError("")
    Resume Next
  End Sub

  ''' <summary>
  ''' Kilo is reread at each collection start, so a settings change applies to the next run.
  ''' </summary>
  Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart
    If CheckCredentials(Collect.SellerId) Then
      Kilo = Ini.Str(ENCOLLECT, "Weights", "") = "Kilo"
      Collect.Type = DVManual.TypeEnum.API
    Else
      Collect.Type = DVManual.TypeEnum.Abort
    End If
  End Sub

  ''' <summary>
  ''' Tick callback for sale list checkboxes: clicks only when the state differs, so repeated ticks
  ''' never toggle twice; GetState reports the box and other states return False.
  ''' </summary>
  Private Function CustomInput(ByVal Elem As DVInput, ByVal State As CollectMod.TickEnum) As Boolean
    Select Case State
      Case CollectMod.TickEnum.GetState
        Return Elem.checked
      Case CollectMod.TickEnum.Tick
        If Not Elem.checked Then Elem.click()
      Case CollectMod.TickEnum.UnTick
        If Elem.checked Then Elem.click()
    End Select
  End Function

  Sub DownloadCustom(ByVal Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
  End Sub

  ''' <summary>
  ''' Recognises admin order pages by title and URL and records their domain as Server; other pages
  ''' return False.
  ''' </summary>
  Function GetChannel(ByVal Collect As CollectCls, ByVal Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
    If CompareMod.Like(Web.DocumentTitle, "*Orders*Magento Admin*") Then
      If Web.Url.ToString.Contains("/order/") Then
        If Web.Url.ToString().Contains("order_id") Then
          Collect.SaleId = Mid(Web.Url.ToString(), "_id/", "/")
        End If
        Collect.Channel = ENGLISH
        Server = ExtensionMod.Domain(Web.Url)
        Return True
      Else

      End If
    Else

    End If
  End Function

  ''' <summary>
  ''' Errors are ignored line by line, so missing address keys just leave those parts blank.
  ''' </summary>
  Private Sub GetContact(ByVal Data As Dictionary(Of String, Object), ByRef Contact As RecordMod.ContactStruct)
    On Error Resume Next
    ' A blank surname or one equal to the first name gives the first name alone, so "Ann Ann"
    ' becomes "Ann".
    If Data("lastname") = "" Or Data("firstname") = Data("lastname") Then
      Contact.Name = Data("firstname").trim()
    Else
      Contact.Name = $"{Data("firstname").trim()} {Data("lastname").trim()}"
    End If
    Contact.Company = Data("company")
    Contact.Phone = Data("telephone")
    ' Phones gain a leading zero when lacking one, e.g. "7700900" becomes "07700900".
    If Not Contact.Phone.StartsWith("0") Then
      Contact.Phone = "0" & Contact.Phone
    End If
    Contact.AddLine(Contact.Name, -1)
    Contact.AddLine(Contact.Company, -1)
    For Each Line In Data("street")
      Contact.AddLine(Line, -1)
    Next
    Contact.AddLine(Data("city"), -1)
    Contact.AddLine(Data("region"), -1)
    Contact.AddLine(Data("postcode"), -1)
    Contact.AddLine(Fmt.CountryName(Data("country_id"), CountryEnum.Name), -1)
  End Sub

  ''' <summary>
  ''' For each custom option it fetches the product's option definition and appends "Title: Value,
  ''' "; GetVariations trims the joined list.
  ''' </summary>
  Private Function GetCustom(ByVal Sender As CollecterCls, ByVal Item As Dictionary(Of String, Object)) As String

    GetCustom = ""
    Dim CustomOptions = Item("product_option")("extension_attributes")("custom_options")
    If CustomOptions IsNot Nothing Then
      For Each CustomOption In CustomOptions
        Dim Url As String = $"{Server}/rest/default/V1/products/{Item("sku")}/options/{CustomOption("option_id")}"
        OAuth.Request = Url
        Sender.Headers = {"Accept:application/json", $"Authorization:{OAuth.Authorization}"}
        Dim Response As String = Sender.GetData(Url)
        Dim FieldOptions As Dictionary(Of String, Object) = FromJson(Response)
        Dim Fields = FieldOptions("values")
        Dim OptionValue As String = CustomOption("option_value")
        Dim Title As String = GetTitle(Fields, OptionValue)
        GetCustom &= $"{FieldOptions("title")}: {Title}, "
      Next
    End If

  End Function

  ''' <summary>
  ''' Image URLs are cached per server and SKU; an empty result is not cached, so that SKU is
  ''' requested again each time.
  ''' </summary>
  Private Function GetImage(ByVal Sender As CollecterCls, ByVal Sku As String) As String
    Dim Urls As String() = {}
    If Sender.Cache.GetData($"{Server}/{Sku}", Urls) Then
      Return Urls(0)
    Else
      OAuth.Request = $"{Server}/rest/V1/products/{Sku}/media"
      Sender.Headers = {"Accept:application/json", $"Authorization:{OAuth.Authorization}"}
      Dim Response As String = Sender.GetData(OAuth.Request)
      ' The first "file" value is a path relative to the catalog media folder built in
      ' GetSellerID.
      Dim res As String = JsonValue(Response, "file")
      If res > "" Then
        GetImage = MediaUrl & res
        Sender.Cache.SetData($"{Server}/{Sku}", {GetImage})
      Else
        GetImage = ""
      End If
    End If
  End Function

  Sub GetLastPage(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetLastPage

  End Sub

  ''' <summary>
  ''' Same as GetCustom but for configurable product options, read from the configurable-products
  ''' endpoint.
  ''' </summary>
  Private Function GetOptions(ByVal Sender As CollecterCls, ByVal Item As Dictionary(Of String, Object)) As String

    GetOptions = ""
    Dim ItemOptions = Item("product_option")("extension_attributes")("configurable_item_options")
    If ItemOptions IsNot Nothing Then
      For Each ItemOption In ItemOptions
        OAuth.Request = $"{Server}/rest/V1/configurable-products/{Item("sku")}/options/{ItemOption("option_id")}"
        Sender.Headers = {"Accept:application/json", $"Authorization:{OAuth.Authorization}"}
        Dim Response As String = Sender.GetData(OAuth.Request)
        Dim FieldOptions As Dictionary(Of String, Object) = FromJson(Response)
        Dim Fields = FieldOptions("values")
        Dim OptionValue As String = ItemOption("option_value")
        Dim Title As String = GetTitle(Fields, OptionValue)
        GetOptions &= $"{FieldOptions("title")}: {Title}, "
      Next
    End If

  End Function

  ''' <summary>
  ''' Each checkbox cell of the orders grid becomes one sale entry holding its checkbox, tick
  ''' callback, order link, date and number.
  ''' </summary>
  Sub GetSales(ByVal Sales As SaleDataCls, ByVal Web As DVBrowser) Implements DVChannel.GetSales
    Dim Table As DVTable = DOMView2.Globals.DVTable(Web.document.QueryXPath("//table[@class='data-grid data-grid-draggable']"))
    If Table IsNot Nothing Then
      ' XPath td positions start at 1, hence the +1 on each column index.
      Dim ColAct As Integer = DOMViewMod.ColIndex(Table, "Action") + 1
      Dim ColDate As Integer = DOMViewMod.ColIndex(Table, "Purchase Date") + 1
      For Each CheckL As DVHTMLElement In Table.QueryXPathAll("//td[@class='data-grid-checkbox-cell']")
        Dim Idx As Integer = Sales.Items.Extend(1)
        With Sales.Items(Idx)
          .Element = CheckL.QueryXPath("label/input")
          .Custom = AddressOf CustomInput
          Dim Row As DVHTMLElement = CheckL.QueryXPath("ancestor::tr")
          .Record.SaleURL = DOMView2.Globals.DVAnchor(Row.QueryXPath($"td[{ColAct}]//a")).href
          .Record.SaleDate = ToDate(Row.QueryXPath($"td[{ColDate}]").innerText, "en-GB")
          ' The order number is read from the second column.
          .Record.SaleID = Row.QueryXPath("td[2]/div").textContent
        End With

      Next
    End If
  End Sub

  Sub GetSellerID(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetSellerID
    If Web.DocumentTitle.EndsWith("Magento Admin") Then
      Collect.SellerId = HostName(Web.Url)
    Else
      Collect.SellerId = TrimAll(Right(Web.DocumentTitle, "Admin "))
    End If
    ' MediaUrl is rebuilt only when it does not name the current host: the part of the page's
    ' baseUrl before "/static/" plus the product media path.
    If Not MediaUrl.Contains(Web.Url.Host) Then MediaUrl = Split(JsonValue(DownloadText(Server), "baseUrl"), "/static/").First & "/media/catalog/product"
  End Sub

  ''' <summary>
  ''' Returns the title of the value whose option_type_id matches the chosen value, or "" when none
  ''' matches.
  ''' </summary>
  Private Function GetTitle(ByVal Values As ArrayList, ByVal value As String) As String
    For Each Field As Dictionary(Of String, Object) In Values
      If Field("option_type_id") = value Then
        Return Field("title")
      End If
    Next
    Return ""
  End Function

  Private Function GetVariations(ByVal Sender As CollecterCls, ByVal Item As Dictionary(Of String, Object)) As String
    Return TrimList($"{GetCustom(Sender, Item)}{GetOptions(Sender, Item)}")
  End Function

  Sub MouseButton(ByVal Collect As CollectCls, ByVal Web As DVBrowser, ByVal e As DVAfterEventArgs) Implements DVChannel.MouseButton

  End Sub

  Sub MoveToNext(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.MoveToNext
    ' Paging is done by clicking the grid's Next Page button.
    Web.document.QueryXPath("//button[@title='Next Page']").click()
  End Sub

  Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip, ByVal Web As DVBrowser) Implements DVChannel.TextMenuOpening

  End Sub

  Sub UpdateEnd(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateEnd
  End Sub

  Sub UpdateNavigate(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
  End Sub

  Sub UpdateRecord(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateRecord
    On Error GoTo Err
    Dim APIData As String = Sender.Update.APIData
    ' Customer notification is added only when EmailCustomer is set.
    If Email Then APIData &= """notify"": true,"
    APIData &= """tracks"": [{"
    If Sender.Update.Carrier.TrackNo > "" Then
      APIData &= JsonPair("track_number", Sender.Update.Carrier.TrackId, True)
    Else
      ' A shipment needs a track entry, so "none" is sent when there is no tracking number.
      APIData &= JsonPair("track_number", "none", True)
    End If
    APIData &= JsonPair("title", $"{Sender.Update.Carrier.Name} - {Sender.Update.Carrier.Method}", True)
    APIData &= JsonPair("carrier_code", Sender.Update.Carrier.Name, False)
    APIData &= "}]}"
    ' The order id is the text between "order_id/" and "/" of the sale URL.
    OAuth.Request = $"{Server}/rest/V1/order/{Mid(Sender.Update.SaleUrl, "order_id/", "/")}/ship"
    Sender.Headers = {"Content-Type:application/json", $"Authorization:{OAuth.Authorization}"}
    Dim Response As String = Sender.PostData(OAuth.Request, APIData)
    ' An order that refuses a new shipment is treated as already shipped and marked confirmed.
    If Response.Contains("The order does not allow a shipment to be created") Then
      Sender.NavState = DVManual.StateEnum.Confirmed
    Else
      ' The reply is read as a number once its quotes are stripped; any positive value confirms,
      ' while text gives 0 and fails.
      If Val(Response.Trim(Chr(34))) > 0 Then
        Sender.NavState = DVManual.StateEnum.Confirmed
      Else
        Sender.NavState = DVManual.StateEnum.Failed
      End If
    End If
    Exit Sub
Err:
    WriteError("")
    Resume Next
  End Sub

  Sub UpdateStart(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateStart
    If CheckCredentials(Despatch.SellerId) Then
      Email = Ini(ENUPDATE, "EmailCustomer", False)
      ' Set after the credential check, because CheckCredentials leaves the method at GET.
      OAuth.Method = "POST"
      Despatch.Type = DVManual.TypeEnum.API
    Else
      Despatch.Type = DVManual.TypeEnum.Abort
    End If
  End Sub

End Class
