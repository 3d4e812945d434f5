' Reads orders from an ECommerce Templates admin site and updates their status by reading and
' filling its order pages through the browser document. GetChannel claims any adminorders.php URL
' and takes the sale id from its id parameter, and GetSales lists orders from the order table.
' CollectRecord reads the whole order with GetRecord or only caches the product image with
' GetImage, depending on the collecter's navigation state. For despatch, UpdateStart reads the
' email flag and target status that UpdateRecord later uses to submit the status form.
Imports DOMView2

Friend Class ECTemplates : Implements DVChannel
	Const ENGLISH = "ECommerce Templates"
	Const ENCOLLECT = "ECommerce Templates Collect"
	Const ENUPDATE = "ECommerce Templates Update"
	''' <summary>
	''' Set by UpdateStart and read by UpdateRecord to tick or clear the email checkbox; until
	''' UpdateStart runs it is False.
	''' </summary>
	Private SendEmail As Boolean
	Public ReadOnly Property Name As String
		Get
			Return ENGLISH
		End Get
	End Property
	Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
	End Function
	Public Sub CollectEnd(Collect As CollectCls) Implements DVChannel.CollectEnd
	End Sub
	Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
	End Sub
	Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
		' Only the Record state reads the full order; every other state just fetches the main
		' product image.
		If Sender.NavState = DVManual.StateEnum.Record Then
			GetRecord(Sender)
		Else
			GetImage(Sender)
		End If
	End Sub
	Public Sub CollectStart(Collect As CollectCls) Implements DVChannel.CollectStart
		Collect.CallRate = 2.1D
	End Sub
	Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
	End Sub
	Public Function GetChannel(Collect As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
		' A URL without the admin orders path leaves the function's default False as the result.
		If Web.Url.ToString.Contains("vsadmin/adminorders.php") Then
			Collect.Channel = ENGLISH
			Collect.SaleId = Web.Url.Query.UrlValue("id")
			GetChannel = True
		Else
		End If
	End Function
	Public Sub GetImage(Sender As CollecterCls)
		Try
			' A missing element makes this throw, and the empty Catch swallows it, so pages
			' without an image are skipped.
			Dim Value = Sender.Document.getElementById("prodimage0").DVImg.src
			If Value > "" Then Sender.SetCacheImage(Value)
		Catch
		End Try
	End Sub
	Public Sub GetLastPage(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
	End Sub
	Public Sub GetRecord(Sender As CollecterCls)
		' Each failing statement, such as reading textContent of an element the page lacks, is
		' logged by WriteError at L0 and Resume Next continues after it, so one missing field
		' stays unset without stopping the rest of the record.
		On Error GoTo L0

		With Sender.Record
			With .Customer
				.Name = Sender.Document.getElementById("ordname").textContent
				' The customer name also serves as the first address line, followed by the address
				' parts in order.
				.AddLine(.Name)
				.AddLine(Sender.Document.getElementById("ordaddress").textContent)
				.AddLine(Sender.Document.getElementById("ordaddress2").textContent)
				.AddLine(Sender.Document.getElementById("ordcity").textContent)
				' The region select's placeholder text is removed so an unset region adds an empty
				' line rather than the prompt.
				.AddLine(Sender.Document.getElementById("ordstate").textContent.Replace("Select a region...", ""))
				.AddLine(Sender.Document.getElementById("ordzip").textContent)
				.AddLine(Sender.Document.getElementById("ordcountry").textContent)
				.Phone = Sender.Document.QueryXPath("//div[@class='billing container container10']/div[2]").textContent
				.Mobile = Sender.Document.QueryXPath("//div[@class='billing container container11']/div[2]").textContent
				.Email = Sender.Document.QueryXPath("//a[starts-with(@href,'mailto')]").textContent
			End With
			With .Delivery
				' Delivery is filled only when the page has a separate shipping name field;
				' otherwise it stays empty.
				If Sender.Document.getElementById("ordsname") IsNot Nothing Then
					.Name = Sender.Document.getElementById("ordsname").textContent
					.AddLine(.Name)
					.AddLine(Sender.Document.getElementById("ordsaddress").textContent)
					.AddLine(Sender.Document.getElementById("ordsaddress2").textContent)
					.AddLine(Sender.Document.getElementById("ordscity").textContent)
					.AddLine(Sender.Document.getElementById("ordsstate").textContent)
					.AddLine(Sender.Document.getElementById("ordszip").textContent)
					.AddLine(Sender.Document.getElementById("ordscountry").textContent)
					.Phone = Sender.Document.QueryXPath("//div[@class='ship container container10']/div[2]").textContent
					.Mobile = Sender.Document.QueryXPath("//div[@class='ship container container11']/div[2]").textContent
				End If
			End With
			' The page offers no separate buyer id, so the customer name doubles as one.
			.BuyerID = .Customer.Name
			' en-GB parsing reads the order date day first.
			.SaleDate = Sender.Document.QueryXPath("//div[@class='orderdate']").textContent.ToDate("en-GB")
			.ShipMethod = Sender.Document.QueryXPath("//div[@class='container containerv2']/div[2]").textContent
			.BuyerNotes1 = Sender.Document.QueryXPath("//div[@class='ordaddinfo right']").textContent
			With .Invoice
				' Each order row in the product table becomes one invoice item, its cells read by
				' position: SKU link, title, variation, weight, quantity and line total.
				For Each Item In Sender.Document.QueryXPathAll("//div[@id='producttable']/div[starts-with(@class,'ectorderrow order')]")
					Dim Index As Integer = .Items.Extend
					With .Items(Index)
						' The image is cached from the product link's href and keyed by the new
						' item's index.
						Sender.GetCacheImage(Item.QueryXPath("div[1]/a").DVAnchor.href, Index)
						.SKU = Item.QueryXPath("div[1]/a").textContent
						.Title = Item.QueryXPath("div[2]").textContent
						.Variation = Item.QueryXPath("div[3]").textContent.Trim("-"c)
						.Weight = Item.QueryXPath("div[4]").textContent.ToDec(3)
						.Quantity = Item.QueryXPath("div[5]").textContent.ToDec(3)
						.Total = Item.QueryXPath("div[6]").textContent.ToCur
						' Unit cost is derived from the line total, e.g. a total of 12.00 for
						' quantity 3 gives 4.00.
						.Cost = .Total / .Quantity
						.TaxRate = CollectMod.VAT.StdRate
					End With
				Next
				' Carriage comes from whichever label the page uses, Delivery or Shipping, taking
				' the value in the following sibling div.
				.Carriage = Sender.Document.QueryXPath("//div[text()='Delivery:' or text()='Shipping:']/following-sibling::div").textContent.ToDec(3)
				.Discount = Sender.Document.QueryXPath("//div[text()='Discounts:']/following-sibling::div").textContent.ToDec(3)
				' The grand total text is handed to GetTotal together with the invoice's Total and
				' Currency fields.
				Sender.Document.QueryXPath("//div[text()='Grand Total:']/following-sibling::div").textContent.GetTotal(.Total, .Currency)
				.TaxRate = CollectMod.VAT.StdRate
			End With
		End With
		Exit Sub

L0:
		WriteError()
		Resume Next
	End Sub
	Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
		Dim Row As DVHTMLElement

		' Each order row is found through its selection checkbox, and the row element sits two
		' levels above it.
		For Each DVElem In Web.document.QueryXPathAll("//input[@name='ids[]']")
			Dim Index As Integer = Sales.Items.Extend
			With Sales.Items(Index)
				Row = DVElem.QueryXPath("../..")
				.Element = DVElem
				.Record.SaleURL = Row.QueryXPath("div[2]/a").DVAnchor.href
				.Record.SaleID = Row.QueryXPath("div[2]/a").innerText
				' Line breaks in the date cell become spaces before the en-GB parse.
				.Record.SaleDate = Row.QueryXPath("div[8]").innerText.Replace(vbCrLf, " ").ToDate("en-GB")
			End With
		Next DVElem
	End Sub
	Public Sub GetSellerID(Collect As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
		Collect.SellerId = Web.Url.Host.Replace("www.", "")
	End Sub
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
		' A success banner or a status that already matches both count as confirmed, so a repeated
		' call does not resubmit the form.
		If Sender.Document.QueryXPath("//div[text()='Update Successful !']") IsNot Nothing Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		ElseIf Sender.Document.QueryXPath("//select[@name='ordStatus']/option[@selected or (position()=1 and not(../option[@selected]))]").textContent.StartsWith(Sender.Update.ChangeTo) Then
			Sender.NavState = DVManual.StateEnum.Confirmed
		Else
			' Tracking text is written only when a tracking id exists; this branch submits the
			' form without changing NavState.
			If Sender.Update.Carrier.TrackId > "" Then
				Sender.Document.QueryXPath("//textarea[@id='ordStatusInfo']").textContent = _
				 String.Format("Tracking ID: {0}", Sender.Update.Carrier.TrackId)
			End If
			SelectByText(Sender.Document.QueryXPath("//select[@name='ordStatus']").DVSelect, Sender.Update.ChangeTo)
			Sender.Document.QueryXPath("//input[@name='emailstat']").DVInput.checked = SendEmail
			Sender.Document.QueryXPath("//div[@id='statusupdcontainer']/input").click()
		End If
	End Sub
	Public Sub UpdateStart(Despatch As DespatchCls) Implements DVChannel.UpdateStart
		' With no ini entries, email stays off and the target status is Completed.
		SendEmail = Ini(ENGLISH,"SendEmail", False)
		Despatch.ChangeTo = Ini.Str(ENGLISH,"UpdateStatus", "Completed")
	End Sub
End Class
