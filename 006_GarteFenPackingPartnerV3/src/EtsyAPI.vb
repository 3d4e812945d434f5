' Connects a shop's Etsy orders to the application through Etsy's v3 Open API, using the seller's
' web pages only to list orders and identify the shop. It relies on GetSellerID having set
' SellerId and ShopId, because CheckCredentials looks up the credential section by SellerId and
' every receipt URL embeds ShopId. CollectStart and UpdateStart both refresh an OAuth access token
' and put it into request headers together with the API key. CollectRecord then turns each
' receipt's JSON into a record, and UpdateRecord posts tracking details to the receipt.
Imports DOMView2

Friend Class EtsyAPI : Implements DVChannel
	Const ENGLISH = "Etsy English"
	Const ENCOLLECT = "Etsy English Collect"
	Const ENUPDATE = "Etsy English Update"
	Dim ClientId As String = "YOUR_ETSY_CLIENT_ID"
	Dim Secret As String = "YOUR_ETSY_SHARED_SECRET"
	''' <summary>
	''' GetSellerID fills SellerId and ShopId, and CheckCredentials fills AccessToken; the API calls
	''' in this class share all three.
	''' </summary>
	Dim SellerId, ShopId,
		AccessToken As String
	''' <summary>
	''' Offset in 100-nanosecond file-time ticks that FromUTC adds to each converted API timestamp.
	''' </summary>
	Dim Epoch As Long = 116444736000000000
	ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property
	''' <summary>
	''' Finds the credential section stored for the current shop; when there is none, the user is
	''' told and False is returned without contacting Etsy.
	''' </summary>
	Function CheckCredentials() As Boolean
		Dim Section = Credentials.SectionName("EtsyAPI", SellerId)
		If Section > "" Then
			Return CheckCredentials(Section, True)
		Else
			ShowNoCredentials(SellerId)
			Return False
		End If
	End Function
	''' <summary>
	''' Performs an OAuth refresh-token grant: the stored encrypted refresh token is posted as a
	''' form, the returned access token is kept in AccessToken, and success means only that an
	''' access token came back.
	''' </summary>
	Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
		Dim RefreshToken = Ini.Enc(Section, "RefreshToken")
		Dim Data As String = "grant_type=refresh_token&"
		Data &= String.Format("client_id={0}&", ClientId)
		Data &= String.Format("refresh_token={0}", RefreshToken)
		Using Req As New HTTPReqCls
			With Req
				.Header = "Content-Type:application/x-www-form-urlencoded"
				Dim Response = .PostData("https://api.etsy.com/v3/public/oauth/token", Data)
				AccessToken = Response.JsonValue("access_token")
				If AccessToken > "" Then
					RefreshToken = Response.JsonValue("refresh_token")
					' A returned refresh token replaces the stored one so the next refresh sends
					' the newest token; an empty one keeps the old token.
					If RefreshToken > "" Then Ini.Enc(Section, "RefreshToken") = RefreshToken
					CheckCredentials = True
				End If
				ShowCheckCredentials("Etsy", CheckCredentials, Check)
			End With
		End Using
	End Function
	Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
	End Sub
	Sub CollectNavigate(ByVal Sender As CollecterCls) Implements DVChannel.CollectNavigate
	End Sub
	Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
		' Any failing statement is logged at L0 and skipped, so a missing JSON field leaves only
		' that field unset; a response without receipt_id leaves the record untouched.
		On Error GoTo L0

		Dim OrderId As String = GetOrderId(Sender.Record.SaleURL)
		Dim Data As String = Sender.GetData( _
		 String.Format("https://openapi.etsy.com/v3/application/shops/{0}/receipts/{1}", ShopId, OrderId))
		If Data.Contains("receipt_id") Then
			Dim Obj = JSONMod.FromJson(Data)
			With Sender.Record
				.Customer.Email = Obj("buyer_email")
				.SaleID = Obj("receipt_id")
				.SaleDate = FromUTC(Obj("created_timestamp"))
				' The shipping method comes from the first transaction only.
				.ShipMethod = Obj("transactions")(0)("shipping_method")
				With .Customer
					.Name = Obj("name")
					.Address = Obj("formatted_address")
				End With
				.BuyerID = .Customer.Name
				.BuyerNotes1 = Obj("message_from_buyer")
				With .Invoice
					For Each Row In Obj("transactions")
						Dim Index As Integer = .Items.Extend
						With .Items(Index)
							.Title = Row("title")
							.Image = GetImage(Sender, Row("listing_id"), Row("listing_image_id"))
							.Quantity = Row("quantity")
							' Prices arrive in minor units, e.g. 1250 gives a cost of 12.50, and
							' quantity 2 then gives a total of 25.00.
							.Cost = Row("price")("amount") / 100
							.Total = .Cost * .Quantity
							.TaxRate = CollectMod.VAT.StdRate
							For Each Vn In Row("variations")
								Dim FName = Vn("formatted_name").ToString
								Dim FValue = Vn("formatted_value").ToString
								Dim QId = Vn("question_id").ToString
								' Variations with a question id or a name starting with personal
								' count as personalisation and go into Custom as JSON pairs; the
								' rest join the Variation text as name: value entries.
								If QId > "" OrElse CompareMod.Match(FName, "^personal", True) Then
									.Custom &= JsonPair(FName, FValue)
								Else
									.Variation &= FName & ": " & FValue & ", "
								End If
							Next Vn
							.Variation = .Variation.TrimList
							' Wraps the collected pairs in one JSON object and adds a channel pair
							' marking it as Etsy.
							If .Custom > "" Then .Custom = "{" & .Custom & JsonPair("channel", "etsy", False) & "}"
							' Gift status belongs to the receipt, so each item gets the same gift
							' option and message.
							If Obj("is_gift") Then
								.GiftOption = "Gift"
								.GiftMessage = Obj("gift_message")
							End If
							.MapItems(ENGLISH, Row("sku"))
						End With
					Next Row
					' Receipt tax in minor units, e.g. 300 becomes 3.00, decides whether the
					' import-tax fields are filled.
					Dim IOSSValue As Decimal = CDec(Obj("total_tax_cost")("amount")) / 100
					Dim Country As String = Obj("country_iso")
					' The IOSS fields are set only for non-US destinations with non-zero tax.
					If IOSSValue <> 0 And (Country <> "US") Then
						' Australia and Norway get their own scheme type and number; every other
						' destination gets the IOSS pair.
						Select Case Country
							Case "AU"
								.IOSSType = "ABN"
								.IOSSNumber = "300009207152"
							Case "NO"
								.IOSSType = "VOEC"
								.IOSSNumber = "2021137"
							Case Else
								.IOSSType = "IOSS"
								.IOSSNumber = "IM3720000224"
						End Select
						.IOSSValue = IOSSValue
					End If
					.PayType = Obj("payment_method")
					.Carriage = Nval(Obj("total_shipping_cost")("amount")) / 100
					.Total = Nval(Obj("grandtotal")("amount")) / 100
					.Currency = Obj("grandtotal")("currency_code")
					.TaxRate = CollectMod.VAT.StdRate
				End With
			End With
		End If
		Exit Sub

L0:
		WriteError()
		Resume Next
	End Sub
	Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart
		' A failed token refresh sets the run to Abort; otherwise the collect switches to API mode
		' with the key and bearer token as headers.
		If CheckCredentials() Then
			Collect.Type = DVManual.TypeEnum.API
			Collect.Headers = { _
			 String.Format("x-api-key:{0}:{1}", ClientId, Secret), _
			 String.Format("Authorization: Bearer {0}", AccessToken)}
			Collect.CallRate = 0.5D
		Else
			Collect.Type = DVManual.TypeEnum.Abort
		End If
	End Sub
	''' <summary>
	''' Reads or sets the checkbox inside the element's shadow root, clicking the host only when the
	''' state must change, so Tick and UnTick never toggle a box already in the wanted state.
	''' </summary>
	Function CustomInput(Elem As DVHTMLElement, State As CollectMod.TickEnum) As Boolean
		With DVInput(Elem.shadowRoot.querySelector("input"))
			Select Case State
				Case CollectMod.TickEnum.GetState
					CustomInput = .checked
				Case CollectMod.TickEnum.Tick
					If Not .checked Then Elem.click()
				Case CollectMod.TickEnum.UnTick
					If .checked Then Elem.click()
			End Select
		End With
	End Function
	Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
		Dim Html = CustomJsonToHtml(Cust.Json)
		' Both files are written to Cust.Folder by plain concatenation, so the folder string has
		' to end with a separator.
		WriteText(Cust.Folder & "custom.html", Html)
		WriteText(Cust.Folder & "custom.json", Cust.Json)
	End Sub
	Private Function FromUTC(Value As Long) As Date
		' Seconds times 10,000,000 gives 100-nanosecond ticks, e.g. 60 s is 600,000,000, added
		' onto Epoch. The extra hour depends on the order's date.
		Dim wDate As Date = Date.FromFileTimeUtc(Epoch + (Value * 10000000))
		' The DST test uses local time, but the hour is added to the UTC value, e.g. 10:00 UTC on
		' a summer date is returned as 11:00.
		If wDate.ToLocalTime.IsDaylightSavingTime Then
			FromUTC = wDate.AddHours(1)
		Else
			FromUTC = wDate
		End If
	End Function
	Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
		' Both the Etsy host and the sold-orders path must match before the order_id query value
		' is taken.
		If Web.Url.Host.Contains("etsy.com") And Web.Url.LocalPath.Contains("your/orders/sold") Then
			Collect.Channel = ENGLISH
			Collect.SaleId = Web.Url.Query.UrlValue("order_id")
			GetChannel = True
		Else

		End If
	End Function
	Function GetImage(Sender As CollecterCls, ListingId As String, ImageId As String) As String
		Try
			Dim Data As String = Sender.GetData( _
			 String.Format("https://openapi.etsy.com/v3/application/listings/{0}/images/{1}", ListingId, ImageId))
			' On failure the error is logged and an empty string is returned, so the item is still
			' collected without an image.
			GetImage = Data.JsonValue("url_75x75")
		Catch e As Exception
			WriteCatch(e)
			GetImage = ""
		End Try
	End Function
	Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
	End Sub
	Private Function GetOrderId(Url As String) As String
		' URLs carrying soldorder_id are cut with the Mid helper from after soldorder_id= up to a
		' line break; others use the order_id query value.
		If Url.Contains("soldorder_id") Then
			Return Mid(Url, "soldorder_id=", vbCrLf)
		Else
			Return Url.UrlValue("order_id")
		End If
	End Function
	Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
		' A locale picker showing (UK) sets the date part order that SaleDate uses.
		Dim UK = Web.document.QueryXPath("//a[@id='locale-picker-trigger']").innerHTML.Contains("(UK)")
		Dim Links As DVAnchor

		For Each Row In Web.document.querySelectorAll(".panel-body-row")
			Dim Index As Integer = Sales.Items.Extend
			With Sales.Items(Index)
				.Element = Row.querySelector("clg-checkbox")
				.Custom = AddressOf CustomInput
				.Selector = "clg-checkbox"
				' The anchor inside the second span.mr-xs-1 of the row holds the order number,
				' e.g. #1234 gives SaleID 1234.
				Links = Row.querySelectorAll("span.mr-xs-1").item(1).firstElementChild.DVAnchor
				.Record.SaleID = Links.textContent.TrimStart("#"c)
				.Record.SaleURL = Links.href
				.Record.SaleDate = SaleDate(Row, UK)
			End With
		Next Row
	End Sub
	Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
		' Shop name and id are read by running script expressions against the page's Etsy.Context
		' object.
		Collect.SellerId = Web.Execute("Etsy.Context.data.current_shop.shop_name")
		SellerId = Collect.SellerId
		ShopId = Web.Execute("Etsy.Context.data.current_shop.shop_id")
	End Sub
	Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
	End Sub
	Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
	End Sub
	Private Function SaleDate(Elem As DVHTMLElement, UK As Boolean) As Date
		' Substring(8) drops the eight characters of Ordered plus a space, leaving only the date
		' text.
		Dim Value As String = Elem.QueryXPath("descendant::div[starts-with(text(),'Ordered')]").textContent.Substring(8)
		If UK Then
			' UK and other pages pass the first two index arguments to ToDate in opposite order,
			' which swaps how the first two date parts are read.
			Return Value.ToDate(0, 1, 2)
		Else
			Return Value.ToDate(1, 0, 2)
		End If
	End Function
	Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
	End Sub
	Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd
	End Sub
	Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
	End Sub
	Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
		Dim Carrier = Sender.Update.Carrier.Name
		' Hermes and Asendia get a UK suffix, names containing APC become Other, and every other
		' carrier name is sent unchanged.
		Select Case Carrier
			Case "Hermes", "Asendia"
				Carrier &= " UK"
			Case Else
				If Carrier.Contains("APC") Then Carrier = "Other"
		End Select
		Dim OrderId As String = GetOrderId(Sender.Update.SaleUrl)
		Dim Data As String
		Data = "{"
		Data &= JSONMod.JsonPair("tracking_code", Sender.Update.Carrier.TrackId)
		Data &= JSONMod.JsonPair("carrier_name", Carrier, False)
		Data &= "}"
		Dim Response As String = Sender.PostData( _
		 String.Format("https://openapi.etsy.com/v3/application/shops/{0}/receipts/{1}/tracking", ShopId, OrderId), _
		 Data)
		' Only a response whose receipt_id contains the order id confirms the update; any other
		' response marks it failed.
		If Response.JsonValue("receipt_id").Contains(OrderId) Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		Else
			Sender.NavState = DVManual.StateEnum.Failed
		End If
	End Sub
	Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
		' Uses the same token refresh as CollectStart and adds a JSON content type for the
		' tracking POST; when the refresh fails, Despatch is left unchanged.
		If CheckCredentials() Then
			Despatch.Headers = { _
			 "content-type:application/json", _
			 String.Format("x-api-key:{0}:{1}", ClientId, Secret), _
			 String.Format("Authorization: Bearer {0}", AccessToken)}
			Despatch.Type = DVManual.TypeEnum.API
			Despatch.CallRate = 0.5D
		Else

		End If
	End Sub
End Class
