' Connects the packing application to SureCart orders on a WordPress admin site. It recognises the
' order pages in the embedded browser and lists their table rows as sales. It then fetches each
' order from the SureCart REST API and later posts a shipped fulfillment back. CollectStart and
' UpdateStart must call CheckCredentials first, because it stores the bearer header that both
' phases send. GetChannel stores the site domain that GetImage needs for media lookups, and
' CollectRecord saves per-item quantities in APIData, which UpdateRecord sends back as the
' fulfillment items.
Imports System.ComponentModel
Imports DOMView2
Friend Class SureCart
    Implements DVChannel

    ''' <summary>
    ''' ENGLISH is both the channel name set in GetChannel and the key passed to MapItems; ENCOLLECT
    ''' names the settings section from which both UseTaxRate and SendEmail are read.
    ''' </summary>
    Const ENGLISH = "SureCart English"
    Const ENCOLLECT = "SureCart English Collect"
    Const ENUPDATE = "SureCart English Update"

    ''' <summary>
    ''' Only filled by CheckCredentials, so CollectStart and UpdateStart can copy it into their
    ''' header lists only after a credential check has run.
    ''' </summary>
    Private AuthHeader As String
    ''' <summary>
    ''' Taken from the page address in GetChannel; image lookups in CollectRecord build their URL on
    ''' it, so GetChannel must have seen an order page first.
    ''' </summary>
    Private WPDomain As String

    Private UseTaxRate As Boolean
    Private SendEmail As Boolean

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    Private Sub AddCheckBoxes(Web As DVBrowser)

        ' The select-all box doubles as a marker, so repeated calls on the same page do not add a
        ' second checkbox column.
        If Web.document.getElementById("ppv3_selectAll") Is Nothing Then

            Web.document.DeferLayout()
            ' Inserting a cell at the front of the header and of every row shifts the real columns
            ' right by one, which is why GetSales reads the order link from cells(1) and the
            ' checkbox from cells(0).
            CType(Web.document.getElementById("order"), DVElement) _
                .insertAdjacentHTML("beforebegin", $"<th style='text-align:center;padding-left:0'>{"<input class=checkbox type=checkbox id=ppv3_selectAll>"}</th>")
            For Each tr As DVHTMLElement In Web.document.querySelectorAll("#the-list>tr")
                CType(tr, DVElement) _
                    .insertAdjacentHTML("afterbegin", $"<td  style='text-align:center'>{"<input class=checkbox type=checkbox name=ppv3_checkbox>"}</td>")
            Next
            Web.document.ApplyLayout()

        End If

    End Sub

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

        Using Client As New HTTPReqCls

            AuthHeader = $"Authorization:Bearer {Ini.Enc(Section, "Token", "")}"
            Client.Header = AuthHeader

            ' The order id "-" serves as a probe: the token counts as valid only when the reply
            ' contains order.not_found, so any other reply, such as an authorization error, yields
            ' False.
            Dim Response = Client.GetData("https://api.surecart.com/v1/orders/-")

            Dim Result = Response.Contains("order.not_found")

            ShowCheckCredentials("SuperCart", Result, Check)

            Return Result

        End Using

    End Function

    Private Function CheckCredentials(SellerId As String) As Boolean

        Dim Section = Credentials.SectionName("SureCartAPI", SellerId)

        ' String comparison with "" is True for any non-empty section name; Nothing compares equal
        ' to "" and falls to the no-credentials branch.
        If Section > "" Then

            Return CheckCredentials(Section, True)

        Else

            ShowNoCredentials(SellerId)

        End If

        Return False

    End Function

    Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

    End Sub

    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord

        ' Any error is logged and execution resumes at the following statement, so one missing
        ' field leaves that value unset while the rest of the record is still filled.
        On Error GoTo Finished

        ' UpdateRecord derives the "order" field the same way from the sale URL, so both phases
        ' refer to the same SureCart order id.
        Dim OrderId = Right(Sender.Record.SaleURL, "=")

        Dim Response = Sender.GetData($"https://api.surecart.com/v1/orders/{OrderId}?expand[]=checkout&expand[]=checkout.charge&expand[]=checkout.customer&expand[]=checkout.shipping_address&expand[]=checkout.line_items&expand[]=line_item.price&expand[]=price.product")

        ' A reply that does not echo the id is treated as a failed lookup and the record is left
        ' unchanged.
        If Response.Contains(OrderId) Then

            Dim Data = JSONMod.FromJson(Response)

            With Sender.Record

                .SaleRef = OrderId
                .SaleID = CStr(Data("number"))
                ' created_at is Unix seconds, converted to a date.
                .SaleDate = FromUnixTime(CDbl(Data("created_at")))

                ' From here Data is the expanded checkout object, so all later keys are read from
                ' the checkout, not the order.
                Data = CType(Data("checkout"), Dictionary(Of String, Object))

                .BuyerID = CStr(Data("name"))

                .Delivery = GetContact(CType(Data("shipping_address"), Dictionary(Of String, Object)))

                ' When billing matches shipping, Customer keeps whatever it held before and only
                ' its email is set below.
                If Not Data("billing_matches_shipping") = "true" Then

                    .Customer = GetContact(CType(Data("billing_address"), Dictionary(Of String, Object)))

                End If

                .Customer.Email = CStr(Data("email"))

                .APIData = ""

                With Sender.Record.Invoice
                    ' Each checkout line item adds one invoice line and appends a JSON fragment of
                    ' its id and quantity to APIData.
                    For Each Item In Data("line_items")("data")
                        Dim Line = .Items.Extend(1)
                        With .Items(Line)
                            .Quantity = CDec(Item("quantity"))
                            .Title = Item("price")("product")("name")
                            ' Only the first gallery image is used; a product with no gallery ids
                            ' throws here and, through the error handler, leaves Image empty.
                            .Image = GetImage(Sender, Item("price")("product")("metadata")("gallery_ids")(0))
                            .Weight = GetWeight(Item("price")("product"))
                            ' With UseTaxRate on, the standard VAT rate replaces the rate SureCart
                            ' reports, both per line and for the whole invoice.
                            If UseTaxRate Then
                                .TaxRate = CollectMod.VAT.StdRate
                            Else
                                .TaxRate = CDec(Item("tax_rate"))
                            End If
                            ' SureCart amounts are in minor units: a full_amount of 1999 becomes
                            ' 19.99.
                            .Cost = CDec(Item("full_amount") * 0.01)
                            .Total = CDec(Item("total_amount") * 0.01)
                            Sender.Record.APIData &= JSONMod.JsonSet("line_item", Item("id"), "quantity", .Quantity) & ","
                        End With
                        CollectMod.MapItems(.Items(Line), ENGLISH, Item("price")("product")("sku"), "", "")
                    Next
                End With

                ' Each fragment was followed by a comma; the joined list goes through TrimList
                ' before UpdateRecord inserts it into the fulfillment_items array.
                Sender.Record.APIData = Sender.Record.APIData.TrimList

                With .Invoice

                    .Carriage = CDec(Data("shipping_amount") * 0.01)
                    .Discount = CDec(Data("discount_amount") * 0.01)
                    .Total = CDec(Data("total_amount") * 0.01)

                    .Currency = Data("currency").ToString.ToUpper
                    If UseTaxRate Then
                        .TaxRate = CollectMod.VAT.StdRate
                    Else
                        .TaxRate = CDec(Data("tax_rate"))
                    End If

                End With

            End With

        End If

        Exit Sub

Finished:

        WriteError("")
        Resume Next

    End Sub

    Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart

        If CheckCredentials(Collect.SellerId) Then

            UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)

            ' Every API request in the collect phase carries the bearer header stored by the
            ' credential check above.
            Collect.Headers = {"Accept:application/json", AuthHeader}

            Collect.Type = DVManual.TypeEnum.API

        Else

            Collect.Type = DVManual.TypeEnum.Abort

        End If

    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

    End Sub

    Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

        If Web.Address.Contains("page=sc-orders") Then

            If Web.Address.Contains("action=edit") Then

                ' On a single order's edit page the sale id is taken from the second h1 heading.
                Collect.SaleId = DirectCast(Web.document.querySelectorAll("h1")(1), DVElement).innerText

            Else

                AddCheckBoxes(Web)

            End If

            WPDomain = Web.Address.Domain

            Collect.Channel = ENGLISH

            Return True

        End If

        Return False

    End Function

    Private Function GetContact(Data As Dictionary(Of String, Object)) As RecordMod.ContactStruct

        With GetContact

            If Data IsNot Nothing Then

                .Name = CStr(Data("name"))

                ' The contact name is also repeated as the first address line, followed by street,
                ' city, state, postcode and country.
                .AddLine(CStr(Data("name")), -1)
                .AddLine(CStr(Data("line_1")), -1)
                .AddLine(CStr(Data("line_2")), -1)
                .AddLine(CStr(Data("city")), -1)
                .AddLine(CStr(Data("state")), -1)
                .AddLine(CStr(Data("postal_code")), -1)
                .AddLine(CStr(Data("country")), -1)

            End If

        End With

    End Function

    ''' <summary>
    ''' Failures are logged and give an empty URL, so a missing image never stops the record.
    ''' </summary>
    Private Function GetImage(Sender As CollecterCls, Id As String) As String

        Try

            Dim Response = Sender.GetData($"{WPDomain}/wp-json/wp/v2/media/{Id}")

            Return JsonValue(Response, "source_url")

        Catch ex As Exception

            WriteCatch(ex, "")

            Return ""

        End Try

    End Function

    Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage

    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales

        ' Column 9 holds the order date, parsed in day-month-year order under en-GB.
        For Each tr As DVTableRow In Web.document.querySelectorAll("#the-list>tr")

            With Sales.Items(Sales.Items.Extend(1))

                .Element = CType(tr.cells(0), DVElement).firstElementChild

                With .Record

                    .SaleURL = CType(CType(tr.cells(1), DVElement).firstElementChild, DVElement).DVAnchor.href
                    .SaleID = CType(CType(tr.cells(1), DVElement).firstElementChild, DVElement).innerText
                    .SaleDate = CType(tr.cells(9), DVElement).innerText.ToDate("en-GB")

                End With

            End With

        Next

    End Sub

    Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID

        ' The seller id is the visible site name in the admin bar; CollectStart and UpdateStart
        ' use it to find the credential section.
        Collect.SellerId = CType(CType(Web.document.querySelector("#wp-admin-bar-site-name"), DVElement).firstElementChild, DVNode).textContent

    End Sub

    Private Function GetWeight(Data As Dictionary(Of String, Object)) As Decimal

        ' Converts to kilograms: 2 lb gives 0.907184, 16 oz gives 0.453592, and 500 gm gives 0.5;
        ' any other unit is returned unchanged.
        Select Case Data("weight_unit")

            Case "lb"

                Return CDec(Data("weight") * 0.453592)

            Case "oz"

                Return CDec(Data("weight") * 0.0283495)

            Case "gm"

                Return CDec(Data("weight") / 1000)

            Case Else

                Return CDec(Data("weight"))

        End Select

    End Function

    Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton

    End Sub

    Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext

    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

    End Sub

    Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

    End Sub


    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

    End Sub


    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord

        With New JSONBuilder

            ' Builds {"fulfillment":{notifications_enabled, shipment_status, order,
            ' fulfillment_items:[...], trackings:[...]}}, with the item list being the APIData
            ' saved during collection.
            .OpenBrace(Nothing)
            .OpenBrace("fulfillment")
            .AddPair("notifications_enabled", SendEmail)
            .AddPair("shipment_status", "shipped")
            .AddPair("order", Right(Sender.Update.SaleUrl, "="))
            .OpenArray("fulfillment_items")
            .AddJSON(Sender.Update.APIData)
            .CloseArray()
            ' A trackings entry with number and carrier URL is only sent when a tracking id
            ' exists.
            If Sender.Update.Carrier.TrackId > "" Then
                .OpenArray("trackings")
                .OpenBrace(Nothing)
                .AddPair("number", Sender.Update.Carrier.TrackId)
                .AddPair("url", TrackUrl(Sender.Update.Carrier))
                .CloseBrace()
                .CloseArray()
            End If

            .CloseBrace()
            .CloseBrace()


            Dim Response = Sender.PostData("https://api.surecart.com/v1/fulfillments", .ToString(True))

            ' Any reply containing "shipped" counts as confirmation; everything else marks the
            ' despatch as failed.
            If Response.Contains("shipped") Then
                Sender.NavState = DVManual.StateEnum.Confirmed
            Else
                Sender.NavState = DVManual.StateEnum.Failed
            End If

        End With

    End Sub

    Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart

        If CheckCredentials(Despatch.SellerId) Then

            ' Read at each update start, so a changed setting applies to the next despatch run.
            SendEmail = Ini(ENCOLLECT, "SendEmail", False)

            Despatch.Headers = {"Accept:application/json", "Content-type:application/json", AuthHeader}

            Despatch.Type = DVManual.TypeEnum.API

        Else

            Despatch.Type = DVManual.TypeEnum.Abort

        End If

    End Sub

End Class
