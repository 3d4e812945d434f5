' Links a Wayfair partner account to the channel interface. Purchase orders are listed from the
' partner portal's outbound orders page, and each order's details are fetched through a query sent
' by WayfairGetData. Credentials are checked by obtaining a token for the stored account, and
' collection is aborted when no token is obtained. GetSales attaches CustomInput so that row
' checkboxes are set by clicking. CollectRecord maps the first returned purchase order onto the
' sale record and works out line and invoice totals itself.
Imports System.Windows.Forms
Imports DOMView2

Friend Class Wayfair : Implements DVChannel
    Const ENGLISH As String = "Wayfair English", ENCOLLECT As String = "Wayfair English Collect", ENUPDATE As String = "Wayfair English Update"

    ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' The credentials are valid when WayfairGetToken succeeds for the account name stored in the
    ''' section. Check is only passed on to ShowCheckCredentials.
    ''' </summary>
    Function CheckCredentials(Section As String, ByVal Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Dim User As String = Ini.Str(Section, "Account")
        CheckCredentials = WayfairGetToken(User)
        ShowCheckCredentials("Wayfair", CheckCredentials, Check)
    End Function

    ''' <summary>
    ''' Finds the credential section for this seller. An empty name means none is stored, so this is
    ''' reported and the check fails.
    ''' </summary>
    Private Function CheckCredentials(SellerId) As Boolean
        Dim SectName As String = Credentials.SectionName("WayfairAPI", SellerId)
        If SectName > "" Then Return CheckCredentials(SectName, True)
        ShowNoCredentials(SellerId)
        Return False
    End Function

    Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' An error skips only the failing statement, so absent JSON keys leave fields as they
        ' were.
        On Error Resume Next

        ' The query text comes from a resource template in which #ORDER# is replaced by the sale
        ' id. Only the first purchase order in the reply is used.
        Dim JsonStr As String = My.Resources.Wayfair_Orders.Replace("#ORDER#", Sender.Record.SaleId)
        Dim LoadStr As String = WayfairGetData(JsonStr)
        Dim Json As Dictionary(Of String, Object) = FromJson(LoadStr)
        Dim Order As Object = Json("data")("getDropshipPurchaseOrders")(0), Price As Decimal
        With Sender.Record
            ' The buyer comes from customer-prefixed fields on the order itself, and the delivery
            ' address from its shipTo object.
            .Customer = WayfairContact(Order, "customer")
            .Delivery = WayfairContact(Order("shipTo"))
            .BuyerID = .Customer.Name
            .SaleId = Order("poNumber")
            .SaleAlt = Order("orderId")
            .SaleDate = Order("poDate").ToString.ToDate("en-GB")
            .SendByDate = Order("estimatedShipDate").ToString.ToDate("en-GB")
            ' The method reads as ship speed followed by the carrier code in brackets, for example
            ' a speed of Standard with code ABC gives "Standard(ABC)".
            .ShipMethod = Order("shippingInfo")("shipSpeed") & "(" & Order("shippingInfo")("carrierCode") & ")"
            .APIData = Order("warehouse")("id")

            With .Invoice
                For Each Prod In Order("products")
                    Dim Idx As Integer = .Items.Extend
                    ' MapItems receives the product's sku field first and its partNumber field
                    ' second.
                    Dim PartNumber As Object = Prod("sku"), SKU As Object = Prod("partNumber")

                    MapItems(.Items(Idx), ENGLISH, PartNumber, SKU)

                    With .Items(Idx)
                        .Title = Prod("name")
                        .Quantity = Prod("quantity").ToString.ToDec(3)
                        .Cost = Prod("price").ToString.ToCur
                        ' Line and invoice totals are computed here rather than read. For example,
                        ' 2 at 12.50 gives 25.00, and with a second line of 10.00 the invoice
                        ' total in Price becomes 35.00. Carriage is fixed at 0.
                        .Total = .Cost * .Quantity
                        .TaxRate = VAT.StdRate
                        .Weight = Prod("weight").ToString.ToDec(3)
                        Price += .Total
                    End With
                Next

                .Carriage = 0
                .PayType = "Wayfair"
                .PayRef = ""
                .Total = Price
                .Currency = "GBP"
                .TaxRate = VAT.StdRate
            End With
        End With
    End Sub

    Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        If CheckCredentials(Collect.SellerId) Then
            Collect.CallRate = 0.5@
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    ''' <summary>
    ''' Lets the collector read or set a row checkbox through clicks. GetState returns the checked
    ''' state. Tick and UnTick click only when the state differs, so a box already in the wanted
    ''' state is left alone, and those two cases return False.
    ''' </summary>
    Private Function CustomInput(Elem As DVInput, Value As TickEnum) As Boolean
        Select Case Value
            Case TickEnum.GetState
                Return Elem.checked
            Case TickEnum.Tick
                If Not Elem.checked Then Elem.click()
            Case TickEnum.UnTick
                If Elem.checked Then Elem.click()
        End Select
    End Function

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Matches any outbound orders page under the partner portal, whatever path segment comes
        ' before it.
        If CompareMod.Like(Web.Address, "*partners.wayfair.com/*/outbound-orders*") Then
            Collect.Channel = ENGLISH
            Return True
        End If
    End Function

    Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
    End Sub

    Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        ' Each row group is one order: the nested label input is its checkbox, the strong element
        ' holds its sale id, and the span under the paragraph holds its date in UK format.
        For Each Elem In Web.document.QueryXPathAll("//div[@role='rowgroup']")
            With Sales.Items(Sales.Items.Extend)
                .Custom = AddressOf CustomInput
                .Element = Elem.QueryXPath("div/div/div/span/label/input")
                .Record.SaleID = Elem.QueryXPath("div[1]/div[1]/div/div/strong").textContent
                .Record.SaleDate = Elem.QueryXPath("div[1]/div[1]/div/div/p/span").innerText.ToDate("en-GB")
            End With
        Next
    End Sub

    Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        Dim Text As String = Web.FetchText("https://partners.wayfair.com/user/")
        ' The username input's markup is cut out between its class list and " disabled", and its
        ' value attribute becomes the seller id. If the marker is absent, SellerId is left
        ' unchanged.
        If Text.Contains("js-username-input wfe_input margin_bottom_small") Then Collect.SellerId = Mid(Mid(Text, "js-username-input wfe_input margin_bottom_small", " disabled"), "value=""", """")
    End Sub

    Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
    End Sub

    Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
    End Sub

    ''' <summary>
    ''' Type "customer" reads customer-prefixed fields from the order object, which supply no phone.
    ''' Any other type reads a shipTo object, which supplies no email. Resume Next skips missing
    ''' keys.
    ''' </summary>
    Private Function WayfairContact(Data As Dictionary(Of String, Object), Optional ByVal Type As String = "") As ContactStruct
        On Error Resume Next

        With WayfairContact
            If Type = "customer" Then
                .Company = ""
                .Name = Data("customerName")
                .AddLine(Data("customerName"))
                .AddLine(Data("customerAddress1"))
                .AddLine(Data("customerAddress2"))
                .AddLine(Data("customerCity"))
                .AddLine(Data("customerState"))
                .AddLine(Data("customerPostalCode"))
                .AddLine(Data("customerCountry"))
                .Phone = ""
                .Email = Data("customerEmail")
            Else
                .Company = ""
                .Name = Data("name")
                .AddLine(Data("name"))
                .AddLine(Data("address1"))
                .AddLine(Data("address2"))
                .AddLine(Data("address3"))
                .AddLine(Data("city"))
                .AddLine(Data("state"))
                .AddLine(Data("postalCode"))
                .AddLine(Data("country"))
                .Phone = Data("phoneNumber")
                .Email = ""
            End If
        End With
    End Function

    Private Function WayfairImage(Sender As CollecterCls, Id As String) As String
        Dim ImgJson As String = Sender.GetData($"https://api.ecommerceapi.uk/v1/products/{Id}/images")
        ' The reply list is wrapped in an object so it parses as a dictionary, and the first
        ' image's url is returned.
        Dim Img As Dictionary(Of String, Object) = FromJson("{images:" & ImgJson & "}")
        Return Img("images")(0)("url")
    End Function
End Class
