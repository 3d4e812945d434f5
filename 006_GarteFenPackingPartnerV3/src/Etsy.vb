' Connects the packing application to Etsy's sold-order pages. It recognises an order page, lists
' the sales shown on it, and reads the shop name, shop id and CSRF nonce. It then fetches each
' order's JSON to fill a sale record, and posts carrier and tracking details to mark orders
' complete. GetSellerID must run before CollectRecord, UpdateStart and UpdateRecord, because it
' sets the ShopId and Token fields they use for URLs and headers. Several interface members have
' empty bodies.
Imports CSBrowser
<Serializable()>
Friend Class Etsy

  Implements CVChannel

  ''' <summary>
  ''' Name and GetChannel return this value and MapItems receives it, so mapped items are keyed on
  ''' the same channel name that is detected.
  ''' </summary>
  Const ENGLISH As String = "Etsy English"
  Const ENCOLLECT As String = "Etsy English Collect"
  Const ENUPDATE As String = "Etsy English Update"

  ''' <summary>
  ''' Set by GetSellerID and placed in the path of both the orders search URL and the batch-complete
  ''' URL; Nothing until then.
  ''' </summary>
  Private ShopId As String
  ''' <summary>
  ''' Holds the csrf_nonce meta value read in GetSellerID, which UpdateStart sends as the
  ''' x-csrf-token header.
  ''' </summary>
  Private Token As String

  Public ReadOnly Property Name As String Implements CVChannel.Name
    Get
      Return ENGLISH
    End Get
  End Property

  ''' <summary>
  ''' With an empty body this returns the Boolean default, False.
  ''' </summary>
  Public Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean Implements CVChannel.CheckCredentials

  End Function

  ''' <summary>
  ''' Added to the scaled timestamp in FromUTC, so a Value of zero maps to the instant this file
  ''' time represents.
  ''' </summary>
  Private Epoch As Long = 116444736000000000

  Public Sub CollectEnd(Collect As CollectCls) Implements CVChannel.CollectEnd

  End Sub

  Public Sub CollectNavigate(Sender As CollecterCls) Implements CVChannel.CollectNavigate

  End Sub

  Public Sub CollectRecord(Sender As CollecterCls) Implements CVChannel.CollectRecord

    ' A runtime error such as a missing key is logged by WriteError and execution resumes at the
    ' next statement, so a record can end up partly filled.
    On Error GoTo Error_Handler

    Dim wOrderId As String = GetOrderId(Sender.Record.SaleURL)
    Dim wUrl As String = String.Format("https://www.etsy.com/api/v3/ajax/bespoke/shop/{0}/mission-control/orders?search_terms={1}", ShopId, wOrderId)
    Dim wJson As String = Sender.GetData(wUrl)
    ' Only a reply containing the collection type name is parsed; any other reply leaves the
    ' record untouched.
    If wJson.Contains("Orders_OrdersCollection") Then
      Dim wObj As Dictionary(Of String, Object) = FromJson(wJson)
      With Sender.Record
        .Customer.Email = wObj.Item("buyers")(0).Item("email")
        Dim wOrders As ArrayList = wObj.Item("orders")
        ' When the search returns several orders, the last one supplies the sale id, date,
        ' address, notes and payment figures.
        Dim wLast As Object = wOrders.ToArray.Last
        Dim wTrans As New ArrayList
        ' Top-level transactions are used when that list is non-empty; otherwise the transactions
        ' of every returned order are combined.
        If wObj.Item("transactions").Count Then
          wTrans = wObj.Item("transactions")
        Else
          For Each wOrder As Object In wOrders
            wTrans.AddRange(wOrder.Item("transactions"))
          Next
        End If
        .SaleID = wLast.Item("order_id")
        .SaleDate = FromUTC(wLast.Item("order_date"))
        .ShipMethod = wLast.Item("fulfillment").Item("shipping_method")
        .BuyerNotes1 = wLast.Item("notes").Item("note_from_buyer")
        ' Only the first private note is kept.
        If wLast.Item("notes").Item("private_order_notes").Count Then
          .SellerNotes1 = wLast.Item("notes").Item("private_order_notes")(0)
        End If
        Dim wAddr As New Dictionary(Of String, Object)
        With .Customer
          wAddr = wLast.Item("fulfillment").Item("to_address")
          .Name = wAddr.Item("name")
          .AddLine(wAddr.Item("name"))
          .AddLine(wAddr.Item("first_line"))
          .AddLine(wAddr.Item("second_line"))
          .AddLine(wAddr.Item("city"))
          .AddLine(wAddr.Item("state"))
          .AddLine(wAddr.Item("zip"))
          .AddLine(wAddr.Item("country"))
          .Phone = wAddr.Item("phone")
        End With
        ' The buyer's name doubles as the buyer id.
        .BuyerID = .Customer.Name
        With .Invoice
          For Each wTran As Dictionary(Of String, Object) In wTrans
            Dim wInd As Integer = .Items.Extend
            With .Items(wInd)
              .Title = wTran.Item("product").Item("title")
              .Image = wTran.Item("product").Item("image_url_75x75")
              .Quantity = wTran.Item("quantity")
              ' Costs are divided by 100, so a value of 1250 with quantity 2 gives a Cost of 12.50
              ' and a Total of 25.00.
              .Cost = Nval(wTran.Item("cost").Item("value")) / 100
              .Total = .Cost * .Quantity
              .TaxRate = VAT.StdRate
              For Each wVar As Object In wTran.Item("variations")
                Dim wProp As String = wVar.Item("property").ToString
                Dim wVal As String = wVar.Item("value").ToString
                ' A property matching this pattern replaces Custom with a JSON object holding that
                ' pair plus channel etsy. Other properties build up Variation as "Colour: Red,
                ' Size: M, " before TrimList.
                If CompareMod.Like(wProp, "Personali?ation") Then
                  .Custom = "{" & JsonPair(wProp, wVal)
                  .Custom &= JsonPair("channel", "etsy", False) & "}"
                Else
                  .Variation &= wProp & ": " & wVal & ", "
                End If
              Next
              .Variation = .Variation.TrimList
              ' Gift flags come from the order, so every item gets the same value: Gift, Gift
              ' Wrap, or Wrap after Trim when only wrapping is set.
              If wLast.Item("is_gift") Then
                .GiftOption = "Gift"
              End If
              If wLast.Item("is_gift_wrapped") Then
                .GiftOption &= " Wrap"
              End If
              .GiftOption = .GiftOption.Trim
              .GiftMessage = wLast.Item("gift_message")
            End With
            ' Mapping runs after the item is filled and is keyed on the channel name and the
            ' product identifier.
            MapItems(.Items(wInd), ENGLISH, wTran.Item("product").Item("product_identifier"))
          Next
        End With
        ' Only the first matching branch sets the tax type, number and value, with the tax cost
        ' divided by 100. An order matching none keeps the invoice's existing values.
        If wLast.Item("fulfillment").Item("import_tax_label") = "GST" Then
          .Invoice.IOSSType = "ABN"
          .Invoice.IOSSNumber = "300009207152"
          .Invoice.IOSSValue = wLast.Item("payment").Item("cost_breakdown").Item("tax_cost").Item("value") / 100
        ElseIf wLast.Item("payment").Item("cost_breakdown").Item("should_show_vat_euro_notice") = True Then
          .Invoice.IOSSType = "IOSS"
          .Invoice.IOSSNumber = "IM3720000224"
          .Invoice.IOSSValue = wLast.Item("payment").Item("cost_breakdown").Item("tax_cost").Item("value") / 100
        ElseIf wLast.Item("fulfillment").Item("has_import_tax") And wLast.Item("fulfillment").Item("to_address").Item("country") = "Norway" Then
          .Invoice.IOSSType = "VOEC"
          .Invoice.IOSSNumber = "2021137"
          .Invoice.IOSSValue = wLast.Item("payment").Item("cost_breakdown").Item("tax_cost").Item("value") / 100
        End If
        Dim wPay As Object = wLast.Item("payment")
        .Invoice.PayType = wPay.Item("payment_method")
        Dim wSum As Object = wPay.Item("cost_breakdown")
        ' Carriage and total are divided by 100 like item costs, and the total's currency code
        ' becomes the invoice currency.
        .Invoice.Carriage = wSum.Item("shipping_cost").Item("value") / 100
        .Invoice.Total = wSum.Item("total_cost").Item("value") / 100
        .Invoice.Currency = wSum.Item("total_cost").Item("currency_code")
        .Invoice.TaxRate = VAT.StdRate
      End With
    End If

    Exit Sub

Error_Handler:

    WriteError()
    Resume Next

  End Sub

  Public Sub CollectStart(Collect As CollectCls) Implements CVChannel.CollectStart
    ' Makes the collect run fetch-based, matching CollectRecord, which requests JSON through
    ' Sender.GetData.
    Collect.Type = CVManual.TypeEnum.Fetch
  End Sub

  ''' <summary>
  ''' The file names are appended directly to Folder, so Folder must already end with a separator
  ''' for both files to land inside it.
  ''' </summary>
  Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements CVChannel.DownloadCustom
    Dim wHtml As String = CustomMod.CustomJsonToHtml(Cust.Json)
    WriteText(Cust.Folder & "custom.html", wHtml)
    WriteText(Cust.Folder & "custom.json", Cust.Json)
  End Sub

  Private Function FromUTC(Value As Long) As Date
    ' The extra hour depends on whether the order date itself falls in daylight saving time.
    ' Value is whole seconds and is multiplied by 10,000,000 to get ticks.
    Dim wDate As Date = Date.FromFileTimeUtc(Epoch + (Value * 10000000))
    ' The test uses the local rendering of the instant, but the hour is added to the UTC value
    ' itself.
    If wDate.ToLocalTime.IsDaylightSavingTime() Then
      Return wDate.AddHours(1)
    Else
      Return wDate
    End If
  End Function

  Public Function GetChannel(Collect As CollectCls, Web As CVBrowser) As Boolean Implements CVChannel.GetChannel
    ' Both tests are evaluated because And does not short-circuit. On any other page the function
    ' falls through and returns False.
    If Web.Url.Host.Contains("etsy.com") And Web.Url.LocalPath.Contains("your/orders/sold") Then
      Collect.Channel = ENGLISH
      Collect.SaleId = UrlValue(Web.Url.Query, "order_id")
      Return True
    End If
  End Function

  Public Sub GetLastPage(Collect As CollectCls, Web As CVBrowser) Implements CVChannel.GetLastPage

  End Sub

  Private Function GetOrderId(Url As String) As String
    ' A URL containing soldorder_id takes the text after "soldorder_id=" up to a line break; any
    ' other URL reads its order_id query value.
    If Url.Contains("soldorder_id") Then
      Return Mid(Url, "soldorder_id=", vbCrLf)
    Else
      Return UrlValue(Url, "order_id")
    End If
  End Function

  Public Sub GetSales(Sales As SaleDataCls, Web As CVBrowser) Implements CVChannel.GetSales
    ' The locale label decides date order: UK pages pass indices 0, 1, 2 to ToDate, and others
    ' swap the first two.
    Dim wUk As Boolean = Web.document.queryXPath("//a[@id='locale-picker-trigger']").innerHTML.Contains("(UK)")
    ' Each order checkbox becomes one sale item, and its enclosing flag div supplies the order
    ' link and the order date.
    For Each wInp As CSHTMLElement In Web.document.queryXPathAll("//input[starts-with(@id,'order-checkbox')]")
      With Sales
        Dim wInd As Integer = .Items.Extend
        .Items(wInd).Element = wInp
        Dim wContainer As CSHTMLElement = wInp.queryXPath("ancestor::div[@class='flag']")
        Dim wAnchor As CSAnchor = Utilities.CSAnchor(wContainer.queryXPath("descendant::a[contains(@href,'order_id')]"))
        ' The link text without a leading # is the sale id. The href is kept as SaleURL, which
        ' GetOrderId parses later.
        .Items(wInd).Record.SaleID = wAnchor.textContent.TrimStart("#"c)
        .Items(wInd).Record.SaleURL = wAnchor.href
        If wUk Then
          .Items(wInd).Record.SaleDate = SaleDate(wContainer).ToDate(0, 1, 2)
        Else
          .Items(wInd).Record.SaleDate = SaleDate(wContainer).ToDate(1, 0, 2)
        End If
      End With
    Next
  End Sub

  Public Sub GetSellerID(Collect As CollectCls, Web As CVBrowser) Implements CVChannel.GetSellerID
    ' These three values are read from the live page and must be in place before any collect or
    ' update request is made.
    Collect.SellerId = Web.Evaluate("Etsy.Context.data.current_shop.shop_name")
    ShopId = Web.Evaluate("Etsy.Context.data.current_shop.shop_id")
    Token = Web.document.queryXPath("//meta[@name='csrf_nonce']").getAttribute("content")
  End Sub

  Public Sub MouseButton(Collect As CollectCls, Web As CVBrowser, e As Structures.CSMouseEventArgs) Implements CVChannel.MouseButton

  End Sub

  Public Sub MoveToNext(Collect As CollectCls, Web As CVBrowser) Implements CVChannel.MoveToNext

  End Sub

  Private Function SaleDate(Elem As CSHTMLElement) As String
    ' Picks the div whose text starts with Ordered and contains a slash, then drops its first
    ' eight characters, the word Ordered and its following space.
    Dim wDate As String = Elem.queryXPath("descendant::div[starts-with(text(),'Ordered') and contains(text(),'/')]").textContent
    Return wDate.Substring(8)
  End Function

  Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As CVBrowser) Implements CVChannel.TextMenuOpening

  End Sub

  Public Sub UpdateEnd(Despatch As DespatchCls) Implements CVChannel.UpdateEnd

  End Sub

  Public Sub UpdateNavigate(Sender As DespatcherCls) Implements CVChannel.UpdateNavigate

  End Sub

  Public Sub UpdateRecord(Sender As DespatcherCls) Implements CVChannel.UpdateRecord
    Dim wCarrier As String = Sender.Update.Carrier.Name
    ' Hermes and Asendia gain a UK suffix, any name containing APC is sent as Other, and all other
    ' names pass unchanged.
    If wCarrier = "Hermes" Or wCarrier = "Asendia" Then
      wCarrier &= " UK"
    ElseIf wCarrier.Contains("APC") Then
      wCarrier = "Other"
    End If
    Dim wOrderId As String = GetOrderId(Sender.Update.SaleUrl)
    ' carrier is fixed at -1 and the adjusted name goes in other_carrier; the whole form string is
    ' run through EncodeUrl before posting.
    Dim wData As String = EncodeUrl(String.Format("orders[0][order_id]={0}&orders[0][ship_date]=0&orders[0][note]=&orders[0][carrier]=-1&orders[0][other_carrier]={1}&orders[0][tracking_number]={2}&orders[0][has_selected_tracking_exclusion]=false&orders[0][selected_tracking_exclusion_reason]=-1", wOrderId, wCarrier, Sender.Update.Carrier.TrackId))
    Dim wUrl As String = String.Format("https://www.etsy.com/api/v3/ajax/bespoke/shop/{0}/mission-control/order-state/batch-complete", ShopId)
    Dim wJson As String = Sender.PostData(wUrl, wData)
    ' The update counts as confirmed only when the reply's success value contains this order id;
    ' anything else marks it failed.
    If JsonValue(wJson, "success").Contains(wOrderId) Then
      Sender.NavState = CVManual.StateEnum.Confirmed
    Else
      Sender.NavState = CVManual.StateEnum.Failed
    End If
  End Sub

  Public Sub UpdateStart(Despatch As DespatchCls) Implements CVChannel.UpdateStart
    ' The token header needs Token from GetSellerID, and the form content type matches the body
    ' that UpdateRecord builds.
    Despatch.Headers = {"content-type:application/x-www-form-urlencoded", String.Format("x-csrf-token:{0}", Token)}
    Despatch.Type = CVManual.TypeEnum.Fetch
    Despatch.Scripts = False
    Despatch.CallRate = 0.5D
  End Sub

End Class
