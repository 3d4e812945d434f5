' Connects the packing tool to an EKM Powershop back office shown in an embedded browser, through
' the channel interface. GetChannel recognises the orders page and stores the API and image roots.
' GetSales scrapes each order row's tick box, number and date. CollectRecord then posts GetOrder
' to the shop's AjaxHandler and fills the customer, delivery, notes and invoice from the JSON.
' UpdateStart reads status settings and UpdateRecord posts UpdateOrderStatus for each order, so
' GetChannel must run first because both build URLs from APIRoot.
Imports GarteFen.Extensions
Imports DOMView2
Imports System.Text.RegularExpressions
Friend Class EKMBasic
	Implements DVChannel

	Private Const ENGLISH As String = "EKM Powershop"
	''' <summary>
	''' Ini section holding the collection settings read in CollectStart.
	''' </summary>
	Private Const ENCOLLECT As String = "EKM PowershopCollect"
	Private Const ENUPDATE As String = "EKM PowershopUpdate"

	Private APIRoot As String
	Private ImgRoot As String
	Private UseTaxRate As Boolean

	Private SendEmail As String
	Private ChangeTo As String

	ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property
	Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
	End Function
	Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
	End Sub
	Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
	End Sub
	Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
		' Any failing statement is logged and execution resumes at the next one, so a missing JSON
		' field leaves only that property unset instead of abandoning the record.
		On Error GoTo Warn
		Dim Data As String = Sender.PostData($"{APIRoot}GetOrder", $"{{OrderId:""{Sender.Record.SaleID}""}}")
		' Every "__" is removed from the raw text before parsing, and the order sits under the "d"
		' wrapper. A missing wrapper is treated as a lost login.
		Dim Parse = FromJson(Data.Replace("__", ""))("d")
		If Parse Is Nothing Then
			Sender.NavState = DVManual.StateEnum.LoggedOut
		Else
			With Sender.Record
				Dim BillAdd = Parse("BillingAddress")
				With .Customer
					.Name = BillAdd("Firstname") & " " & BillAdd("Lastname")
					.Company = BillAdd("Company")
					' The name and company go before the address lines, and the country code is
					' expanded to its full name.
					.AddLine(.Name, -1)
					.AddLine(.Company, -1)
					.AddLine(CStr(BillAdd("Address1")), -1)
					.AddLine(CStr(BillAdd("Address2")), -1)
					.AddLine(CStr(BillAdd("Town")), -1)
					.AddLine(CStr(BillAdd("County")), -1)
					.AddLine(CStr(BillAdd("Postcode")), -1)
					.AddLine(Fmt.CountryName(CStr(BillAdd("Country")), FormatAdd.CountryEnum.FullName), -1)
					.Phone = BillAdd("Telephone")
					.Email = BillAdd("Email")
				End With
				Dim Ord = Parse("Order")
				With .Delivery
					.Name = Ord("ShippingFirstname") & " " & Ord("ShippingLastname")
					.Company = Ord("ShippingCompany")
					.AddLine(.Name, -1)
					.AddLine(.Company, -1)
					.AddLine(CStr(Ord("ShippingAddress1")), -1)
					.AddLine(CStr(Ord("ShippingAddress2")), -1)
					.AddLine(CStr(Ord("ShippingTown")), -1)
					.AddLine(CStr(Ord("ShippingCounty")), -1)
					.AddLine(CStr(Ord("ShippingPostcode")), -1)
					.AddLine(Fmt.CountryName(CStr(Ord("ShippingCountry")), FormatAdd.CountryEnum.FullName), -1)
					.Phone = Ord("ShippingTelephone")
				End With
				.BuyerID = .Customer.Name
				' OrderDate is read with en-GB rules, so day comes before month.
				.SaleDate = Ord("OrderDate").ToString.ToDate("en-GB")
				.SaleID = Ord("OrderNumber")
				.ShipMethod = Ord("DeliveryMethod")
				.SellerNotes1 = Ord("Notes")
				' "Order details" items go to BuyerNotes1, while "Add a note for…" and "Anything
				' else…" items both go to BuyerNotes2. Each item is followed by a space and the
				' result is trimmed.
				For Each Fields In Ord("CustomFields")
					If Fields("Name") = "Order details" Then
						For Each Item In Fields("Items")
							.BuyerNotes1 &= Item("Value") & " "
						Next
						.BuyerNotes1 = .BuyerNotes1.Trim
					ElseIf Fields("Name").StartsWith("Add a note for") Then
						For Each Item In Fields("Items")
							.BuyerNotes2 &= Item("Value") & " "
						Next
						.BuyerNotes2 = .BuyerNotes2.Trim
					ElseIf Fields("Name").StartsWith("Anything else") Then
						For Each Item In Fields("Items")
							.BuyerNotes2 &= Item("Value") & " "
						Next
						.BuyerNotes2 = .BuyerNotes2.Trim
					End If
				Next
				With .Invoice
					' Any TotalTax text comparing above the empty string marks the order as taxed.
					' Either that or the UseTaxRate setting gives each line and the invoice
					' VAT.StdRate.
					Dim UK = (Ord("TotalTax") > "")
					Dim Discount As Decimal
					Dim Index As Integer
					For Each Item In Parse("OrderItems")
						' Lines whose Details start with "Refund" are not added as items. Instead
						' their TotalPrice is subtracted from Discount.
						If Item("Details").ToString.StartsWith("Refund") Then
							Discount -= Item("TotalPrice")
						Else
							Index = .Items.Extend(1)
							With .Items(Index)
								.Title = Item("Details")
								.Variation = Item("Options")
								.Cost = Item("Price")
								.Quantity = Item("Quantity")
								.Total = Item("TotalPrice")
								.Image = $"{ImgRoot}{Item("Image")}"
								.Weight = Item("ProductWeight")
								If UseTaxRate Or UK Then .TaxRate = VAT.StdRate
								MapItems(Sender.Record.Invoice.Items(Index), ENGLISH, CStr(Item("ProductCode")), CStr(Item("ProductId")), "")
							End With
						End If
					Next
					.Discount = Ord("DiscountsTotal")
					.DiscountName = Ord("Discounts")
					' For example, a refund line priced -5 makes Discount 5, which is added to
					' DiscountsTotal and named "Refund" when the shop gave no discount name. A
					' positive refund price makes Discount negative and it is ignored.
					If Discount > 0 Then
						If .DiscountName = "" Then .DiscountName = "Refund"
						.Discount += Discount
					End If
					.Carriage = Ord("TotalDelivery")
					.Total = Ord("TotalCost")
					.Currency = "GBP"
					If UseTaxRate Or UK Then .TaxRate = VAT.StdRate
					.PayType = Ord("OrderType")
				End With
			End With
		End If
		Exit Sub
Warn:
		WriteError("")
		Resume Next
	End Sub
	''' <summary>
	''' Collection posts JSON directly, so fetch mode and a JSON content type are set. UseTaxRate
	''' defaults to False.
	''' </summary>
	Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
		UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)
		Collect.Type = DVManual.TypeEnum.Fetch
		Collect.Headers = {"Content-Type:application/json; charset=utf-8"}
	End Sub
	''' <summary>
	''' Tick-box callback for GetSales rows. The exact class "uifw-checkbox checked" means ticked,
	''' and the box is clicked only when its state differs from the one requested.
	''' </summary>
	Private Function Custom(Elem As DVHTMLElement, State As TickEnum) As Boolean
		Select Case State
			Case TickEnum.GetState
				Return Elem.className = "uifw-checkbox checked"
			Case TickEnum.Tick
				If Elem.className = "uifw-checkbox" Then Elem.click()
			Case TickEnum.UnTick
				If Elem.className = "uifw-checkbox checked" Then Elem.click()
		End Select
	End Function
	''' <summary>
	''' Strips tags with a lazy match, then drops the "Order details" heading text.
	''' </summary>
	Private Function CustomText(Html As String) As String
		Return Regex.Replace(Html, "<.*?>", "").Replace("Order details", "")
	End Function
	Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
	End Sub
	''' <summary>
	''' Matches only when the title ends "Orders - EKM" and the account type is empty or
	''' BASIC-BUNDLE. The username from page script forms the image CDN root, and the API root sits
	''' under the shop's domain.
	''' </summary>
	Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
		If Web.DocumentTitle.EndsWith("Orders - EKM") Then
			Dim Account = Web.Execute("globalSettings.AccountDetails.PowershopType")
			If Account = "" Or Account = "BASIC-BUNDLE" Then
				Dim Root As String = Web.Execute("accountUsername")
				ImgRoot = $"https://files.ekmcdn.com/{Root}/images/"
				APIRoot = $"{ExtensionMod.Domain(Web.Url)}/ekmps/shops/customers/AjaxHandler.asmx/"
				Collect.Channel = ENGLISH
				Return True
			End If
		End If
	End Function
	Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
	End Sub
	Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
		' Each order row becomes a sale keyed by its number. The date is taken from the first
		' space-separated word of the date cell.
		For Each Node As DVHTMLElement In Web.document.QueryXPathAll("//div[starts-with(@id,'orderList')]")
			Dim Index As Integer = Sales.Items.Extend(1)
			With Sales.Items(Index)
				.Custom = AddressOf Custom
				.Selector = "div.orderListItem"
				.Element = Node.QueryXPath("descendant::div[starts-with(@class,'uifw-checkbox')]")
				.Record.SaleID = CType(Node.QueryXPath("descendant::div[@class='orderListNumber']"), DVNode).textContent
				.Record.SaleURL = $"{Web.Url.PathOnly}?OrderId={.Record.SaleID}"
				.Record.SaleDate = CType(Node.QueryXPath("descendant::div[starts-with(@class,'orderListOrderDate')]"), DVNode).textContent.Split.First.ToDate(0, 1, 2)
			End With
		Next
	End Sub
	Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
		Collect.SellerId = Web.Execute("globalSettings.AccountDetails.ShopName")
	End Sub
	Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
	End Sub
	Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
	End Sub
	Sub TextMenuOpening(Menu As System.Windows.Forms.ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
	End Sub
	Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
	End Sub
	Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
	End Sub
	Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
		' Only the SaleID text before the first "/" is sent, unquoted, so "1234/1" becomes [1234].
		' ChangeTo and SendEmail come from UpdateStart, which must run first.
		Dim Data = $"{{""OrderID"":[{Sender.Update.SaleID.Split("/"c).First}],""NewStatus"":""{ChangeTo}"",""sendEmail"":{SendEmail}}}"
		Dim Response = Sender.PostData($"{APIRoot}UpdateOrderStatus", Data)
		' Only a response containing "Status":0 counts as confirmed.
		If Response.Contains($"""Status"":0") Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		Else
			Sender.NavState = DVManual.StateEnum.Failed
		End If
	End Sub
	Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
		' Lower-casing turns the Boolean setting into a JSON literal such as false, and the status
		' defaults to "DISPATCHED" after upper-casing.
		SendEmail = Ini("EKM Powershop Update", "SendEmail", False).ToString.ToLower
		ChangeTo = Ini.Str("EKM Powershop Update", "UpdateStatus", "Dispatched").ToUpper
		Despatch.Type = DVManual.TypeEnum.Fetch
		Despatch.Headers = {"Content-Type:application/json; charset=utf-8"}
	End Sub
End Class
