''' <summary>
''' Connects the packing application to the Wayfair partner portal and its order API. GetChannel
''' recognises the outbound-orders page and stores its DOM view in the Web field, which GetSales,
''' GetSellerID and MoveToNext then read, so they depend on GetChannel having stored a view first.
''' CollectStart finds the seller's credential section and switches collection to API mode when a
''' token is obtained. CollectRecord then queries each order by the sale ID taken from the page and
''' fills customer, delivery, shipping and invoice data from the JSON.
''' </summary>
Friend Class WayfairAPI
    Implements FXChannel

    Const ENGLISH As String = "Wayfair English"
    Const ENCOLLECT As String = "Wayfair English Collect"
    Const ENUPDATE As String = "Wayfair English Update"
    Private Web As CSBrowser.DOMView

    Public ReadOnly Property Name As String Implements FXChannel.Name
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when Check is set and a token is obtained; on the message path no Return
    ''' runs, so the function yields Boolean's default False even after a successful connection
    ''' message.
    ''' </summary>
    Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean Implements FXChannel.CheckCredentials

        Dim Account = Ini.Str(Section, "Account")
        If WayfairGetToken(Account) Then
            If Check Then
                Return True
            Else
                Msg.Show(String.Format("Successfully connected to Wayfair API for {0}", Account))
            End If
        Else
            Msg.Show(String.Format("Unable to connect to  Wayfair API for {0}", Account))
        End If

    End Function

    Sub CollectEnd(Collect As CollectCls) Implements FXChannel.CollectEnd

    End Sub

    Sub CollectRecord(Sender As FXCollecterCls) Implements FXChannel.CollectRecord
        ' A missing JSON key or failed conversion skips just that statement, so a record can
        ' finish with some fields unset instead of stopping the collection.
        On Error Resume Next

        ' The resource query template has its #ORDER# placeholder replaced by the sale ID scraped
        ' by GetSales; SaleID is later overwritten with the response's poNumber.
        Dim DataAPI = My.Resources.Wayfair_Orders.Replace("#ORDER#", Sender.Record.SaleID)
        Dim DataString As String = WayfairGetData(DataAPI)
        Dim DataJson = FromJson(DataString)("data")
        ' Only the first purchase order in the returned array is read.
        Dim DataOrder = DataJson("getDropshipPurchaseOrders")(0)

        With Sender.Record

            .Customer = WayfairContact(DataOrder, "customer")
            .Delivery = WayfairContact(DataOrder("shipTo"))

            .BuyerID = .Customer.Name
            .SaleID = DataOrder("poNumber")
            .SaleAlt = DataOrder("orderId")
            .SaleDate = DataOrder("poDate").ToString.ToDate("en-GB")
            .SendByDate = DataOrder("estimatedShipDate").ToString.ToDate("en-GB")
            ' Builds the method as shipSpeed directly followed by carrierCode in parentheses, with
            ' no space between.
            .ShipMethod = DataOrder("shippingInfo")("shipSpeed") & "(" & DataOrder("shippingInfo")("carrierCode") & ")"
            .APIData = DataOrder("warehouse")("id")

            With .Invoice
                Dim Subs As Decimal
                For Each item In DataOrder("products")

                    ' Extend gives the index of a new item slot, which MapItems and the
                    ' assignments below fill.
                    Dim Index = .Items.Extend

                    Dim SKU = item("sku")
                    Dim Part = item("partNumber")
                    MapItems(.Items(Index), ENGLISH, SKU, Part)
                    With .Items(Index)
                        .Title = item("name")
                        .Quantity = item("quantity").ToString.ToDec
                        .Cost = item("price").ToString.ToCur
                        ' For example, 2 units at 12.50 give a line total of 25.00, which is also
                        ' added to Subs.
                        .Total = .Cost * .Quantity
                        .TaxRate = VAT.StdRate
                        .Weight = item("weight").ToString.ToDec
                        Subs += .Total
                    End With

                Next

                ' The invoice total is the sum of line totals only, since carriage is fixed at
                ' zero and currency at GBP.
                .Carriage = 0
                .PayType = "Wayfair"
                .PayRef = ""
                .Total = Subs
                .Currency = "GBP"
                .TaxRate = VAT.StdRate

            End With

        End With

    End Sub

    Sub CollectStart(Collect As CollectCls) Implements FXChannel.CollectStart

        Dim Section = Credentials.SectionName(NameOf(WayfairAPI),
                                  Collect.SellerId)

        ' An empty section name means no credentials are set up for this seller, so collection
        ' aborts without trying a token.
        If Section > "" AndAlso CheckCredentials(Section, True) Then
            Collect.CallRate = 0.5D
            Collect.Type = FXManual.TypeEnum.API
        Else
            Collect.Type = FXManual.TypeEnum.Abort
        End If

    End Sub

    ''' <summary>
    ''' Ticks or unticks a row checkbox by clicking only when its state differs, so repeated calls
    ''' leave it unchanged; only GetState returns a meaningful value, and the other cases return
    ''' False.
    ''' </summary>
    Private Function CustomInput(Elem As CSBrowser.CSInput, Value As TickEnum) As Boolean
        Select Case Value
            Case TickEnum.GetState
                Return Elem.checked
            Case TickEnum.Tick
                If Not Elem.checked Then Elem.click()
            Case TickEnum.UnTick
                If Elem.checked Then Elem.click()
        End Select
    End Function

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements FXChannel.DownloadCustom

    End Sub

    Function GetChannel(Collect As CollectCls, Old As FXBrowser) As Boolean Implements FXChannel.GetChannel

        Dim Web As CSBrowser.DOMView = GetCSWeb(Old)
        Dim Clean = Web.Url.ToString

        ' The wildcard match accepts any path segment between the host and outbound-orders; on no
        ' match the stored view is cleared so an old page is not reused.
        If CompareText.Like(Clean, "*partners.wayfair.com/*/outbound-orders*") Then

            Collect.Channel = ENGLISH
            External.ExternalChannel = False
            Me.Web = Web
            Return True

        Else
            Me.Web = Nothing
            Return False
        End If

    End Function

    Sub GetLastPage(Collect As CollectCls, Web As FXBrowser) Implements FXChannel.GetLastPage

    End Sub

    Sub GetSales(Sales As SaleDataCls) Implements FXChannel.GetSales

        ' Each rowgroup div is one order row; the XPaths below are relative to that row and read
        ' its checkbox, sale ID and a British-format date.
        For Each row In Web.document.queryXPathAll("//div[@role='rowgroup']")

            With Sales.Items(Sales.Items.Extend)

                .Custom = AddressOf CustomInput
                .Element = row.queryXPath("div/div/div/span/label/input")

                With .Record
                    .SaleID = row.queryXPath("div[1]/div[1]/div/div/strong").textContent
                    .SaleDate = row.queryXPath("div[1]/div[1]/div/div/p/span").innerText.ToDate("en-GB")
                End With

            End With

        Next

    End Sub

    Sub GetSellerID(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.GetSellerID
        ' Takes the HTML between the username input's class marker and " disabled", then the
        ' quoted value attribute within it; without the marker, SellerId is left unchanged.
        Dim text = Web.FetchText("https://partners.wayfair.com/user/")
        If text.Contains("js-username-input wfe_input margin_bottom_small") Then
            Collect.SellerId = text.Mid("js-username-input wfe_input margin_bottom_small", " disabled").Mid("value=""", """")
        End If
    End Sub

    Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As Gecko.DomMouseEventArgs) Implements FXChannel.MouseButton

    End Sub

    Sub MoveToNext(Collect As CollectCls, Old As FXBrowser) Implements FXChannel.MoveToNext

        ' Advances the portal's order list by clicking the button inside the div carrying the
        ' -next class.
        Web.document.querySelector("div.-next>button").click()

    End Sub

    Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip) Implements FXChannel.TextMenuOpening

    End Sub

    Sub UpdateEnd(Despatch As DespatchCls) Implements FXChannel.UpdateEnd

    End Sub

    Sub UpdateRecord(Sender As FXDespatcherCls) Implements FXChannel.UpdateRecord

    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements FXChannel.UpdateStart

    End Sub

    ''' <summary>
    ''' The customer type reads customer-prefixed keys, while any other type reads the shipTo keys,
    ''' including address3 and phone; the name is also the first address line, and a missing key
    ''' just skips that line.
    ''' </summary>
    Private Function WayfairContact(Data As Dictionary(Of String, Object), Optional Type As String = "") As ContactStruct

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

    ''' <summary>
    ''' Wraps the response text as the value of an images key so it parses as an object, then
    ''' returns the first image's url.
    ''' </summary>
    Private Function WayfairImage(Sender As FXCollecterCls, Id As String) As String

        Dim Json = Sender.GetData($"https://api.ecommerceapi.uk/v1/products/{Id}/images")
        Return FromJson($"{{images:{Json}}}")("images")(0)("url")

    End Function

End Class
