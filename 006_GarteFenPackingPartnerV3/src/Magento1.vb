' Reads orders from a Magento admin site through the embedded Gecko browser and marks them shipped
' there, as one FXChannel implementation. GetChannel recognises the sales pages and stores the
' search URL and form key that GetCacheImage later posts to, while CollectStart and UpdateStart
' load the Ini options kept in UseTaxRate and EmailBuyer. GetSales lists orders from the grid, and
' CollectRecord is then called for each page: in the Record state GetRecord fills the sale and,
' for each item whose image is not cached, queues the product page, which comes back in another
' state to GetItemImage. UpdateRecord drives the ship form from the order view to the shipment
' page.
Imports Gecko
Imports Gecko.DOM

<Serializable>
Friend Class Magento1
  Implements [FXChannel]
#Region "Definition"
  Private Const [ENGLISH] As String = "Magento English"
  Private Const [ENCOLLECT] As String = "Magento English Collect"
  Private Const [ENUPDATE] As String = "Magento English Update"
#End Region

#Region "Fields"
  ''' <summary>
  ''' SearchUrl and FormKey are set by GetChannel from the admin page it recognised and are only
  ''' read by GetCacheImage; an empty SearchUrl turns the product search off.
  ''' </summary>
  Dim SearchUrl As String
  Dim FormKey As String
  ''' <summary>
  ''' Loaded by CollectStart; when set, GetRecord gives each item the standard VAT rate instead of
  ''' the percentage shown in its row.
  ''' </summary>
  Dim UseTaxRate As Boolean
  ''' <summary>
  ''' Loaded by UpdateStart with False as the default and read by UpdateRecord to tick the
  ''' send-email box on the shipment form.
  ''' </summary>
  Dim EmailBuyer As Boolean
#End Region

#Region "Methods"
  ''' <summary>
  ''' Returns the one-based column of the header cell that holds a span containing Name, for use as
  ''' a td[] position: the DOM cellIndex counts from zero, so a header at cellIndex 2 gives 3.
  ''' </summary>
  Private Function CellIndex(Document As GeckoDocument, Name As String) As Integer
    Dim Elm As GeckoHtmlElement = XPath(Document, $"//span[contains(text(),'{Name}')]/ancestor::th")
    Return Elm.GetValue(Of Integer)("cellIndex") + 1
  End Function

  ''' <summary>
  ''' The body is empty, so the function always returns False, the default Boolean value.
  ''' </summary>
  Friend Function [CheckCredentials](Section As String, Optional [Check] As Boolean = False) As Boolean _
                                                                                        Implements [FXChannel].CheckCredentials
  End Function

  Friend Sub [CollectEnd](Collect As CollectCls) Implements [FXChannel].[CollectEnd]
  End Sub

  Friend Sub [CollectRecord](Sender As FXCollecterCls) Implements [FXChannel].[CollectRecord]
    ' Any state other than Record is treated as a product page queued by GetCacheImage.
    If Sender.NavState = FXManual.StateEnum.Record Then
      GetRecord(Sender)
    Else
      GetItemImage(Sender)
    End If
  End Sub

  Friend Sub [CollectStart](Collect As CollectCls) Implements [FXChannel].[CollectStart]
    Collect.Scripts = True
    Collect.Type = FXManual.TypeEnum.XHRMixed
    ' GetCacheImage posts a form-encoded query and form key, matching this header.
    Collect.Headers = {"Content-Type: application/x-www-form-urlencoded"}
    ' Read once per run, so every record collected in the run uses the same tax setting.
    UseTaxRate = Ini(ENCOLLECT, "UseTaxRate")
  End Sub

  Friend Sub [DownloadCustom](Cust As CustomStruct) Implements [FXChannel].[DownloadCustom]
  End Sub

  ''' <summary>
  ''' Fills Image from the per-SKU cache when possible; otherwise runs the admin search for the SKU
  ''' and queues the url="..." value cut from the response in the GetItems state with the item's
  ''' Index, so GetItemImage can set that item's image later. Nothing is queued when SearchUrl is
  ''' empty or the response has no url value.
  ''' </summary>
  Private Sub GetCacheImage(Sender As FXCollecterCls, Index As Integer, SKU As String, ByRef Image As String)
    Dim Data() As String = {}

    If Sender.Cache.GetData(SKU, Data) Then
      ' Cache entries are the one-element arrays stored by GetItemImage, so Data(0) is the image
      ' URL.
      Image = Data(0)
    Else
      If SearchUrl > "" Then
        Dim SearchResult As String = Sender.PostData(SearchUrl, $"query={SKU}&form_key={FormKey}")
        Dim ItemUrl As String = Mid(SearchResult, "url=""", """")
        If ItemUrl > "" Then
          Sender.QueueUrl(ItemUrl, FXManual.StateEnum.GetItems, Index)
        End If
      End If
    End If
  End Sub

  Friend Function [GetChannel](Collect As CollectCls, Web As FXBrowser) As Boolean _
                                                                     Implements [FXChannel].[GetChannel]
    '// Requires relevant language checks
    If Web.DocumentTitle.Contains(" / Sales / ") AndAlso Not XPath(Web.Document, "//a[@id='footer_connect']") Is Nothing Then
      ' A sales page is recognised by ' / Sales / ' in the title together with the footer_connect
      ' link; otherwise the function ends without a Return and yields False.
      If Web.Url.ToString.Contains("order_id") Then _
        Collect.OrderId = GetSaleId(Web.DocumentTitle)
      Try
        ' The sixth apostrophe-delimited piece (index 5) of the script after the search box is
        ' taken as the search endpoint; any failure, such as too few pieces, clears SearchUrl so
        ' image lookup is skipped.
        Dim V1 As String = XPath(Web.Document, "//div[@id='global_search_autocomplete']/following::script").TextContent.Split("'"c)(5)
        SearchUrl = $"{V1}?isAjax=true"
      Catch
        SearchUrl = ""
      End Try

      Collect.Channel = [ENGLISH]
      ' The form key comes from the page's FORM_KEY script variable and is sent with each search
      ' post.
      FormKey = ExecScript(Web.Window, "FORM_KEY")
      Return True
    End If
  End Function

  Friend Sub [GetContact](Sender As FXCollecterCls, ByRef Contact As ContactStruct, Name As String)
    ' Reads the address block under the heading Name: lines starting 'T:' become the phone, 'M:'
    ' the mobile, 'F:' lines are dropped, and every other line is an address line, the first of
    ' which becomes the contact name.
    Dim Lines() As String = SplitLines(InnerText(XPath(Sender.Document, $"//h4[text()='{Name}']/../following::address")))
    For Each Line In Lines
      If Line.StartsWith("T:") Then
        Contact.Phone = Line
      ElseIf Line.StartsWith("M:") Then
        Contact.Mobile = Line
      ElseIf Not Line.StartsWith("F:") Then
        Contact.AddLine(Line)
      End If
    Next
    Contact.Name = Contact.AddLines.First
  End Sub

  Private Function GetField(Sender As FXCollecterCls, Name As String) As String
    ' Text of the first td after the row whose label text equals Name exactly, so labels that
    ' carry a colon must be passed with it, as in 'Payer ID:'.
    Return InnerText(XPath(Sender.Document, $"//label[text()='{Name}']/../following::td"))
  End Function

  Private Sub GetItemImage(Sender As FXCollecterCls)
    With Sender
      ' When the first gallery image is not on the page yet, the state becomes Timer and nothing
      ' is read; otherwise the state goes back to GetItems.
      Dim ImgDiv As GeckoHtmlElement = XPath(.Document, "//tr[@id='media_gallery_content-image-1']/td/div")
      If ImgDiv Is Nothing Then
        .NavState = FXManual.StateEnum.Timer
        Return
      End If
      .NavState = FXManual.StateEnum.GetItems
      ' The image path sits between the first pair of apostrophes in the onmouseover handler and
      ' is appended to the site's domain under /media/catalog/product; QueueItem.Index is the
      ' Index given to QueueUrl, and caching under the item's SKU lets later orders with the same
      ' SKU skip the search.
      Dim Path As String = Mid(ImgDiv.GetAttribute("onmouseover"), "'", "'")
      If Path > "" Then
        With .Record.Invoice.Items(.QueueItem.Index)
          .Image = $"{ExtensionMod.Domain(Sender.Url)}/media/catalog/product{Path}"
          Sender.Cache.SetData(.SKU, {.Image})
        End With
      End If
    End With
  End Sub

  Friend Sub [GetLastPage](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[GetLastPage]
    ' More pages exist while the 'Go to Next page' image is present; MoveToNext clicks that same
    ' image.
    Collect.LastPage = XPath(Web.Document, "//img[@alt='Go to Next page']") Is Nothing
  End Sub

  Private Sub GetRecord(Sender As FXCollecterCls)
    ' Any failing statement, including one inside a called helper, is skipped and the next one
    ' runs, so a missing element leaves that field unset instead of stopping the record.
    On Error Resume Next

    With Sender.Record
      ' A page whose title order number differs from the expected SaleID sets LoggedOut and
      ' nothing is read.
      If Not .SaleID = GetSaleId(Sender.DocumentTitle) Then
        Sender.NavState = FXManual.StateEnum.LoggedOut
      Else '// Order and Customer
        GetContact(Sender, .Customer, "Billing Address")
        If IsShippingAddress(Sender) Then
          GetContact(Sender, .Delivery, "Shipping Address")
        Else : GetContact(Sender, .Delivery, "Delivery Address")
        End If
        .Customer.Email = GetField(Sender, "Email")
        .BuyerID = GetField(Sender, "Customer Name")
        .SaleDate = ToDate(GetField(Sender, "Order Date"), "en-GB")
        .ShipMethod = ShipMethod(Sender)
        MoveEbayShipCode(Sender.Record)

        Dim ColPrice As Integer
        With .Invoice
          Dim Node As GeckoHtmlElement, Span As GeckoHtmlElement
          Dim Table As GeckoHtmlElement = XPath(Sender.Document, "//table[@class='data order-tables']")
          ColPrice = ColumnIndex(Table, "Price") + 1
          ' Each tbody of the order table holds one item, and its first element is the row read
          ' below.
          For Each Item In XPathAll(Table, "tbody")
            Dim Index As Integer = .Items.Extend
            With .Items(Index)
              Item = Item.FirstElement()
              .Image = ImgSrc(XPath(Item, "descendant::img"))
              .Title = XPath(Item, "descendant::h5/span").TextContent
              ' Only the first line of the price cell is parsed as the cost.
              .Cost = InnerText(XPath(Item, $"td[{ColPrice}]")).SplitLines.First.ToCur
              .Quantity = XPath(Item, "descendant::td[text()='Ordered']/following::td/strong").TextContent.ToDec(3)
              If UseTaxRate Then
                .TaxRate = VAT.StdRate
              Else : .TaxRate = XPath(Item, "td[contains(text(),'%')]").TextContent.ToDec(3)
              End If
              ' The line total is the amount in the last cell plus the amount in the cell just
              ' before it.
              Dim Include As Decimal = XPath(Item, "td[@class='a-right last']/preceding::td[1]/span").TextContent.ToCur
              .Total = XPath(Item, "td[@class='a-right last']//span").TextContent.ToCur + Include
              ' Substring(5) drops the five-character prefix 'SKU: ', and the same count drops
              ' 'Loc: ' for the location.
              Dim SKU As String = XPath(Item, "td[1]//strong[text()='SKU:']/..").TextContent.Substring(5)
              Dim Location As String = XPath(Item, "td[1]//strong[text()='Loc:']/..").TextContent.Substring(5)
              MapItems(Sender.Record.Invoice.Items(Index), [ENGLISH], SKU, Location)
              ' Only items with a SKU get the lookup, and the image read from the order table is
              ' replaced here only on a cache hit.
              If SKU > "" Then GetCacheImage(Sender, Index, SKU, .Image)
            End With
          Next
          Node = XPath(Sender.Document, "//h4[text()='Payment Information']/../following-sibling::fieldset")
          ' When a payment logo comes first, the method name is in the fourth child node (index
          ' 3); otherwise it is the fieldset's leading text.
          If Node.FirstElement.TagName = "IMG" Then
            .PayType = Node.ChildNodes.Item(3).FirstChild.NodeValue.TrimAll
          Else : .PayType = Node.FirstChild.NodeValue.TrimAll
          End If
          .PayRef = GetField(Sender, "Payer ID:")
          Node = XPath(Sender.Document, "//div[@Class='order-totals']")
          .TaxRate = VAT.StdRate
          .Carriage = XPath(Node, "//td[contains(text(),'Shipping')]/following::td/span").TextContent.ToCur
          Span = XPath(Node, "//strong[contains(text(),'(Incl.Tax)')]/../following::td")
          ' The including-tax total is preferred and the Grand Total row is the fallback; only the
          ' first line of that cell is parsed into Total and Currency.
          If Span Is Nothing Then Span = XPath(Node, "//strong[contains(text(),'Grand Total')]/../following::td")
          GetTotal(InnerText(Span).SplitLines.First, .Total, .Currency)
          Node = XPath(Node, "//td[contains(text(),'Discount')]")
          ' The discount label is the text inside the brackets of the Discount cell, and the
          ' amount is negated, so a shown 5.00 is stored as -5.00.
          .DiscountName = Node.TextContent.Mid("(", ")")
          .Discount = -XPath(Node, "following::td/span").TextContent.ToCur()
        End With
      End If
    End With
  End Sub

  Private Function GetSaleId(Title As String) As String
    ' The order number is the title text before the first ' / ' with any leading '#' removed, so
    ' '#100000012 / Sales / Orders' gives '100000012'.
    GetSaleId = Title.Mid("", " / ").TrimStart("#"c)
  End Function

  Friend Sub GetSales(Sales As SaleDataCls) Implements [FXChannel].GetSales
    '// Requires relevant language checks
    On Error Resume Next

    ' Column positions come from the header text, so the grid's column order may vary.
    Dim NumberCol As Integer = CellIndex(Sales.Document, "Order #")
    Dim DateCol As Integer = CellIndex(Sales.Document, "From:")
    For Each Element In XPathAll(Sales.Document, "//input[@name='order_ids']")
      With Sales.Items(Sales.Items.Extend)
        .Element = Element
        ' Two steps up from the order checkbox reach its table row, and the row's title attribute
        ' holds the order URL.
        Element = XPath(Element, "../..")
        .Record.SaleID = InnerText(XPath(Element, $"td[{NumberCol}]"))
        .Record.SaleURL = Element.GetAttribute("title")
        .Record.SaleDate = InnerText(XPath(Element, $"td[{DateCol}]")).ToDate("en-GB")
      End With
    Next
  End Sub

  Friend Sub [GetSellerID](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[GetSellerID]
    Collect.SellerId = Web.Url.ToString.HostName
  End Sub

  Private Function IsShippingAddress(Sender As FXCollecterCls) As Boolean
    Return Not XPath(Sender.Document, "//h4[text()='Shipping Address']") Is Nothing
  End Function

  Friend Sub [MouseButton](Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) _
                                                              Implements [FXChannel].[MouseButton]
  End Sub

  Friend Sub [MoveToNext](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[MoveToNext]
    XPath(Web.Document, "//img[@alt='Go to Next page']").Click()
  End Sub

  Friend ReadOnly Property [Name]() As String Implements [FXChannel].Name
    Get
      Return [ENGLISH]
    End Get
  End Property

  ''' <summary>
  ''' Takes the part after the first ' - ' and, if it has brackets, only the text inside them, so
  ''' 'Table Rate - Best Way (Standard)' gives 'Standard'; text without ' - ' makes Parts(1) fail,
  ''' and GetRecord's On Error Resume Next then leaves ShipMethod unset.
  ''' </summary>
  Private Function ShipMethod(Sender As FXCollecterCls) As String
    Dim Parts As String() = XPath(Sender.Document, "//h4[@class='icon-head head-shipping-method']/../following-sibling::fieldset/strong").
                                   TextContent.SplitStr(" - ")
    ShipMethod = Parts(1)
    If ShipMethod.Contains("(") Then ShipMethod = ShipMethod.Mid("(", ")")
    ShipMethod = ShipMethod.Trim
  End Function

  Friend Sub [TextMenuOpening](Web As FXBrowser, Menu As System.Windows.Forms.ContextMenuStrip) _
                                  Implements [FXChannel].[TextMenuOpening]
  End Sub

  Friend Sub [UpdateEnd](Despatch As DespatchCls) Implements [FXChannel].[UpdateEnd]
  End Sub

  Friend Sub [UpdateRecord](Sender As FXDespatcherCls) Implements [FXChannel].[UpdateRecord]
    On Error Resume Next

    '// Requires relevant language checks
    If Sender.Uri.Contains("/view/") Then

      '// Open record
      Dim Button As GeckoHtmlElement = XPath(Sender.Document, "//button[@title='Ship' or @title='Deliver']")
      ' On an order view the Ship or Deliver button is clicked, and with neither present the order
      ' is counted as Confirmed.
      If Button Is Nothing Then
        Sender.NavState = FXManual.StateEnum.Confirmed
      Else : Button.Click()
      End If

    ElseIf Sender.Uri.Contains("/sales_order_shipment/") Then

      '// Confirm Shipment
      With Sender.Update
        ' The email box is ticked only when EmailBuyer was loaded as True.
        If EmailBuyer Then DOMInput(XPath(Sender.Document, "//input[@id='send_email']")).Checked = True
        If .Carrier.TrackNo > "" Then
          ' A tracking row is added by the page's own trackingControl script first, then its
          ' first-row carrier and number inputs are filled.
          ExecScript(Sender.Window, "trackingControl.add()")
          DOMInput(XPath(Sender.Document, "//input[@id='trackingT1']")).Value = .Carrier.Name
          DOMInput(XPath(Sender.Document, "//input[@id='trackingN1']")).Value = .Carrier.TrackId
        End If
      End With
      ' Any page that is neither an order view nor a new shipment sets Failed.
      XPath(Sender.Document, "//button[@onclick='submitShipment(this);']").Click()

    Else : Sender.NavState = FXManual.StateEnum.Failed
    End If
  End Sub

  ''' <summary>
  ''' Must run before UpdateRecord, since it loads the EmailBuyer flag that UpdateRecord reads.
  ''' </summary>
  Friend Sub [UpdateStart](Despatch As DespatchCls) Implements [FXChannel].[UpdateStart]
    '// Requires relevant language checks
    EmailBuyer = Ini(ENUPDATE, "EmailCustomer", False)
  End Sub

#End Region
End Class
