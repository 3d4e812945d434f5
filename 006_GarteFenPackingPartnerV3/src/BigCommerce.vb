' Links the packing tool to a BigCommerce store through its REST API rather than by reading pages.
' CheckCredentials loads the v2 and v3 base paths, token and client from a settings section, and
' every later call depends on those fields. The browser members find order ids on the control
' panel. CollectRecord then fetches each order, its shipping address and its products, fills the
' record and builds APIData, a JSON fragment of the address id and each product line with its
' quantity. UpdateRecord posts that fragment as a shipment, so collection must run before update
' for the same record.
Imports DOMView2

Friend Class BigCommerce : Implements DVChannel

    Private Const ENGLISH As String = "BigCommerce English"
    Private Const ENCOLLECT As String = "BigCommerce English Collect"
    Private Const ENUPDATE As String = "BigCommerce English Update"

    Private NotifyBuyer As Boolean
    Private UseTaxRate As Boolean

    Private APIV3Path As String
    Private APIV2Path As String
    Private Client As String
    Private Token As String

    ' #################################################################################################################################################
    ' # GENERAL

    ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ' #################################################################################################################################################
    ' # UTILITY

    Private ReadOnly Property APIHeaders As String()
        Get
            ' Token and Client are read when the property is called, so it gives usable headers
            ' only after CheckCredentials has loaded them.
            Return New String() {"Content-Type:application/json", "Accept:application/json", "X-Auth-Token:" + Token, "X-Auth-Client:" + Client}
        End Get
    End Property

    Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Using Web As New HTTPReqCls
            ' Both paths come from one Path setting, so either version may be stored. For example,
            ' a path ending "/stores/abc/v3/" gives that v3 path unchanged and a v2 path ending
            ' "/stores/abc/v2/".
            APIV3Path = Ini.Str(Section, "Path", "").Replace("/v2/", "/v3/")
            APIV2Path = Ini.Str(Section, "Path", "").Replace("/v3/", "/v2/")
            Token = Ini.Enc(Section, "Token", "")
            Client = Ini.Enc(Section, "Client", "")
            Web.Headers = APIHeaders
            Dim Resp As String = Web.GetData(APIV2Path + "store")
            Dim StoreId As String = JSONMod.JsonValue(Resp, "id")
            ' The string comparison is true for any non-empty id. The id must also appear in the
            ' v3 path, so a token for one store does not pass against another store's path.
            CheckCredentials = StoreId > "" AndAlso APIV3Path.Contains(StoreId)
            ShowCheckCredentials("BigCommerce", CheckCredentials, Check)
        End Using
    End Function

    ''' <summary>
    ''' Resolves the settings section for a seller. An empty section name shows the no-credentials
    ''' message and returns False, which makes the start routines abort.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim Section As String = Credentials.SectionName("BigCommerceAPI", SellerId)
        If Section > "" Then Return CheckCredentials(Section, True)
        ShowNoCredentials(SellerId)
        Return False
    End Function

    ' #################################################################################################################################################
    ' # COLLECTION

    Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' Any failing statement, such as a missing JSON key, is logged and skipped, so a record
        ' can come back partly filled instead of aborting the run.
        On Error GoTo DoneError

        Dim Resp As String = Sender.GetData(APIV2Path + "orders/" + Sender.Record.SaleID)
        Dim Data As Dictionary(Of String, Object) = FromJson(Resp)
        With Sender.Record
            Sender.APIText = Resp
            ' CUSTOMER / DELIVERY
            GetAddress(.Customer, Data("billing_address"))
            Dim ShipAddrId As String = ""
            ' The order gives only a URL for its shipping addresses, so a second request is
            ' needed. ShipAddrId is filled by reference for use in APIData.
            GetShippingAddress(Sender, Data("shipping_addresses")("url"), ShipAddrId)
            .BuyerID = Fmt.FormatName(.Customer.Name)
            .SaleDate = Date.Parse(Data("date_created"))
            .SaleID = Data("id")
            .BuyerNotes1 = Data("customer_message")
            .SellerNotes1 = Data("staff_notes")
            ' APIData opens an "items" array here. GetProducts appends one comma-terminated entry
            ' per product, and the list is then trimmed and closed with "]". UpdateRecord later
            ' wraps the fragment in braces as the shipment body.
            .APIData = JSONMod.JsonPair("order_address_id", ShipAddrId, True) + """items"":["
            GetProducts(Sender, Data("products")("url"))
            .APIData = TrimList(.APIData) + "]"
            With .Invoice
                .Currency = Data("currency_code")
                .Carriage = Nval(Data("shipping_cost_inc_tax"))
                .Charge = Nval(Data("handling_cost_inc_tax"))
                .Discount = Nval(Data("discount_amount"))
                .Total = Nval(Data("total_inc_tax"))
                .PayRef = Data("payment_provider_id")
                ' The invoice always takes the standard rate. UseTaxRate affects only the per-item
                ' rates set in GetProducts.
                .TaxRate = VAT.StdRate
            End With
        End With
        Exit Sub
DoneError:
        WriteError("")
        Resume Next
    End Sub

    Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            ' Read here because GetProducts needs it for every record in the run. The default is
            ' True.
            UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", True)
            Collect.Headers = APIHeaders
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Private Sub GetAddress(ByRef Contact As ContactStruct, Data As Dictionary(Of String, Object))
        Contact.Name = Data("first_name") & " " & Data("last_name")
        Contact.Company = Data("company")
        Contact.AddLine(Contact.Name, -1)
        Contact.AddLine(Contact.Company, -1)
        Contact.AddLine(Data("street_1"), -1)
        Contact.AddLine(Data("street_2"), -1)
        Contact.AddLine(Data("city"), -1)
        Contact.AddLine(Data("zip"), -1)
        Contact.AddLine(Data("country"), -1)
        Contact.Email = Data("email")
        Contact.Phone = Data("phone")
    End Sub

    Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Returns True for any control panel page. The channel is set only for an order edit page,
        ' which also supplies the sale id from its orderId query value, or for a URL containing
        ' "orders".
        If Web.DocumentTitle.EndsWith("BigCommerce Control Panel") Then
            If Web.Url.ToString.EndsWith("/edit") Then
                Collect.Channel = ENGLISH
                Collect.SaleId = UrlValue(Web.Url.ToString, "orderId")
            ElseIf Web.Url.ToString.ToLower.Contains("orders") Then
                Collect.Channel = ENGLISH
            End If
            GetChannel = True
        End If
    End Function

    Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
    End Sub

    Private Sub GetProducts(Sender As CollecterCls, Url As String)

        Dim Images() As String = {}
        Dim Resp As String = Sender.GetData(Url)
        ' The products endpoint returns a bare JSON array, so it is wrapped in an object under
        ' "items" before parsing.
        Dim RespList As Object = FromJson("{""items"":" + Resp + "}")("items")
        With Sender.Record.Invoice
            ' N counts the items written so far and indexes the next slot.
            Dim N As Integer
            Dim ProdId As Integer
            For Each It As Object In RespList
                Resize(.Items, N, False)
                With .Items(N)
                    .Title = It("name")
                    .Variation = GetVariation(CType(It, Dictionary(Of String, Object)))
                    .Quantity = It("quantity")
                    .Weight = It("weight")
                    .Height = It("height")
                    .Width = It("width")
                    .Depth = It("depth")
                    .GiftOption = It("wrapping_name")
                    .GiftMessage = It("wrapping_message")
                    ProdId = It("product_id")
                    ' Thumbnails are cached by product id, so repeated products skip the v3 images
                    ' call. Only the first image is stored, and nothing is cached when no image is
                    ' found, so those products are requested again.
                    If Sender.Cache.GetData(CStr(ProdId), Images) Then
                        .Image = Images(0)
                    Else
                        Resp = Sender.GetData(APIV3Path + "catalog/products/" + CStr(ProdId) + "/images")
                        Dim ImgData As Object = FromJson(Resp)("data")
                        If ImgData.Count > 0 Then .Image = ImgData(0)("url_thumbnail")
                        If .Image > "" Then Sender.Cache.SetData(CStr(ProdId), New String() {.Image})
                    End If
                    .Cost = It("price_inc_tax")
                    .Total = It("total_inc_tax")
                    ' When UseTaxRate is False, the rate is derived from each line's ex-tax and
                    ' inc-tax totals instead of the standard rate.
                    If UseTaxRate Then .TaxRate = VAT.StdRate Else .TaxRate = VAT.Rate(It("total_exc_tax"), .Total)
                End With
                ' COLLECTION DATA
                Sender.Record.APIData += String.Format("{0},", JsonSet("order_product_id", It("id"), "quantity", .Items(N).Quantity))
                MapItems(.Items(N), ENGLISH, It("sku"), CStr(ProdId), It("bin_picking_number"))
                N += 1
            Next
        End With
    End Sub

    Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        Dim D As DVDocument = FrameDoc(Web)
        ' Each order row has a checkbox named orders[]. The id is taken from the fourth following
        ' cell and the date from the third, and the URL is built to the same edit page GetChannel
        ' recognises.
        For Each Ele As DVHTMLElement In D.QueryXPathAll("//input[@name='orders[]']")
            Dim I As Integer = Sales.Items.Extend(1)
            With Sales.Items(I)
                Dim E As DVElement = Ele
                .Element = Ele
                .Record.SaleID = E.QueryXPath("../following::td[4]").textContent
                .Record.SaleURL = ExtensionMod.Domain(D.uri) + "/manage/orders/" + .Record.SaleID + "/edit"
                .Record.SaleDate = E.QueryXPath("../following::td[3]").innerText.ToDate("en-GB")
            End With
        Next 'Ele
    End Sub

    Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The first h4 text is the seller id that CheckCredentials uses to find the settings
        ' section.
        Collect.SellerId = Web.document.querySelector("h4").textContent
    End Sub

    Private Sub GetShippingAddress(Sender As CollecterCls, Url As String, ByRef AddrId As String)
        Dim Resp As String = Sender.GetData(Url)
        ' Only the first address in the returned array is used.
        Dim It As Object = FromJson("{""items"":" + Resp + "}")("items")(0)
        GetAddress(Sender.Record.Delivery, It)
        AddrId = It("id")
    End Sub

    ''' <summary>
    ''' Two options, Size/Large and Colour/Red, build "Size: Large, Colour: Red, " before TrimList
    ''' is applied.
    ''' </summary>
    Function GetVariation(Item As Dictionary(Of String, Object)) As String
        GetVariation = ""
        For Each Opt As Dictionary(Of String, Object) In Item("product_options")
            GetVariation &= Opt("display_name") & ": " & Opt("display_value") & ", "
        Next
        GetVariation = TrimList(GetVariation)
    End Function

    Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
    End Sub

    Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    ' #################################################################################################################################################
    ' # UPDATE

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        With Sender.Update
            ' The value sent is TrackId, but only when TrackNo is non-empty. Otherwise an empty
            ' tracking number goes with the empty provider.
            Dim Content As String = "{" + JsonPair("tracking_number", If(.Carrier.TrackNo > "", .Carrier.TrackId, ""), True) +
            JsonPair("shipping_provider", "", True) + .APIData + "}"
            Content = Sender.PostData(String.Format("{0}orders/{1}/shipments", APIV2Path, .SaleID), Content)
            ' Success is judged from the response text. An echoed shipping_provider field means
            ' the shipment was created, and the "'quantity' is invalid" message is also accepted
            ' as confirmed. Any other response fails.
            If Content.Contains("shipping_provider") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            ElseIf Content.Contains("'quantity' is invalid") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Sender.NavState = DVManual.StateEnum.Failed
            End If
        End With
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            Despatch.Type = DVManual.TypeEnum.API
            Despatch.Headers = APIHeaders
            ' Read from the update section with a default of True.
            NotifyBuyer = Ini(ENUPDATE, "NotifyCustomer", True)
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

End Class
