' Connects a Zen Cart admin site to the DOMView2 channel interface. GetChannel recognises the
' orders page: on list pages it adds checkboxes that GetSales turns into sale entries, and on edit
' pages it takes the order id. During collection, CollectStart reads settings, then CollectRecord
' parses each order page with GetOrder and later fetches product images with GetImage, using URLs
' that GetOrder queued. During despatch, UpdateStart reads settings, and UpdateRecord fills and
' submits the status form, then judges the outcome on the next page load.
Imports GarteFen.Extensions
Imports DOMView2

Friend Class ZenCart
	Implements DVChannel

	Private Const ENGLISH As String = "Zen Cart English"
	Private Const ENCOLLECT As String = "Zen Cart English Collect"
	Private Const ENUPDATE As String = "Zen Cart English Update"

	Private Notify As Boolean
	Private UseTaxRate As Boolean

	Public ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property
	''' <summary>
	''' Inserts a select-all cell in the header and a checkbox cell at the start of each order row,
	''' between DeferLayout and ApplyLayout. The extra cell shifts the column numbers that GetSales
	''' reads.
	''' </summary>
	Private Sub AddCheckBoxes(ByVal Web As DVBrowser)

		Web.document.DeferLayout()

		Dim Header As DVElement = CType(Web.document.QueryXPath("//tr[@class='dataTableHeadingRow']"), DVElement)
		Header.insertAdjacentHTML("afterbegin", String.Format("<td style='text-align:center'>{0}</td>",
																														"<input class=checkbox type=checkbox id=ppv3_selectAll>"))

		For Each Row As DVHTMLElement In Web.document.QueryXPathAll("//tr[starts-with(@onclick,'document')]")
			Dim R As DVElement = Row
			R.insertAdjacentHTML("afterbegin", String.Format("<td>{0}</td>",
																											 "<input class=checkbox type=checkbox name=ppv3_checkbox>"))
			' Clearing the row's onclick stops a click on the checkbox from also running the row's
			' own click script.
			R.setAttribute("onclick", Nothing)
		Next

		Web.document.ApplyLayout()

	End Sub
	''' <summary>
	''' Finds the bold label whose text equals Text exactly and returns the text of the cell after
	''' its parent. The label, including its colon, must match the page word for word.
	''' </summary>
	Private Function CellValue(ByVal Sender As CollecterCls, ByVal Text As String) As String

		Return CType(Sender.document.QueryXPath(String.Format("//strong[text()='{0}']/../following::td", Text)), DVElement).innerText

	End Function
	Public Function CheckCredentials(ByVal Section As String, ByVal Check As Boolean) As Boolean Implements DVChannel.CheckCredentials

	End Function
	Public Sub CollectEnd(ByVal Collect As CollectCls) Implements DVChannel.CollectEnd

	End Sub
	Public Sub CollectRecord(ByVal Sender As CollecterCls) Implements DVChannel.CollectRecord

		' The Record state means the order page is loaded. Any other state is treated as the
		' product search page requested for an image.
		If Sender.NavState = DVManual.StateEnum.Record Then
			GetOrder(Sender)
		Else
			GetImage(Sender)
		End If

	End Sub
	Public Sub CollectStart(ByVal Collect As CollectCls) Implements DVChannel.CollectStart

		' Must run before GetOrder, which chooses the item tax rate from UseTaxRate.
		UseTaxRate = Ini.Bool(ENCOLLECT, "UseTaxRate", False)
		Collect.Type = DVManual.TypeEnum.HTTP

	End Sub
	Public Sub DownloadCustom(ByVal Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom

	End Sub
	Public Function GetChannel(ByVal Collect As CollectCls,
														 ByVal Web As DVBrowser) As Boolean Implements DVChannel.GetChannel

		On Error Resume Next
		If Web.Url.ToString.Contains("/orders.php") Then
			' The zen-cart.com link is what marks this page as Zen Cart rather than any other page
			' named orders.php.
			If Web.document.QueryXPath("//a[contains(@href,'zen-cart.com')]") IsNot Nothing Then
				If Web.Url.Query.Contains("action=edit") Then
					Collect.SaleId = Web.Url.Query.UrlValue("oID")
				Else
					' Checking for the select-all box first stops repeated calls from inserting a
					' second set of checkboxes.
					If Web.document.QueryXPath("//input[@id='ppv3_selectAll']") Is Nothing Then AddCheckBoxes(Web)
				End If

				Collect.Channel = ENGLISH
				GetChannel = True
			End If
		End If

	End Function
	''' <summary>
	''' Reads back the sku and search values that GetOrder placed in the image URL. With a sku, it
	''' takes the product link in the row whose cell equals the sku; otherwise it takes the link in
	''' a cell whose text is "?" followed by the title. The image is then the first quoted value
	''' after class="main" on that product page.
	''' </summary>
	Private Sub GetImage(ByVal Sender As CollecterCls)

		On Error Resume Next
		Dim SKU As String = Sender.QueueItem.Url.UrlValue("sku")
		Dim Search As String = Sender.QueueItem.Url.UrlValue("search").Replace("+", " ")
		Dim URL As String = ""

		If SKU > "" Then
			URL = DVAnchor(CType(Sender.document.QueryXPath("//td[text()='" & SKU & "']/../td[2]/a"), DVElement)).href
		Else
			URL = DVAnchor(CType(Sender.document.QueryXPath("//td[text()='?" & Search & "']/a"), DVElement)).href
		End If

		Dim Image As String = Sender.GetData(URL).Mid("class=""main"">", "</td").Mid("""", """")
		If Image > "" Then Sender.SetCacheImage(Image)

	End Sub
	Public Sub GetLastPage(ByVal Collect As CollectCls,
												 ByVal Web As DVBrowser) Implements DVChannel.GetLastPage

		' Uses the same XPath as MoveToNext: a link after the page selector means another page
		' exists, so keep the two in step.
		Collect.LastPage = (Web.document.QueryXPath("//form[@name='pages']/select/following-sibling::a") Is Nothing)

	End Sub
	Private Sub GetOrder(ByVal Sender As CollecterCls)

		On Error Resume Next
		With Sender.Record
			' If the record's SaleID differs from the oID in the page URL, the expected order is
			' not shown, so the state becomes LoggedOut and nothing is read.
			If .SaleID <> Sender.Url.Query.UrlValue("oID") Then
				Sender.NavState = DVManual.StateEnum.LoggedOut
				Exit Sub
			End If

			.Delivery.Address = CellValue(Sender, "Shipping Address:")
			.Delivery.Name = .Delivery.AddLines.First

			.Customer.Address = CellValue(Sender, "Billing Address:")
			.Customer.Name = .Customer.AddLines.First

			.Customer.Phone = CellValue(Sender, "Telephone Number:")
			.Customer.Email = CellValue(Sender, "E-Mail Address:")
			.BuyerID = .Customer.Name

			Dim Dates As DVHTMLElement = Sender.document.QueryXPath("//img[@alt='Yes']/../..")
			.SaleDate = CType(Dates.QueryXPath("td[1]"), DVElement).innerText.Split.First.ToDate(0, 1, 2)

			.BuyerNotes1 = CType(Dates.QueryXPath("td[4]"), DVElement).innerText.Trim

			With .Invoice
				For Each Row As DVHTMLElement In Sender.document.QueryXPathAll("//tr[@class='dataTableRow']")

					Dim RowNdx As Integer = .Items.Extend(1)
					Dim Option_ As String = ""

					With .Items(RowNdx)
						.Quantity = CType(Row.QueryXPath("td[1]"), DVElement).innerText.ToCur

						' Example: "Shirt", a no-break space, " - Size: L", a no-break space, " -
						' Colour: Red" gives Title "Shirt" and Variation "Size: L, Colour: Red, "
						' before TrimList.
						Dim Lines() As String = CType(Row.QueryXPath("td[2]"), DVNode).textContent.Trim.SplitStr(ChrW(160) & " - ", -1, CompareMethod.Binary)
						For L As Integer = 1 To Lines.UBound
							.Variation &= Lines(L) & ", "
						Next
						.Variation = .Variation.TrimList
						.Title = Lines(0)

						Option_ = CType(Row.QueryXPath("td[3]"), DVElement).innerText.Trim
						' Example: for an order URL made of a prefix P then "orders.php?oID=5",
						' title "Blue Shirt" and option "BS1" build P then
						' "product.php?search=Blue+Shirt&sku=BS1", which GetImage later decodes.
						Dim ImageURL As String = String.Format("{0}product.php?search={1}&sku={2}",
																									 Split(Sender.Url.ToString, "orders.php").First,
																									 .Title.Replace(" ", "+"), Option_)
						Sender.GetCacheImage(ImageURL, RowNdx)
						' With UseTaxRate set, every item gets VAT.StdRate and the row's tax cell
						' is ignored.
						If UseTaxRate = True Then
							.TaxRate = VAT.StdRate
						Else
							.TaxRate = CType(Row.QueryXPath("td[4]"), DVElement).innerText.ToDec(3)
						End If
						.Cost = CType(Row.QueryXPath("td[6]"), DVElement).innerText.ToCur

						.Total = CType(Row.QueryXPath("td[8]"), DVElement).innerText.ToCur
					End With

					MapItems(.Items(RowNdx), ENGLISH, Option_, "", "")

				Next

				' Walks every row of the table that holds the ot-subtotal cell. A title ending in
				' "):" marks the shipping line, and the ship method is the text before "(".
				For Each TotalLine As DVHTMLElement In Sender.document.QueryXPathAll("//td[starts-with(@class,'ot-subtotal')]/../../tr")
					Dim Title As String = CType(TotalLine.QueryXPath("td[1]"), DVElement).innerText

					If Title.EndsWith("):") Then
						.Carriage = CType(TotalLine.QueryXPath("td[2]"), DVElement).innerText.ToCur
						Sender.Record.ShipMethod = Title.Split("("c).First.Trim
					ElseIf Title.ToLower.Contains("discount") Then
						.Discount = CType(TotalLine.QueryXPath("td[2]"), DVElement).innerText.ToCur
						' The discount name is the text after the first colon of the title.
						.DiscountName = Title.Split(":"c)(1).Trim
					ElseIf Title = "Total:" Then
						CType(TotalLine.QueryXPath("td[2]"), DVElement).innerText.GetTotal(.Total, .Currency)
					End If

				Next

				.PayType = CellValue(Sender, "Payment Method:")
				' The invoice rate is always set to the standard rate here, whatever UseTaxRate
				' says for the items.
				.TaxRate = VAT.StdRate
			End With

		End With

	End Sub
	Public Sub GetSales(ByVal Sales As SaleDataCls,
											ByVal Web As DVBrowser) Implements DVChannel.GetSales

		' Each injected checkbox becomes a sale entry whether it is ticked or not. The element is
		' kept, and its row two parents up (cell, then row) gives the sale link and date.
		For Each Row As DVHTMLElement In Web.document.QueryXPathAll("//input[@name='ppv3_checkbox']")

			Dim i As Integer = Sales.Items.Extend(1)
			With Sales.Items(i)

				.Element = Row
				Row = CType(Row.parentElement, DVElement).parentElement

				.Record.SaleURL = DVAnchor(CType(Row.QueryXPath("td[9]/a"), DVElement)).href
				.Record.SaleID = .Record.SaleURL.UrlValue("oID")
				.Record.SaleDate = CType(Row.QueryXPath("td[6]"), DVElement).innerText.Split.First.ToDate(1, 0, 2)

			End With

		Next

	End Sub
	Public Sub GetSellerID(ByVal Collect As CollectCls,
														ByVal Web As DVBrowser) Implements DVChannel.GetSellerID

		' The host name identifies the seller, so each shop host counts as a separate seller.
		Collect.SellerId = Web.Url.HostName

	End Sub
	Public Sub MouseButton(ByVal Collect As CollectCls,
												 ByVal Web As DVBrowser,
												 ByVal e As DOMView2.DVAfterEventArgs) Implements DVChannel.MouseButton

	End Sub
	Public Sub MoveToNext(ByVal Collect As CollectCls,
												ByVal Web As DVBrowser) Implements DVChannel.MoveToNext

		CType(Web.document.QueryXPath("//form[@name='pages']/select/following-sibling::a"), DVElement).click()

	End Sub
	Public Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip,
														 ByVal Web As DVBrowser) Implements DVChannel.TextMenuOpening

	End Sub
	Public Sub UpdateEnd(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateEnd

	End Sub
	''' <summary>
	''' Runs on each page load of an order. The first three checks detect a finished update: the
	''' status already at ChangeTo, or the failure or success message. Otherwise it fills the form
	''' and submits it, and the reloaded page comes back here.
	''' </summary>
	Public Sub UpdateRecord(ByVal Sender As DespatcherCls) Implements DVChannel.UpdateRecord

		On Error Resume Next
		Dim StatusField As DVSelect = Globals.DVSelect(CType(Sender.document.QueryXPath("//select[@name='status']"), DVElement))

		If StatusField.SelectedItem.text = Sender.Update.ChangeTo Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		ElseIf Sender.document.body.innerText.Contains("The order was not updated") Then
			Sender.NavState = DVManual.StateEnum.Failed
		ElseIf Sender.document.body.innerText.Contains("Order has been successfully updated") Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		Else
			SelectByText(StatusField, Sender.Update.ChangeTo)
			' Notify is set by UpdateStart, which must therefore run before any UpdateRecord.
			DVInput(Sender.document.QueryXPath("//input[@name='notify']")).checked = Notify
			DVInput(Sender.document.QueryXPath("//input[@name='notify_comments']")).checked = True

			With Sender.Update.Carrier
				If .TrackNo > "" Then
					' The comments box is filled only when a tracking number exists.
					CType(Sender.document.QueryXPath("//textarea[@name='comments']"), DVNode).textContent = "Tracking ID: " & .TrackNo
				End If
			End With

			DVForm(Sender.document.QueryXPath("//form[@name='statusUpdate']")).submit()
		End If 'AFter Status Update

	End Sub
	Public Sub UpdateStart(ByVal Despatch As DespatchCls) Implements DVChannel.UpdateStart

		Notify = Ini.Bool(ENUPDATE, "NotifyCustomer", True)
		' ChangeTo is compared with the visible text of the selected status option, so this
		' setting must match that option text exactly.
		Despatch.ChangeTo = Ini.Str(ENUPDATE, "UpdateStatus", "Shipped [3]")

	End Sub

	Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate

	End Sub

	Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate

	End Sub
End Class
