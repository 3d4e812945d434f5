' Reads orders from a ChannelAdvisor web page, fills the full details through the ChannelAdvisor
' SOAP services, and posts shipments back through the same services. GetChannel recognises the
' orders page, GetSales scrapes one entry per order row, and GetLastPage and MoveToNext page
' through the grid. CollectStart and UpdateStart first resolve AccountID through GetAccountID and
' then open the SOAP clients held in ChannelAdvisorMod, so they must run before CollectRecord or
' UpdateRecord. CollectRecord fetches a batch of orders and hands each one to GetSingleRecord,
' which calls GetItemDetails for every line. Currency, which GetSales sets from the page, and
' Fields, which CollectStart sets, are instance state read later by GetSingleRecord and
' GetItemDetails.
Imports System.Reflection
Imports DOMView2

Class ChannelAdvisor : Implements DVChannel

    Private Const ENGLISH As String = "ChannelAdvisor English"
    ''' <summary>
    ''' Ini section name; CollectStart reads the Fields setting from it.
    ''' </summary>
    Private Const ENCOLLECT As String = "ChannelAdvisor English Collect"
    ''' <summary>
    ''' Set by GetCurrency during GetSales and copied onto every invoice by GetSingleRecord; it
    ''' stays Nothing if GetSales never ran on this instance.
    ''' </summary>
    Private Currency As String
    ''' <summary>
    ''' Filled only when GetAccountID finds an Enabled authorization. Every order, inventory and
    ''' shipping call passes it, so it stays "" unless that lookup succeeds.
    ''' </summary>
    Private AccountID As String = ""
    ''' <summary>
    ''' Pipe-separated list of attribute or property names, read in CollectStart; GetItemDetails
    ''' turns it into the Item.Code template.
    ''' </summary>
    Private Fields As String

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Trim strips only the ends, so empty Title and Suffix give "Ann Lee", but an empty FirstName
    ''' leaves a double space inside. Lines are added in a fixed order, and the country code is
    ''' expanded to its full name.
    ''' </summary>
    Private Function APIContact(Data As CA_Orders.ContactComplete) As RecordMod.ContactStruct
        With APIContact
            .Name = $"{Data.Title} {Data.FirstName} {Data.LastName} {Data.Suffix}".Trim
            .Company = Data.CompanyName
            .AddLine(.Name, -1)
            .AddLine(.Company, -1)
            .AddLine(Data.AddressLine1, -1)
            .AddLine(Data.AddressLine2, -1)
            .AddLine(Data.City, -1)
            .AddLine(Data.RegionDescription, -1)
            .AddLine(Data.PostalCode, -1)
            .AddLine(Fmt.CountryName(Data.CountryCode, GarteFen.Extensions.FormatAdd.CountryEnum.FullName), -1)
            .Phone = Data.PhoneNumberDay
        End With
    End Function

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    End Function

    ''' <summary>
    ''' Tick state is held in the CSS visibility of the row icon that GetSales stores in Element.
    ''' GetState reads the computed style, while Tick and UnTick set the inline style and return the
    ''' default False.
    ''' </summary>
    Private Function CustomInput(Elem As DVHTMLElement, Value As CollectMod.TickEnum) As Boolean

        Select Case Value

            Case CollectMod.TickEnum.GetState
                Return (Elem.ComputedStyle.visibility <> "hidden")

            Case CollectMod.TickEnum.Tick
                Elem.style.visibility = "visible"

            Case CollectMod.TickEnum.UnTick
                Elem.style.visibility = "hidden"

        End Select

    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    ''' <summary>
    ''' Every record's invoiceid goes into one GetOrderList call, with PageSize equal to the record
    ''' count. Result R is written to Sender.Records(R), so records are matched by position, not by
    ''' ID. On a non-success status no record is changed.
    ''' </summary>
    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        Dim CA_Criteria As New CA_Orders.OrderCriteria
        Dim CA_Result As CA_Orders.APIResultOfArrayOfOrderResponseItem

        With CA_Criteria
            .PageSize = Sender.Records.Length
            .DetailLevel = "Complete"
            .OrderIDList = {}
            For Each R As RecordMod.RecordStruct In Sender.Records
                ' CInt throws if the invoiceid query value is missing or not numeric.
                CA_Criteria.OrderIDList.Add(CInt(R.SaleURL.UrlValue("invoiceid")))
            Next
        End With

        CA_Result = CA_OrderService.GetOrderList(CA_OrderCreds, AccountID, CA_Criteria)
        If CA_Result.Status = CA_Orders.ResultStatus.Success Then
            For R As Integer = 0 To CA_Result.ResultData.Length - 1
                GetSingleRecord(Sender, CType(CA_Result.ResultData(R), CA_Orders.OrderResponseDetailComplete), R)
            Next
        End If
    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        ' Only the first record's apid is used for the whole collection; if the lookup fails,
        ' Collect.Type is left unchanged.
        If GetAccountID(Collect.Records(0).SaleURL.UrlValue("apid")) Then
            'Order Service
            CA_OrderCreds.DeveloperKey = Ext.Str("CDK")
            CA_OrderCreds.Password = Ext.Str("CPW")
            CA_OrderService = New CA_Orders.OrderServiceSoapClient
            ' A failed ping aborts the collection before the inventory client is created.
            If CA_OrderService.Ping(CA_OrderCreds).Status = CA_Orders.ResultStatus.Failure Then
                Msg.Show("Unable to access ChannelAdvisor to collect sales. Please try again shortly.\nIf this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Collect.Type = DVManual.TypeEnum.Abort
            Else
                'Inventory - Items
                CA_ItemCreds.DeveloperKey = Ext.Str("CDK")
                CA_ItemCreds.Password = Ext.Str("CPW")
                CA_ItemService = New CA_Inventory.InventoryServiceSoapClient
                ' Must be read here, before any GetItemDetails call builds its code template from
                ' it.
                Fields = Ini.Str(ENCOLLECT, "Fields", "")
                Collect.Type = DVManual.TypeEnum.API
                Collect.Batches = 10
                Collect.CallRate = 1
            End If
        End If
    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    ''' <summary>
    ''' Returns True only for an authorization whose LocalID matches and whose status is Enabled,
    ''' after storing its AccountID. Pending shows a message and stops the scan, while Disabled and
    ''' unknown statuses show a message and keep looping. Every other path falls through and returns
    ''' the default False. The Finally block closes the client even when a call throws, and the
    ''' exception still propagates.
    ''' </summary>
    Private Function GetAccountID(LocalID As String) As Boolean
        'Get AccountID
        Dim AdminAuth As New CA_Admin.APICredentials()
        AdminAuth.DeveloperKey = Ext.Str("CDK")
        AdminAuth.Password = Ext.Str("CPW")
        Dim AdminService As New CA_Admin.AdminServiceSoapClient
        Try
            Dim Response = AdminService.GetAuthorizationList(AdminAuth, LocalID)
            If Response.Status = CA_Admin.ResultStatus.Success Then
                ' Length is used as a Boolean, so any nonzero count is True; an empty or missing
                ' list goes to the access request below.
                If Response.ResultData IsNot Nothing AndAlso Response.ResultData.Length Then
                    For Each R As CA_Admin.AuthorizationResponse In Response.ResultData
                        If R.LocalID = LocalID Then
                            Select Case R.Status
                                Case "Disabled"
                                    Msg.Show("API access for GarteFen Software has been disabled.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                                Case "Pending"
                                    Msg.Show("Please go to the Message Centre and allow API access for GarteFen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                                    Exit For
                                Case "Enabled"
                                    AccountID = R.AccountID
                                    Return True
                                Case Else
                                    Msg.Show("Unknown error getting API acccess your account, please try again.\nIf this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                            End Select
                        End If
                    Next
                Else
                    ' Requests access for this local ID and then asks the user to approve it;
                    ' either way False is returned, so the caller does not proceed this time. CInt
                    ' throws on a non-numeric ID.
                    If AdminService.RequestAccess(AdminAuth, CInt(LocalID)).Status = CA_Admin.ResultStatus.Success Then
                        Msg.Show("Please go to the Message Centre and allow API access for GarteFen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    Else
                        Msg.Show("Unable to get API access from ChannelAdvisor, please try again\nIf this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                    End If
                End If
            Else
                Msg.Show("Unable to contact ChannelAdvisor, please try again shortly.\nIf this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
        Finally
            AdminService.Close()
        End Try
    End Function

    ''' <summary>
    ''' Both the domain in the URL and "Orders" or "All Sales" in the title are needed; otherwise
    ''' the default False is returned.
    ''' </summary>
    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        If Web.Url.ToString.Contains("channeladvisor.com") Then
            If Web.DocumentTitle.Contains("Orders") Or Web.DocumentTitle.Contains("All Sales") Then
                Collect.Channel = ENGLISH
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Uses the last whitespace token of the account label: "My Shop UK" gives GBP, "... AUD" gives
    ''' AUD, and anything else gives USD. The empty Catch swallows a missing element, leaving
    ''' Currency unchanged.
    ''' </summary>
    Private Sub GetCurrency(Elm As DVHTMLElement)
        Try
            Select Case Elm.innerText.Split.Last
                Case "UK"
                    Currency = "GBP"
                Case "AUD"
                    Currency = "AUD"
                Case Else
                    Currency = "USD"
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Both note formats set Type to "IOSS". If neither marker is present, the ByRef arguments keep
    ''' the values passed in.
    ''' </summary>
    Private Sub GetIOSSNumber(ByRef Number As String, ByRef Type As String, Note As String)
        If Note.Contains("(IOSS)") Then
            Number = Note.Mid("): ", " ").Trim
            Type = "IOSS"
        ElseIf Note.Contains("Tax ID:") Then
            Number = Note.Mid("ID: ", " ")
            Type = "IOSS"
        End If
    End Sub

    ''' <summary>
    ''' Cache first by SKU: the stored order is variation, code, height, width, depth, image, the
    ''' same order SetData writes below. On a miss, three inventory calls run. On Error Resume Next
    ''' skips any failing statement, and Err.Clear ensures the cache is written only when the whole
    ''' lookup raised no error.
    ''' </summary>
    Private Sub GetItemDetails(Sender As CollecterCls, ByRef Item As RecordMod.ItemStruct)
        On Error Resume Next

        Err.Clear()
        Dim Data(-1) As String

        If Sender.Cache.GetData(Item.SKU, Data) Then
            Item.Variation = Data(0)
            Item.Code = Data(1)
            Item.Height = CDec(Data(2))
            Item.Width = CDec(Data(3))
            Item.Depth = CDec(Data(4))
            Item.Image = Data(5)
        Else
            'Get Variation (Size, Colour, ...)
            Dim AttributeInfo = CA_ItemService.GetInventoryItemAttributeList(CA_ItemCreds, AccountID, Item.SKU)
            If AttributeInfo.Status = CA_Inventory.ResultStatus.Success Then
                ' Builds the template, e.g. Fields "Brand|MPN" becomes "|brand|mpn|". Each
                ' matching attribute or property then turns "|brand|" into "|brand: Acme|".
                Item.Code = $"|{Fields.ToLower.Trim("|"c)}|"
                For Each FldData As CA_Inventory.AttributeInfo In AttributeInfo.ResultData
                    ' In VB, Nothing compares equal to "", so both empty and missing values are
                    ' skipped.
                    If FldData.Value > "" Then
                        Select Case FldData.Name
                            Case "Size"
                                Item.Variation &= $"Size: {FldData.Value}, "
                            Case "Colour"
                                Item.Variation &= $"Colour: {FldData.Value}, "
                            Case Else
                                Dim Custom As String = $"|{FldData.Name.ToLower}|"
                                If Item.Code.Contains(Custom) Then
                                    Item.Code = Item.Code.Replace(Custom, $"|{FldData.Name.ToLower}: {FldData.Value}|")
                                End If
                        End Select
                    End If
                Next
                Item.Variation = Item.Variation.TrimList
            End If

            'Get Item details
            Dim ItemInfo = CA_ItemService.GetInventoryItemList(CA_ItemCreds, AccountID, {Item.SKU})
            If ItemInfo.Status = CA_Inventory.ResultStatus.Success Then
                With ItemInfo.ResultData(0)
                    Item.Height = .Height
                    Item.Width = .Width
                    ' The service's Length is used as the item's Depth.
                    Item.Depth = .Length
                    ' Reflection over every public property of the item lets any property name
                    ' listed in Fields be placed into the code; its value is formatted by
                    ' interpolation.
                    For Each Prop As PropertyInfo In .GetType.GetProperties
                        Dim Custom As String = $"|{Prop.Name.ToLower}|"
                        If Item.Code.Contains(Custom) Then
                            Item.Code = Item.Code.Replace(Custom, $"|{Prop.Name.ToLower}: {Prop.GetValue(ItemInfo.ResultData(0))}|")
                        End If
                    Next
                End With
            End If
            ' Strips the outer pipes, so "|brand: Acme|mpn|" becomes "brand: Acme|mpn"; unmatched
            ' names stay as bare words.
            Item.Code = Item.Code.Trim("|")

            'Get Image
            Dim ImageInfo = CA_ItemService.GetInventoryItemImageList(CA_ItemCreds, AccountID, Item.SKU)
            If ImageInfo.Status = CA_Inventory.ResultStatus.Success Then
                ' Only the first image URL is kept.
                Item.Image = ImageInfo.ResultData(0).Url
            End If
            If Err.Description = "" Then
                Sender.Cache.SetData(Item.SKU, Item.Variation, Item.Code, Item.Height, Item.Width, Item.Depth, Item.Image)
            End If
        End If
    End Sub

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        ' The last page is reached when the " Next" button's disabled attribute is non-empty; a
        ' missing attribute compares as not greater than "".
        Collect.LastPage = CType(Web.document.QueryXPath("//button[text()=' Next']"), DVElement).getAttribute("disabled") > ""
    End Sub

    ''' <summary>
    ''' Adds one Sales item per parent table row; Extend(1) is used here as returning the index of
    ''' the new slot. The SaleURL stored here carries the invoiceid and apid query values that
    ''' CollectStart, CollectRecord and UpdateStart read later.
    ''' </summary>
    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales

        'Get records
        For Each Parent As DVHTMLElement In Web.document.querySelectorAll("table>tbody>tr[class*='parent']")
            With Sales.Items(Sales.Items.Extend(1))
                .Custom = AddressOf CustomInput
                .Element = Parent.QueryXPath("td/div/span/i")
                .Record.SaleURL = DVAnchor(CType(Parent.QueryXPath("td[@data-key='SITE_ORDER_ID']/div/div/a"), DVElement)).href
                .Record.SaleID = CType(Parent.QueryXPath("td[@data-key='SITE_ORDER_ID']/div/div/a"), DVElement).textContent
                .Record.SaleDate = CType(Parent.QueryXPath("td[@data-key='ORDER_DATE']/div/div"), DVElement).textContent.ToDate(0, 1, 2)
                ' Keeps the first word of the site name and replaces "Checkout" in it.
                .Record.Stream = CType(Parent.QueryXPath("td[@data-filter-key='SITE_NAME']/div/div"), DVElement).textContent.Split.First.Replace("Checkout", "eBay")
            End With
        Next

        ' Currency is read once per page, so every row on the page shares the selected account's
        ' currency.
        GetCurrency(Web.document.querySelector("._coreui-surround__account-selector__selected-account-label"))

    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' Falls back to the account-name span when the selected-account label yields no text.
        Collect.SellerId = CType(Web.document.QueryXPath("//div[@class='_coreui-surround__account-selector__selected-account-label']"), DVElement).textContent.TrimAll
        If Collect.SellerId = "" Then
            Collect.SellerId = CType(Web.document.QueryXPath("//span[@class='coreui-surround-accounts__account-name']"), DVElement).textContent.TrimAll
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a missing part of the response skips only that statement, leaving
    ''' the field at its prior value. BuyerID uses the billing name, or the shipping name when that
    ''' is empty.
    ''' </summary>
    Public Sub GetSingleRecord(Sender As CollecterCls, Data As CA_Orders.OrderResponseDetailComplete, RecordIndex As Integer)
        On Error Resume Next
        With Sender.Records(RecordIndex)
            .Customer = APIContact(Data.BillingInfo)
            .Delivery = APIContact(Data.ShippingInfo)
            .Customer.Email = Data.BuyerEmailAddress
            If .Customer.Name > "" Then
                .BuyerID = .Customer.Name
            Else
                .BuyerID = .Delivery.Name
            End If
            .SaleID = Data.ClientOrderIdentifier

            .SaleDate = Data.OrderTimeGMT.Value.ToUKDate

            ' Only the first shipment is read. Carrier "X" with class "Express" gives "X Express";
            ' when both are equal, the carrier is used alone.
            With Data.ShippingInfo.ShipmentList(0)
                If .ShippingCarrier <> .ShippingClass Then
                    Sender.Records(RecordIndex).ShipMethod = $"{.ShippingCarrier} {.ShippingClass}"
                Else
                    Sender.Records(RecordIndex).ShipMethod = .ShippingCarrier
                End If
            End With

            .BuyerNotes1 = Data.ShippingInfo.ShippingInstructions

            With .Invoice
                'Get Items
                For Each Line As CA_Orders.OrderLineItemItemResponse In Data.ShoppingCart.LineItemSKUList
                    Dim Idx As Integer = .Items.Extend(1)
                    With .Items(Idx)
                        .SKU = Line.SKU
                        .Location = Line.WarehouseLocation
                        .Title = Line.Title
                        .Quantity = Line.Quantity
                        .Cost = Line.UnitPrice
                        .Total = .Cost * .Quantity
                        ' The rate is rounded to two places and then scaled, e.g. 0.2 gives 20 and
                        ' 0.05 gives 5.
                        .TaxRate = Math.Round(Line.VATRate, 2) * 100
                        .Weight = Line.UnitWeight.Value
                        .GiftMessage = Line.GiftMessage
                        .GiftOption = Line.GiftWrapLevel

                        ' SubTotal grows by each line total. The calls below address the item
                        ' through Sender.Records(...).Items(Idx), so their ByRef changes land in
                        ' the stored record.
                        Sender.Records(RecordIndex).Invoice.SubTotal += .Total

                        'Get Item Code/Variation/Height/Width/Depth/Image
                        GetItemDetails(Sender, Sender.Records(RecordIndex).Invoice.Items(Idx))

                        'Perform any mapping
                        MapItems(Sender.Records(RecordIndex).Invoice.Items(Idx), ENGLISH, .Location, .Code, .SKU)

                    End With
                Next

                .PayRef = Data.PaymentInfo.PaymentTransactionID
                .PayType = Data.PaymentInfo.PaymentType
                ' Carriage is taken from the second invoice-list entry, and the tax rate is
                ' derived from the order total less the first entry's unit price.
                .Carriage = Data.ShoppingCart.LineItemInvoiceList(1).UnitPrice
                .Total = Data.TotalOrderAmount
                .TaxRate = VAT.Rate(.Total - Data.ShoppingCart.LineItemInvoiceList(0).UnitPrice, .Total)
                .Currency = Currency
                GetIOSSNumber(.IOSSNumber, .IOSSType, Data.TransactionNotes)
                If .IOSSType > "" Then
                    ' IOSSValue is computed only when GetIOSSNumber found a number in the
                    ' transaction notes.
                    .IOSSValue = VAT.GST(.Total, Data.ShippingInfo.CountryCode)
                End If
            End With
        End With
    End Sub

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        ' Uses a different button selector from the one GetLastPage checks.
        CType(Web.document.QueryXPath("//button[@data-grid-page='next']"), DVElement).click()
    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    ''' <summary>
    ''' Sends one full shipment per update, with the order ID taken from the invoiceid in the sale
    ''' URL. Only the first result is examined: success, or a message containing "no fulfillments
    ''' eligible", counts as Confirmed, while a Nothing response or anything else counts as Failed.
    ''' </summary>
    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord


        Dim Item(0) As CA_Shipping.OrderShipment

        Item(0) = New CA_Shipping.OrderShipment

        With Item(0)

            .ShipmentType = "Full"
            .OrderID = CInt(Sender.Update.SaleUrl.UrlValue("invoiceid"))
            .FullShipment = New CA_Shipping.FullShipmentContents
            .FullShipment.CarrierCode = Sender.Update.Carrier.Name
            .FullShipment.ClassCode = Sender.Update.Carrier.Method
            .FullShipment.DateShippedGMT = Sender.Update.Status.ShipDate
            .FullShipment.TrackingNumber = Sender.Update.Carrier.TrackId

        End With

        Dim Response = CA_ShipService.SubmitOrderShipmentList(CA_ShipCreds, AccountID, Item)

        If Response IsNot Nothing Then
            With Response.ResultData(0)
                If .Success OrElse .Message.Contains("no fulfillments eligible") Then
                    Sender.NavState = DVManual.StateEnum.Confirmed
                Else
                    Sender.NavState = DVManual.StateEnum.Failed
                End If
            End With
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If

    End Sub

    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' Uses the first update's apid for the whole run. If GetAccountID fails, Despatch.Type is
        ' left unchanged and no shipping client is created.
        If GetAccountID(Despatch.Updates(0).SaleUrl.UrlValue("apid")) Then
            'Shipping Service Connection
            CA_ShipCreds.DeveloperKey = Ext.Str("CDK")
            CA_ShipCreds.Password = Ext.Str("CPW")
            CA_ShipService = New CA_Shipping.ShippingServiceSoapClient
            If CA_ShipService.Ping(CA_ShipCreds).Status = CA_Shipping.ResultStatus.Failure Then
                Msg.Show("Unable to access ChannelAdvisor to update sales. Please try again shortly.\n\nIf this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                Despatch.Type = DVManual.TypeEnum.Abort
            Else
                Despatch.Type = DVManual.TypeEnum.API
                Despatch.CallRate = 1.5D
            End If
        End If
    End Sub

End Class
