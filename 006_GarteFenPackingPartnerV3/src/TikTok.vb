' Connects the packing program to a seller's shop in two ways: it scrapes order lists from the
' embedded browser, and it calls the shop's signed REST API to fetch order details and post
' tracking. CollectStart or UpdateStart must run CheckCredentials first. That call fills
' ShopCipher and AccessToken, which PrepareURL and GetAuthHeaders read on every later request.
' PrepareURL builds each API address by adding shop, app and timestamp parameters and signing them
' through GenerateSignature and Hmac. CollectRecord maps the returned order JSON onto the shared
' record, and UpdateRecord turns the carrier name into a provider ID before posting the tracking
' number.
Imports GarteFen.Extensions

Friend Class TikTok
	Implements DVChannel
	''' <summary>
	''' Name returns this value, GetChannel assigns it, and MapItems receives it; ENCOLLECT is the
	''' ini section where CollectStart reads UseTaxRate.
	''' </summary>
	Const ENGLISH As String = "TikTok English"
	Const ENCOLLECT As String = "TikTok English Collect"
	Const ENUPDATE As String = "TikTok English Update"
	Private BaseURL = "https://open-api.tiktokglobalshop.com"
	''' <summary>
	''' CollectRecord inserts this version segment into the order-detail path.
	''' </summary>
	Private APIVersion As String = "202309"
	''' <summary>
	''' Both fields keep their values from the last CheckCredentials call until the next one.
	''' </summary>
	Private ShopCipher As String
	Private AccessToken As String
	''' <summary>
	''' When True, every item and the invoice get VAT.StdRate instead of the rate derived from the
	''' order's tax.
	''' </summary>
	Private UseTaxRate As Boolean
	Public ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property
	''' <summary>
	''' Joins the pairs in sorted key order as key=value separated by '&amp;' and drops the trailing
	''' '&amp;'; {a:1,b:2} gives "a=1&amp;b=2" and an empty set gives "". Values are not URL-encoded
	''' here.
	''' </summary>
	Private Function BuildFinalQueryString(Params As SortedDictionary(Of String, String)) As String

		Dim Res As String = ""
		For Each PP As KeyValuePair(Of String, String) In Params
			Res = Res & PP.Key & "=" & PP.Value & "&"
		Next
		Return Res.TrimEnd("&"c)

	End Function
	''' <summary>
	''' If no ini section exists for the seller, it shows the missing-credentials message and
	''' returns False without any network call.
	''' </summary>
	Private Function CheckCredentials(SellerId As String) As Boolean

		Dim Section = Credentials.SectionName("TikTokAPI", SellerId)
		If Section > "" Then
			Return CheckCredentials(Section, True)
		End If

		ChannelMod.ShowNoCredentials(SellerId)
		Return False

	End Function
	''' <summary>
	''' Exchanges the stored refresh token for a new access token; the result is True only when the
	''' response holds a non-empty access_token, and Check is passed through to the status display.
	''' </summary>
	Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

		Dim RefreshToken = Ini.Enc(Section, "Token")
		ShopCipher = Ini.Str(Section, "ShopCipher")

		Dim QS As String = "app_key=" & Ext.Str("TTK")
		QS = QS & "&app_secret=" & Ext.Str("TTS")
		QS = QS & "&refresh_token=" & RefreshToken
		QS = QS & "&grant_type=refresh_token"
		Using HTP = New HTTPReqCls With {
			.Headers = {"Content-type: application/json"}
		}
			Dim Response = HTP.GetData("https://auth.tiktok-shops.com/api/v2/token/refresh?" & QS)

			AccessToken = JSONMod.JsonValue(Response, "access_token")
			CheckCredentials = AccessToken > ""

			ChannelMod.ShowCheckCredentials("TikTok", CheckCredentials, Check)
		End Using

	End Function
	Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd

	End Sub
	Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

	End Sub
	''' <summary>
	''' Takes the order number from the scraped SaleURL and fetches that order through a signed
	''' call. On Error with Resume Next logs each failing statement and carries on, so a record can
	''' end up partly filled.
	''' </summary>
	Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
		On Error GoTo Err_

		Dim SalesOrderNumber As String = ExtensionMod.UrlValue(Sender.Record.SaleURL, "order_no")
		Dim Response = Sender.GetData(PrepareURL(
			$"/order/{APIVersion}/orders",
			$"ids={SalesOrderNumber}"))

		' If the response does not mention the order number, the record is left untouched.
		If Not Response.Contains(SalesOrderNumber) Then
			Exit Sub
		End If

		' Only the first order in data.orders is read.
		Dim O = JSONMod.FromJson(Response)("data")("orders")(0)
		With Sender.Record
			If O("is_on_hold_order") > "" Then
			End If

			.SaleID = O("id")
			' Order and paid times are converted to local time, but SendByDate below is kept as
			' FromUnixTime returns it.
			.SaleDate = ExtensionMod.FromUnixTime(O("create_time")).ToLocalTime
			.PaidDate = ExtensionMod.FromUnixTime(O("paid_time")).ToLocalTime
			.Customer = TikTokContact(O("recipient_address"))
			.Customer.Email = O("buyer_email")
			' The delivery address comes from the same recipient address, and the buyer ID is the
			' recipient's name.
			.Delivery = .Customer
			.BuyerID = .Customer.Name
			.BuyerNotes1 = O("buyer_message")

			.ShipMethod = O("delivery_type")
			.SendByDate = ExtensionMod.FromUnixTime(O("delivery_sla_time"))
			With .Invoice
				' The rate is worked out from net and gross: total 12.000 with tax 2.000 calls
				' VAT.Rate(10.000, 12.000).
				Dim VATRate = VAT.Rate(O("payment")("total_amount").ToString.ToDec(3) - O("payment")("tax").ToString.ToDec(3), O("payment")("total_amount").ToString.ToDec(3))
				Dim Code As String = ""
				Dim IX As Integer = 0
				' Only consecutive line items with the same product_id plus sku_name merge,
				' raising Quantity and adding Cost to Total. For A, A, B this gives A with
				' quantity 2 and B with 1, while A, B, A gives three items.
				For Each I In O("line_items")
					If Code = I("product_id") & I("sku_name") Then
						.Items(IX).Quantity += 1
						.Items(IX).Total += .Items(IX).Cost
					Else
						Code = I("product_id") & I("sku_name")
						IX = .Items.Extend
						With .Items(IX)
							.Quantity = 1
							.Title = I("product_name").ToString
							.Cost = I("original_price").ToString.ToCur
							.Total = .Cost
							' A sku_name of "Default" means no variation is recorded.
							If I("sku_name") <> "Default" Then
								.Variation = I("sku_name")
							End If
							.Image = I("sku_image")
							If UseTaxRate Then
								.TaxRate = VAT.StdRate
							Else
								.TaxRate = VATRate
							End If
						End With
						' Hands the seller SKU, SKU ID and product ID to MapItems so the item can
						' be matched to local stock.
						CollectMod.MapItems(.Items(IX), ENGLISH, I("seller_sku"), I("sku_id"), I("product_id"))
					End If
				Next
				' Discount sums the platform and seller discounts on both goods and shipping,
				' while Carriage is the shipping fee before those discounts.
				.Discount = O("payment")("platform_discount").ToString.ToCur + O("payment")("seller_discount").ToString.ToCur + O("payment")("shipping_fee_platform_discount").ToString.ToCur + O("payment")("shipping_fee_seller_discount").ToString.ToCur
				.Carriage = O("payment")("original_shipping_fee").ToString.ToCur
				.Total = O("payment")("total_amount")
				.Currency = O("payment")("currency")
				If UseTaxRate Then
					.TaxRate = VAT.StdRate
				Else
					.TaxRate = VATRate
				End If
				.PayType = O("payment_method_name")
				.PayRef = ""
			End With
		End With

		Exit Sub

Err_:
		WriteError("")
		Resume Next
	End Sub
	''' <summary>
	''' On success the collector switches to API mode with the token headers; otherwise collection
	''' is aborted.
	''' </summary>
	Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart

		If CheckCredentials(Collect.SellerId) Then
			UseTaxRate = Ini(ENCOLLECT, "UseTaxRate", False)
			Collect.Type = DVManual.TypeEnum.API
			Collect.Headers = GetAuthHeaders()
		Else
			Collect.Type = DVManual.TypeEnum.Abort
		End If

	End Sub
	Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

	End Sub
	''' <summary>
	''' Drops access_token, joins the sorted pairs as key plus value with no separators, and appends
	''' the body. The path is put in front, and the Ext.Str("TTS") value is wrapped around both ends
	''' and also used as the HMAC key. For path /p and {a:1,b:2} the signed text is that value, then
	''' "/pa1b2", then the value again. The caller's dictionary is changed in place.
	''' </summary>
	Private Function GenerateSignature(PathNoHost As String, Params As SortedDictionary(Of String, String), Body As String) As String

		' Remove KVP access_token and sort
		Params.Remove("access_token")
		Dim QStr As String = ""
		For Each PP As KeyValuePair(Of String, String) In Params
			QStr = QStr & PP.Key & PP.Value
		Next
		If Body > "" Then
			QStr = QStr & Body
		End If
		QStr = PathNoHost & QStr
		QStr = Ext.Str("TTS") & QStr & Ext.Str("TTS")

		Return Hmac(QStr, System.Text.Encoding.UTF8.GetBytes(Ext.Str("TTS"))).ToHex

	End Function
	''' <summary>
	''' The token travels in a header, not in the query string.
	''' </summary>
	Private Function GetAuthHeaders() As String()

		Dim Headers As New List(Of String) From {
			"Content-Type: application/json",
			$"x-tts-access-token: {AccessToken}"
		}
		Return Headers.ToArray

	End Function
	''' <summary>
	''' Matches order pages on the seller site; on a detail page the order_no parameter becomes
	''' SaleId. Any other address returns the default False.
	''' </summary>
	Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

		If Web.Address.Contains("seller-uk.tiktok.com/order") Then
			If Web.Address.Contains("detail") Then
				Collect.SaleId = ExtensionMod.UrlValue(Web.Address, "order_no")
			End If
			Collect.Channel = ENGLISH
			Return True
		End If

	End Function
	''' <summary>
	''' Handles four display forms: a slash date, "Today &lt;time&gt;", "&lt;n&gt; hours ago" or
	''' minutes ago, and "&lt;weekday&gt; &lt;time&gt;". "6 hours ago" gives Now minus six hours.
	''' For "Friday 8:26 PM" it searches the past seven days (never today) for the day named Friday,
	''' parses the time, and subtracts that many days. Day names follow the current culture, and
	''' unmatched text returns the default DateTime.
	''' </summary>
	Public Function GetDate(Value As String) As DateTime

        Dim VParts = Value.Split

        If VParts.First.Contains("/") Then
			Return DateTime.Parse(Value)

		ElseIf VParts.First = "Today" Then
			Return DateTime.Parse(Value.Substring(VParts.First.Length))

		ElseIf VParts.Last = "ago" Then
			If VParts.Length > 1 AndAlso VParts(1).StartsWith("hour") Then
				Return Now.AddHours(-CDbl(VParts.First))
			End If
			Return Now.AddMinutes(-CDbl(VParts.First))

		Else
			' Day of week
			For D As Integer = 1 To 7
				Dim DT As DateTime = Today.AddDays(-D)
				If DT.ToString("dddd") = VParts.First Then
					DT = DateTime.Parse(Value.Substring(VParts.First.Length))
					Return DT.AddDays(-D)
				End If
			Next
		End If

		' 01/08/2022 5:06:02 PM, 6 hours ago, Friday 8:26 PM
		' 06/08/2022
		' 06/07/2022
		' 05/07/2022

	End Function
	''' <summary>
	''' The list is on its last page when the Next item's class contains item-disabled; MoveToNext
	''' clicks the same element.
	''' </summary>
	Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage

		Collect.LastPage = Web.document.QueryXPath("//li[@aria-label='Next']").className.Contains("item-disabled")

	End Sub
	''' <summary>
	''' Each row checkbox becomes one sale entry. The link in the row's second cell gives the URL
	''' and ID, and the last nested div's text goes to GetDate.
	''' </summary>
	Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        For Each SE In Web.document.querySelectorAll("td input[type=checkbox]")
			Dim S As Integer = Sales.Items.Extend
            With Sales.Items(S)
                .Element = SE
                Dim TR = SE.closest("tr")
                .Record.SaleURL = TR.QueryXPath("td[2]/descendant::a").DVAnchor.href
                .Record.SaleID = TR.QueryXPath("td[2]/descendant::a").textContent
				.Record.SaleDate = GetDate(TR.QueryXPath("td[2]/div/div/div/div[last()]").textContent)
			End With
        Next
    End Sub
	''' <summary>
	''' Reads shop_name from the seller endpoint using the browser session; an empty response leaves
	''' SellerId empty.
	''' </summary>
	Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID

		Dim S = Web.FetchText("https://seller-uk.tiktok.com/api/v1/seller/get", "GET")
		If S > "" Then
			Collect.SellerId = JSONMod.JsonValue(S, "shop_name")
		Else
			Collect.SellerId = ""
		End If
	End Sub
	''' <summary>
	''' Compares carrier names case-insensitively. The two Amazon names pick their ID by whether the
	''' tracking number ends in "GB", and an unknown carrier returns "". No return type is declared,
	''' so the result is an Object.
	''' </summary>
	Public Function GetShippingProviderID(Carrier As RecordMod.CarrierStruct)

		Select Case Carrier.Name.ToLower
			Case "amazon"
				Return If(Carrier.TrackId.EndsWith("GB"), "6671794738251726849", "7265220402182358786")
			Case "amazon shipping"
				' 7265220402182358786 FR
				Return If(Carrier.TrackId.EndsWith("GB"), "6671794738251726849", "7348676694724937474")
			Case "dhl"
				Return "6639580521074524161"
			Case "dpd"
				Return "6657598289359323137"
			Case "evri"
				Return "6599541761693270018"
			Case "parcelforce"
				Return "6699476450581430274"
			Case "royal mail"
				Return "6671794738251726849"
			Case "uk mail"
				Return "6649195729745887233"
			Case "yodel"
				Return "6641219975896514562"
		End Select
		Return ""
		'                                 6706545497234130753  Amazon UK
		'                                 7265220402182358786	Amazon France 
		'                                 7287145993676933121	Amazon Spain

	End Function
	''' <summary>
	''' Computes HMAC-SHA256 over the UTF-8 bytes of Data; empty Data returns an empty array without
	''' hashing.
	''' </summary>
	Private Function Hmac(Data As String, Key() As Byte) As Byte()
		If Data > "" Then
			Using Algorithm As Security.Cryptography.KeyedHashAlgorithm = Security.Cryptography.KeyedHashAlgorithm.Create("HmacSHA256")

				Algorithm.Key = Key
				Return Algorithm.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Data))

			End Using
		Else
			Return {}
		End If
	End Function
	Public Sub MouseButton(Collect As CollectCls, Web As DVBrowser, e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton

	End Sub
	Public Sub MoveToNext(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext

		Web.document.QueryXPath("//li[@aria-label='Next']").click

	End Sub
	''' <summary>
	''' Adds shop_cipher, app_key and the UTC Unix timestamp to the caller's query, splits the pairs
	''' on '&amp;' and '=', and stores them sorted. Each pair needs an '=', and a repeated key makes
	''' Add throw. For ("/order/202309/orders", "ids=123") the order is app_key, ids, shop_cipher,
	''' timestamp, and then sign is added after signing so it is not part of the signed text.
	''' </summary>
	Private Function PrepareURL(PathNoHost As String, Optional QStrIn As String = "", Optional Body As String = "") As String

		Dim Params As New SortedDictionary(Of String, String)
		If QStrIn > "" Then
			QStrIn = QStrIn & "&"
		End If
		QStrIn = QStrIn & "shop_cipher=" & ShopCipher & "&app_key=" & Ext.Str("TTK") & "&timestamp=" & ToUnixTime(Now.ToUniversalTime)
		For Each I As String In QStrIn.Split("&"c)
			Dim IV = I.Split("="c)
			Params.Add(IV(0), IV(1))
		Next
		Params.Add("sign", GenerateSignature(PathNoHost, Params, Body))

		Return BaseURL & PathNoHost & "?" & BuildFinalQueryString(Params)

	End Function
	Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening

	End Sub
	''' <summary>
	''' The name fills both Name and the first address line, and the third district_info entry
	''' supplies a town line. With Resume Next, a missing key is logged and that line is skipped.
	''' </summary>
	Public Function TikTokContact(Data As Dictionary(Of String, Object)) As ContactStruct
		On Error GoTo Err_

		Dim Contact As New ContactStruct
		With Contact
			.Name = Data("name")
			.AddLine(Data("name"))
			.AddLine(Data("address_line1"))
			.AddLine(Data("address_line2"))
			.AddLine(Data("district_info")(2)("address_name"))
			.AddLine(Data("postal_code"))
			.AddLine(Fmt.CountryName(Data("region_code")))
			.Phone = Data("phone_number")
		End With
		Return Contact

		Exit Function

Err_:
		WriteError("")
		Resume Next
	End Function
	Public Sub UpdateEnd(Despatch As DespatchCls) Implements DVChannel.UpdateEnd

	End Sub
	Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

	End Sub
	''' <summary>
	''' The JSON body is passed to PrepareURL as well as posted, so it is part of the signature and
	''' must be the exact string that is sent.
	''' </summary>
	Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord

		Dim PostData As String = "{"
		PostData = PostData & JSONMod.JsonPair("shipping_provider_id", GetShippingProviderID(Sender.Update.Carrier), True)
		PostData = PostData & JSONMod.JsonPair("tracking_number", Sender.Update.Carrier.TrackId, False)
		PostData = PostData & "}"
		Dim Response = Sender.PostData(PrepareURL($"/fulfillment/202309/orders/{Sender.Update.SaleID}/packages", "", PostData), PostData)

		' "data":[{"code":20030005,"message":"[]These SKUs have performance limitations and cannot be sold in the current site."}
		If Response.Contains("Success") Or Response.Contains("shipped") Or Response.Contains("already rts") Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		Else
			Sender.NavState = DVManual.StateEnum.Failed
		End If

	End Sub
	''' <summary>
	''' Works like CollectStart for despatch, but without reading the tax setting.
	''' </summary>
	Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart

		If CheckCredentials(Despatch.SellerId) Then
			Despatch.Type = DVManual.TypeEnum.API
			Despatch.Headers = GetAuthHeaders()
		Else
			Despatch.Type = DVManual.TypeEnum.Abort
		End If

	End Sub

End Class
