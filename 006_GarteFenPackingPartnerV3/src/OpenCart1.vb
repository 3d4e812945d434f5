' Reads orders from an OpenCart admin through the embedded Gecko browser and sets their order
' status, as one FXChannel implementation. GetChannel accepts sale pages that pass IsVersion1 and
' keeps the session token from their URL, which UpdateStart later writes into each stored sale
' URL. GetSales lists orders from the grid; CollectRecord then hands each order page to GetRecord,
' which fills the sale and queues every product link in the GetItems state, and those product
' pages come back to GetProduct to add image, SKU, model and location. UpdateRecord changes the
' status over two calls, first submitting the history form and then waiting for the success
' message.
Imports Gecko
Imports Gecko.DOM

<Serializable>
Friend Class OpenCart1
  Implements [FXChannel]
#Region "Definition"
  Private Const [ENGLISH] As String = "OpenCart English"
  Private Const [ENCOLLECT] As String = "OpenCart English Collect"
  Private Const [ENUPDATE] As String = "OpenCart English Update"
#End Region

#Region "Fields"
  ''' <summary>
  ''' Loaded by UpdateStart with False as the default; UpdateRecord ticks the notify box when it is
  ''' set.
  ''' </summary>
  Dim NotifyCustomer As Boolean
  Dim CostIncTax As Boolean
  Dim UseTaxRate As Boolean
  ''' <summary>
  ''' Token query value of the page GetChannel matched; UpdateStart puts it into saved sale URLs, so
  ''' GetChannel must run first.
  ''' </summary>
  Dim UserToken As String
#End Region

#Region "Methods"
  ''' <summary>
  ''' Value of the td next to the first descendant td whose text contains Name followed by a colon,
  ''' so 'Order ID' reads the cell after 'Order ID:'. Every caller runs under On Error Resume Next,
  ''' where a missing label skips the whole assignment.
  ''' </summary>
  Private Function CellAfter(Elm As GeckoHtmlElement, Name As String) As String
    Return XPath(Elm, $"descendant::td[contains(text(),'{Name}:')]/following-sibling::td").TextContent.TrimAll
  End Function

  Friend Function [CheckCredentials](Section As String, Optional [Check] As Boolean = False) As Boolean _
                                                                                        Implements [FXChannel].CheckCredentials
    Return False
  End Function

  Friend Sub [CollectEnd](Collect As CollectCls) Implements [FXChannel].[CollectEnd]
  End Sub

  Friend Sub [CollectRecord](Sender As FXCollecterCls) Implements [FXChannel].[CollectRecord]
    ' States other than Record and GetItems are ignored.
    Select Case Sender.NavState
      Case FXManual.StateEnum.Record : GetRecord(Sender)
      Case FXManual.StateEnum.GetItems : GetProduct(Sender)
    End Select
  End Sub

  Friend Sub [CollectStart](Collect As CollectCls) Implements [FXChannel].[CollectStart]
    CostIncTax = Ini(ENCOLLECT, "CostIncTax", True)
    UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", True)
  End Sub

  Friend Sub [DownloadCustom](Cust As CustomStruct) Implements [FXChannel].[DownloadCustom]
  End Sub

  Friend Function [GetChannel](Collect As CollectCls, Web As FXBrowser) As Boolean _
                                                                     Implements [FXChannel].[GetChannel]
    If Web.Url.ToString.Contains("?route=sale") AndAlso IsVersion1(Web) Then
      If Web.Url.ToString.Contains("order_id") Then _
        Collect.OrderId = Web.Url.ToString.UrlValue("order_id")
      ' The token is kept so UpdateStart can rewrite stored sale URLs with it.
      UserToken = UrlToken(Web.Url.Query)
      Collect.Channel = [ENGLISH]
      Return True
    End If
  End Function

  ''' <summary>
  ''' Builds a contact from the tab-payment or tab-shipping panel as eight lines (name, company, two
  ''' address lines, city, state, postcode, country) joined into Address, with the first two also
  ''' stored as Name and Company; the name is first and last name joined by one space.
  ''' </summary>
  Private Function GetContact(Sender As FXCollecterCls, Prefix As String) As ContactStruct
    '// Requires relevant language checks
    Dim [Address](7) As String

    ' A field that cannot be read leaves its slot unset while the others are still filled.
    On Error Resume Next

    With Sender
      Dim Root As GeckoHtmlElement = XPath(.Document, $"//div[@id='tab-{Prefix}']")
      [Address](0) = $"{CellAfter(Root, "First Name")} {CellAfter(Root, "Last Name")}"
      [Address](1) = CellAfter(Root, "Company")
      [Address](2) = CellAfter(Root, "Address 1")
      [Address](3) = CellAfter(Root, "Address 2")
      [Address](4) = CellAfter(Root, "City")
      [Address](5) = CellAfter(Root, "State")
      [Address](6) = CellAfter(Root, "Postcode")
      [Address](7) = CellAfter(Root, "Country")
      GetContact.Name = [Address](0)
      GetContact.Company = [Address](1)
      GetContact.Address = JoinLines([Address])
    End With
  End Function

  Friend Sub [GetLastPage](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[GetLastPage]
    ' The '>' pager link marks a further page; MoveToNext clicks the same link.
    Collect.LastPage = XPath(Web.Document, "//a[text()='>']") Is Nothing
  End Sub

  ''' <summary>
  ''' Runs on a product page queued by GetRecord, where QueueItem.Index names the invoice item. The
  ''' image comes from img#thumb, or from the image inside a#thumb-image when that is absent; SKU,
  ''' model and location come from the edit form's inputs and go with the item to MapItems.
  ''' </summary>
  Private Sub GetProduct(Sender As FXCollecterCls)
    On Error Resume Next

    With Sender.Record.Invoice
      Dim Index As Integer = Sender.QueueItem.Index
      If XPath(Sender.Document, "//img[@id='thumb']") Is Nothing Then
        .Items(Index).Image = ImgSrc(XPath(Sender.Document, "//a[@id='thumb-image']/img"))
      Else : .Items(Index).Image = ImgSrc(XPath(Sender.Document, "//img[@id='thumb']"))
      End If
      Dim SKU As String = DOMInput(XPath(Sender.Document, "//input[@name='sku']")).Value
      Dim ModelNo As String = DOMInput(XPath(Sender.Document, "//input[@name='model']")).Value
      Dim Location As String = DOMInput(XPath(Sender.Document, "//input[@name='location']")).Value
      MapItems(.Items(Index), [ENGLISH], SKU, ModelNo, Location)
    End With
  End Sub

  Private Sub GetRecord(Sender As FXCollecterCls)
    On Error Resume Next

    With Sender.Record
      ' An order page whose Order ID differs from the expected SaleID sets LoggedOut and nothing
      ' is read.
      If Not .SaleID = CellAfter(Sender.Document.Body, "Order ID") Then
        Sender.NavState = FXManual.StateEnum.LoggedOut
      Else '// Order and Customer
        .Customer = GetContact(Sender, "payment")
        .Delivery = GetContact(Sender, "shipping")
        .Customer.Email = CellAfter(Sender.Document.Body, "E-Mail")
        .Customer.Phone = CellAfter(Sender.Document.Body, "Telephone")
        .BuyerID = Fmt.FormatName(CellAfter(Sender.Document.Body, "Customer"))
        .SaleDate = CellAfter(Sender.Document.Body, "Date Added").ToDate
        .ShipMethod = CellAfter(Sender.Document.Body, "Shipping Method")
        With .Invoice
          Dim Table As GeckoHtmlElement = XPath(Sender.Document, "//div[@id='tab-product']/table")
          For Each Item As GeckoHtmlElement In XPathAll(Table, "tbody[1]/tr")
            ' Rows whose first cell has a colspan attribute are not products and are skipped.
            If Item.FirstElement.GetAttribute("colspan") Is Nothing Then
              Dim Index As Integer = .Items.Extend
              With .Items(Index)
                Dim Link As GeckoAnchorElement = DOMAnchor(XPath(Item, "td[1]/a"))
                .Title = Link.TextContent.Trim
                ' Each product link is queued in the GetItems state with the item's Index, so
                ' GetProduct later adds its image and codes.
                Sender.QueueUrl(Link.Href, FXManual.StateEnum.GetItems, Index)
                '// Variation loop
                For Each Div As GeckoHtmlElement In XPathAll(Item, "td[1]/small")
                  ' Each option line loses its first three characters and is appended with ', ',
                  ' and TrimList then tidies the joined list.
                  .Variation &= Div.TextContent.Substring(3) & ", "
                Next
                .Variation = .Variation.TrimList
                ' Columns 2 to 5 hold SKU, quantity, unit cost and line total.
                .SKU = XPath(Item, "td[2]").TextContent.TrimAll
                .Quantity = XPath(Item, "td[3]").TextContent.ToDec(3)
                .Cost = XPath(Item, "td[4]").TextContent.ToCur
                .Total = XPath(Item, "td[5]").TextContent.ToCur
                .TaxRate = VAT.StdRate
              End With
            End If
          Next
          '// Order summary
          Sender.Record.ShipMethod = XPath(Table, "tbody[@id='totals'][2]/tr/td").TextContent.TrimAll
          ' Carriage is the second cell of the same totals row whose first cell has just replaced
          ' the ShipMethod read from the Shipping Method field.
          .Carriage = XPath(Table, "tbody[@id='totals'][2]/tr/td[2]").TextContent.ToCur
          ' The sale total and currency come from the cell after the label starting 'Total:'.
          GetTotal(XPath(Table, "descendant::td[starts-with(normalize-space(text()),'Total:')]/following-sibling::td").TextContent.TrimAll, .Total, .Currency)
          .TaxRate = VAT.StdRate
        End With
      End If
    End With
  End Sub

  Friend Sub GetSales(Sales As SaleDataCls) Implements [FXChannel].GetSales
    '// Requires relevant language checks
    For Each Element In XPathAll(Sales.Document, "//input[@name='selected[]']")
      With Sales.Items(Sales.Items.Extend)
        .Element = Element
        ' Two parents up from the checkbox is the order row: td[2] gives the order number with a
        ' leading '#', td[8] the order link and td[6] the date.
        Element = Element.Parent.Parent  '// Row
        .Record.SaleID = XPath(Element, "td[2]").TextContent.AddStart("#")
        .Record.SaleURL = DOMAnchor(XPath(Element, "td[8]//a")).Href
        .Record.SaleDate = XPath(Element, "td[6]").TextContent.ToDate
      End With
    Next
  End Sub

  Friend Sub [GetSellerID](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[GetSellerID]
    Collect.SellerId = Web.Url.HostName
  End Sub

  ''' <summary>
  ''' With a page footer, only one that mentions 'Version 2.0' passes; without a footer, the page
  ''' passes if it has an 'Orders' link.
  ''' </summary>
  Private Function IsVersion1(Web As FXBrowser) As Boolean
    If XPath(Web.Document, "//footer[@id='footer']") IsNot Nothing Then
      Return InnerText(XPath(Web.Document, "//footer[@id='footer']")).Contains("Version 2.0")
    Else : Return XPath(Web.Document, "//a[text()='Orders']") IsNot Nothing
    End If
  End Function

  Friend Sub [MouseButton](Collect As CollectCls, Web As FXBrowser, e As DomMouseEventArgs) _
                                                              Implements [FXChannel].[MouseButton]
  End Sub

  Friend Sub [MoveToNext](Collect As CollectCls, Web As FXBrowser) Implements [FXChannel].[MoveToNext]
    XPath(Web.Document, "//a[text()='>']").Click()
  End Sub

  Friend ReadOnly Property [Name]() As String Implements [FXChannel].Name
    Get
      Return [ENGLISH]
    End Get
  End Property

  Private ReadOnly Property ItemId(Url As String) As String
    Get
      Return Url.HostName & Url.UrlValue("product_id")
    End Get
  End Property

  Friend Sub [TextMenuOpening](Web As FXBrowser, Menu As System.Windows.Forms.ContextMenuStrip) _
                                  Implements [FXChannel].[TextMenuOpening]
  End Sub

  Friend Sub [UpdateEnd](Despatch As DespatchCls) Implements [FXChannel].[UpdateEnd]
  End Sub

  Friend Sub [UpdateRecord](Sender As FXDespatcherCls) Implements [FXChannel].[UpdateRecord]
    ' The Timer state means the history form was already submitted, and the order is confirmed
    ' once the success box appears; until then the state stays Timer.
    If Sender.NavState = FXManual.StateEnum.Timer Then
      If XPath(Sender.Document, "//div[@class='success']") IsNot Nothing Then
        Sender.NavState = FXManual.StateEnum.Confirmed
      End If
    Else
      With Sender.Update
        Dim State As DOM.GeckoSelectElement = DOMSelect(XPath(Sender.Document, "//select[@name='order_status_id']"))
        If State Is Nothing Then
          Sender.NavState = FXManual.StateEnum.Failed
        ElseIf SelectedItem(State).Text = .ChangeTo Then
          Sender.NavState = FXManual.StateEnum.Confirmed
        Else
          SelectItem(State, .ChangeTo)
          ' If ChangeTo is not among the options, the selection differs and the update fails
          ' before anything is submitted.
          If SelectedItem(State).Text <> .ChangeTo Then Sender.NavState = FXManual.StateEnum.Failed : Exit Sub
          ' The tracking number goes into the history comment only when one is set.
          If .Carrier.TrackNo > "" Then _
            XPath(Sender.Document, "//textarea[@name='comment']").TextContent = $"Tracking ID: {.Carrier.TrackNo}"
          If NotifyCustomer Then DOMInput(XPath(Sender.Document, "//input[@name='notify']")).Checked = True
          ' After submitting, the state becomes Timer so the next call waits for the success
          ' message.
          XPath(Sender.Document, "//a[@id='button-history']").Click()
          Sender.NavState = FXManual.StateEnum.Timer
        End If
      End With
    End If
  End Sub

  ''' <summary>
  ''' Loads NotifyCustomer and the target status, 'Shipped' by default, then replaces the token in
  ''' each update's SaleUrl with UserToken from GetChannel, so every URL carries the current
  ''' session's token.
  ''' </summary>
  Friend Sub [UpdateStart](Despatch As DespatchCls) Implements [FXChannel].[UpdateStart]
    '// Requires relevant language checks
    On Error Resume Next

    NotifyCustomer = Ini(ENUPDATE, "NotifyCustomer", False)
    Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Shipped")
    Dim Token As String = ""
    For Each Upd In Despatch.Updates
      Token = UrlToken(Upd.SaleUrl)
      Despatch.Updates(Upd.Index).SaleUrl = Upd.SaleUrl.Replace(Token, UserToken)
    Next
  End Sub

  ''' <summary>
  ''' Reads the 'token' query value from a URL.
  ''' </summary>
  Private Function UrlToken(Url As String) As String
    Return Url.UrlValue("token")
  End Function

#End Region
End Class
