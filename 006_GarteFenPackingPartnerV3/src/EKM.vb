' Connects the shop's web order list to the collect and despatch framework. GetChannel recognises
' the orders page and stores the API and image roots that later calls build on, so it must match
' before CollectRecord or UpdateRecord post anything. GetSales scrapes each order row into a sale
' item with its checkbox, ID, URL and date. CollectRecord then fetches each order as JSON and
' fills in the customer, delivery, notes and invoice lines. UpdateStart loads the status and email
' settings that UpdateRecord sends for each despatched order.
Imports GarteFen.Extensions
Imports CSBrowser
Imports CSBrowser.Structures

Class EKM : Implements CVChannel

  ''' <summary>
  ''' Channel name returned by Name, written to Collect.Channel and passed to MapItems for every
  ''' invoice line.
  ''' </summary>
  Const ENGLISH = "EKM Powershop"
  Const ENCOLLECT = "EKM PowershopCollect"
  Const ENUPDATE = "EKM PowershopUpdate"

  ReadOnly Property Name As String Implements CVChannel.Name
    Get
      Return ENGLISH
    End Get
  End Property

  Dim UseTaxRate As Boolean

  Function CheckCredentials(ByVal Section As String, Optional ByVal Check As Boolean = False) As Boolean Implements CVChannel.CheckCredentials
  End Function

  Sub CollectEnd(ByVal Collect As CollectCls) Implements CVChannel.CollectEnd
  End Sub

  ''' <summary>
  ''' Both roots stay empty until GetChannel matches the orders page; CollectRecord and UpdateRecord
  ''' append method names and image paths straight onto them.
  ''' </summary>
  Private APIRoot As String
  Private ImgRoot As String

  Sub CollectNavigate(ByVal Sender As CollecterCls) Implements CVChannel.CollectNavigate
  End Sub

  Sub CollectRecord(ByVal Sender As CollecterCls) Implements CVChannel.CollectRecord

    ' Any failing lookup below is skipped and the next line runs, so a missing JSON field leaves
    ' that record field unset rather than aborting the record.
    On Error Resume Next

    ' The doubled braces escape String.Format, so SaleID 1234 gives the body {OrderId:"1234"}.
    Dim Res = Sender.PostData(String.Format("{0}GetOrder", APIRoot), String.Format("{{OrderId:""{0}""}}", Sender.Record.SaleID))
    ' Every "__" is stripped from the response before parsing, and the order object is read from
    ' the "d" wrapper; if parsing fails, Json stays Nothing.
    Dim Json = FromJson(Res.Replace("__", ""))("d")

    ' No order object is treated as a lost session rather than an empty order.
    If Json Is Nothing Then
      Sender.NavState = CVManual.StateEnum.LoggedOut
      Exit Sub
    End If

    With Sender.Record
      Dim Cust = Json("BillingAddress")

      With .Customer
        .Name = Cust("Firstname") & " " & Cust("Lastname")
        .Company = Cust("Company")

        .AddLine(.Name)
        .AddLine(.Company)
        .AddLine(Cust("Address1"))
        .AddLine(Cust("Address2"))
        .AddLine(Cust("Town"))
        .AddLine(Cust("County"))
        .AddLine(Cust("Postcode"))
        .AddLine(Fmt.CountryName(Cust("Country"), FormatAdd.CountryEnum.Name))
        .Phone = Cust("Telephone")
        .Email = Cust("Email")
      End With

      Dim Ord = Json("Order")

      With .Delivery
        .Name = Ord("ShippingFirstname") & " " & Ord("ShippingLastname")
        .Company = Ord("ShippingCompany")

        .AddLine(.Name)
        .AddLine(.Company)
        .AddLine(Ord("ShippingAddress1"))
        .AddLine(Ord("ShippingAddress2"))
        .AddLine(Ord("ShippingTown"))
        .AddLine(Ord("ShippingCounty"))
        .AddLine(Ord("ShippingPostcode"))
        .AddLine(Fmt.CountryName(Ord("ShippingCountry"), FormatAdd.CountryEnum.Name))
        .Phone = Ord("ShippingTelephone")
      End With

      .BuyerID = .Customer.Name
      ' OrderDate is parsed with en-GB rules, so the day comes before the month.
      .SaleDate = Ord("OrderDate").ToString.ToDate("en-GB")
      .SaleID = Ord("OrderNumber")
      .ShipMethod = Ord("DeliveryMethod")
      .SellerNotes1 = Ord("Notes")

      ' Values from the "Order details" field are joined with spaces into BuyerNotes1; both
      ' note-style fields feed BuyerNotes2, in the order the fields arrive.
      For Each item In Ord("CustomFields")
        If item("Name") = "Order details" Then
          For Each i In item("Items")
            .BuyerNotes1 &= i("Value") & " "
          Next
          .BuyerNotes1 = .BuyerNotes1.Trim
        ElseIf item("Name").StartsWith("Add a note for") Then
          For Each i In item("Items")
            .BuyerNotes2 &= i("Value") & " "
          Next
          .BuyerNotes2 = .BuyerNotes2.Trim
        ElseIf item("Name").StartsWith("Anything else") Then
          For Each i In item("Items")
            .BuyerNotes2 &= i("Value") & " "
          Next
          .BuyerNotes2 = .BuyerNotes2.Trim
        End If
      Next

      Dim SubTotal As Decimal

      With .Invoice
        For Each item In Json("OrderItems")
          ' Lines whose Details start with "Refund" never become invoice items; only their
          ' TotalPrice is counted in SubTotal.
          If item("Details").ToString.StartsWith("Refund") Then
            SubTotal -= item("TotalPrice")
          Else
            Dim I = .Items.Extend
            With .Items(I)
              .Title = item("Details")
              .Variation = item("Options")
              .Cost = item("Price")
              .Quantity = item("Quantity")
              .Total = item("TotalPrice")
              ' The image URL is the account's image root plus the line's Image value.
              .Image = String.Format("{0}{1}", ImgRoot, item("Image"))
              .Weight = item("ProductWeight")
              .TaxRate = VAT.StdRate
            End With
            MapItems(.Items(I), ENGLISH, item("ProductCode"), item("ProductId"), "")
          End If
        Next

        .Discount = Ord("DiscountsTotal")
        .DiscountName = Ord("Discounts")
        If SubTotal > 0 Then
          If .DiscountName = "" Then
            .DiscountName = "Refund"
          End If
          .Discount += SubTotal
        End If
        .Carriage = Ord("TotalDelivery")
        .Total = Ord("TotalCost")
        .Currency = "GBP"
        .TaxRate = VAT.StdRate
        .PayType = Ord("OrderType")
      End With
    End With

  End Sub

  Sub CollectStart(ByVal Collect As CollectCls) Implements CVChannel.CollectStart
    ' Read from the collect section of the settings, defaulting to False.
    UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)

    Collect.Type = CVManual.TypeEnum.Fetch
    ' GetOrder expects a JSON body, so every fetch in the collect run sends this content type.
    Collect.Headers = New String() {"Content-Type:application/json; charset=utf-8"}
  End Sub

  Private Function Custom(ByVal Elem As CSHTMLElement, ByVal State As TickEnum) As Boolean

    Select Case State
      Case TickEnum.GetState
        ' Checkbox state is read from the class name alone, and only the exact string
        ' "uifw-checkbox checked" counts as ticked.
        Return Elem.className = "uifw-checkbox checked"
      Case TickEnum.Tick
        ' Clicking only when the state differs keeps Tick and UnTick from toggling a box that is
        ' already in the wanted state.
        If Elem.className = "uifw-checkbox" Then
          Elem.click()
        End If
      Case TickEnum.UnTick
        If Elem.className = "uifw-checkbox checked" Then
          Elem.click()
        End If
    End Select

  End Function

  Private Function CustomText(ByVal Html As String) As String
    Return System.Text.RegularExpressions.Regex.Replace(Html, "<.*?>", "").Replace("Order details", "")
  End Function

  Sub DownloadCustom(ByVal Cust As CustomMod.CustomStruct) Implements CVChannel.DownloadCustom
  End Sub

  Function GetChannel(ByVal Collect As CollectCls, ByVal Web As CVBrowser) As Boolean Implements CVChannel.GetChannel

    ' Only a page whose title ends this way is claimed; any other page returns False.
    If Web.DocumentTitle.EndsWith("Orders - EKM") Then

      Collect.Channel = ENGLISH

      Dim Username = Web.Evaluate("accountUsername")
      ImgRoot = String.Format("https://files.ekmcdn.com/{0}/images/", Username)
      ' The handler path is appended to the current page's domain, and its trailing slash lets
      ' callers add "GetOrder" or "UpdateOrderStatus" directly.
      APIRoot = String.Format("{0}/ekmps/shops/customers/AjaxHandler.asmx/", ExtensionMod.Domain(Web.Url))
      Return True

    End If

  End Function

  Sub GetLastPage(ByVal Collect As CollectCls, ByVal Web As CVBrowser) Implements CVChannel.GetLastPage
  End Sub

  Sub GetSales(ByVal Sales As SaleDataCls, ByVal Web As CVBrowser) Implements CVChannel.GetSales

    ' Each div whose id starts with "orderList" is one order row on the page.
    For Each OrderDetail In Web.document.queryXPathAll("//div[starts-with(@id,'orderList')]")

      Dim I = Sales.Items.Extend
      With Sales.Items(I)
        .Custom = AddressOf Custom
        .Element = OrderDetail.queryXPath("descendant::div[starts-with(@class,'uifw-checkbox')]")
        .Record.SaleID = OrderDetail.queryXPath("descendant::div[@class='orderListNumber']").textContent
        ' The query string of the current address is replaced, so "orders?page=2" with ID 1234
        ' becomes "orders?OrderId=1234".
        .Record.SaleURL = String.Format("{0}?OrderId={1}", Web.Address.Split("?").First, .Record.SaleID)
        ' Only the first whitespace-separated token of the date text is parsed, which drops
        ' anything after it such as a time.
        .Record.SaleDate = OrderDetail.queryXPath("descendant::div[starts-with(@class,'orderListOrderDate')]").textContent.Split.First.ToDate(0, 1, 2)
      End With
    Next

  End Sub

  Sub GetSellerID(ByVal Collect As CollectCls, ByVal Web As CVBrowser) Implements CVChannel.GetSellerID
    ' The shop name is read by late binding from the page script's globalSettings object.
    Collect.SellerId = Web.Evaluate("globalSettings").AccountDetails.ShopName
  End Sub

  Sub MouseButton(ByVal Collect As CollectCls, ByVal Web As CVBrowser, ByVal e As CSMouseEventArgs) Implements CVChannel.MouseButton
  End Sub

  Sub MoveToNext(ByVal Collect As CollectCls, ByVal Web As CVBrowser) Implements CVChannel.MoveToNext

  End Sub

  Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip, ByVal Web As CVBrowser) Implements CVChannel.TextMenuOpening
  End Sub

  Sub UpdateEnd(ByVal Despatch As DespatchCls) Implements CVChannel.UpdateEnd
  End Sub

  Sub UpdateNavigate(ByVal Sender As DespatcherCls) Implements CVChannel.UpdateNavigate
  End Sub

  Dim SendEmail As String
  Dim ChangeTo As String
  Sub UpdateRecord(ByVal Sender As DespatcherCls) Implements CVChannel.UpdateRecord


    ' With SaleID "1234/5", ChangeTo "DISPATCHED" and SendEmail "false", the body is
    ' {"OrderID":[1234],"NewStatus":"DISPATCHED","sendEmail":false}; the ID and the flag are
    ' inserted unquoted.
    Dim Data = "{" & _
      """OrderID"":[" & _
      Sender.Update.SaleID.Split("/").First & _
      "]," & _
      """NewStatus"":""" & _
      ChangeTo & _
      """," & _
      """sendEmail"":" & _
      SendEmail & _
      "}"

    Dim res = Sender.PostData(String.Format("{0}UpdateOrderStatus", APIRoot), Data)

    ' Only a response containing the text "Status":0 confirms the update; anything else, including
    ' an empty reply, marks the record failed.
    If res.Contains("""Status"":0") Then
      Sender.NavState = CVManual.StateEnum.Confirmed
    Else
      Sender.NavState = CVManual.StateEnum.Failed
    End If

  End Sub

  Sub UpdateStart(ByVal Despatch As DespatchCls) Implements CVChannel.UpdateStart
    ' The boolean setting is lower-cased so it reads as a JSON true or false literal in
    ' UpdateRecord.
    SendEmail = Ini("EKM Powershop Update", "SendEmail", False).ToString.ToLower
    ' The status is upper-cased, so the default "Dispatched" is sent as "DISPATCHED".
    ChangeTo = Ini.Str("EKM Powershop Update", "UpdateStatus", "Dispatched").ToUpper
    Despatch.Type = CVManual.TypeEnum.Fetch
    Despatch.Headers = New String() {"Content-Type:application/json; charset=utf-8"}
  End Sub

End Class
