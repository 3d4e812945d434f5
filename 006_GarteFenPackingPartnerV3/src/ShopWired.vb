' Links a ShopWired store to the packing program's channel interface. Order lists are read from
' the admin web pages, each order's details are fetched from the store's REST API, and despatch
' status is later posted back to that API. CheckCredentials loads the API key and secret into
' fields, and GetAuthHeaders builds Basic authentication headers from them, so CollectStart and
' UpdateStart must check credentials before they hand headers to the collector or despatcher.
' UpdateStart loads the update settings and clears the cached status id, which UpdateRecord then
' resolves once and reuses for every record.
Imports DOMView2

Friend Class ShopWired : Implements DVChannel
    Const ENGLISH As String = "ShopWired English"
    Const ENCOLLECT As String = "ShopWired English Collect"
    Const ENUPDATE As String = "ShopWired English Update"
    ''' <summary>
    ''' State shared between calls: UpdateStart sets the email, forwarding and status values that
    ''' UpdateRecord reads, and CheckCredentials sets the key and secret that GetAuthHeaders reads.
    ''' </summary>
    Dim SendEmail As Boolean,
        SendToEbay As Boolean,
        StatusName As String,
        StatusID As Integer,
        UserKey As String,
        UserSecret As String

    ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    ''' <summary>
    ''' Probes order id 0 with the stored key and secret. The credentials count as valid only when
    ''' the reply contains "Not Found", which shows the request got as far as an order lookup. Check
    ''' is only passed on to ShowCheckCredentials.
    ''' </summary>
    Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        Using Req As New HTTPReqCls
            ' These fields must be set before GetAuthHeaders runs, here and in CollectStart and
            ' UpdateStart, which both reuse them.
            UserKey = Ini.Enc(Section, "APIKey")
            UserSecret = Ini.Enc(Section, "APISecret")
            Req.Headers = GetAuthHeaders()
            Dim Str As String = Req.GetData("https://api.ecommerceapi.uk/v1/orders/0")
            CheckCredentials = Str.Contains("Not Found")
            ShowCheckCredentials("ShopWired", CheckCredentials, Check)
        End Using
        Return CheckCredentials
    End Function

    ''' <summary>
    ''' Finds the credential section for this seller. An empty section name means none is stored, so
    ''' the missing credentials are reported and the check fails.
    ''' </summary>
    Private Function CheckCredentials(SellerId As String) As Boolean
        Dim SectName As String = Credentials.SectionName("ShopWiredAPI", SellerId)
        If SectName > "" Then Return CheckCredentials(SectName, True)
        ShowNoCredentials(SellerId)
        Return False
    End Function

    Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        ' A failing lookup or conversion skips only that statement, so a missing JSON key leaves
        ' that field as it was and the rest of the record is still filled in.
        On Error Resume Next

        ' The order id is the tail of the sale URL that Right returns after "/", from the link
        ' that GetSales stored.
        Dim Id As String = Right(Sender.Record.SaleURL, "/")
        Dim LoadStr As String = Sender.GetData($"https://api.ecommerceapi.uk/v1/orders/{Id}")

        ' Only a reply that contains the id is parsed; any other reply leaves the record
        ' untouched.
        If LoadStr.Contains(Id) Then
            Dim Json As Dictionary(Of String, Object) = FromJson(LoadStr)
            With Sender.Record
                .Customer = ShopWiredContact(Json("billingAddress"))
                .Delivery = ShopWiredContact(Json("shippingAddress"))
                .BuyerID = .Customer.Name
                .SaleID = Json("reference").ToString
                .SaleDate = ToDate(Json("created").ToString, "en-GB").ToUKDate
                ' Only the first shipping entry's name is used.
                .ShipMethod = Json("shipping")(0)("name")

                With .Invoice
                    For Each Prod In Json("products")
                        ' Extend adds an item slot and returns its index, which both MapItems and
                        ' the field assignments below use.
                        Dim Idx As Integer = .Items.Extend
                        Dim Sku As Object = Prod("sku"), GTIN As Object = Prod("gtin"), MPN As Object = Prod("mpn")
                        MapItems(.Items(Idx), ENGLISH, Sku, GTIN, MPN)
                        With .Items(Idx)
                            .Title = Prod("title")
                            .Quantity = ToDec(Prod("quantity").ToString, 3)
                            ' Each product costs one extra API request. If the product has no
                            ' images, the lookup throws, and under Resume Next the image is simply
                            ' left unset.
                            .Image = ShopWiredImage(Sender, Prod("id"))
                            .Cost = ToCur(Prod("price").ToString)
                            .Total = ToCur(Prod("total").ToString)
                            .TaxRate = ToDec(Prod("vatRate").ToString, 3)
                            .Weight = ToDec(Prod("weight").ToString, 3)
                            .Comment = Prod("comments")


                            ' Choices and variation entries are each appended as name:value with a
                            ' trailing comma. For example, Colour:Red and Size:L give
                            ' "Colour:Red,Size:L,", which TrimList then tidies.
                            For Each Choice As Dictionary(Of String, Object) In Prod("choices")
                                .Variation &= $"{Choice("name")}:{Choice("value")},"
                            Next

                            For Each Variation As Dictionary(Of String, Object) In Prod("variation")
                                .Variation &= $"{Variation("name")}:{Variation("value")},"

                            Next

                            .Variation = .Variation.TrimList
                        End With
                    Next

                    ' Shipping total, payment details and the grand total come from the API, while
                    ' currency and tax rate are fixed values.
                    .Carriage = ToCur(Json("shippingTotal").ToString)
                    .PayType = Json("paymentMethod")
                    .PayRef = Json("transactionId")
                    .Total = Json("total")
                    .Currency = "GBP"
                    .TaxRate = VAT.StdRate
                End With
            End With
        End If
    End Sub

    Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
        ' Credentials must pass first because the check loads the key and secret that
        ' GetAuthHeaders encodes; on failure the collection is aborted.
        If CheckCredentials(Collect.SellerId) Then
            Collect.Headers = GetAuthHeaders()
            Collect.CallRate = 0.7@
            Collect.Type = DVManual.TypeEnum.API
        Else
            Collect.Type = DVManual.TypeEnum.Abort
        End If
    End Sub

    Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    Private Function GetAuthHeaders() As String()
        ' Builds a Basic authentication header from "key:secret" encoded by ToBase64UTF, plus a
        ' JSON content type for posted bodies.
        Return {$"Authorization:Basic {ToBase64UTF($"{UserKey}:{UserSecret}")}", "Content-Type: application/json"}
    End Function

    Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' On the admin site, an order view page also supplies the sale id from the end of its URL.
        ' The order list page only sets the channel, and any other page falls through and returns
        ' False.
        If Web.Url.ToString.Contains("admin.myshopwired.uk") Then
            If Web.Url.ToString.Contains("view-order") Then
                Collect.Channel = ENGLISH
                Collect.SaleId = Right(Web.Url.ToString, "/")
                Return True
            ElseIf Web.Url.ToString.Contains("manage-ecommerce") Then
                Collect.Channel = ENGLISH
                Return True
            End If
        End If
    End Function

    Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
    End Sub

    Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        ' Each table row except the pagination row is one order: column 1 holds the selection
        ' checkbox, column 2 the sale id and its link, and column 3 the date in UK format.
        For Each Elem As DVTableRow In Web.document.QueryXPathAll("//tbody/tr[not(@class='pagination-row')]")
            With Sales.Items(Sales.Items.Extend)
                .Element = Elem.QueryXPath("td[1]/input")
                .Record.SaleID = Elem.QueryXPath("td[2]").innerText
                .Record.SaleURL = DVAnchor(Elem.QueryXPath("td[2]/a")).href
                .Record.SaleDate = Elem.QueryXPath("td[3]").innerText.ToDate("en-GB")
            End With
        Next
    End Sub

    Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller id is the first value attribute on the profile page, which Mid takes from
        ' between value=" and the next quote.
        Dim Saved As String = Web.FetchText("https://admin.myshopwired.uk/business/manage-profile-about")
        Collect.SellerId = Mid(Saved, "value=""", """")
    End Sub

    Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
    End Sub

    Private Function ShopWiredContact(Data As Dictionary(Of String, Object)) As ContactStruct
        On Error Resume Next

        ' The name is stored both as Name and as the first address line. Under Resume Next, any
        ' absent key just skips that line.
        With ShopWiredContact
            .Company = Data("companyName")
            .Name = Data("name")
            .AddLine(Data("name"))
            .AddLine(Data("addressLine1"))
            .AddLine(Data("addressLine2"))
            .AddLine(Data("addressLine3"))
            .AddLine(Data("city"))
            .AddLine(Data("postcode"))
            .AddLine(Data("country"))
            .Phone = Data("telephone")
            .Email = Data("emailAddress")
        End With
    End Function

    Private Function ShopWiredImage(Sender As CollecterCls, Id As String) As String
        ' The images endpoint replies with a bare list, so it is wrapped in an object to parse as
        ' a dictionary, and the first image's url is returned.
        Dim ImgJson As String = Sender.GetData($"https://api.ecommerceapi.uk/v1/products/{Id}/images")
        Dim Img As Dictionary(Of String, Object) = FromJson("{images:" & ImgJson & "}")
        Return Img("images")(0)("url")
    End Function

    Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error Resume Next

        ' The status id is resolved once per update run by matching the configured status name
        ' against the store's status list, then cached in StatusID. If no name matches, it stays
        ' 0, every record is marked Failed, and the lookup is repeated for each record.
        If StatusID = 0 Then
            Dim DataStr As String = Sender.GetData("https://api.ecommerceapi.uk/v1/order-statuses")
            Dim Data As Dictionary(Of String, Object) = FromJson("{""data"":" & DataStr & "}")
            For Each Status As Dictionary(Of String, Object) In Data("data")
                If Status("name") = StatusName Then
                    StatusID = Status("id")
                    Exit For
                End If
            Next
        End If

        If StatusID > 0 Then
            Dim Builder As New JSONBuilder

            Builder.AddPair("sendEmail", SendEmail)
            Builder.AddPair("status", StatusID)
            Builder.AddPair("trackingUrl", Sender.Update.Carrier.TrackUrl)

            ' The marketplace forwarding fields are sent only when they are enabled in the update
            ' settings.
            If SendToEbay Then
                Builder.AddPair("sendToEbay", True)
                Builder.AddPair("eBayShippingCarrier", Sender.Update.Carrier.Name)
                Builder.AddPair("eBayShipmentTrackingNumber", Sender.Update.Carrier.TrackId)
            End If

            Dim Id As String = Right(Sender.Update.SaleUrl, "/")
            Dim Result As String = Sender.PostData($"https://api.ecommerceapi.uk/v1/orders/{Id}/status", Builder.ToString(True))
            ' An empty reply counts as success; any returned text is treated as a failure.
            If Result = "" Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Sender.NavState = DVManual.StateEnum.Failed
            End If
        Else
            Sender.NavState = DVManual.StateEnum.Failed
        End If
    End Sub

    Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
        If CheckCredentials(Despatch.SellerId) Then
            ' Email and forwarding default to on, and the target status defaults to "Completed".
            ' StatusID is reset so that UpdateRecord looks the status up again for this run.
            SendEmail = Ini(ENUPDATE, "Email", True)
            SendToEbay = Ini(ENUPDATE, "Ebay", True)
            StatusName = Ini.Str(ENUPDATE, "Status", "Completed")
            StatusID = 0

            Despatch.Headers = GetAuthHeaders()
            Despatch.CallRate = 0.7@
            Despatch.Type = DVManual.TypeEnum.API
        Else
            Despatch.Type = DVManual.TypeEnum.Abort
        End If
    End Sub
End Class
