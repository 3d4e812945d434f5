' Adapts EKM Powershop order pages to the DVChannel interface, so that orders are collected from
' and updated through a browser document. GetChannel recognises an orders page by its title and
' the PowershopType script value. GetSales and GetLastPage list the order rows on each page, and
' CollectRecord then fills one sale record from a single order's page. UpdateRecord sets the order
' status and tracking details on that same kind of page. CollectStart and UpdateStart load their
' settings and reset LastOrder, which IsNewOrder uses on both paths to tell a fresh order page
' from one already handled.
Imports System.Windows.Forms
Imports DOMView2
Imports DVManual

Class EKMStandard
    Implements DVChannel

    ''' <summary>
    ''' ENGLISH is both the channel name returned by Name and GetChannel and the key passed to
    ''' MapItems with each product code; ENCOLLECT is the settings section read in CollectStart.
    ''' </summary>
    Private Const ENGLISH = "EKM Powershop"
    Private Const ENCOLLECT = "EKM PowershopCollect"
    Private Const ENUPDATE = "EKM PowershopUpdate"

    ''' <summary>
    ''' Loaded in CollectStart; when True, every invoice line and the invoice itself get
    ''' VAT.StdRate.
    ''' </summary>
    Private UseTaxRate As Boolean
    Private SendEmail As String
    Private ChangeTo As String
    ''' <summary>
    ''' Header text of the last order page handled; set to "" by CollectStart and UpdateStart so the
    ''' first real order header counts as new.
    ''' </summary>
    Private LastOrder As String

    Public ReadOnly Property Name As String
        Get
            Return ENGLISH
        End Get
    End Property

    Public Function CheckCredentials(ByVal Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
    End Function

    Public Sub CollectEnd(ByVal Collect As CollectCls) Implements DVChannel.CollectEnd
    End Sub

    Public Sub CollectNavigate(ByVal Sender As CollecterCls) Implements DVChannel.CollectNavigate
    End Sub

    ''' <summary>
    ''' Compares the page's order header text with LastOrder; a different value is stored and
    ''' reported as new, an equal one is not. For example, header "#1234" after a reset returns
    ''' True, and a second call on the same page returns False.
    ''' </summary>
    Private Function IsNewOrder(Document As DVDocument) As Boolean
        Dim Order = Document.querySelector("#cardHeader h1")?.textContent

        Select Case Order
            Case LastOrder
                Return False
            Case Else
                LastOrder = Order
                Return True
        End Select
    End Function

    ''' <summary>
    ''' A new order page sets NavState to Record and fills the record; an unchanged page sets Timer
    ''' instead. On any error WriteError logs it and Resume Next continues with the following
    ''' statement, so one missing element leaves only that field unset.
    ''' </summary>
    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        On Error GoTo ErrorHandler
        If IsNewOrder(Sender.document) Then
            Sender.NavState = DVManual.StateEnum.Record

            With Sender.Record
                ' TrimStart removes leading '#' characters, so a header of "#1234" gives SaleID
                ' "1234".
                .SaleID = Sender.document.querySelector("#cardHeader h1").textContent.TrimStart("#")
                ' " at" is dropped from the header date text before it is parsed with en-GB
                ' culture, that is, day before month.
                .SaleDate = Sender.document.querySelector("#cardHeader span").textContent.Replace(" at", "").ToDate("en-GB")
                .BuyerID = DirectCast(Sender.document.querySelector("#customerName"), DVElement).innerText

                .ShipMethod = DirectCast(Sender.document.querySelector("#deliveryMethod"), DVElement).innerText()
                ' The delivery contact is always read first, because the customer may be set from
                ' it just below.
                GetDelivery(.Delivery, Sender.document)

                ' If the page has a #sameAsDelivery element, the customer contact is taken from
                ' the delivery contact instead of being read separately.
                If Sender.document.querySelector("#sameAsDelivery") Is Nothing Then
                    GetCustomer(.Customer, Sender.document)
                Else
                    .Customer = .Delivery
                End If
                ' Set after the branch above, so the customer email is filled in either case.
                .Customer.Email = DirectCast(Sender.document.querySelector("#customerEmail"), DVElement).innerText()

                With .Invoice
                    ' Each .st-productrow element becomes one invoice line; Items.Extend returns
                    ' the index of the new slot, and the fields are filled through that index.
                    For Each Detail As DVHTMLElement In Sender.document.querySelectorAll(".st-productrow")
                        Dim ItemPlace As Integer = .Items.Extend()
                        Dim ProdCode As String

                        With .Items(ItemPlace)
                            ' Row children are read by position: the second holds the name and
                            ' code, the third the unit cost, the fourth the quantity and the fifth
                            ' the line total.
                            .Image = DVImg(DirectCast(Detail, DVElement).querySelector("div>img")).src
                            .Title = DirectCast(DirectCast(Detail, DVElement).querySelector("div:nth-child(2) .st-productname"), DVElement).innerText().ToStr()
                            .Cost = DirectCast(DirectCast(Detail, DVElement).querySelector("div:nth-child(3)"), DVElement).innerText().ToDec()
                            .Quantity = DirectCast(DirectCast(Detail, DVElement).querySelector("div:nth-child(4)"), DVElement).innerText().ToDec()
                            .Total = DirectCast(DirectCast(Detail, DVElement).querySelector("div:nth-child(5)"), DVElement).innerText().ToDec()
                            If UseTaxRate Then .TaxRate = VAT.StdRate

                            ' The product code comes from the .st-productcode text and is passed
                            ' to MapItems only after the line's other fields are set.
                            ProdCode = DirectCast(DirectCast(Detail, DVElement).querySelector("div:nth-child(2) .st-productcode"), DVElement).innerText().Right("Code: ").ToStr()
                        End With
                        MapItems(.Items(ItemPlace), ENGLISH, ProdCode)
                    Next Detail

                    .PayRef = DirectCast(Sender.document.querySelector("#orderProcessedBlock a"), DVElement).innerText()
                    .Discount = DirectCast(Sender.document.querySelector("#orderDiscount1"), DVElement).innerText().ToDec()
                    .Carriage = DirectCast(Sender.document.querySelector("#orderDelivery>div:nth-child(2)"), DVElement).innerText().ToDec()
                    If UseTaxRate Then .TaxRate = VAT.StdRate

                    ' The order total text is handed to GetTotal, with .Total and .Currency as its
                    ' targets.
                    DirectCast(Sender.document.querySelector("#orderTotal>div:nth-child(2)"), DVElement).innerText().GetTotal(.Total, .Currency)

                End With
            End With
        Else
            Sender.NavState = DVManual.StateEnum.Timer
        End If
        Exit Sub
ErrorHandler:
        WriteError()
        Resume Next

    End Sub

    ''' <summary>
    ''' Besides loading UseTaxRate, this configures the collector with scripts, includes and source
    ''' enabled, a call rate of 3 and a single thread.
    ''' </summary>
    Public Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart
        UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)
        Collect.Scripts = True
        Collect.Includes = True
        Collect.UseSource = True
        Collect.CallRate = 3
        Collect.MaxThreads = 1
        LastOrder = ""
    End Sub

    Public Sub DownloadCustom(ByVal Cust As CustomStruct) Implements DVChannel.DownloadCustom
    End Sub

    ''' <summary>
    ''' Claims a page only when its title ends with "Orders - EKM" and the page script reports
    ''' PowershopType "STANDARD-BUNDLE". Any other page reaches End Function and returns False. On
    ''' an order's own address, SaleId takes the header text with its leading '#' still in place.
    ''' </summary>
    Public Function GetChannel(ByVal Collect As CollectCls, ByVal Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

        If Web.DocumentTitle.EndsWith("Orders - EKM") Then
            Select Case Web.Execute("globalSettings.AccountDetails.PowershopType")
                Case "STANDARD-BUNDLE"
                    If CompareMod.Like(Web.Address, "*/#*#") Then
                        Collect.SaleId = Web.document.querySelector("#cardHeader h1").textContent
                    End If
                    Collect.Channel = ENGLISH
                    Return True
                Case Else
            End Select
        End If

    End Function

    ''' <summary>
    ''' Fills the contact's name, company and phone from the #ship* elements, then adds address
    ''' lines in this order: name, company, two address lines, city, county, postcode and country.
    ''' On Error Resume Next skips any element that is missing.
    ''' </summary>
    Public Sub GetCustomer(ByRef Contact As RecordMod.ContactStruct, ByVal Document As DVDocument)
        On Error Resume Next
        With Contact
            .Name = DirectCast(Document.querySelector("#shipName"), DVElement).innerText
            .Company = DirectCast(Document.querySelector("#shipCompany"), DVElement).innerText
            .Phone = DirectCast(Document.querySelector("#shipTelephone"), DVElement).innerText()
            .AddLine(.Name)
            .AddLine(.Company)
            .AddLine(DirectCast(Document.querySelector("#shipAdd1"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipAdd2"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCity"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCounty"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipPostcode"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCountry"), DVElement).innerText)
        End With
    End Sub

    ''' <summary>
    ''' Called for every new order before the customer choice; it fills the contact in the same
    ''' field and line order as GetCustomer.
    ''' </summary>
    Public Sub GetDelivery(ByRef Contact As RecordMod.ContactStruct, ByVal Document As DVDocument)
        On Error Resume Next
        With Contact
            .Name = DirectCast(Document.querySelector("#shipName"), DVElement).innerText
            .Company = DirectCast(Document.querySelector("#shipCompany"), DVElement).innerText
            .Phone = DirectCast(Document.querySelector("#shipTelephone"), DVElement).innerText()
            .AddLine(.Name)
            .AddLine(.Company)
            .AddLine(DirectCast(Document.querySelector("#shipAdd1"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipAdd2"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCity"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCounty"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipPostcode"), DVElement).innerText)
            .AddLine(DirectCast(Document.querySelector("#shipCountry"), DVElement).innerText)
        End With
    End Sub

    ''' <summary>
    ''' The list is on its last page when the final pagination item carries the disabled class.
    ''' </summary>
    Public Sub GetLastPage(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetLastPage
        Collect.LastPage = Web.document.querySelector("#pagination li:last-child.disabled") IsNot Nothing
    End Sub

    ''' <summary>
    ''' Adds one sale per div whose class contains "orderrow". The row's input becomes the
    ''' selectable element, the SaleID is the link text without '#', the URL is the link href plus
    ''' "/" plus the order id, and the date comes from the second child div in en-GB format.
    ''' </summary>
    Public Sub GetSales(ByVal Sales As SaleDataCls, ByVal Web As DVBrowser) Implements DVChannel.GetSales
        For Each Row As DVHTMLElement In Web.document.querySelectorAll("div[class*=orderrow]")
            Dim ItemPlace As Integer = Sales.Items.Extend
            With Sales.Items(ItemPlace)
                .Selector = "div.row"
                .Element = DirectCast(Row, DVElement).querySelector("input")
                .Record.SaleID = DirectCast(DirectCast(Row, DVElement).querySelector("a"), DVElement).textContent.TrimStart("#")
                .Record.SaleURL = $"{DVAnchor(DirectCast(DirectCast(Row, DVElement).querySelector("a"), DVElement)).href}/{OrderIdFromSaleId(.Record.SaleID)}"
                .Record.SaleDate = DirectCast(DirectCast(Row, DVElement).QueryXPath("div[2]"), DVElement).textContent().ToDate("en-GB")
            End With
        Next Row
    End Sub

    Public Sub GetSellerID(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.GetSellerID
        ' The seller ID is the shop name read from the page's global script settings.
        Collect.SellerId = Web.Execute("globalSettings.AccountDetails.ShopName")
    End Sub

    Public Sub MouseButton(ByVal Collect As CollectCls, ByVal Web As DVBrowser, ByVal e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton
    End Sub

    Public Sub MoveToNext(ByVal Collect As CollectCls, ByVal Web As DVBrowser) Implements DVChannel.MoveToNext
    End Sub

    ''' <summary>
    ''' Drops leading '#' characters and keeps the text before the first '/', so "#1234/2" gives
    ''' "1234" and "1234" stays "1234".
    ''' </summary>
    Public Function OrderIdFromSaleId(SaleId As String) As String
        Return SaleId.TrimStart("#").Split("/"c).First()
    End Function

    Public Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip, ByVal Web As DVBrowser) Implements DVChannel.TextMenuOpening
    End Sub

    Public Sub UpdateEnd(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateEnd
    End Sub

    Public Sub UpdateNavigate(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
    End Sub

    ''' <summary>
    ''' Acts only on a new order page, otherwise it sets Timer. If the status already equals
    ''' ChangeTo, the order is Confirmed. Otherwise it opens the status dropdown, clicks the first
    ''' href='#' link whose text equals ChangeTo, opens the tracking form, fills it and submits it,
    ''' leaving NavState unchanged.
    ''' </summary>
    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        On Error GoTo ErrorHandler

        If IsNewOrder(Sender.document) Then
            Dim OrderStatus = DirectCast(Sender.document.querySelector("#ddOrderStatus"), DVElement)?.innerText

            Select Case OrderStatus
                Case ChangeTo
                    Sender.NavState = DVManual.StateEnum.Confirmed
                Case Else

                    ' The dropdown is opened first so that the status links can be searched and
                    ' clicked.
                    DirectCast(Sender.document.querySelector("#ddOrderStatus button"), DVElement).click()

                    For Each Style As DVHTMLElement In Sender.document.QueryXPathAll("//a[@href='#']")
                        If DirectCast(Style, DVElement).innerText = ChangeTo Then
                            DirectCast(Style, DVElement).click()
                            Exit For
                        End If
                    Next Style

                    ' Clicking the tracking button comes before the three named inputs are filled
                    ' and submitted.
                    DirectCast(Sender.document.querySelector("#trackingNumber button"), DVElement).click()

                    ' Fill in tracking details
                    DVInput(Sender.document.querySelector("[name=deliveryTrackingNumber]")).value = Sender.Update.Carrier.TrackId
                    DVInput(Sender.document.querySelector("[name=deliveryTrackingCompanyName]")).value = Sender.Update.Carrier.Name
                    DVInput(Sender.document.querySelector("[name=deliveryTrackingUrl]")).value = Sender.Update.Carrier.TrackUrl

                    ' Submit the tracking details
                    DirectCast(DVInput(Sender.document.querySelector("[name=submitTrackingDetail]")), DVElement).click()

            End Select
        Else
            Sender.NavState = DVManual.StateEnum.Timer
        End If
        Exit Sub
ErrorHandler:
        ' Failed is set before logging; Resume Next then carries on from the statement after the
        ' one that failed.
        Sender.NavState = DVManual.StateEnum.Failed
        WriteError()
        Resume Next
    End Sub

    Public Sub UpdateStart(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateStart
        ' SendEmail keeps the lower-cased text of the setting, "false" by default. ChangeTo
        ' defaults to "Dispatched". Both are read from the section ENGLISH & " Update".
        SendEmail = Ini(ENGLISH & " Update", "SendEmail", False).ToString().ToLower()
        ChangeTo = Ini.Str(ENGLISH & " Update", "UpdateStatus", "Dispatched")
        Despatch.Scripts = True
        Despatch.Includes = True
        Despatch.UseSource = True
        Despatch.CallRate = 3
        Despatch.MaxThreads = 1
        LastOrder = ""
    End Sub

End Class
